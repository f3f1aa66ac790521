Imports RenbeTix.Support

''' <summary>
''' Builds and outputs summary reports. A Generate_ method fills mo_RowDataAL with one row per
''' person or per payment, plus a totals row last. PrintPage and SendToFile_Text then read those
''' rows. All state is shared, so only one report's rows exist at a time.
''' </summary>
Public Class clsRpSM_Summary

  ''' <summary>
  ''' Set by each Generate_ method, including a denied one, and read by PrintPage for the heading.
  ''' </summary>
  Private Shared ms_RpTitle As String
  ''' <summary>
  ''' Cleared and refilled by each Generate_ method that passes its permission test. A denied one
  ''' leaves the previous rows in place.
  ''' </summary>
  Private Shared mo_RowDataAL As ArrayList = New ArrayList

#Region " Record Summary "
  ''' <summary>
  ''' Builds one row per employee with every report item as a cell. It then reads each payroll table
  ''' once, sending each record to its row through lia_RowIndex and adding it to the totals row.
  ''' </summary>
  Public Shared Sub Generate_Summary()
    ms_RpTitle = go_RpController.Title
    If go_Permissions.Checked(cEnumB.UserPermission.RepSummariesMulti) Then
      go_RpController.PermissionOK = True
    Else
      go_RpController.EnableFileButton = False
      go_RpController.PermissionOK = False
      GoTo ExitSub
    End If

    ' Each row copies its cells from RpItemAL, so the items must be filled before any row is
    ' built. Every row then has the same cells in the same order, which lets cell C of a row be
    ' matched with cell C of the totals row.
    go_RpController.FillRpItems(True)

    'Gather the ids of employees with payrolls in the selected period, and other ids of the report items
    Dim lsSQL As String = "SELECT DISTINCT aEm.Id, aEm.Status, Prefix, FirstName, MiddleName, LastName, Suffix, SSAN, EmNumber, DateOfBirth, HomePhone, EmergencyPhone, SpouseName, ContactName, MobilePhone, Sex, Race, Badge, DateHired, DateRehired, DateRaise, DateEval, DateTerminated, aEm.Frequency, RetireAccount, RetireDateEligible, RetireDateEnrollment, ListPosition "
    ' MiscIntA picks the row set. 0 and 1 list only people with active payrolls in the period, and
    ' 2 lists every active or inactive record. 1 also drops rows with no nonzero amount at the end.
    ' Only these three values are handled, and the SELECT above has no FROM until one of these
    ' cases adds it.
    Select Case go_RpController.MiscIntA
      Case 0, 1    'Include only employees with payrolls with pay dates within the selected period
        ' The join yields one row per payroll, and DISTINCT collapses them to one row per
        ' employee.
        lsSQL &= "FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm "
        lsSQL &= "WHERE aPy.Status = " & CStr(cEnum.RecordStatus.Active) & " "
        lsSQL &= "AND PayDate BETWEEN " & DTCHAR & CStr(go_RpController.DateStart) & DTCHAR & " AND " & DTCHAR & CStr(go_RpController.DateEnd) & DTCHAR & " "
        lsSQL &= "ORDER BY ListPosition"
      Case 2       'Include all employees in the database
        lsSQL &= "FROM aEm "
        lsSQL &= "WHERE aEm.Status = " & CStr(cEnum.RecordStatus.Active) & " OR aEm.Status = " & CStr(cEnum.RecordStatus.Future) & " "
        lsSQL &= "ORDER BY ListPosition"
    End Select
    'Fetch references to employee items
    Dim loCommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(lsSQL, go_Company.Connection)
    ' Only one data reader may be open on an OleDb connection at a time. Each reader below is
    ' therefore closed before the next ExecuteReader on go_Company.Connection.
    Dim loReader As OleDb.OleDbDataReader = loCommand.ExecuteReader
    'Fill a list with employee id numbers
    Dim lb_HasCustomItems As Boolean, ldt_Temp As Date
    Dim lo_RowData As RowDataType, lo_SmItem As SmItemType
    Dim lo_RpItem As clsRpItem
    mo_RowDataAL.Clear()
    While loReader.Read
      lo_RowData = New RowDataType
      With lo_RowData
        .IdRec = CInt(loReader("Id"))
        .SmItemAL = New ArrayList
        For Each lo_RpItem In go_RpController.RpItemAL
          lo_SmItem = New SmItemType
          With lo_SmItem
            .IsInUse = False
            .Family = lo_RpItem.Family
            .IdItem = lo_RpItem.IdItem
            .LinNumber = lo_RpItem.LinNumber
            .ColNumber = lo_RpItem.ColNumber
            .Amount = 0
            'Text
            If .Family = cEnum.DataSourceFamily.ctSpecial Then
              Select Case .IdItem
                Case 2 : .Text = cGen.FormatName(go_Company.NameFormat, CStr(loReader("FirstName")), CStr(loReader("MiddleName")), CStr(loReader("LastName")), CStr(loReader("Prefix")), CStr(loReader("Suffix")))
                Case 3 : .Text = CStr(loReader("SSAN"))
                Case 4 : .Text = CStr(loReader("EmNumber"))
                Case 5 : .Text = cGenB.StatusAsString(CType(loReader("Status"), cEnum.Status))
                Case 20
                  ldt_Temp = CDate(loReader("DateOfBirth"))
                  ' A date equal to 1/1/1753 is shown blank. Any other date uses the company date
                  ' format. The same rule applies to every date below.
                  If ldt_Temp = #1/1/1753# Then .Text = "" Else .Text = Format(ldt_Temp, go_Company.DateFormat)
                Case 30 : .Text = CStr(loReader("HomePhone"))
                Case 31 : .Text = CStr(loReader("EmergencyPhone"))
                Case 32 : .Text = CStr(loReader("SpouseName"))
                Case 33 : .Text = CStr(loReader("ContactName"))
                Case 34 : .Text = CStr(loReader("MobilePhone"))
                Case 36 : .Text = CStr(loReader("Race"))
                Case 37 : .Text = cGenB.SexAsString(CStr(loReader("Sex")))
                Case 41 : .Text = CStr(loReader("Badge"))
                Case 42
                  ldt_Temp = CDate(loReader("DateHired"))
                  If ldt_Temp = #1/1/1753# Then .Text = "" Else .Text = Format(ldt_Temp, go_Company.DateFormat)
                Case 43
                  ldt_Temp = CDate(loReader("DateRehired"))
                  If ldt_Temp = #1/1/1753# Then .Text = "" Else .Text = Format(ldt_Temp, go_Company.DateFormat)
                Case 44
                  ldt_Temp = CDate(loReader("DateRaise"))
                  If ldt_Temp = #1/1/1753# Then .Text = "" Else .Text = Format(ldt_Temp, go_Company.DateFormat)
                Case 45
                  ldt_Temp = CDate(loReader("DateEval"))
                  If ldt_Temp = #1/1/1753# Then .Text = "" Else .Text = Format(ldt_Temp, go_Company.DateFormat)
                Case 46
                  ldt_Temp = CDate(loReader("DateTerminated"))
                  If ldt_Temp = #1/1/1753# Then .Text = "" Else .Text = Format(ldt_Temp, go_Company.DateFormat)
                Case 60 : .Text = cGenB.FrequencyAsString(CType(loReader("Frequency"), cEnum.Frequency))
                Case 70 : .Text = CStr(loReader("RetireAccount"))
                Case 71
                  ldt_Temp = CDate(loReader("RetireDateEligible"))
                  If ldt_Temp = #1/1/1753# Then .Text = "" Else .Text = Format(ldt_Temp, go_Company.DateFormat)
                Case 72
                  ldt_Temp = CDate(loReader("RetireDateEnrollment"))
                  If ldt_Temp = #1/1/1753# Then .Text = "" Else .Text = Format(ldt_Temp, go_Company.DateFormat)
              End Select
            ' Custom texts are filled in only after all rows exist and the main reader is closed.
            ElseIf .Family = cEnum.DataSourceFamily.ctCustom Then   'Signal ReadCustomData as necessary
              lb_HasCustomItems = True
            Else    'Blank all other text items
              .Text = ""
            End If
          End With
          .SmItemAL.Add(lo_SmItem)
        Next
      End With
      mo_RowDataAL.Add(lo_RowData)
    End While
    loReader.Close()

    'Add an array element with a "totals" column label
    lo_RowData = New RowDataType
    lo_RowData.IdRec = 0
    lo_RowData.SmItemAL = New ArrayList
    For Each lo_RpItem In go_RpController.RpItemAL
      lo_SmItem = New SmItemType
      With lo_SmItem
        .IsInUse = False
        .Family = lo_RpItem.Family
        .IdItem = lo_RpItem.IdItem
        .LinNumber = lo_RpItem.LinNumber
        .ColNumber = lo_RpItem.ColNumber
        .Amount = 0
        If lo_RpItem.LinNumber = 0 And lo_RpItem.ColNumber = 0 Then
          .Text = "Totals"
        Else
          .Text = ""
        End If
      End With
      lo_RowData.SmItemAL.Add(lo_SmItem)
    Next
    mo_RowDataAL.Add(lo_RowData)

    'Locate row index of each employee (to optimize)
    Dim lia_RowIndex(0) As Integer, C As Integer, lr_IdRec As Integer
    ' Must run after the totals row is added and before any row is removed. Removal would make
    ' these positions stale, so nothing reads lia_RowIndex after the rows are deflated.
    For C = 0 To mo_RowDataAL.Count - 1
      lo_RowData = mo_RowDataAL.Item(C)
      lr_IdRec = lo_RowData.IdRec
      ' lia_RowIndex maps a record id straight to its position in mo_RowDataAL. It grows only when
      ' an id exceeds the upper bound, and then with 10 slots of headroom. For ids 3, 57 and 12 in
      ' that order it grows to 0..13, then to 0..67, and 12 fits. The totals row has IdRec 0, so
      ' slot 0 points at it.
      If lr_IdRec > lia_RowIndex.GetUpperBound(0) Then
        ReDim Preserve lia_RowIndex(lr_IdRec + 10)
      End If
      lia_RowIndex(lr_IdRec) = C
    Next

    'Read custom data if needed
    If lb_HasCustomItems Then
      ' Runs one query per row, including the totals row, which is looked up with IdEm 0. When
      ' several custom rows exist for one id, the last one read supplies the text.
      For Each lo_RowData In mo_RowDataAL
        lsSQL = "SELECT * FROM aEmCustom WHERE IdEm = " & CStr(lo_RowData.IdRec)
        loCommand = New OleDb.OleDbCommand(lsSQL, go_Company.Connection)
        loReader = loCommand.ExecuteReader
        While loReader.Read
          For C = 0 To lo_RowData.SmItemAL.Count - 1
            lo_SmItem = lo_RowData.SmItemAL.Item(C)
            If lo_SmItem.Family = 2 Then
              Select Case lo_SmItem.IdItem
                Case 0 : lo_SmItem.Text = CStr(loReader("Custom0"))
                Case 1 : lo_SmItem.Text = CStr(loReader("Custom1"))
                Case 2 : lo_SmItem.Text = CStr(loReader("Custom2"))
                Case 3 : lo_SmItem.Text = CStr(loReader("Custom3"))
                Case 4 : lo_SmItem.Text = CStr(loReader("Custom4"))
                Case 5 : lo_SmItem.Text = CStr(loReader("Custom5"))
                Case 6 : lo_SmItem.Text = CStr(loReader("Custom6"))
                Case 7 : lo_SmItem.Text = CStr(loReader("Custom7"))
              End Select
              ' Writing back through the loop variable works because it shares its SmItemAL with
              ' the row stored in mo_RowDataAL.
              lo_RowData.SmItemAL.Item(C) = lo_SmItem
            End If
          Next
        End While
        loReader.Close()
      Next
    End If

    'Grid has one row per employee. Populate grid rows with data from each employee
    Dim lo_Totals As RowDataType
    ' RowDataType is a Structure, so lo_Totals is a copy of the last row. Its SmItemAL field still
    ' points to the same ArrayList, so sums written into lo_Totals.SmItemAL land in the totals row
    ' kept in mo_RowDataAL.
    lo_Totals = mo_RowDataAL.Item(mo_RowDataAL.Count - 1)

    'Populate columns three to eleven, income
    lsSQL = "SELECT aPy.IdEm, aCoInc.ReportCode, aPyInc.IdCoInc, aPyInc.Calculation, aPyInc.Hours, aPyInc.Amount FROM aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy " &
      "WHERE aPy.Status = " & CStr(cEnum.RecordStatus.Active) & " " &
      "AND PayDate BETWEEN " & DTCHAR & CStr(go_RpController.DateStart) & DTCHAR & " AND " & DTCHAR & CStr(go_RpController.DateEnd) & DTCHAR & " "
    loCommand = New OleDb.OleDbCommand(lsSQL, go_Company.Connection)
    loReader = loCommand.ExecuteReader
    Dim lo_Row As clsRpSM_Summary.RowDataType
    Dim lo_SmTTItem As clsRpSM_Summary.SmItemType
    While loReader.Read
      lr_IdRec = CInt(loReader("IdEm"))
      ' In modes 0 and 1 every IdEm read here has a row in mo_RowDataAL, as the first query uses
      ' the same payroll status and date filter. Pay of an employee left out of the list (one
      ' terminated, in mode 2) is skipped, rather than added to the row its empty slot points at.
      If lr_IdRec > lia_RowIndex.GetUpperBound(0) OrElse CType(mo_RowDataAL.Item(lia_RowIndex(lr_IdRec)), RowDataType).IdRec <> lr_IdRec Then Continue While
      lo_Row = mo_RowDataAL.Item(lia_RowIndex(lr_IdRec))
      For C = 0 To lo_Row.SmItemAL.Count - 1
        lo_SmItem = lo_Row.SmItemAL.Item(C)
        lo_SmTTItem = lo_Totals.SmItemAL.Item(C)
        ' One income line is tested against every cell, so it may feed several at once: its
        ' itemized amount, its itemized hours, and any family 1 aggregates that accept it.
        If lo_SmItem.Family = 3 And lo_SmItem.IdItem = CInt(loReader("IdCoInc")) Then
          lo_SmItem.IsInUse = True
          lo_SmItem.Amount += CDec(loReader("Amount"))
          ' SmItemType is a Structure, so lo_SmItem is a copy of the stored item. The change
          ' reaches the list only through this assignment back into the same slot. Every
          ' write-back of this form below exists for the same reason.
          lo_Row.SmItemAL.Item(C) = lo_SmItem
          'add it to totals
          lo_SmTTItem.Amount += CDec(loReader("Amount"))
          lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
        End If
        If lo_SmItem.Family = 4 And lo_SmItem.IdItem = CInt(loReader("IdCoInc")) Then
          lo_SmItem.IsInUse = True
          lo_SmItem.Amount += CDec(loReader("Hours"))
          lo_Row.SmItemAL.Item(C) = lo_SmItem
          'add it to totals
          lo_SmTTItem.Amount += CDec(loReader("Hours"))
          lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
        End If
        ' Family 1 cells are aggregates keyed by IdItem. 1 sums every income, 3 and 2 sum incomes
        ' filtered by ReportCode bits, and 5, 6 and 7 sum hours by calculation type.
        If lo_SmItem.Family = 1 Then
          If lo_SmItem.IdItem = 1 Then  '"Total Employee Report Income"
            lo_SmItem.IsInUse = True
            lo_SmItem.Amount += CDec(loReader("Amount"))
            lo_Row.SmItemAL.Item(C) = lo_SmItem
            'add it to totals
            lo_SmTTItem.Amount += CDec(loReader("Amount"))
            lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
          End If
          ' An income is left out only when its ReportCode has every bit of ctNeitherReportee set.
          ' A code sharing only some of those bits still counts.
          If lo_SmItem.IdItem = 3 AndAlso (CInt(loReader("ReportCode")) And cEnum.ReportCodes.ctNeitherReportee) <> cEnum.ReportCodes.ctNeitherReportee Then
            lo_SmItem.IsInUse = True
            lo_SmItem.Amount += CDec(loReader("Amount"))
            lo_Row.SmItemAL.Item(C) = lo_SmItem
            'add it to totals
            lo_SmTTItem.Amount += CDec(loReader("Amount"))
            lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
          End If
          ' Same bit test as above, against ctEmployerOnly.
          If lo_SmItem.IdItem = 2 AndAlso (CInt(loReader("ReportCode")) And cEnum.ReportCodes.ctEmployerOnly) <> cEnum.ReportCodes.ctEmployerOnly Then
            lo_SmItem.IsInUse = True
            lo_SmItem.Amount += CDec(loReader("Amount"))
            lo_Row.SmItemAL.Item(C) = lo_SmItem
            'add it to totals
            lo_SmTTItem.Amount += CDec(loReader("Amount"))
            lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
          End If
          ' Generate_ByEmployee makes this split with cEnum.IncCalculation names instead of
          ' literals. The two must select the same incomes for the per-person and the multi-person
          ' reports to agree.
          If lo_SmItem.IdItem = 5 AndAlso (CInt(loReader("Calculation")) = 1 Or CInt(loReader("Calculation")) = 8) Then
            lo_SmItem.IsInUse = True
            lo_SmItem.Amount += CDec(loReader("Hours"))
            lo_Row.SmItemAL.Item(C) = lo_SmItem
            'add it to totals
            lo_SmTTItem.Amount += CDec(loReader("Hours"))
            lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
          End If
          If lo_SmItem.IdItem = 6 AndAlso CInt(loReader("Calculation")) = 2 Then
            lo_SmItem.IsInUse = True
            lo_SmItem.Amount += CDec(loReader("Hours"))
            lo_Row.SmItemAL.Item(C) = lo_SmItem
            'add it to totals
            lo_SmTTItem.Amount += CDec(loReader("Hours"))
            lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
          End If
          If lo_SmItem.IdItem = 7 AndAlso CInt(loReader("Calculation")) = 6 Then
            lo_SmItem.IsInUse = True
            lo_SmItem.Amount += CDec(loReader("Hours"))
            lo_Row.SmItemAL.Item(C) = lo_SmItem
            'add it to totals
            lo_SmTTItem.Amount += CDec(loReader("Hours"))
            lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
          End If
        End If
      Next
    End While
    loReader.Close()

    'Populate columns 2 to 11, deductions, absors and employer paid taxes
    lsSQL = "SELECT aPy.IdEm, aCoDed.Id AS IdCoDed, aCoDed.IdHook, aCoDed.IsPaired, aCoDed.TaxDed, aCoDed.Payer, aPyDed.Pot, aPyDed.Amount FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy " &
      "WHERE aPy.Status = " & CStr(cEnum.RecordStatus.Active) & " " &
      "AND PayDate BETWEEN " & DTCHAR & CStr(go_RpController.DateStart) & DTCHAR & " AND " & DTCHAR & CStr(go_RpController.DateEnd) & DTCHAR & " "
    loCommand = New OleDb.OleDbCommand(lsSQL, go_Company.Connection)
    loReader = loCommand.ExecuteReader
    While loReader.Read
      lr_IdRec = CInt(loReader("IdEm"))
      If lr_IdRec > lia_RowIndex.GetUpperBound(0) OrElse CType(mo_RowDataAL.Item(lia_RowIndex(lr_IdRec)), RowDataType).IdRec <> lr_IdRec Then Continue While
      lo_Row = mo_RowDataAL.Item(lia_RowIndex(lr_IdRec))
      For C = 0 To lo_Row.SmItemAL.Count - 1
        lo_SmItem = lo_Row.SmItemAL.Item(C)
        lo_SmTTItem = lo_Totals.SmItemAL.Item(C)
        If lo_SmItem.Family = 5 And lo_SmItem.IdItem = CInt(loReader("IdHook")) Then
          lo_SmItem.IsInUse = True
          lo_SmItem.Amount += CDec(loReader("Amount"))
          lo_Row.SmItemAL.Item(C) = lo_SmItem
          'add it to totals
          lo_SmTTItem.Amount += CDec(loReader("Amount"))
          lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
        End If
        If lo_SmItem.Family = 6 And lo_SmItem.IdItem = CInt(loReader("IdHook")) Then
          lo_SmItem.IsInUse = True
          lo_SmItem.Amount += CDec(loReader("Amount"))
          lo_Row.SmItemAL.Item(C) = lo_SmItem
          'add it to totals
          lo_SmTTItem.Amount += CDec(loReader("Amount"))
          lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
        End If
        ' Family 11 cells add Pot, not Amount. They count a deduction only when its IdHook matches
        ' and it is either the item itself or flagged as paired.
        If (lo_SmItem.Family = 11 And lo_SmItem.IdItem = CInt(loReader("IdHook"))) AndAlso (lo_SmItem.IdItem = CInt(loReader("IdCoDed")) Or CBool(loReader("IsPaired"))) Then
          lo_SmItem.IsInUse = True
          lo_SmItem.Amount += CDec(loReader("Pot"))
          lo_Row.SmItemAL.Item(C) = lo_SmItem
          'add it to totals
          lo_SmTTItem.Amount += CDec(loReader("Pot"))
          lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
        End If
        If lo_SmItem.Family = 1 Then
          ' 8 sums the employee-paid taxes, 9 the employee-paid deductions, and 10 everything the
          ' employee pays whatever its TaxDed.
          If lo_SmItem.IdItem = 8 AndAlso (CInt(loReader("TaxDed")) = cEnum.TaxDed.ctDeduction And CInt(loReader("Payer")) = cEnum.DedPayer.ctIsEmployee) Then
            lo_SmItem.IsInUse = True
            lo_SmItem.Amount += CDec(loReader("Amount"))
            lo_Row.SmItemAL.Item(C) = lo_SmItem
            'add it to totals
            lo_SmTTItem.Amount += CDec(loReader("Amount"))
            lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
          End If
          If lo_SmItem.IdItem = 9 AndAlso (CInt(loReader("TaxDed")) = cEnum.TaxDed.ctAbsorption And CInt(loReader("Payer")) = cEnum.DedPayer.ctIsEmployee) Then
            lo_SmItem.IsInUse = True
            lo_SmItem.Amount += CDec(loReader("Amount"))
            lo_Row.SmItemAL.Item(C) = lo_SmItem
            'add it to totals
            lo_SmTTItem.Amount += CDec(loReader("Amount"))
            lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
          End If
          If lo_SmItem.IdItem = 10 AndAlso CInt(loReader("Payer")) = cEnum.DedPayer.ctIsEmployee Then
            lo_SmItem.IsInUse = True
            lo_SmItem.Amount += CDec(loReader("Amount"))
            lo_Row.SmItemAL.Item(C) = lo_SmItem
            'add it to totals
            lo_SmTTItem.Amount += CDec(loReader("Amount"))
            lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
          End If
        End If
      Next
    End While
    loReader.Close()

    'Populate columns 2 to 11 with leave accrual data and employee leave paid
    lsSQL = "SELECT aPy.IdEm, aPyLv.IdCoLv, aPyLv.UseEarn, aPyLv.Amount FROM aPy INNER JOIN (aCoLv INNER JOIN aPyLv ON aCoLv.Id = aPyLv.IdCoLv) ON aPy.Id = aPyLv.IdPy " &
      "WHERE aPy.Status = " & CStr(cEnum.RecordStatus.Active) & " " &
      "AND PayDate BETWEEN " & DTCHAR & CStr(go_RpController.DateStart) & DTCHAR & " AND " & DTCHAR & CStr(go_RpController.DateEnd) & DTCHAR & " "
    loCommand = New OleDb.OleDbCommand(lsSQL, go_Company.Connection)
    loReader = loCommand.ExecuteReader
    While loReader.Read
      lr_IdRec = CInt(loReader("IdEm"))
      If lr_IdRec > lia_RowIndex.GetUpperBound(0) OrElse CType(mo_RowDataAL.Item(lia_RowIndex(lr_IdRec)), RowDataType).IdRec <> lr_IdRec Then Continue While
      lo_Row = mo_RowDataAL.Item(lia_RowIndex(lr_IdRec))
      For C = 0 To lo_Row.SmItemAL.Count - 1
        lo_SmItem = lo_Row.SmItemAL.Item(C)
        lo_SmTTItem = lo_Totals.SmItemAL.Item(C)
        ' Family 7 takes leave earned and family 8 leave used, each matched on the company
        ' leave id. Family 1 items 11 and 12 below sum the same two kinds across all leave types.
        If lo_SmItem.Family = 7 AndAlso (lo_SmItem.IdItem = CInt(loReader("IdCoLv")) And CByte(loReader("UseEarn")) = cEnum.LvUseEarn.Earn) Then
          lo_SmItem.IsInUse = True
          lo_SmItem.Amount += CDec(loReader("Amount"))
          lo_Row.SmItemAL.Item(C) = lo_SmItem
          'add it to totals
          lo_SmTTItem.Amount += CDec(loReader("Amount"))
          lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
        End If
        If lo_SmItem.Family = 8 AndAlso (lo_SmItem.IdItem = CInt(loReader("IdCoLv")) And CByte(loReader("UseEarn")) = cEnum.LvUseEarn.Use) Then
          lo_SmItem.IsInUse = True
          lo_SmItem.Amount += CDec(loReader("Amount"))
          lo_Row.SmItemAL.Item(C) = lo_SmItem
          'add it to totals
          lo_SmTTItem.Amount += CDec(loReader("Amount"))
          lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
        End If
        If lo_SmItem.Family = 1 Then
          If lo_SmItem.IdItem = 11 AndAlso CByte(loReader("UseEarn")) = cEnum.LvUseEarn.Earn Then
            lo_SmItem.IsInUse = True
            lo_SmItem.Amount += CDec(loReader("Amount"))
            lo_Row.SmItemAL.Item(C) = lo_SmItem
            'add it to totals
            lo_SmTTItem.Amount += CDec(loReader("Amount"))
            lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
          End If
          If lo_SmItem.IdItem = 12 AndAlso CByte(loReader("UseEarn")) = cEnum.LvUseEarn.Use Then
            lo_SmItem.IsInUse = True
            lo_SmItem.Amount += CDec(loReader("Amount"))
            lo_Row.SmItemAL.Item(C) = lo_SmItem
            'add it to totals
            lo_SmTTItem.Amount += CDec(loReader("Amount"))
            lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
          End If
        End If
      Next
    End While
    loReader.Close()

    'Populate columns 2 to 11 using information in the payroll
    lsSQL = "SELECT aPy.IdEm, aPy.NetPay, aPy.CheckNumber FROM aPy " &
      "WHERE aPy.Status = " & CStr(cEnum.RecordStatus.Active) & " " &
      "AND PayDate BETWEEN " & DTCHAR & CStr(go_RpController.DateStart) & DTCHAR & " AND " & DTCHAR & CStr(go_RpController.DateEnd) & DTCHAR & " "
    loCommand = New OleDb.OleDbCommand(lsSQL, go_Company.Connection)
    loReader = loCommand.ExecuteReader
    While loReader.Read
      lr_IdRec = CInt(loReader("IdEm"))
      If lr_IdRec > lia_RowIndex.GetUpperBound(0) OrElse CType(mo_RowDataAL.Item(lia_RowIndex(lr_IdRec)), RowDataType).IdRec <> lr_IdRec Then Continue While
      lo_Row = mo_RowDataAL.Item(lia_RowIndex(lr_IdRec))
      For C = 0 To lo_Row.SmItemAL.Count - 1
        lo_SmItem = lo_Row.SmItemAL.Item(C)
        lo_SmTTItem = lo_Totals.SmItemAL.Item(C)
        If lo_SmItem.Family = 1 AndAlso lo_SmItem.IdItem = 4 Then     'Employee Net Pay
          lo_SmItem.IsInUse = True
          lo_SmItem.Amount += CDec(loReader("NetPay"))
          lo_Row.SmItemAL.Item(C) = lo_SmItem
          'add it to totals
          lo_SmTTItem.Amount += CDec(loReader("NetPay"))
          lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
        End If
        ' The first payroll for a row sets the check number, or "None" when it is -1. Any later
        ' payroll for the same row turns it into "Multi".
        If lo_SmItem.Family = 14 AndAlso lo_SmItem.IdItem = 100 Then    'Check Number
          lo_SmItem.IsInUse = True
          ' Text starts blank because family 14 cells get "" when the row is built.
          If lo_SmItem.Text = "" Then
            ' Set this pay number for the 1st time
            If CInt(loReader("CheckNumber")) = -1 Then
              lo_SmItem.Text = "None"
            Else
              lo_SmItem.Text = CStr(loReader("CheckNumber"))
            End If
          Else
            ' Set this pay number again, 2nd time and later
            lo_SmItem.Text = "Multi"
          End If
          lo_Row.SmItemAL.Item(C) = lo_SmItem
          ' If we don't set the total line to blank, we get an error
          ' when we create the report with "Report Paychecks" unchecked.
          lo_SmTTItem.Text = ""
          lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
        End If
      Next
    End While
    loReader.Close()

    '----------------------------
    If go_RpController.MiscIntA = 1 Then
      'Flag rows that have pay, according to selected items
      For C = 0 To mo_RowDataAL.Count - 2
        lo_Row = mo_RowDataAL.Item(C)
        For Each lo_SmItem In lo_Row.SmItemAL
          ' Family 12 amounts are ignored here. Text cells never count, because only Amount is
          ' tested. A row whose selected amounts are all zero is dropped.
          If lo_SmItem.Family <> 12 AndAlso lo_SmItem.Amount <> 0 Then
            lo_Row.HasData = True
            ' HasData is a field of the copied structure, not of the shared ArrayList. The row
            ' must be stored back here, or the flag is lost and the row is removed below.
            mo_RowDataAL.Item(C) = lo_Row
            Exit For
          End If
        Next
      Next

      'Deflate array by removing rows with no data
      For C = mo_RowDataAL.Count - 2 To 0 Step -1
        lo_Row = mo_RowDataAL.Item(C)
        If Not lo_Row.HasData Then
          mo_RowDataAL.RemoveAt(C)
        End If
      Next
    End If

ExitSub:
  End Sub

  ''' <summary>
  ''' Builds one row per payroll of the selected employee in pay-date order, with quarter subtotal
  ''' rows and the grand total last.
  ''' </summary>
  Public Shared Sub Generate_ByEmployee()
    Dim ls_Qtrs() As String = {"1st Quarter", "2nd Quarter", "3rd Quarter", "4th Quarter"}
    'get reference to the current employee
    Dim lo_Em As New clsEm(go_RpController.IdItem, True)
    ' The title is set before the permission test, so a denied report still prints a heading with
    ' the person's name.
    ms_RpTitle = go_RpController.Title & ": " & lo_Em.Name.FormattedAs(go_Company.NameFormat)
    ' Individual reports test permission against the person's group. The file button is enabled
    ' only on success.
    If clsCMain.IsPermissionGranted(go_Permissions, lo_Em.Group, cEnumB.UserPermission.RepSummariesIndividual) Then
      go_RpController.EnableFileButton = True
      go_RpController.PermissionOK = True
    Else
      go_RpController.EnableFileButton = False
      go_RpController.PermissionOK = False
      GoTo ExitSub
    End If

    go_RpController.FillRpItems(True)

    'Gather the ids of the payroll of the employee which were paid in the selected period
    Dim lsSQL As String = "SELECT Id, PayDate FROM aPy " &
      "WHERE aPy.Status = " & CStr(cEnum.RecordStatus.Active) & " " &
      "AND PayDate BETWEEN " & DTCHAR & CStr(go_RpController.DateStart) & DTCHAR & " AND " & DTCHAR & CStr(go_RpController.DateEnd) & DTCHAR & " " &
      "AND IdEm = " & CStr(go_RpController.IdItem) & " " &
      "ORDER BY PayDate"
    'Fetch references to employee items
    Dim loCommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(lsSQL, go_Company.Connection)
    Dim loReader As OleDb.OleDbDataReader = loCommand.ExecuteReader
    'Fill a list with Pay numbers
    Dim lia_IdPy() As Integer, li_NumItems As Integer = -1
    While loReader.Read
      li_NumItems += 1
      ' The array grows by one element per payroll read.
      ReDim Preserve lia_IdPy(li_NumItems)
      lia_IdPy(li_NumItems) = CInt(loReader("Id"))
    End While
    loReader.Close()

    'Create an array element containing Totals for the employee, as well as totals for each quarter to which the report applies
    Dim lo_Totals As RowDataType = Nothing, lo_Row As RowDataType = Nothing
    Dim lo_RpItem As clsRpItem, lo_SmItem As SmItemType, lo_Qtr As RowDataType = Nothing

    lo_Totals = New RowDataType
    lo_Totals.SmItemAL = New ArrayList
    For Each lo_RpItem In go_RpController.RpItemAL
      lo_SmItem = New SmItemType
      With lo_SmItem
        .IsInUse = False
        .Family = lo_RpItem.Family
        .IdItem = lo_RpItem.IdItem
        .LinNumber = lo_RpItem.LinNumber
        .ColNumber = lo_RpItem.ColNumber
        .Amount = 0
        If lo_RpItem.LinNumber = 0 And lo_RpItem.ColNumber = 0 Then
          .Text = "Totals"
        Else
          .Text = ""
        End If
      End With
      lo_Totals.SmItemAL.Add(lo_SmItem)
    Next
    'Create rows for the report data
    Dim C As Integer, lpy_PayDate As clsPy
    Dim li_Quarter As Integer = -1, li_HasRows As Integer = 0
    Dim lo_SmQtItem As SmItemType, lo_SmTTItem As SmItemType, Q As Integer
    Dim lo_PyInc As clsPyInc, lo_PyDed As clsPyDed
    Dim lo_PyLv As clsPyLv
    mo_RowDataAL.Clear()
    ' lia_IdPy stays Nothing when the person has no payroll in the period. The report then holds
    ' only the grand totals row.
    If Not IsNothing(lia_IdPy) Then
      For C = 0 To lia_IdPy.GetUpperBound(0)
        lpy_PayDate = New clsPy(lia_IdPy(C), False)
        ' Relies on ORDER BY PayDate, so a quarter's payrolls come together. A new quarter row
        ' starts when the number changes (it drops at a year end), and the previous quarter row is
        ' added to the list first.
        If cGen.Quarter(lpy_PayDate.PayDate) <> li_Quarter Then
          'if this is a good row, flag it
          li_Quarter = cGen.Quarter(lpy_PayDate.PayDate)
          ' li_HasRows counts quarters seen, not rows. Quarter subtotal rows appear only when two
          ' or more quarters occur, since a single quarter's subtotal would equal the grand total.
          ' For payrolls in quarters 1, 1 and 2 the rows are P1, P2, 1st Quarter, P3, 2nd Quarter,
          ' Totals.
          li_HasRows += 1
          If li_HasRows > 1 Then    'Already has one column, add the Qtr Total
            mo_RowDataAL.Add(lo_Qtr)
          End If
          'Create a new row for Quarter totals
          lo_Qtr = New RowDataType
          lo_Qtr.SmItemAL = New ArrayList
          For Each lo_RpItem In go_RpController.RpItemAL
            lo_SmItem = New SmItemType
            With lo_SmItem
              .IsInUse = False
              .Family = lo_RpItem.Family
              .IdItem = lo_RpItem.IdItem
              .LinNumber = lo_RpItem.LinNumber
              .ColNumber = lo_RpItem.ColNumber
              .Amount = 0
              If lo_RpItem.LinNumber = 0 And lo_RpItem.ColNumber = 0 Then
                ' cGen.Quarter must return 0 to 3 here, as it indexes the four labels of ls_Qtrs.
                .Text = ls_Qtrs(li_Quarter)
              Else
                .Text = ""
              End If
            End With
            lo_Qtr.SmItemAL.Add(lo_SmItem)
          Next
        End If

        'create a normal row with pay data for the employee
        lo_Row = New RowDataType
        ' In this report IdRec is the payroll's position in the list, not an employee id. Quarter
        ' and totals rows keep 0.
        lo_Row.IdRec = C
        lo_Row.SmItemAL = New ArrayList
        For Each lo_RpItem In go_RpController.RpItemAL
          lo_SmItem = New SmItemType
          With lo_SmItem
            .IsInUse = False
            .Family = lo_RpItem.Family
            .IdItem = lo_RpItem.IdItem
            .LinNumber = lo_RpItem.LinNumber
            .ColNumber = lo_RpItem.ColNumber
            .Amount = 0
            .Text = ""
          End With
          lo_Row.SmItemAL.Add(lo_SmItem)
        Next

        'fill in the row data from Quarter, total, and row layout arrays......................
        For Q = 0 To lo_Row.SmItemAL.Count - 1
          lo_SmItem = lo_Row.SmItemAL.Item(Q)
          ' lo_Qtr is never Nothing here, because the first payroll always starts a quarter row.
          lo_SmQtItem = lo_Qtr.SmItemAL.Item(Q)
          lo_SmTTItem = lo_Totals.SmItemAL.Item(Q)
          If lo_SmItem.Family = 14 Then    'the family is "Payroll Data"
            If lo_SmItem.IdItem = 101 Then    'Program date
              lo_SmItem.IsInUse = True
              lo_SmItem.Text = Format(lpy_PayDate.PayDate, go_Company.DateFormat)
              lo_Row.SmItemAL.Item(Q) = lo_SmItem
            End If
            If lo_SmItem.IdItem = 102 Then    'Beginning date
              lo_SmItem.IsInUse = True
              lo_SmItem.Text = Format(lpy_PayDate.BeginDate, go_Company.DateFormat)
              lo_Row.SmItemAL.Item(Q) = lo_SmItem
            End If
            If lo_SmItem.IdItem = 103 Then    'Ending date
              lo_SmItem.IsInUse = True
              lo_SmItem.Text = Format(lpy_PayDate.EndDate, go_Company.DateFormat)
              lo_Row.SmItemAL.Item(Q) = lo_SmItem
            End If
            If lo_SmItem.IdItem = 100 Then    'Check Number
              lo_SmItem.IsInUse = True
              If lpy_PayDate.CheckNumber = -1 Then
                lo_SmItem.Text = "None"
              Else
                lo_SmItem.Text = (CStr(lpy_PayDate.CheckNumber))
              End If
              lo_Row.SmItemAL.Item(Q) = lo_SmItem
            End If
          End If

          If lo_SmItem.Family = 1 AndAlso lo_SmItem.IdItem = 4 Then     'Employee Net Pay
            lo_SmItem.IsInUse = True
            lo_SmItem.Amount += lpy_PayDate.NetPay
            lo_Row.SmItemAL.Item(Q) = lo_SmItem
            'add it to Quarter row
            lo_SmQtItem.Amount += lpy_PayDate.NetPay
            lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
            'add it to totals
            lo_SmTTItem.Amount += lpy_PayDate.NetPay
            lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
          End If

          ' Runs inside the loop over cells, so every income line of the payroll is tested once
          ' per cell. Each match adds to the row, the quarter row and the grand total alike.
          For Each lo_PyInc In lpy_PayDate.IncAL
            If lo_SmItem.Family = 3 And lo_SmItem.IdItem = lo_PyInc.IdCoInc Then    'itemized incomes
              lo_SmItem.IsInUse = True
              lo_SmItem.Amount += lo_PyInc.Amount
              lo_Row.SmItemAL.Item(Q) = lo_SmItem
              'add it to Quarter row
              lo_SmQtItem.Amount += lo_PyInc.Amount
              lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
              'add it to totals
              lo_SmTTItem.Amount += lo_PyInc.Amount
              lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
            End If
            If lo_SmItem.Family = 4 And lo_SmItem.IdItem = lo_PyInc.IdCoInc Then    'itemized units
              lo_SmItem.IsInUse = True
              lo_SmItem.Amount += lo_PyInc.Hours
              lo_Row.SmItemAL.Item(Q) = lo_SmItem
              'add it to Quarter row
              lo_SmQtItem.Amount += lo_PyInc.Hours
              lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
              'add it to totals
              lo_SmTTItem.Amount += lo_PyInc.Hours
              lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
            End If
            If lo_SmItem.Family = 1 Then
              If lo_SmItem.IdItem = 1 Then  '"Total Employee Report Income"
                lo_SmItem.IsInUse = True
                lo_SmItem.Amount += lo_PyInc.Amount
                lo_Row.SmItemAL.Item(Q) = lo_SmItem
                'add it to Quarter row
                lo_SmQtItem.Amount += lo_PyInc.Amount
                lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
                'add it to totals
                lo_SmTTItem.Amount += lo_PyInc.Amount
                lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
              End If
              If lo_SmItem.IdItem = 3 AndAlso (CInt(lo_PyInc.ReportCode) And cEnum.ReportCodes.ctNeitherReportee) <> cEnum.ReportCodes.ctNeitherReportee Then
                lo_SmItem.IsInUse = True
                lo_SmItem.Amount += lo_PyInc.Amount
                lo_Row.SmItemAL.Item(Q) = lo_SmItem
                'add it to Quarter row
                lo_SmQtItem.Amount += lo_PyInc.Amount
                lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
                'add it to totals
                lo_SmTTItem.Amount += lo_PyInc.Amount
                lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
              End If
              If lo_SmItem.IdItem = 2 AndAlso (CInt(lo_PyInc.ReportCode) And cEnum.ReportCodes.ctEmployerOnly) <> cEnum.ReportCodes.ctEmployerOnly Then
                lo_SmItem.IsInUse = True
                lo_SmItem.Amount += lo_PyInc.Amount
                lo_Row.SmItemAL.Item(Q) = lo_SmItem
                'add it to Quarter row
                lo_SmQtItem.Amount += lo_PyInc.Amount
                lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
                'add it to totals
                lo_SmTTItem.Amount += lo_PyInc.Amount
                lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
              End If
              If lo_SmItem.IdItem = 5 AndAlso (lo_PyInc.Calculation = cEnum.IncCalculation.ctPerHour Or lo_PyInc.Calculation = cEnum.IncCalculation.ctFromGrossPerHour) Then
                lo_SmItem.IsInUse = True
                lo_SmItem.Amount += lo_PyInc.Hours
                lo_Row.SmItemAL.Item(Q) = lo_SmItem
                'add it to Quarter row
                lo_SmQtItem.Amount += lo_PyInc.Hours
                lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
                'add it to totals
                lo_SmTTItem.Amount += lo_PyInc.Hours
                lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
              End If
              If lo_SmItem.IdItem = 6 AndAlso lo_PyInc.Calculation = cEnum.IncCalculation.ctFixed Then
                lo_SmItem.IsInUse = True
                lo_SmItem.Amount += lo_PyInc.Hours
                lo_Row.SmItemAL.Item(Q) = lo_SmItem
                'add it to Quarter row
                lo_SmQtItem.Amount += lo_PyInc.Hours
                lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
                'add it to totals
                lo_SmTTItem.Amount += lo_PyInc.Hours
                lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
              End If
              If lo_SmItem.IdItem = 7 AndAlso lo_PyInc.Calculation = cEnum.IncCalculation.ctLastPay Then
                lo_SmItem.IsInUse = True
                lo_SmItem.Amount += lo_PyInc.Hours
                lo_Row.SmItemAL.Item(Q) = lo_SmItem
                'add it to Quarter row
                lo_SmQtItem.Amount += lo_PyInc.Hours
                lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
                'add it to totals
                lo_SmTTItem.Amount += lo_PyInc.Hours
                lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
              End If
            End If
          Next

          For Each lo_PyDed In lpy_PayDate.DedAL
            If lo_SmItem.Family = 5 And lo_SmItem.IdItem = lo_PyDed.IdHook Then
              lo_SmItem.IsInUse = True
              lo_SmItem.Amount += lo_PyDed.Amount
              lo_Row.SmItemAL.Item(Q) = lo_SmItem
              'add it to Quarter row
              lo_SmQtItem.Amount += lo_PyDed.Amount
              lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
              'add it to totals
              lo_SmTTItem.Amount += lo_PyDed.Amount
              lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
            End If
            If lo_SmItem.Family = 6 And lo_SmItem.IdItem = lo_PyDed.IdHook Then
              lo_SmItem.IsInUse = True
              lo_SmItem.Amount += lo_PyDed.Amount
              lo_Row.SmItemAL.Item(Q) = lo_SmItem
              'add it to Quarter row
              lo_SmQtItem.Amount += lo_PyDed.Amount
              lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
              'add it to totals
              lo_SmTTItem.Amount += lo_PyDed.Amount
              lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
            End If
            If (lo_SmItem.Family = 11 And lo_SmItem.IdItem = lo_PyDed.IdHook) AndAlso (lo_SmItem.IdItem = lo_PyDed.IdCoDed Or lo_PyDed.IsPaired) Then
              lo_SmItem.IsInUse = True
              lo_SmItem.Amount += lo_PyDed.Pot
              lo_Row.SmItemAL.Item(Q) = lo_SmItem
              'add it to Quarter row
              lo_SmQtItem.Amount += lo_PyDed.Pot
              lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
              'add it to totals
              lo_SmTTItem.Amount += lo_PyDed.Pot
              lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
            End If
            If lo_SmItem.Family = 1 Then
              If lo_SmItem.IdItem = 8 AndAlso (lo_PyDed.TaxDed = cEnum.TaxDed.ctDeduction And lo_PyDed.Payer = cEnum.DedPayer.ctIsEmployee) Then
                lo_SmItem.IsInUse = True
                lo_SmItem.Amount += lo_PyDed.Amount
                lo_Row.SmItemAL.Item(Q) = lo_SmItem
                'add it to Quarter row
                lo_SmQtItem.Amount += lo_PyDed.Amount
                lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
                'add it to totals
                lo_SmTTItem.Amount += lo_PyDed.Amount
                lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
              End If
              If lo_SmItem.IdItem = 9 AndAlso (lo_PyDed.TaxDed = cEnum.TaxDed.ctAbsorption And lo_PyDed.Payer = cEnum.DedPayer.ctIsEmployee) Then
                lo_SmItem.IsInUse = True
                lo_SmItem.Amount += lo_PyDed.Amount
                lo_Row.SmItemAL.Item(Q) = lo_SmItem
                'add it to Quarter row
                lo_SmQtItem.Amount += lo_PyDed.Amount
                lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
                'add it to totals
                lo_SmTTItem.Amount += lo_PyDed.Amount
                lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
              End If
              If lo_SmItem.IdItem = 10 AndAlso lo_PyDed.Payer = cEnum.DedPayer.ctIsEmployee Then
                lo_SmItem.IsInUse = True
                lo_SmItem.Amount += lo_PyDed.Amount
                lo_Row.SmItemAL.Item(Q) = lo_SmItem
                'add it to Quarter row
                lo_SmQtItem.Amount += lo_PyDed.Amount
                lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
                'add it to totals
                lo_SmTTItem.Amount += lo_PyDed.Amount
                lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
              End If
            End If
          Next

          For Each lo_PyLv In lpy_PayDate.LvAL
            If lo_SmItem.Family = 7 AndAlso (lo_SmItem.IdItem = lo_PyLv.IdCoLv And lo_PyLv.UseEarn = cEnum.LvUseEarn.Earn) Then
              lo_SmItem.IsInUse = True
              lo_SmItem.Amount += lo_PyLv.Amount
              lo_Row.SmItemAL.Item(Q) = lo_SmItem
              'add it to Quarter row
              lo_SmQtItem.Amount += lo_PyLv.Amount
              lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
              'add it to totals
              lo_SmTTItem.Amount += lo_PyLv.Amount
              lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
            End If
            If lo_SmItem.Family = 8 AndAlso (lo_SmItem.IdItem = lo_PyLv.IdCoLv And lo_PyLv.UseEarn = cEnum.LvUseEarn.Use) Then
              lo_SmItem.IsInUse = True
              lo_SmItem.Amount += lo_PyLv.Amount
              lo_Row.SmItemAL.Item(Q) = lo_SmItem
              'add it to Quarter row
              lo_SmQtItem.Amount += lo_PyLv.Amount
              lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
              'add it to totals
              lo_SmTTItem.Amount += lo_PyLv.Amount
              lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
            End If
            If lo_SmItem.Family = 1 Then
              If lo_SmItem.IdItem = 11 AndAlso lo_PyLv.UseEarn = cEnum.LvUseEarn.Earn Then
                lo_SmItem.IsInUse = True
                lo_SmItem.Amount += lo_PyLv.Amount
                lo_Row.SmItemAL.Item(Q) = lo_SmItem
                'add it to Quarter row
                lo_SmQtItem.Amount += lo_PyLv.Amount
                lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
                'add it to totals
                lo_SmTTItem.Amount += lo_PyLv.Amount
                lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
              End If
              If lo_SmItem.IdItem = 12 AndAlso lo_PyLv.UseEarn = cEnum.LvUseEarn.Use Then
                lo_SmItem.IsInUse = True
                lo_SmItem.Amount += lo_PyLv.Amount
                lo_Row.SmItemAL.Item(Q) = lo_SmItem
                'add it to Quarter row
                lo_SmQtItem.Amount += lo_PyLv.Amount
                lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
                'add it to totals
                lo_SmTTItem.Amount += lo_PyLv.Amount
                lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
              End If
            End If
          Next
        Next
        mo_RowDataAL.Add(lo_Row)
      Next
    End If
    'add the last qtr total to array
    If li_HasRows > 1 Then
      mo_RowDataAL.Add(lo_Qtr)
    End If

    'Add the GRAND TOTALS row to the array
    mo_RowDataAL.Add(lo_Totals)

ExitSub:
  End Sub
#End Region

#Region " Record Summary: 1099 "
  ''' <summary>
  ''' Same layout as Generate_Summary, for recipients and their payments instead of employees and
  ''' payrolls.
  ''' </summary>
  Public Shared Sub Generate_Summary_1099()
    ms_RpTitle = go_RpController.Title
    If go_Permissions.Checked(cEnumB.UserPermission.RepSummariesMulti1099) Then
      go_RpController.PermissionOK = True
    Else
      go_RpController.EnableFileButton = False
      go_RpController.PermissionOK = False
      GoTo ExitSub
    End If

    go_RpController.FillRpItems(True)

    'Gather the ids of contractees with paychecks in the selected period, and other ids of the report items
    Dim loCommand As OleDb.OleDbCommand = New OleDb.OleDbCommand
    loCommand.Connection = go_Company.Connection
    loCommand.CommandText = "SELECT DISTINCT aRc.Id, aRc.Status, Prefix, FirstName, MiddleName, LastName, Suffix, SSAN, FederalEIN, DateOfBirth, HomePhone, EmergencyPhone, SpouseName, ContactName, MobilePhone, Sex, Race, DateTerminated, aRc.Frequency, ListPosition "
    Select Case go_RpController.MiscIntA
      Case 0, 1    'Include only recipients with payments with pay dates within the selected period
        loCommand.CommandText &= "FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " &
          "WHERE aPa.Status = " & CStr(cEnum.RecordStatus.Active) & " " &
          "AND PayDate BETWEEN " & DTCHAR & CStr(go_RpController.DateStart) & DTCHAR & " AND " & DTCHAR & CStr(go_RpController.DateEnd) & DTCHAR & " " &
          "ORDER BY ListPosition"
      Case 2       'Include all recipients in the database
        loCommand.CommandText &= "FROM aRc " &
          "WHERE aRc.Status = " & CStr(cEnum.RecordStatus.Active) &
          " OR aRc.Status = " & CStr(cEnum.RecordStatus.Future) &
          " ORDER BY ListPosition"
    End Select
    'Fetch references to recipient items
    Dim loReader As OleDb.OleDbDataReader = loCommand.ExecuteReader
    'Fill a list with recipient id numbers
    Dim lb_HasCustomItems As Boolean, ldt_Temp As Date
    Dim lo_RowData As RowDataType, lo_SmItem As SmItemType
    Dim lo_RpItem As clsRpItem
    mo_RowDataAL.Clear()
    While loReader.Read
      lo_RowData = New RowDataType
      With lo_RowData
        .IdRec = CInt(loReader("Id"))
        .SmItemAL = New ArrayList
        For Each lo_RpItem In go_RpController.RpItemAL
          lo_SmItem = New SmItemType
          With lo_SmItem
            .IsInUse = False
            .Family = lo_RpItem.Family
            .IdItem = lo_RpItem.IdItem
            .LinNumber = lo_RpItem.LinNumber
            .ColNumber = lo_RpItem.ColNumber
            .Amount = 0
            'Text
            If .Family = cEnum.DataSourceFamily.ctSpecial Then
              Select Case .IdItem
                Case 2 : .Text = cGen.FormatName(go_Company.NameFormat, CStr(loReader("FirstName")), CStr(loReader("MiddleName")), CStr(loReader("LastName")), CStr(loReader("Prefix")), CStr(loReader("Suffix")))
                Case 3 : .Text = CStr(loReader("SSAN"))
                Case 6 : .Text = CStr(loReader("FederalEIN"))
                Case 5 : .Text = cGenB.StatusAsString(CType(loReader("Status"), cEnum.Status))
                Case 20
                  ldt_Temp = CDate(loReader("DateOfBirth"))
                  If ldt_Temp = #1/1/1753# Then .Text = "" Else .Text = Format(ldt_Temp, go_Company.DateFormat)
                Case 30 : .Text = CStr(loReader("HomePhone"))
                Case 31 : .Text = CStr(loReader("EmergencyPhone"))
                Case 32 : .Text = CStr(loReader("SpouseName"))
                Case 33 : .Text = CStr(loReader("ContactName"))
                Case 34 : .Text = CStr(loReader("MobilePhone"))
                Case 36 : .Text = CStr(loReader("Race"))
                Case 37 : .Text = cGenB.SexAsString(CStr(loReader("Sex")))
                Case 46
                  ldt_Temp = CDate(loReader("DateTerminated"))
                  If ldt_Temp = #1/1/1753# Then .Text = "" Else .Text = Format(ldt_Temp, go_Company.DateFormat)
                Case 60 : .Text = cGenB.FrequencyAsString(CType(loReader("Frequency"), cEnum.Frequency))
              End Select
            ElseIf .Family = cEnum.DataSourceFamily.ctCustom1099 Then   'Signal ReadCustomData as necessary
              lb_HasCustomItems = True
            Else    'Blank all other text items
              .Text = ""
            End If
          End With
          .SmItemAL.Add(lo_SmItem)
        Next 'item
      End With
      mo_RowDataAL.Add(lo_RowData)
    End While
    loReader.Close()

    'Add an array element with a "totals" column label
    lo_RowData = New RowDataType
    lo_RowData.IdRec = 0
    lo_RowData.SmItemAL = New ArrayList
    For Each lo_RpItem In go_RpController.RpItemAL
      lo_SmItem = New SmItemType
      With lo_SmItem
        .IsInUse = False
        .Family = lo_RpItem.Family
        .IdItem = lo_RpItem.IdItem
        .LinNumber = lo_RpItem.LinNumber
        .ColNumber = lo_RpItem.ColNumber
        .Amount = 0
        If lo_RpItem.LinNumber = 0 And lo_RpItem.ColNumber = 0 Then
          .Text = "Totals"
        Else
          .Text = ""
        End If
      End With
      lo_RowData.SmItemAL.Add(lo_SmItem)
    Next
    mo_RowDataAL.Add(lo_RowData)

    'Locate row index of each recipient (to optimize)
    Dim lia_RowIndex(0) As Integer, C As Integer, lr_IdRec As Integer
    For C = 0 To mo_RowDataAL.Count - 1
      lo_RowData = mo_RowDataAL.Item(C)
      lr_IdRec = lo_RowData.IdRec
      If lr_IdRec > lia_RowIndex.GetUpperBound(0) Then
        ReDim Preserve lia_RowIndex(lr_IdRec + 10)
      End If
      lia_RowIndex(lr_IdRec) = C
    Next

    'Read custom data if needed
    If lb_HasCustomItems Then
      For Each lo_RowData In mo_RowDataAL
        ' loCommand is reused for every query. Its CommandText is replaced only after the previous
        ' reader has been closed.
        loCommand.CommandText = "SELECT * FROM aRcCustom WHERE IdRc = " & CStr(lo_RowData.IdRec)
        loReader = loCommand.ExecuteReader
        While loReader.Read
          For C = 0 To lo_RowData.SmItemAL.Count - 1
            lo_SmItem = lo_RowData.SmItemAL.Item(C)
            If lo_SmItem.Family = 10 Then
              Select Case lo_SmItem.IdItem
                Case 0 : lo_SmItem.Text = CStr(loReader("Custom0"))
                Case 1 : lo_SmItem.Text = CStr(loReader("Custom1"))
                Case 2 : lo_SmItem.Text = CStr(loReader("Custom2"))
                Case 3 : lo_SmItem.Text = CStr(loReader("Custom3"))
                Case 4 : lo_SmItem.Text = CStr(loReader("Custom4"))
                Case 5 : lo_SmItem.Text = CStr(loReader("Custom5"))
                Case 6 : lo_SmItem.Text = CStr(loReader("Custom6"))
                Case 7 : lo_SmItem.Text = CStr(loReader("Custom7"))
              End Select
              lo_RowData.SmItemAL.Item(C) = lo_SmItem
            End If
          Next
        End While
        loReader.Close()
      Next
    End If


    'Grid has one row per recipient. Populate grid rows with data from each recipient
    Dim lo_Totals As RowDataType, lo_Row As clsRpSM_Summary.RowDataType
    Dim lo_SmTTItem As clsRpSM_Summary.SmItemType
    lo_Totals = mo_RowDataAL.Item(mo_RowDataAL.Count - 1)

    'Populate columns three to eleven, comps
    loCommand.CommandText = "SELECT aPa.IdRc, aCoCmp.Box, aCoCmp.ReportCode, aPaCmp.IdCoCmp, aPaCmp.Calculation, aPaCmp.Hours, aPaCmp.Amount FROM aPa INNER JOIN (aCoCmp INNER JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp) ON aPa.Id = aPaCmp.IdPa " &
      "WHERE aPa.Status = " & CStr(cEnum.RecordStatus.Active) & " " &
      "AND PayDate BETWEEN " & DTCHAR & CStr(go_RpController.DateStart) & DTCHAR & " AND " & DTCHAR & CStr(go_RpController.DateEnd) & DTCHAR & " "
    loReader = loCommand.ExecuteReader
    While loReader.Read
      lr_IdRec = CInt(loReader("IdRc"))
      If lr_IdRec > lia_RowIndex.GetUpperBound(0) OrElse CType(mo_RowDataAL.Item(lia_RowIndex(lr_IdRec)), RowDataType).IdRec <> lr_IdRec Then Continue While
      lo_Row = mo_RowDataAL.Item(lia_RowIndex(lr_IdRec))
      For C = 0 To lo_Row.SmItemAL.Count - 1
        lo_SmItem = lo_Row.SmItemAL.Item(C)
        lo_SmTTItem = lo_Totals.SmItemAL.Item(C)
        If lo_SmItem.Family = 50 And lo_SmItem.IdItem = CInt(loReader("IdCoCmp")) Then
          lo_SmItem.IsInUse = True
          lo_SmItem.Amount += CDec(loReader("Amount"))
          lo_Row.SmItemAL.Item(C) = lo_SmItem
          'add it to totals
          lo_SmTTItem.Amount += CDec(loReader("Amount"))
          lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
        End If
        If lo_SmItem.Family = 51 And lo_SmItem.IdItem = CInt(loReader("IdCoCmp")) Then
          lo_SmItem.IsInUse = True
          lo_SmItem.Amount += CDec(loReader("Hours"))
          lo_Row.SmItemAL.Item(C) = lo_SmItem
          'add it to totals
          lo_SmTTItem.Amount += CDec(loReader("Hours"))
          lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
        End If
        If lo_SmItem.Family = 1 Then
          ' Item 15 sums every comp amount, whatever its box or report code.
          If lo_SmItem.IdItem = 15 Then  '"Total Recipient Reported Amount"
            lo_SmItem.IsInUse = True
            lo_SmItem.Amount += CDec(loReader("Amount"))
            lo_Row.SmItemAL.Item(C) = lo_SmItem
            'add it to totals
            lo_SmTTItem.Amount += CDec(loReader("Amount"))
            lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
          End If
          ' Only calculation 1 counts toward item 5 here, while the employee report also accepts
          ' 8.
          If lo_SmItem.IdItem = 5 AndAlso CInt(loReader("Calculation")) = 1 Then
            lo_SmItem.IsInUse = True
            lo_SmItem.Amount += CDec(loReader("Hours"))
            lo_Row.SmItemAL.Item(C) = lo_SmItem
            'add it to totals
            lo_SmTTItem.Amount += CDec(loReader("Hours"))
            lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
          End If
          If lo_SmItem.IdItem = 6 AndAlso CInt(loReader("Calculation")) = 2 Then
            lo_SmItem.IsInUse = True
            lo_SmItem.Amount += CDec(loReader("Hours"))
            lo_Row.SmItemAL.Item(C) = lo_SmItem
            'add it to totals
            lo_SmTTItem.Amount += CDec(loReader("Hours"))
            lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
          End If
          If lo_SmItem.IdItem = 7 AndAlso CInt(loReader("Calculation")) = 6 Then
            lo_SmItem.IsInUse = True
            lo_SmItem.Amount += CDec(loReader("Hours"))
            lo_Row.SmItemAL.Item(C) = lo_SmItem
            'add it to totals
            lo_SmTTItem.Amount += CDec(loReader("Hours"))
            lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
          End If
        End If
        ' Family 54 cells sum by Box, here from comps and in the next query from taxes. One box
        ' cell therefore adds both when their Box values match.
        If lo_SmItem.Family = 54 And lo_SmItem.IdItem = CInt(loReader("Box")) Then
          lo_SmItem.IsInUse = True
          lo_SmItem.Amount += CDec(loReader("Amount"))
          lo_Row.SmItemAL.Item(C) = lo_SmItem
          'add it to totals
          lo_SmTTItem.Amount += CDec(loReader("Amount"))
          lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
        End If
      Next
    End While
    loReader.Close()

    'Populate columns 2 to 11, deductions, absors and employer paid taxes
    loCommand.CommandText = "SELECT aPa.IdRc, aCoTax.Id, aCoTax.IdHook, aCoTax.TaxDed, aCoTax.Box, aPaTax.Amount FROM aPa INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa " &
      "WHERE aPa.Status = " & CStr(cEnum.RecordStatus.Active) & " " &
      "AND PayDate BETWEEN " & DTCHAR & CStr(go_RpController.DateStart) & DTCHAR & " AND " & DTCHAR & CStr(go_RpController.DateEnd) & DTCHAR & " "
    loReader = loCommand.ExecuteReader
    While loReader.Read
      lr_IdRec = CInt(loReader("IdRc"))
      If lr_IdRec > lia_RowIndex.GetUpperBound(0) OrElse CType(mo_RowDataAL.Item(lia_RowIndex(lr_IdRec)), RowDataType).IdRec <> lr_IdRec Then Continue While
      lo_Row = mo_RowDataAL.Item(lia_RowIndex(lr_IdRec))
      For C = 0 To lo_Row.SmItemAL.Count - 1
        lo_SmItem = lo_Row.SmItemAL.Item(C)
        lo_SmTTItem = lo_Totals.SmItemAL.Item(C)
        If lo_SmItem.Family = 52 And lo_SmItem.IdItem = CInt(loReader("IdHook")) Then
          lo_SmItem.IsInUse = True
          lo_SmItem.Amount += CDec(loReader("Amount"))
          lo_Row.SmItemAL.Item(C) = lo_SmItem
          'add it to totals
          lo_SmTTItem.Amount += CDec(loReader("Amount"))
          lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
        End If
        If lo_SmItem.Family = 53 And lo_SmItem.IdItem = CInt(loReader("IdHook")) Then
          lo_SmItem.IsInUse = True
          lo_SmItem.Amount += CDec(loReader("Amount"))
          lo_Row.SmItemAL.Item(C) = lo_SmItem
          'add it to totals
          lo_SmTTItem.Amount += CDec(loReader("Amount"))
          lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
        End If
        If lo_SmItem.Family = 1 Then
          If lo_SmItem.IdItem = 8 AndAlso CInt(loReader("TaxDed")) = cEnum.TaxDed.ctDeduction Then
            lo_SmItem.IsInUse = True
            lo_SmItem.Amount += CDec(loReader("Amount"))
            lo_Row.SmItemAL.Item(C) = lo_SmItem
            'add it to totals
            lo_SmTTItem.Amount += CDec(loReader("Amount"))
            lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
          End If
          If lo_SmItem.IdItem = 9 AndAlso CInt(loReader("TaxDed")) = cEnum.TaxDed.ctAbsorption Then
            lo_SmItem.IsInUse = True
            lo_SmItem.Amount += CDec(loReader("Amount"))
            lo_Row.SmItemAL.Item(C) = lo_SmItem
            'add it to totals
            lo_SmTTItem.Amount += CDec(loReader("Amount"))
            lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
          End If
          ' Unlike the employee report, 10 sums every tax amount with no payer test, and 8 and 9
          ' test only TaxDed.
          If lo_SmItem.IdItem = 10 Then
            lo_SmItem.IsInUse = True
            lo_SmItem.Amount += CDec(loReader("Amount"))
            lo_Row.SmItemAL.Item(C) = lo_SmItem
            'add it to totals
            lo_SmTTItem.Amount += CDec(loReader("Amount"))
            lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
          End If
        End If
        If lo_SmItem.Family = 54 And lo_SmItem.IdItem = CInt(loReader("Box")) Then
          lo_SmItem.IsInUse = True
          lo_SmItem.Amount += CDec(loReader("Amount"))
          lo_Row.SmItemAL.Item(C) = lo_SmItem
          'add it to totals
          lo_SmTTItem.Amount += CDec(loReader("Amount"))
          lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
        End If
      Next
    End While
    loReader.Close()

    'Populate columns 2 to 11 using information in the payroll
    loCommand.CommandText = "SELECT aPa.IdRc, aPa.NetPay, aPa.CheckNumber FROM aPa " &
      "WHERE aPa.Status = " & CStr(cEnum.RecordStatus.Active) & " " &
      "AND PayDate BETWEEN " & DTCHAR & CStr(go_RpController.DateStart) & DTCHAR & " AND " & DTCHAR & CStr(go_RpController.DateEnd) & DTCHAR & " "
    loReader = loCommand.ExecuteReader
    While loReader.Read
      lr_IdRec = CInt(loReader("IdRc"))
      If lr_IdRec > lia_RowIndex.GetUpperBound(0) OrElse CType(mo_RowDataAL.Item(lia_RowIndex(lr_IdRec)), RowDataType).IdRec <> lr_IdRec Then Continue While
      lo_Row = mo_RowDataAL.Item(lia_RowIndex(lr_IdRec))
      For C = 0 To lo_Row.SmItemAL.Count - 1
        lo_SmItem = lo_Row.SmItemAL.Item(C)
        lo_SmTTItem = lo_Totals.SmItemAL.Item(C)
        If lo_SmItem.Family = 1 AndAlso lo_SmItem.IdItem = 4 Then     'Contractee Net Pay
          lo_SmItem.IsInUse = True
          lo_SmItem.Amount += CDec(loReader("NetPay"))
          lo_Row.SmItemAL.Item(C) = lo_SmItem
          'add it to totals
          lo_SmTTItem.Amount += CDec(loReader("NetPay"))
          lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
        End If
        If lo_SmItem.Family = 14 AndAlso lo_SmItem.IdItem = 100 Then    'Check Number
          lo_SmItem.IsInUse = True
          If lo_SmItem.Text = "" Then
            ' Set this pay number for the 1st time
            If CInt(loReader("CheckNumber")) = -1 Then
              lo_SmItem.Text = "None"
            Else
              lo_SmItem.Text = CStr(loReader("CheckNumber"))
            End If
          Else
            ' Set this pay number again, 2nd time and later
            lo_SmItem.Text = "Multi"
          End If
          lo_Row.SmItemAL.Item(C) = lo_SmItem
          ' If we don't set the total line to blank, we get an error
          ' when we create the report with "Report Paychecks" unchecked.
          lo_SmTTItem.Text = ""
          lo_Totals.SmItemAL.Item(C) = lo_SmTTItem
        End If
      Next
    End While
    loReader.Close()

    'do not include rows with no data in the grid
    If go_RpController.MiscIntA = 1 Then
      'Flag rows that have pay, according to selected items
      For C = 0 To mo_RowDataAL.Count - 2
        lo_Row = mo_RowDataAL.Item(C)
        For Each lo_SmItem In lo_Row.SmItemAL
          ' Family 12 amounts and text cells do not mark a row as having data.
          If lo_SmItem.Family <> 12 AndAlso lo_SmItem.Amount <> 0 Then
            lo_Row.HasData = True
            mo_RowDataAL.Item(C) = lo_Row
            Exit For
          End If
        Next
      Next

      'Deflate array by removing rows with no data
      For C = mo_RowDataAL.Count - 2 To 0 Step -1
        lo_Row = mo_RowDataAL.Item(C)
        If Not lo_Row.HasData Then
          mo_RowDataAL.RemoveAt(C)
        End If
      Next
    End If
ExitSub:
  End Sub

  ''' <summary>
  ''' Same layout as Generate_ByEmployee, for one recipient's payments.
  ''' </summary>
  Public Shared Sub Generate_ByRecipient()
    Dim ls_Qtrs() As String = {"1st Quarter", "2nd Quarter", "3rd Quarter", "4th Quarter"}
    'get reference to the current recipient
    Dim lo_Rc As New clsRc(go_RpController.IdItem)
    ms_RpTitle = go_RpController.Title & ": " & lo_Rc.Name.FormattedAs(go_Company.NameFormat)
    If clsCMain.IsPermissionGranted(go_Permissions, lo_Rc.Group, cEnumB.UserPermission.RepSummariesIndividual1099) Then
      go_RpController.EnableFileButton = True
      go_RpController.PermissionOK = True
    Else
      go_RpController.EnableFileButton = False
      go_RpController.PermissionOK = False
      GoTo ExitSub
    End If

    go_RpController.FillRpItems(True)

    'Gather the ids of the payments of the recipient which were paid in the selected period
    Dim loCommand As New OleDb.OleDbCommand
    loCommand.Connection = go_Company.Connection
    loCommand.CommandText = "SELECT Id, PayDate FROM aPa " &
      "WHERE aPa.Status = " & CStr(cEnum.RecordStatus.Active) & " " &
      "AND PayDate BETWEEN " & DTCHAR & CStr(go_RpController.DateStart) & DTCHAR & " AND " & DTCHAR & CStr(go_RpController.DateEnd) & DTCHAR & " " &
      "AND IdRc = " & CStr(go_RpController.IdItem) & " " &
      "ORDER BY PayDate"
    'Fetch references to payment items
    Dim loReader As OleDb.OleDbDataReader = loCommand.ExecuteReader
    'Fill a list with Pay numbers
    Dim lia_IdPa() As Integer, li_NumItems As Integer = -1
    While loReader.Read
      li_NumItems += 1
      ReDim Preserve lia_IdPa(li_NumItems)
      lia_IdPa(li_NumItems) = CInt(loReader("Id"))
    End While
    loReader.Close()

    'Create an array element containing Totals for the recipient, as well as totals for each quarter to which the report applies
    Dim lo_Totals As RowDataType = Nothing, lo_Row As RowDataType = Nothing
    Dim lo_RpItem As clsRpItem, lo_SmItem As SmItemType, lo_Qtr As RowDataType = Nothing

    lo_Totals = New RowDataType
    lo_Totals.SmItemAL = New ArrayList
    For Each lo_RpItem In go_RpController.RpItemAL
      lo_SmItem = New SmItemType
      With lo_SmItem
        .IsInUse = False
        .Family = lo_RpItem.Family
        .IdItem = lo_RpItem.IdItem
        .LinNumber = lo_RpItem.LinNumber
        .ColNumber = lo_RpItem.ColNumber
        .Amount = 0
        If lo_RpItem.LinNumber = 0 And lo_RpItem.ColNumber = 0 Then
          .Text = "Totals"
        Else
          .Text = ""
        End If
      End With
      lo_Totals.SmItemAL.Add(lo_SmItem)
    Next
    'Create rows for the report data
    Dim C As Integer, lpa_PayDate As clsPa, lo_PaCmp As clsPaCmp
    Dim li_Quarter As Integer = -1
    Dim lo_SmQtItem As SmItemType, lo_SmTTItem As SmItemType, Q As Integer, li_HasRows As Integer = 0
    Dim lo_PaTax As clsPaTax
    mo_RowDataAL.Clear()
    ' lia_IdPa stays Nothing when the recipient has no payment in the period. The report then
    ' holds only the grand totals row.
    If Not IsNothing(lia_IdPa) Then
      For C = 0 To lia_IdPa.GetUpperBound(0)
        lpa_PayDate = New clsPa(lia_IdPa(C), False)
        ' Relies on ORDER BY PayDate, so a quarter's payments come together. The previous quarter
        ' row is added when the number changes (it drops at a year end).
        If cGen.Quarter(lpa_PayDate.PayDate) <> li_Quarter Then
          'if this is a good row, flag it
          li_Quarter = cGen.Quarter(lpa_PayDate.PayDate)
          li_HasRows += 1
          If li_HasRows > 1 Then    'Already has one column, add the Qtr Total
            mo_RowDataAL.Add(lo_Qtr)
          End If
          'Create a new row for Quarter totals
          lo_Qtr = New RowDataType
          lo_Qtr.SmItemAL = New ArrayList
          For Each lo_RpItem In go_RpController.RpItemAL
            lo_SmItem = New SmItemType
            With lo_SmItem
              .IsInUse = False
              .Family = lo_RpItem.Family
              .IdItem = lo_RpItem.IdItem
              .LinNumber = lo_RpItem.LinNumber
              .ColNumber = lo_RpItem.ColNumber
              .Amount = 0
              If lo_RpItem.LinNumber = 0 And lo_RpItem.ColNumber = 0 Then
                ' cGen.Quarter must return 0 to 3 here, as it indexes ls_Qtrs.
                .Text = ls_Qtrs(li_Quarter)
              Else
                .Text = ""
              End If
            End With
            lo_Qtr.SmItemAL.Add(lo_SmItem)
          Next
        End If

        'create a normal row with pay data for the recipient
        lo_Row = New RowDataType
        ' IdRec is the payment's position in the list, not a recipient id.
        lo_Row.IdRec = C
        lo_Row.SmItemAL = New ArrayList
        For Each lo_RpItem In go_RpController.RpItemAL
          lo_SmItem = New SmItemType
          With lo_SmItem
            .IsInUse = False
            .Family = lo_RpItem.Family
            .IdItem = lo_RpItem.IdItem
            .LinNumber = lo_RpItem.LinNumber
            .ColNumber = lo_RpItem.ColNumber
            .Amount = 0
            .Text = ""
          End With
          lo_Row.SmItemAL.Add(lo_SmItem)
        Next

        'fill in the row data from Quarter, total, and row layout arrays......................
        For Q = 0 To lo_Row.SmItemAL.Count - 1
          lo_SmItem = lo_Row.SmItemAL.Item(Q)
          lo_SmQtItem = lo_Qtr.SmItemAL.Item(Q)
          lo_SmTTItem = lo_Totals.SmItemAL.Item(Q)
          If lo_SmItem.Family = 14 Then    'the family is "Payroll Data"
            If lo_SmItem.IdItem = 101 Then    'Program date
              lo_SmItem.IsInUse = True
              lo_SmItem.Text = Format(lpa_PayDate.PayDate, go_Company.DateFormat)
              lo_Row.SmItemAL.Item(Q) = lo_SmItem
            End If
            If lo_SmItem.IdItem = 102 Then    'Beginning date
              lo_SmItem.IsInUse = True
              lo_SmItem.Text = Format(lpa_PayDate.BeginDate, go_Company.DateFormat)
              lo_Row.SmItemAL.Item(Q) = lo_SmItem
            End If
            If lo_SmItem.IdItem = 103 Then    'Ending date
              lo_SmItem.IsInUse = True
              lo_SmItem.Text = Format(lpa_PayDate.EndDate, go_Company.DateFormat)
              lo_Row.SmItemAL.Item(Q) = lo_SmItem
            End If
            If lo_SmItem.IdItem = 100 Then    'Check Number
              lo_SmItem.IsInUse = True
              If lpa_PayDate.CheckNumber = -1 Then
                lo_SmItem.Text = "None"
              Else
                lo_SmItem.Text = (CStr(lpa_PayDate.CheckNumber))
              End If
              lo_Row.SmItemAL.Item(Q) = lo_SmItem
            End If
          End If

          If lo_SmItem.Family = 1 AndAlso lo_SmItem.IdItem = 4 Then     'Contractee Net Pay
            lo_SmItem.IsInUse = True
            lo_SmItem.Amount += lpa_PayDate.NetPay
            lo_Row.SmItemAL.Item(Q) = lo_SmItem
            'add it to Quarter row
            lo_SmQtItem.Amount += lpa_PayDate.NetPay
            lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
            'add it to totals
            lo_SmTTItem.Amount += lpa_PayDate.NetPay
            lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
          End If

          For Each lo_PaCmp In lpa_PayDate.CmpAL
            If lo_SmItem.Family = 50 And lo_SmItem.IdItem = lo_PaCmp.IdCoCmp Then    'itemized incomes
              lo_SmItem.IsInUse = True
              lo_SmItem.Amount += lo_PaCmp.Amount
              lo_Row.SmItemAL.Item(Q) = lo_SmItem
              'add it to Quarter row
              lo_SmQtItem.Amount += lo_PaCmp.Amount
              lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
              'add it to totals
              lo_SmTTItem.Amount += lo_PaCmp.Amount
              lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
            End If
            If lo_SmItem.Family = 51 And lo_SmItem.IdItem = lo_PaCmp.IdCoCmp Then    'itemized units
              lo_SmItem.IsInUse = True
              lo_SmItem.Amount += lo_PaCmp.Hours
              lo_Row.SmItemAL.Item(Q) = lo_SmItem
              'add it to Quarter row
              lo_SmQtItem.Amount += lo_PaCmp.Hours
              lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
              'add it to totals
              lo_SmTTItem.Amount += lo_PaCmp.Hours
              lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
            End If
            If lo_SmItem.Family = 1 Then
              If lo_SmItem.IdItem = 15 Then  '"Total Recipient Reported Amount"
                lo_SmItem.IsInUse = True
                lo_SmItem.Amount += lo_PaCmp.Amount
                lo_Row.SmItemAL.Item(Q) = lo_SmItem
                'add it to Quarter row
                lo_SmQtItem.Amount += lo_PaCmp.Amount
                lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
                'add it to totals
                lo_SmTTItem.Amount += lo_PaCmp.Amount
                lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
              End If
              If lo_SmItem.IdItem = 5 AndAlso lo_PaCmp.Calculation = cEnum.CmpCalculation.ctPerHour Then
                lo_SmItem.IsInUse = True
                lo_SmItem.Amount += lo_PaCmp.Hours
                lo_Row.SmItemAL.Item(Q) = lo_SmItem
                'add it to Quarter row
                lo_SmQtItem.Amount += lo_PaCmp.Hours
                lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
                'add it to totals
                lo_SmTTItem.Amount += lo_PaCmp.Hours
                lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
              End If
              If lo_SmItem.IdItem = 6 AndAlso lo_PaCmp.Calculation = cEnum.CmpCalculation.ctFixed Then
                lo_SmItem.IsInUse = True
                lo_SmItem.Amount += lo_PaCmp.Hours
                lo_Row.SmItemAL.Item(Q) = lo_SmItem
                'add it to Quarter row
                lo_SmQtItem.Amount += lo_PaCmp.Hours
                lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
                'add it to totals
                lo_SmTTItem.Amount += lo_PaCmp.Hours
                lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
              End If
              If lo_SmItem.IdItem = 7 AndAlso lo_PaCmp.Calculation = cEnum.CmpCalculation.ctLastPay Then
                lo_SmItem.IsInUse = True
                lo_SmItem.Amount += lo_PaCmp.Hours
                lo_Row.SmItemAL.Item(Q) = lo_SmItem
                'add it to Quarter row
                lo_SmQtItem.Amount += lo_PaCmp.Hours
                lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
                'add it to totals
                lo_SmTTItem.Amount += lo_PaCmp.Hours
                lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
              End If
            End If
          Next

          For Each lo_PaTax In lpa_PayDate.TaxAL
            If lo_SmItem.Family = 52 And lo_SmItem.IdItem = lo_PaTax.IdHook Then
              lo_SmItem.IsInUse = True
              lo_SmItem.Amount += lo_PaTax.Amount
              lo_Row.SmItemAL.Item(Q) = lo_SmItem
              'add it to Quarter row
              lo_SmQtItem.Amount += lo_PaTax.Amount
              lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
              'add it to totals
              lo_SmTTItem.Amount += lo_PaTax.Amount
              lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
            End If
            If lo_SmItem.Family = 53 And lo_SmItem.IdItem = lo_PaTax.IdHook Then
              lo_SmItem.IsInUse = True
              lo_SmItem.Amount += lo_PaTax.Amount
              lo_Row.SmItemAL.Item(Q) = lo_SmItem
              'add it to Quarter row
              lo_SmQtItem.Amount += lo_PaTax.Amount
              lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
              'add it to totals
              lo_SmTTItem.Amount += lo_PaTax.Amount
              lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
            End If
            If lo_SmItem.Family = 1 Then
              If lo_SmItem.IdItem = 8 AndAlso lo_PaTax.TaxDed = cEnum.TaxDed.ctDeduction Then
                lo_SmItem.IsInUse = True
                lo_SmItem.Amount += lo_PaTax.Amount
                lo_Row.SmItemAL.Item(Q) = lo_SmItem
                'add it to Quarter row
                lo_SmQtItem.Amount += lo_PaTax.Amount
                lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
                'add it to totals
                lo_SmTTItem.Amount += lo_PaTax.Amount
                lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
              End If
              If lo_SmItem.IdItem = 9 AndAlso lo_PaTax.TaxDed = cEnum.TaxDed.ctAbsorption Then
                lo_SmItem.IsInUse = True
                lo_SmItem.Amount += lo_PaTax.Amount
                lo_Row.SmItemAL.Item(Q) = lo_SmItem
                'add it to Quarter row
                lo_SmQtItem.Amount += lo_PaTax.Amount
                lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
                'add it to totals
                lo_SmTTItem.Amount += lo_PaTax.Amount
                lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
              End If
              If lo_SmItem.IdItem = 10 Then
                lo_SmItem.IsInUse = True
                lo_SmItem.Amount += lo_PaTax.Amount
                lo_Row.SmItemAL.Item(Q) = lo_SmItem
                'add it to Quarter row
                lo_SmQtItem.Amount += lo_PaTax.Amount
                lo_Qtr.SmItemAL.Item(Q) = lo_SmQtItem
                'add it to totals
                lo_SmTTItem.Amount += lo_PaTax.Amount
                lo_Totals.SmItemAL.Item(Q) = lo_SmTTItem
              End If
            End If
          Next
        Next
        mo_RowDataAL.Add(lo_Row)
      Next
    End If
    'add the last qtr total to array
    If li_HasRows > 1 Then
      mo_RowDataAL.Add(lo_Qtr)
    End If

    'Add the GRAND TOTALS row to the array
    mo_RowDataAL.Add(lo_Totals)

ExitSub:
  End Sub

#End Region

#Region "  PrintPage & SendToFile "

  ''' <summary>
  ''' Called once per printed page. go_RpController.PrintIndex carries the next row to print from
  ''' one call to the next. Rows come from mo_RowDataAL as last generated.
  ''' </summary>
  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
    '-----------------------------------------------------------------------------------------------
    Dim LA(11) As Single, lb_Cols(11) As Boolean, C As Integer
    Dim lf_Heading As Font, lf_Body As Font, lb_Black As Brush, lp_Black As Pen
    Dim lf_Height As Integer, lf_BodyHeight As Integer
    Dim lf_ColWidth As Single, lf_ThisTop As Single, lf_ThisHorizontal As Single
    Dim lf_TableTop As Single, lf_Temp As Single, ls_Temp As String

    ' A denied report prints only the heading and the no-permission notice.
    If Not go_RpController.PermissionOK Then
      lf_TableTop = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, ms_RpTitle, go_RpController.DateString)
      clsRpSupport.NoPermission(PArgs, lf_TableTop)
      GoTo ExitSub
    End If

    lf_Heading = go_RpController.HeadingFont
    lf_Body = go_RpController.BodyFont
    lb_Black = New SolidBrush(Color.Black)
    lp_Black = New Pen(Color.Black)

    'Calculate heights of heading and bodytext fonts
    lf_Height = CInt(lf_Heading.GetHeight(PArgs.Graphics))
    lf_BodyHeight = CInt(lf_Body.GetHeight(PArgs.Graphics))

    'Calculate column widths
    lf_ColWidth = go_RpController.PageWidth / CSng(go_RpController.ColumnsPerPage + 1.5)
    'column 0
    LA(0) = go_RpController.PageLeft
    'column 1
    LA(1) = LA(0) + CSng(lf_ColWidth * 2.5)
    ' LA(0) is the left edge of column 0, and LA(C) for C from 1 is the right edge of column C.
    ' Column 0 spans 2.5 widths and each later column one, so with the 1.5 in the divisor,
    ' LA(ColumnsPerPage) falls exactly at PageLeft + PageWidth. For PageWidth 750 and
    ' ColumnsPerPage 10, each width is about 65.2, column 0 is about 163.0 wide, and LA(10) =
    ' PageLeft + 750.
    For C = 2 To 11
      LA(C) = LA(C - 1) + lf_ColWidth
    Next


    'Print the report body
    If go_RpController.PrintIndex <= mo_RowDataAL.Count - 1 Then

      'Increment and print the page number
      go_RpController.PageNumber += 1
      ' While measuring, each page's first row index is stored under its page number. A later pass
      ' that is not measuring uses these entries to stop after page ToPage.
      If go_RpController.MeasurePages Then
        go_RpController.TotalPages += 1
        go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
      End If

      'Print the report heading
      lf_TableTop = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, ms_RpTitle, go_RpController.DateString)
      lf_Temp = lf_TableTop + 10

      For Each lo_RpItem As clsRpItem In go_RpController.RpItemAL
        ' Only columns holding an item of nonzero family get an underline below.
        If lo_RpItem.Family <> 0 Then lb_Cols(lo_RpItem.ColNumber) = True
        ls_Temp = lo_RpItem.Abbreviation
        'lf_ThisHorizontal is the left edge of the text
        If lo_RpItem.ColNumber = 0 Then
          'column zero is left and includes labels
          If (lo_RpItem.LinNumber > 0) Then
            lf_ThisHorizontal = LA(0) + 10
          Else
            lf_ThisHorizontal = LA(0)
          End If
        Else 'all other columns are right aligned
          lf_ThisHorizontal = LA(lo_RpItem.ColNumber) - PArgs.Graphics.MeasureString(ls_Temp, lf_Heading).Width
        End If
        ' Headings stack down by LinNumber, so each item can sit on its own heading line.
        lf_TableTop = lf_Temp + lf_Height * lo_RpItem.LinNumber
        PArgs.Graphics.DrawString(ls_Temp, lf_Heading, lb_Black, lf_ThisHorizontal, lf_TableTop)
      Next

      'Print double column grid headers
      lf_TableTop = lf_Temp + lf_Height * (go_RpController.LinesPerRow + 1)

      For C = 0 To go_RpController.ColumnsPerPage
        If lb_Cols(C) Then
          If C = 0 Then
            ' Column 0's underline runs 1.4 widths from its left edge. Other columns' underlines
            ' run 0.8 width back from their right edge.
            PArgs.Graphics.DrawLine(lp_Black, LA(0), lf_TableTop, LA(0) + CSng(lf_ColWidth * 1.4), lf_TableTop)
          Else
            PArgs.Graphics.DrawLine(lp_Black, LA(C) - CSng(lf_ColWidth * 0.8), lf_TableTop, LA(C), lf_TableTop)
          End If
        End If
      Next
      ' Gap below the underline is 0.3 body line for one-line rows and 0.5 for multi-line rows.
      If go_RpController.LinesPerRow = 0 Then
        lf_TableTop += CSng(lf_BodyHeight * 0.3)
      Else
        lf_TableTop += CSng(lf_BodyHeight * 0.5)
      End If

    End If
    ' Reset on each call, so the job ends unless the loop below fills a page with rows still left.
    PArgs.HasMorePages = False

    Dim lo_SmItem As clsRpSM_Summary.SmItemType
    Dim lo_Row As clsRpSM_Summary.RowDataType

    While go_RpController.PrintIndex <= mo_RowDataAL.Count - 1

      lo_Row = mo_RowDataAL.Item(go_RpController.PrintIndex)
      For Each lo_SmItem In lo_Row.SmItemAL
        Select Case lo_SmItem.Family
          Case cEnum.DataSourceFamily.ctSpecial, cEnum.DataSourceFamily.ctCustom,
            cEnum.DataSourceFamily.ctCustom1099, cEnum.DataSourceFamily.ctPayrollData
            ls_Temp = lo_SmItem.Text
          Case cEnum.DataSourceFamily.ctNone
            ls_Temp = ""
          Case Else
            ' Amount cells with IdItem 0 print blank. The file output still writes their amount.
            If lo_SmItem.IdItem = 0 Then
              ls_Temp = ""
            Else
              ls_Temp = Format(lo_SmItem.Amount, "0.00")
            End If
        End Select
        'lf_ThisHorizontal is the left edge of the text
        If lo_SmItem.ColNumber = 0 Then
          'column zero is left and includes labels
          If lo_SmItem.LinNumber = 0 Then
            lf_ThisHorizontal = LA(0)
          Else
            lf_ThisHorizontal = LA(0) + 10
          End If
        Else 'all other columns are right aligned
          ' Right-aligns the text so it ends at LA(ColNumber).
          lf_ThisHorizontal = LA(lo_SmItem.ColNumber) - PArgs.Graphics.MeasureString(ls_Temp, lf_Body).Width
        End If
        ' Lines within a row use the unrounded font height, while the row advance below uses the
        ' rounded lf_BodyHeight.
        lf_ThisTop = lf_TableTop + lf_Body.GetHeight(PArgs.Graphics) * lo_SmItem.LinNumber
        PArgs.Graphics.DrawString(ls_Temp, lf_Body, lb_Black, lf_ThisHorizontal, lf_ThisTop)
      Next
      'calculate the top of the next line
      If go_RpController.LinesPerRow = 0 Then
        lf_TableTop += lf_BodyHeight * (go_RpController.LinesPerRow + 1)
      Else
        ' Multi-line rows advance LinesPerRow + 1.7 lines, leaving 0.7 line between rows. With
        ' LinesPerRow 2 and a body height of 14, that is 51.8.
        lf_TableTop += lf_BodyHeight * CSng(go_RpController.LinesPerRow + 1.7)
      End If

      ' Advanced before the page test, so the next call resumes at the following row.
      go_RpController.PrintIndex += 1
      ' The last 80 units above PageBottom are kept free. The row that crosses this line has
      ' already been printed.
      If lf_TableTop > go_RpController.PageBottom - 80 Then
        ' At the bottom of a page, stops once printing has moved past the first row of page
        ' ToPage, which is the end of that page. Earlier pages end with PrintIndex at most at that
        ' first row, so printing goes on.
        If Not go_RpController.MeasurePages AndAlso go_RpController.PrintIndex > go_RpController(go_RpController.ToPage) Then
          PArgs.HasMorePages = False
          Exit While
        End If
        PArgs.HasMorePages = True
        Exit While
      End If
    End While
ExitSub:
  End Sub

  Public Shared Sub SendToFile()
    '-----------------------------------------------------------------------------------------------
    Dim lo_Setup As New frmRpToFile
    lo_Setup.ShowDialog()
  End Sub

  ''' <summary>
  ''' Writes the rows of mo_RowDataAL as delimited text. Fields follow the same column-then-line
  ''' order as the headings, so a heading and its data share a position.
  ''' </summary>
  Public Shared Sub SendToFile_Text()
    '-----------------------------------------------------------------------------------------------
    Dim lo_FileInfo As New clsRpFile(go_RpController.Identifier)
    Dim lo_RpItem As clsRpItem, ls_Line As String, ls_Delimiter As String
    Dim lo_Writer As System.IO.StreamWriter

    ' ls_Delimiter holds the quote written around each field, and ls_Line the separator between
    ' fields. An unmatched delimiter setting writes the fields with nothing between them.
    If lo_FileInfo.OptionQuotes Then ls_Delimiter = """" Else ls_Delimiter = ""
    Select Case lo_FileInfo.Delimiter
      Case cEnumB.RpDelimiter.tab : ls_Line = ControlChars.Tab
      Case cEnumB.RpDelimiter.comma : ls_Line = ","
      Case cEnumB.RpDelimiter.semicolon : ls_Line = ";"
      Case cEnumB.RpDelimiter.space : ls_Line = " "
      Case Else : ls_Line = ""
    End Select
    ' This StreamWriter constructor creates the file or overwrites an existing one.
    lo_Writer = New System.IO.StreamWriter(lo_FileInfo.FileSpec)

    'Write table headings first
    If lo_FileInfo.OptionHeading Then
      Dim lb_Flag As Boolean = False
      ' Order is by column, then by line within the column. Family 0 items are skipped both here
      ' and in the rows, so headings and rows have the same number of fields.
      For Col As Integer = 0 To 11
        For Lin As Integer = 0 To 2
          For Each lo_RpItem In go_RpController.RpItemAL
            If lo_RpItem.LinNumber = Lin And lo_RpItem.ColNumber = Col Then
              If lo_RpItem.Family <> 0 Then
                ' lb_Flag keeps the separator off the first field of the line.
                If lb_Flag Then lo_Writer.Write(ls_Line) Else lb_Flag = True
                lo_Writer.Write(ls_Delimiter)
                lo_Writer.Write(lo_RpItem.Abbreviation)
                lo_Writer.Write(ls_Delimiter)
              End If
            End If
          Next

        Next
      Next
      lo_Writer.WriteLine("")
    End If

    'determine the total row to print
    Dim li_EndRow As Integer
    If lo_FileInfo.OptionTotals Then
      If mo_RowDataAL.Count = 0 Then
        li_EndRow = -1
      Else
        li_EndRow = mo_RowDataAL.Count - 1
      End If
    Else
      ' With totals left out and only the totals row present, no data rows are written. The file
      ' still gets its headings, is closed, and the success message is shown.
      If mo_RowDataAL.Count = 1 Then
        'nothing to write but the grand totals
        GoTo ExitSub
      Else
        ' Count - 2 leaves out the totals row, which is always last.
        li_EndRow = mo_RowDataAL.Count - 2
      End If
    End If

    'Write each row
    Dim lo_Row As clsRpSM_Summary.RowDataType, lo_Item As clsRpSM_Summary.SmItemType, ls_Temp As String
    For R As Integer = 0 To li_EndRow
      lo_Row = mo_RowDataAL.Item(R)
      ' Reset per row, so each line starts without a separator.
      Dim lb_Flag As Boolean = False
      For Col As Integer = 0 To 11
        For Lin As Integer = 0 To 2
          For Each lo_Item In lo_Row.SmItemAL
            If lo_Item.LinNumber = Lin And lo_Item.ColNumber = Col Then
              Select Case lo_Item.Family
                Case cEnum.DataSourceFamily.ctSpecial, cEnum.DataSourceFamily.ctCustom,
                  cEnum.DataSourceFamily.ctCustom1099, cEnum.DataSourceFamily.ctPayrollData
                  ls_Temp = lo_Item.Text
                Case Else
                  ' Amounts and hours alike are written with two decimals.
                  ls_Temp = Format(lo_Item.Amount, "0.00")
              End Select
              If lo_Item.Family <> 0 Then
                If lb_Flag Then lo_Writer.Write(ls_Line) Else lb_Flag = True
                lo_Writer.Write(ls_Delimiter)
                lo_Writer.Write(ls_Temp)
                lo_Writer.Write(ls_Delimiter)
              End If
            End If
          Next

        Next
      Next
      lo_Writer.WriteLine("")
    Next
ExitSub:
    ' Both the end of the row loop and the early exit reach this point, so the writer is closed on
    ' either path.
    lo_Writer.Close()
    ls_Temp = "The report file has been created successfully."
    MessageBox.Show(ls_Temp, "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)
  End Sub

#End Region

#Region " Datatypes "
  '_________________ private datatypes and methods _________________

  '***********************************************************************************************
  '*** RowDataType
  '***********************************************************************************************
  Private Structure RowDataType
    'An array of these structures is used to create the report data for each employee on a row
    Public IdRec As Integer 'The Id of the employee, Id = 0 is the Totals row
    '  When HasData is False, the DATA portion of the row is blank.
    Public HasData As Boolean 'Determines for certain reports if blank data rows should be printed
    '  An ArrayList of SmItemType items representing the DATA left to right on the row
    Public SmItemAL As ArrayList
  End Structure

  '***********************************************************************************************
  '*** SmItemType
  '***********************************************************************************************
  Private Structure SmItemType 'Each employee record has it's own RowData.SmItemAL
    '**
    '**  Contains Column Text or Amount to display. Blank Amount items should have a Family = 0
    '**
    Public IsInUse As Boolean
    ''' <summary>
    ''' Selects the data source of the cell. Family 0 cells are skipped when writing to file.
    ''' </summary>
    Public Family As Integer
    ''' <summary>
    ''' Within a family, selects the income, deduction, leave type, box or field the cell shows.
    ''' </summary>
    Public IdItem As Integer
    Public LinNumber As Integer
    ''' <summary>
    ''' ColNumber indexes the 12-slot column tables in PrintPage. LinNumber is the line within the
    ''' row.
    ''' </summary>
    Public ColNumber As Integer
    ''' <summary>
    ''' Holds money or hours depending on the cell. It is summed across records and must start at 0.
    ''' </summary>
    Public Amount As Decimal
    ''' <summary>
    ''' Shown for text families. Amount cells are formatted from Amount instead.
    ''' </summary>
    Public Text As String
  End Structure

#End Region

End Class
