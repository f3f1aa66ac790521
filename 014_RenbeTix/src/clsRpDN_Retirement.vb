' Builds a retirement-plan report with one row per selected employee and a totals row at the end,
' then outputs it. Generate must run first. It records the title, checks permission, reads
' employees into the shared row list and fills their custom fields. It then sums paid income and
' deduction lines into each row's items and into the totals row, which it appends last. PrintPage
' draws that list page by page, using the controller's PrintIndex to resume where the previous
' page stopped. SendToFile_Text writes the same list to a delimited text file and leaves out the
' totals row unless asked.
#Region " clsRpDN_Retirement "

Option Strict On

Imports System.IO
Imports System.Data.OleDb
Imports RenbeTix.Support

Public Class clsRpDN_Retirement

#Region " Structures "
  ''' <summary>
  ''' One report row: the employee Id (0 for the totals row), the formatted name, and an address
  ''' that is filled only when addresses are requested. SmItemAL is a list of SmItemType values that
  ''' runs parallel to the controller's RpItemAL, so position N means the same item in every row.
  ''' </summary>
  Private Structure RowDataType
    Public IdRec As Int32
    Public HasData As Boolean
    Public Name As String
    Public Address As cAddress
    Public SmItemAL As ArrayList
  End Structure

  ''' <summary>
  ''' One cell of a row. Family, IdItem, LinNumber and ColNumber are copied from the matching report
  ''' item. Em and EmCustom cells carry Text, and the other families accumulate Amount. It is a
  ''' value type, so a copy taken out of an ArrayList must be stored back by index after it is
  ''' changed.
  ''' </summary>
  Private Structure SmItemType
    Public IsInUse As Boolean
    Public Family As Int32
    Public IdItem As Int32
    Public LinNumber As Int32
    Public ColNumber As Int32
    Public Amount As Decimal
    Public Text As String
  End Structure
#End Region

#Region " Private "
  ''' <summary>
  ''' Title captured by Generate and reused by PrintPage for every page heading.
  ''' </summary>
  Private Shared ms_RpTitle As String
  ''' <summary>
  ''' Shared by Generate, PrintPage and SendToFile_Text. It holds the employee rows in ListPosition
  ''' order, followed by the totals row once Generate completes.
  ''' </summary>
  Private Shared mo_RowDataAL As New ArrayList
#End Region

#Region " Public: Generate "
  ''' <summary>
  ''' Rebuilds mo_RowDataAL from the company database. Without the report permission it flags the
  ''' controller and returns before any rows are built, and PrintPage then draws a no-permission
  ''' notice instead of data.
  ''' </summary>
  Public Shared Sub Generate()
    Dim oCommand As OleDbCommand
    Dim oReader As OleDbDataReader
    Dim sSelect As String
    Dim rRowData As clsRpDN_Retirement.RowDataType
    Dim rRowTotalData As clsRpDN_Retirement.RowDataType
    Dim rSmItem As SmItemType
    Dim sSmItem As SmItemType
    Dim rTotal As SmItemType
    Dim oItem As clsRpItem
    Dim IndexToId() As Int32
    Dim IdRec As Int32
    Dim Index, Int As Int32
    Dim HasCustomFields As Boolean
    Dim nFormat As cEnum.FormatName
    Dim IdPlanRetire As Int32
    Dim IdPlanMatch As Int32
    Dim dDateSystem As Date

    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

    ms_RpTitle = go_RpController.Title
    If Not go_Permissions.Checked(cEnumB.UserPermission.ReportDN_Retirement) Then
      go_RpController.PermissionOK = False
      go_RpController.EnableFileButton = False
      Exit Sub
    Else
      go_RpController.PermissionOK = True
    End If

    ' Called before RpItemAL is read, because every row's item list, and the totals row, is copied
    ' from that list.
    go_RpController.FillRpItems(True)

    ' Each plan deduction Id starts as the Id clsCoDed finds for its anchor, and that Id is passed
    ' as the default of a report setting, so the setting can override it. IdPlanRetire feeds the
    ' base amounts and the include filter, and IdPlanMatch feeds the match amounts.
    IdPlanRetire = clsCoDed.GetId(cEnum.DedAnchor.PlanRetire, "**")
    IdPlanRetire = CInt(go_Company.GetSetting("Report: DN Retirement", "Id Base Deduction", CStr(IdPlanRetire)))
    IdPlanMatch = clsCoDed.GetId(cEnum.DedAnchor.PlanMatch, "**")
    IdPlanMatch = CInt(go_Company.GetSetting("Report: DN Retirement", "Id Match Deduction", CStr(IdPlanMatch)))
    ' The name format defaults to the company's own format unless the report setting names
    ' another.
    nFormat = CType(CInt(go_Company.GetSetting("Report: DN Retirement", "Name Format", CStr(CInt(go_Company.NameFormat)))), cEnum.FormatName)

    '-----------------------------------
    '   Space for new data row object
    '-----------------------------------
    mo_RowDataAL.Clear()
    ' Set only while employee rows are built, so the per-employee custom query runs only when at
    ' least one row has an EmCustom item.
    HasCustomFields = False
    '----------------------------------------------
    '   Generate each row of data
    '----------------------------------------------
    sSelect = "SELECT DISTINCT aEm.Id, aEm.Status, Prefix, FirstName, MiddleName, LastName, Suffix, SSAN, EmNumber, " & _
              "DateOfBirth, HomePhone, DateHired, DateRehired, DateTerminated, RetireAccount, RetireDateEligible, RetireDateEnrollment, ListPosition"
    ' MiscIntA = 1 turns on the address columns here and in the reader loop below. Both checks
    ' must agree, or the reader would ask for columns the query did not select.
    If go_RpController.MiscIntA = 1 Then
      'Employee address
      sSelect += ", Street1, Street2, City, State, PostalCode, IncludeCountry, Country "
    Else
      ' Keeps a space between the column list and the FROM clause appended next.
      sSelect += " "
    End If

    'Employees to print, modify [FROM] & [WHERE] string
    Select Case CInt(go_Company.GetSetting("Report: DN Retirement", "Include Option", "2"))
      ' The setting defaults to option 2. Options 2 and 4 join aEmDed to keep only employees
      ' carrying the base deduction, and options 3 and 4 join aPy to keep only employees paid in
      ' the date range. Those joins can return one row per pay or per deduction, and the DISTINCT
      ' above collapses them to one row per employee.
      Case 0 'Active and terminated employees
        sSelect = sSelect & "FROM aEm " & _
                            "WHERE aEm.Status = " & EmStatus.Active & " OR aEm.Status = " & EmStatus.Terminated & " " & _
                            "ORDER BY ListPosition"
      Case 1 'Active employees only
        sSelect = sSelect & "FROM aEm " & _
                            "WHERE aEm.Status = " & EmStatus.Active & " " & _
                            "ORDER BY ListPosition"
      Case 2 'Active and terminated employees with the base deduction
        sSelect = sSelect & "FROM aEm INNER JOIN aEmDed ON aEm.Id = aEmDed.IdEm " & _
                            "WHERE aEmDed.IdCoDed = " & IdPlanRetire & " AND (aEm.Status = " & EmStatus.Active & " OR " & "aEm.Status = " & EmStatus.Terminated & ") " & _
                            "ORDER BY ListPosition"
      Case 3 'Show only Employees with a Pay with PayDate between the dates entered
        sSelect = sSelect & "FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " & _
                             "WHERE PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " " & _
                             "ORDER BY ListPosition"
      Case 4 'Show only Employees with the base deduction and a Pay between the dates entered
        sSelect = sSelect & "FROM (aEm INNER JOIN aEmDed ON aEm.Id = aEmDed.IdEm) INNER JOIN aPy ON aEm.Id = aPy.IdEm " & _
                            "WHERE PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & _
                              " AND aEmDed.IdCoDed = " & IdPlanRetire & " " & _
                            "ORDER BY ListPosition"
    End Select

    ' Rows arrive in ListPosition order, which fixes the order of the report and of the
    ' Id-to-index map built later.
    oCommand = New OleDbCommand(sSelect, go_Company.Connection)
    oReader = oCommand.ExecuteReader()
    While oReader.Read
      '--------------------------------------------------
      '   Add a row object to the rowdata array
      '--------------------------------------------------
      rRowData = New clsRpDN_Retirement.RowDataType
      With rRowData
        .IdRec = CInt(oReader.Item("Id"))
        .Name = cGen.FormatName(nFormat, CStr(oReader.Item("FirstName")), CStr(oReader.Item("MiddleName")), CStr(oReader.Item("LastName")), CStr(oReader.Item("Prefix")), CStr(oReader.Item("Suffix")))
        ' An address object is created for every row, so later code can read it even when
        ' addresses were not selected.
        .Address = New cAddress
        If go_RpController.MiscIntA = 1 Then
          .Address.Street1 = CStr(oReader.Item("Street1"))
          .Address.Street2 = CStr(oReader.Item("Street2"))
          .Address.City = CStr(oReader.Item("City"))
          .Address.State = CStr(oReader.Item("State"))
          .Address.PostalCode = CStr(oReader.Item("PostalCode"))
          .Address.IncludeCountry = CBool(oReader.Item("IncludeCountry"))
          .Address.Country = CStr(oReader.Item("Country"))
        End If
        ' One cell per report item, in RpItemAL order. The summing loops pair cell Int of an
        ' employee row with cell Int of the totals row, so this order must not change.
        .SmItemAL = New ArrayList
        For Each oItem In go_RpController.RpItemAL
          rSmItem = New SmItemType
          With rSmItem
            ' Amounts start at zero and IsInUse starts False. The summing passes below set IsInUse
            ' when they add a value.
            .IsInUse = False
            .Family = oItem.Family
            .IdItem = oItem.IdItem
            .LinNumber = oItem.LinNumber
            .ColNumber = oItem.ColNumber
            .Amount = 0
            ' Employee-field items take their text straight from this reader row. Custom items are
            ' only flagged here and filled by a separate query. Every other family gets empty text
            ' and relies on Amount.
            If .Family = cEnumB.RpItemFamily.Em Then
              Select Case .IdItem
                Case clsEm.FieldsB.SSAN
                  .Text = CStr(oReader.Item("SSAN"))
                Case clsEm.Fields.EmpNumber
                  .Text = CStr(oReader.Item("EmNumber"))
                Case clsEm.Fields.Status
                  .Text = cGenB.StatusAsString(CType(CInt(oReader.Item("Status")), cEnum.Status))
                Case clsEm.Fields.DOB
                  dDateSystem = CDate(oReader.Item("DateOfBirth"))
                  ' A stored date of 1/1/1753 is shown as an empty cell, and any other date is
                  ' formatted with the company date format. The same rule applies to every date
                  ' field below.
                  If dDateSystem = #1/1/1753# Then
                    .Text = ""
                  Else
                    .Text = Format(dDateSystem, go_Company.DateFormat)
                  End If
                Case clsEm.Fields.Phone
                  .Text = CStr(oReader.Item("HomePhone"))
                Case clsEm.FieldsB.DateHired
                  dDateSystem = CDate(oReader.Item("DateHired"))
                  If dDateSystem = #1/1/1753# Then
                    .Text = ""
                  Else
                    .Text = Format(dDateSystem, go_Company.DateFormat)
                  End If
                Case clsEm.FieldsB.DateReHired
                  dDateSystem = CDate(oReader.Item("DateRehired"))
                  If dDateSystem = #1/1/1753# Then
                    .Text = ""
                  Else
                    .Text = Format(dDateSystem, go_Company.DateFormat)
                  End If
                Case clsEm.FieldsB.DateTerm
                  dDateSystem = CDate(oReader.Item("DateTerminated"))
                  If dDateSystem = #1/1/1753# Then
                    .Text = ""
                  Else
                    .Text = Format(dDateSystem, go_Company.DateFormat)
                  End If
                Case clsEm.Fields.RetireAccount
                  .Text = CStr(oReader.Item("RetireAccount"))
                Case clsEm.Fields.RetireDateEligible
                  dDateSystem = CDate(oReader.Item("RetireDateEligible"))
                  If dDateSystem = #1/1/1753# Then
                    .Text = ""
                  Else
                    .Text = Format(dDateSystem, go_Company.DateFormat)
                  End If
                Case clsEm.Fields.RetireDateEnrollment
                  dDateSystem = CDate(oReader.Item("RetireDateEnrollment"))
                  If dDateSystem = #1/1/1753# Then
                    .Text = ""
                  Else
                    .Text = Format(dDateSystem, go_Company.DateFormat)
                  End If
              End Select
            ElseIf .Family = cEnumB.RpItemFamily.EmCustom Then
              HasCustomFields = True
            Else
              .Text = ""
            End If
          End With
          ' Added as a boxed copy, so later changes to a cell must be written back by index.
          .SmItemAL.Add(rSmItem)
        Next
      End With
      ' rRowData is a structure copy, but its SmItemAL is a reference shared with the stored copy.
      ' Later updates made through that list therefore show up in mo_RowDataAL without storing the
      ' row again.
      mo_RowDataAL.Add(rRowData)
    End While
    oReader.Close()

    '------------------------------------------------------
    '   Create and configure the row object for Totals
    '------------------------------------------------------
    rRowData = New clsRpDN_Retirement.RowDataType
    ' The totals row mirrors the item layout of the employee rows, with zero amounts and empty
    ' text, so index Int in any employee row matches index Int here.
    With rRowData
      .IdRec = 0
      .Name = "Totals:"
      .Address = New cAddress
      .SmItemAL = New ArrayList
      For Each oItem In go_RpController.RpItemAL
        rSmItem = New SmItemType
        With rSmItem
          .IsInUse = False
          .Family = oItem.Family
          .IdItem = oItem.IdItem
          .LinNumber = oItem.LinNumber
          .ColNumber = oItem.ColNumber
          .Amount = 0
          .Text = ""
        End With
        rRowData.SmItemAL.Add(rSmItem)
      Next
    End With
    ' The totals row is kept aside and appended to mo_RowDataAL only after all sums are done,
    ' which keeps it last in the list and out of the Id map.
    rRowTotalData = rRowData

    '----------------------------------------
    '   Employee, load rows and totals data
    '----------------------------------------
    ReDim IndexToId(0)
    ' IndexToId maps an employee Id to its row index plus one, so 0 means the Id has no row. The
    ' array grows to Id + 10 when an Id passes its bound. For example, rows with Ids 3 and 7 at
    ' indexes 0 and 1 grow the array to bound 13 and set IndexToId(3)=1 and IndexToId(7)=2. A pay
    ' line for Id 5 then reads 0 and is skipped.
    For Index = 0 To mo_RowDataAL.Count - 1
      rRowData = CType(mo_RowDataAL(Index), RowDataType)
      IdRec = rRowData.IdRec
      If IdRec > IndexToId.GetUpperBound(0) Then
        ReDim Preserve IndexToId(IdRec + 10)
      End If
      IndexToId(IdRec) = Index + 1
    Next

    ' One query per employee row. Every matching aEmCustom record rewrites the row's custom cells,
    ' so if several records match, the last one read wins.
    If HasCustomFields Then
      For Each rRowData In mo_RowDataAL
        sSelect = "SELECT * " & _
                  "FROM aEmCustom " & _
                  "WHERE IdEm = " & rRowData.IdRec
        oCommand = New OleDbCommand(sSelect, go_Company.Connection)
        oReader = oCommand.ExecuteReader()
        While oReader.Read
          For Index = 0 To rRowData.SmItemAL.Count - 1
            sSmItem = CType(rRowData.SmItemAL(Index), SmItemType)
            If sSmItem.Family = cEnumB.RpItemFamily.EmCustom Then
              ' Custom item Ids 0 through 7 select columns Custom0 through Custom7. Any other Id
              ' leaves the text as it was.
              Select Case sSmItem.IdItem
                Case 0 : sSmItem.Text = CStr(oReader.Item("Custom0"))
                Case 1 : sSmItem.Text = CStr(oReader.Item("Custom1"))
                Case 2 : sSmItem.Text = CStr(oReader.Item("Custom2"))
                Case 3 : sSmItem.Text = CStr(oReader.Item("Custom3"))
                Case 4 : sSmItem.Text = CStr(oReader.Item("Custom4"))
                Case 5 : sSmItem.Text = CStr(oReader.Item("Custom5"))
                Case 6 : sSmItem.Text = CStr(oReader.Item("Custom6"))
                Case 7 : sSmItem.Text = CStr(oReader.Item("Custom7"))
              End Select
              ' Written back by index because sSmItem is a copy of the stored structure.
              rRowData.SmItemAL.Item(Index) = sSmItem
            End If
          Next
        End While
        oReader.Close()
      Next
    End If

    ' Sum into rows and Totals
    '   Paycheck EE: pays between the dates entered
    sSelect = "SELECT aPy.IdEm, aCoInc.ReportCode, aPyInc.IdCoInc, aPyInc.Calculation, aPyInc.Hours, aPyInc.Amount " & _
              "FROM aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy " & _
              "WHERE aPy.Status = " & CInt(cEnum.PayStatus.Paid) & " AND PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " "
    ' Employee-side figures use only paid pays with PayDate between DateStart and DateEnd. The
    ' company-side passes further down read the same tables from 1/1 of the program year to
    ' DateEnd.
    oCommand = New OleDbCommand(sSelect, go_Company.Connection)
    oReader = oCommand.ExecuteReader()
    '-- Process Income records --
    While oReader.Read
      ' Only income lines whose ReportCode does not have every bit of the Wages flag set are
      ' summed here. The year-to-date income pass uses the same filter.
      If (CInt(oReader.Item("ReportCode")) And cEnumB.IncomeReport.Wages) <> cEnumB.IncomeReport.Wages Then
        IdRec = CInt(oReader.Item("IdEm"))
        ' Ids beyond the map, or mapped to 0, belong to employees not in the report and are
        ' ignored.
        If IdRec <= IndexToId.GetUpperBound(0) Then
          Index = IndexToId(IdRec)
          If Index - 1 >= 0 Then
            rRowData = CType(mo_RowDataAL(Index - 1), RowDataType)
            ' A matching cell and the cell at the same index in the totals row both receive the
            ' same value. This keeps each totals cell equal to the sum of that cell over the
            ' employee rows.
            For Int = 0 To rRowData.SmItemAL.Count - 1
              sSmItem = CType(rRowData.SmItemAL.Item(Int), SmItemType)
              rTotal = CType(rRowTotalData.SmItemAL(Int), SmItemType)
              If sSmItem.Family = cEnumB.RpItemFamily.EmReportChecksFrDN Then
                If sSmItem.IdItem = clsCheck.ReportableItems.EmployeeSubjectWages Then
                  sSmItem.IsInUse = True
                  sSmItem.Amount += CDec(oReader.Item("Amount"))
                  rRowData.SmItemAL.Item(Int) = sSmItem
                  rTotal.Amount += CDec(oReader.Item("Amount"))
                  rRowTotalData.SmItemAL(Int) = rTotal
                End If
              End If
              If sSmItem.Family = cEnumB.RpItemFamily.EmReportChecksFrDN Then
                If sSmItem.IdItem = clsCheck.ReportableItems.EmployeeSubjectPayInterval Then
                  ' The pay interval cell adds Hours rather than Amount, and only from lines whose
                  ' Calculation is Regular or Undefined. A line with any other Calculation value
                  ' adds nothing to it.
                  If CInt(oReader.Item("Calculation")) = cEnumB.Calculation.Regular Or CInt(oReader.Item("Calculation")) = cEnumB.Calculation.Undefined Then
                    sSmItem.IsInUse = True
                    sSmItem.Amount += CDec(oReader.Item("Hours"))
                    rRowData.SmItemAL.Item(Int) = sSmItem
                    rTotal.Amount += CDec(oReader.Item("Hours"))
                    rRowTotalData.SmItemAL.Item(Int) = rTotal
                  End If
                End If
              End If
            Next
          End If
        End If
      End If
    End While
    oReader.Close()


    '-- Process DED records --
    sSelect = "SELECT aPy.IdEm, aCoDed.Id AS IdCoDed, aCoDed.IdHook, aCoDed.IsPaired, aCoDed.TaxDed, aCoDed.Payer, aPyDed.Pot, aPyDed.Amount " & _
              "FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy " & _
              "WHERE aPy.Status = " & CInt(cEnum.PayStatus.Paid) & " AND PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " "
    oCommand = New OleDbCommand(sSelect, go_Company.Connection)
    oReader = oCommand.ExecuteReader()
    While oReader.Read
      ' Deduction lines are matched by their company deduction Id against the two plan Ids, not by
      ' ReportCode.
      IdRec = CInt(oReader.Item("IdEm"))
      If IdRec <= IndexToId.GetUpperBound(0) Then
        Index = IndexToId(IdRec)
        If Index - 1 >= 0 Then
          rRowData = CType(mo_RowDataAL(Index - 1), RowDataType)
          For Int = 0 To rRowData.SmItemAL.Count - 1
            sSmItem = CType(rRowData.SmItemAL.Item(Int), SmItemType)
            rTotal = CType(rRowTotalData.SmItemAL(Int), SmItemType)
            If sSmItem.Family = cEnumB.RpItemFamily.EmReportChecksFrDN Then
              ' Payback and combined pre-tax cells take base plan amounts. The next block gives
              ' match plan amounts to the excluding cell and again to the combined cell. Because
              ' sSmItem and rTotal carry the first block's change into the second, the combined
              ' cell holds both: base lines of 50 and match lines of 20 in the period give 70.
              If sSmItem.IdItem = clsCheck.ReportableItems.EmployeeMandatoryMatchPaybackAmount Or sSmItem.IdItem = clsCheck.ReportableItems.EmployeeMatchPreTaxDN Then
                If IdPlanRetire = CInt(oReader.Item("IdCoDed")) Then
                  sSmItem.IsInUse = True
                  sSmItem.Amount += CDec(oReader.Item("Amount"))
                  rRowData.SmItemAL.Item(Int) = sSmItem
                  rTotal.Amount += CDec(oReader.Item("Amount"))
                  rRowTotalData.SmItemAL.Item(Int) = rTotal
                End If
              End If
            End If
            If sSmItem.Family = cEnumB.RpItemFamily.EmReportChecksFrDN Then
              If sSmItem.IdItem = clsCheck.ReportableItems.EmployeeMatchPreTaxExcludingDN Or sSmItem.IdItem = clsCheck.ReportableItems.EmployeeMatchPreTaxDN Then
                If IdPlanMatch = CInt(oReader.Item("IdCoDed")) Then
                  sSmItem.IsInUse = True
                  sSmItem.Amount += CDec(oReader.Item("Amount"))
                  rRowData.SmItemAL.Item(Int) = sSmItem
                  rTotal.Amount += CDec(oReader.Item("Amount"))
                  rRowTotalData.SmItemAL.Item(Int) = rTotal
                End If
              End If
            End If
          Next
        End If
      End If
    End While
    oReader.Close()


    '   Paycheck ER: pays from the start of the year to the end date
    sSelect = "SELECT aPy.IdEm, aCoInc.ReportCode, aPyInc.IdCoInc, aPyInc.Calculation, aPyInc.Hours, aPyInc.Amount " & _
              "FROM aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy " & _
              "WHERE aPy.Status = " & CInt(cEnum.PayStatus.Paid) & " AND PayDate BETWEEN " & DTCHAR & "1/1/" & go_Program.Year & DTCHAR & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " "
    ' Year-to-date income uses the same filters as the employee pass, but the range starts at 1/1
    ' of go_Program.Year. The results go to the company subject wages and pay interval cells.
    oCommand = New OleDbCommand(sSelect, go_Company.Connection)
    oReader = oCommand.ExecuteReader()
    While oReader.Read
      If (CInt(oReader.Item("ReportCode")) And cEnumB.IncomeReport.Wages) <> cEnumB.IncomeReport.Wages Then
        IdRec = CInt(oReader.Item("IdEm"))
        If IdRec <= IndexToId.GetUpperBound(0) Then
          Index = IndexToId(IdRec)
          If Index - 1 >= 0 Then
            rRowData = CType(mo_RowDataAL(Index - 1), RowDataType)
            For Int = 0 To rRowData.SmItemAL.Count - 1
              sSmItem = CType(rRowData.SmItemAL.Item(Int), SmItemType)
              rTotal = CType(rRowTotalData.SmItemAL(Int), SmItemType)
              If sSmItem.Family = cEnumB.RpItemFamily.EmReportChecksFrDN Then
                If sSmItem.IdItem = clsCheck.ReportableItems.CompanySubjectWages Then
                  sSmItem.IsInUse = True
                  sSmItem.Amount += CDec(oReader.Item("Amount"))
                  rRowData.SmItemAL.Item(Int) = sSmItem
                  rTotal.Amount += CDec(oReader.Item("Amount"))
                  rRowTotalData.SmItemAL(Int) = rTotal
                End If
              End If
              If sSmItem.Family = cEnumB.RpItemFamily.EmReportChecksFrDN Then
                If sSmItem.IdItem = clsCheck.ReportableItems.CompanySubjectPayInterval Then
                  If CInt(oReader.Item("Calculation")) = cEnumB.Calculation.Regular Or CInt(oReader.Item("Calculation")) = cEnumB.Calculation.Undefined Then
                    sSmItem.IsInUse = True
                    sSmItem.Amount += CDec(oReader.Item("Hours"))
                    rRowData.SmItemAL.Item(Int) = sSmItem
                    rTotal.Amount += CDec(oReader.Item("Hours"))
                    rRowTotalData.SmItemAL(Int) = rTotal
                  End If
                End If
              End If
            Next
          End If
        End If
      End If
    End While
    oReader.Close()

    '-- Process DED records --
    sSelect = "SELECT aPy.IdEm, aCoDed.Id AS IdCoDed, aCoDed.IdHook, aCoDed.IsPaired, aCoDed.TaxDed, aCoDed.Payer, aPyDed.Pot, aPyDed.Amount " & _
              "FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy " & _
              "WHERE aPy.Status = " & CInt(cEnum.PayStatus.Paid) & " AND PayDate BETWEEN " & DTCHAR & "1/1/" & go_Program.Year & DTCHAR & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " "
    ' Year-to-date deductions fill the company cells. The mandatory match amount and the combined
    ' company pre-tax cell take base plan amounts, and the excluding cell and again the combined
    ' cell take match plan amounts.
    oCommand = New OleDbCommand(sSelect, go_Company.Connection)
    oReader = oCommand.ExecuteReader()
    While oReader.Read
      IdRec = CInt(oReader.Item("IdEm"))
      If IdRec <= IndexToId.GetUpperBound(0) Then
        Index = IndexToId(IdRec)
        If Index - 1 >= 0 Then
          rRowData = CType(mo_RowDataAL(Index - 1), RowDataType)
          For Int = 0 To rRowData.SmItemAL.Count - 1
            sSmItem = CType(rRowData.SmItemAL.Item(Int), SmItemType)
            rTotal = CType(rRowTotalData.SmItemAL(Int), SmItemType)
            If sSmItem.Family = cEnumB.RpItemFamily.EmReportChecksFrDN Then
              If sSmItem.IdItem = clsCheck.ReportableItems.EmployeeMandatoryMatchMatchAmount Or sSmItem.IdItem = clsCheck.ReportableItems.CompanyMatchPreTaxDN Then
                If IdPlanRetire = CInt(oReader.Item("IdCoDed")) Then
                  sSmItem.IsInUse = True
                  sSmItem.Amount += CDec(oReader.Item("Amount"))
                  rRowData.SmItemAL.Item(Int) = sSmItem
                  rTotal.Amount += CDec(oReader.Item("Amount"))
                  rRowTotalData.SmItemAL.Item(Int) = rTotal
                End If
              End If
            End If
            If sSmItem.Family = cEnumB.RpItemFamily.EmReportChecksFrDN Then
              If sSmItem.IdItem = clsCheck.ReportableItems.CompanyMatchPreTaxExcludingDN Or sSmItem.IdItem = clsCheck.ReportableItems.CompanyMatchPreTaxDN Then
                If IdPlanMatch = CInt(oReader.Item("IdCoDed")) Then
                  sSmItem.IsInUse = True
                  sSmItem.Amount += CDec(oReader.Item("Amount"))
                  rRowData.SmItemAL.Item(Int) = sSmItem
                  rTotal.Amount += CDec(oReader.Item("Amount"))
                  rRowTotalData.SmItemAL.Item(Int) = rTotal
                End If
              End If
            End If
          Next
        End If
      End If
    End While
    oReader.Close()

    ' Add the Totals record to the array
    mo_RowDataAL.Add(rRowTotalData)
    '-- Turn off hour glass --
    System.Windows.Forms.Cursor.Current = Cursors.Default
  End Sub
#End Region

#Region " Public: PrintPage "
  ''' <summary>
  ''' Draws one page per call. PrintIndex lives on the controller between calls, so each call starts
  ''' at the first row not yet printed and leaves PrintIndex at the next one.
  ''' </summary>
  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
    Dim ColX(12) As Single
    Dim X, Y, XL As Single
    Dim Line As Int32
    Dim MPageHeight As Single
    Dim HeadingHeight, BodyHeight As Int32
    Dim ColDataOk(5) As Boolean
    Dim oHeadingFont As Font
    Dim oBodyFont As Font
    Dim oBrush As Brush
    Dim rRowData As clsRpDN_Retirement.RowDataType
    Dim rSmItem As clsRpDN_Retirement.SmItemType
    Dim sText As String
    Dim oLinePen As Pen
    Dim NewYOffset, FirstYOffset As Single
    Dim rItem As clsRpItem

    ' Without permission, only the standard heading and a no-permission notice are drawn.
    ' HasMorePages is not set here.
    If Not go_RpController.PermissionOK Then
      NewYOffset = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, ms_RpTitle, go_RpController.DateString)
      clsRpSupport.NoPermission(PArgs, NewYOffset)
      Exit Sub
    End If

    '-------------------
    '   Variable set
    '-------------------
    oHeadingFont = go_RpController.HeadingFont
    oBodyFont = go_RpController.BodyFont
    oBrush = New SolidBrush(Color.Black)
    oLinePen = New Pen(Color.Black)
    ' Line heights are rounded to whole units and used below as row and heading steps.
    HeadingHeight = CInt(oHeadingFont.GetHeight(PArgs.Graphics))
    BodyHeight = CInt(oBodyFont.GetHeight(PArgs.Graphics))

    '------------------------
    '   Column coordinates
    '------------------------
    MPageHeight = go_RpController.PageWidth - 400 'master page body width
    XL = (MPageHeight / go_RpController.ColumnsPerPage)

    ' ColX(10) is the name column, ColX(11) the address indent, and ColX(12) the value column of
    ' the company block, placed past the widest label. ColX(0) to ColX(5) are the right edges of
    ' the data columns. For example, PageLeft 50, PageWidth 1100 and 5 columns give XL 140,
    ' ColX(0)=450 and ColX(5)=1150.
    ColX(10) = go_RpController.PageLeft
    ColX(11) = ColX(10) + 10
    ColX(12) = ColX(10) + PArgs.Graphics.MeasureString("Administrator:", oHeadingFont).Width + 10
    ColX(0) = ColX(10) + 400
    ColX(1) = ColX(0) + XL
    ColX(2) = ColX(1) + XL
    ColX(3) = ColX(2) + XL
    ColX(4) = ColX(3) + XL
    ColX(5) = ColX(4) + XL

    '-----------------------------------
    '   Print Heading if PrintIndex
    '   points to a row of data
    '-----------------------------------
    If go_RpController.PrintIndex <= mo_RowDataAL.Count - 1 Then
      ' Headings are drawn only when a row remains, so a call after the last row draws nothing and
      ' counts no page.
      go_RpController.PageNumber = go_RpController.PageNumber + 1
      ' During the measuring pass, each new page is counted, and the controller stores, under that
      ' page number, the row index the page starts with. The real print pass later compares
      ' PrintIndex against the value stored for ToPage.
      If go_RpController.MeasurePages Then
        go_RpController.TotalPages += 1
        go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
      End If
      'heading
      NewYOffset = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, ms_RpTitle, go_RpController.DateString)
      FirstYOffset = NewYOffset + 10

      '-----------------------------
      '    Company Heading Block
      '-----------------------------
      If go_RpController.PageNumber = 1 AndAlso CBool(go_Company.GetSetting("Report: DN Retirement", "Include Company Heading", "1")) Then
        ' The company block appears only on page 1, and only when the setting allows it. Each
        ' enabled line moves the column headings down by one heading height. Plan name and account
        ' default to shown, and administrator and telephone default to hidden.
        NewYOffset = FirstYOffset
        If CBool(go_Company.GetSetting("Report: DN Retirement", "Include Company Plan Name", "1")) Then
          PArgs.Graphics.DrawString("Plan Name:", oHeadingFont, oBrush, ColX(10), NewYOffset)
          sText = go_Company.GetSetting("Retire", "Name", "")
          PArgs.Graphics.DrawString(sText, oHeadingFont, oBrush, ColX(12), NewYOffset)
          NewYOffset += HeadingHeight
        End If

        If CBool(go_Company.GetSetting("Report: DN Retirement", "Include Company Account", "1")) Then
          PArgs.Graphics.DrawString("Account:", oHeadingFont, oBrush, ColX(10), NewYOffset)
          sText = go_Company.GetSetting("Retire", "Account", "")
          PArgs.Graphics.DrawString(sText, oHeadingFont, oBrush, ColX(12), NewYOffset)
          NewYOffset += HeadingHeight
        End If

        If CBool(go_Company.GetSetting("Report: DN Retirement", "Include Company Administrator", "0")) Then
          PArgs.Graphics.DrawString("Administrator:", oHeadingFont, oBrush, ColX(10), NewYOffset)
          sText = go_Company.GetSetting("Retire", "Administrator", "")
          PArgs.Graphics.DrawString(sText, oHeadingFont, oBrush, ColX(12), NewYOffset)
          NewYOffset += HeadingHeight
        End If

        If CBool(go_Company.GetSetting("Report: DN Retirement", "Include Company Telephone", "0")) Then
          PArgs.Graphics.DrawString("Telephone:", oHeadingFont, oBrush, ColX(10), NewYOffset)
          sText = go_Company.GetSetting("Retire", "Phone", "")
          PArgs.Graphics.DrawString(sText, oHeadingFont, oBrush, ColX(12), NewYOffset)
          NewYOffset += HeadingHeight
        End If

        FirstYOffset = NewYOffset + 10
      End If

      NewYOffset = FirstYOffset
      ' Each item's abbreviation is right-aligned at its column edge and placed on its own line
      ' within the row, so items sharing a column stack vertically.
      PArgs.Graphics.DrawString("Name", oHeadingFont, oBrush, ColX(10), NewYOffset)
      If go_RpController.MiscIntA = 1 Then
        PArgs.Graphics.DrawString("Address", oHeadingFont, oBrush, ColX(11), NewYOffset + oHeadingFont.GetHeight(PArgs.Graphics))
        PArgs.Graphics.DrawString("Address", oHeadingFont, oBrush, ColX(11), NewYOffset + oHeadingFont.GetHeight(PArgs.Graphics) * 2)
      End If
      For Each rItem In go_RpController.RpItemAL
        If rItem.Family <> cEnumB.RpItemFamily.Undefined Then
          ' Marks columns holding at least one defined item; only those columns get an underline.
          ColDataOk(rItem.ColNumber) = True
        End If
        sText = rItem.Abbreviation
        X = ColX(rItem.ColNumber) - PArgs.Graphics.MeasureString(sText, oHeadingFont).Width
        Y = FirstYOffset + (HeadingHeight * rItem.LinNumber)
        PArgs.Graphics.DrawString(sText, oHeadingFont, oBrush, X, Y)
      Next

      ' The rule sits one heading line below the deepest item line. The name column gets a fixed
      ' 250-unit rule, and each marked column gets one 80% of XL wide ending at its right edge.
      NewYOffset = FirstYOffset + (HeadingHeight * (go_RpController.LinesPerRow + 1))
      PArgs.Graphics.DrawLine(oLinePen, ColX(10), NewYOffset, ColX(10) + 250, NewYOffset)
      For Line = 0 To go_RpController.ColumnsPerPage
        If ColDataOk(Line) Then
          PArgs.Graphics.DrawLine(oLinePen, ColX(Line) - CSng(XL * 0.8), NewYOffset, ColX(Line), NewYOffset)
        End If
      Next

      ' Leaves a small gap before the first body row, larger when rows span several lines.
      If go_RpController.LinesPerRow = 0 Then
        NewYOffset += CSng(BodyHeight * 0.3)
      Else
        NewYOffset += CSng(BodyHeight * 0.5)
      End If
    End If

    '-----------------------------------------------
    '   Print as many rows as will fit on each page
    '-----------------------------------------------
    PArgs.HasMorePages = False

    'For each row of data
    While go_RpController.PrintIndex <= mo_RowDataAL.Count - 1
      ' The loop ends when rows run out or the page fills, and PrintIndex keeps the position for
      ' the next call. The totals row is printed like any other row, under the name Totals:.
      rRowData = CType(mo_RowDataAL(go_RpController.PrintIndex), clsRpDN_Retirement.RowDataType)
      PArgs.Graphics.DrawString(rRowData.Name, oBodyFont, oBrush, ColX(10), NewYOffset)
      If go_RpController.MiscIntA = 1 Then
        ' The address takes the two body lines below the name, using Lines2(0) and Lines2(1) of
        ' the row's address.
        PArgs.Graphics.DrawString(rRowData.Address.Lines2(0), oBodyFont, oBrush, ColX(11), NewYOffset + oBodyFont.GetHeight(PArgs.Graphics))
        PArgs.Graphics.DrawString(rRowData.Address.Lines2(1), oBodyFont, oBrush, ColX(11), NewYOffset + oBodyFont.GetHeight(PArgs.Graphics) * 2)
      End If
      For Each rSmItem In rRowData.SmItemAL
        rSmItem = CType(rSmItem, SmItemType)
        'Get Text to print
        With rSmItem
          ' Em and custom cells print their text and Co cells print nothing. Every other family
          ' prints Amount with two decimals, unless IdItem is 0, which prints blank.
          Select Case .Family
            Case cEnumB.RpItemFamily.EmCustom, cEnumB.RpItemFamily.Em : sText = .Text
            Case cEnumB.RpItemFamily.Co : sText = ""
            Case Else
              If .IdItem = 0 Then 'signal
                sText = ""
              Else
                sText = Format(.Amount, "0.00")
              End If
          End Select

          'Get the start of the data to be printed
          X = ColX(.ColNumber) - PArgs.Graphics.MeasureString(sText, oBodyFont).Width

          ' Right-aligned at the column edge and dropped by one body line per LinNumber.
          PArgs.Graphics.DrawString(sText, oBodyFont, oBrush, X, (NewYOffset + (oBodyFont.GetHeight(PArgs.Graphics) * .LinNumber)))
        End With
      Next

      ' The row step is one body line for single-line rows, otherwise LinesPerRow + 1.7 lines. For
      ' example, LinesPerRow 2 with BodyHeight 14 advances 14 * 3.7 = 51.8.
      If go_RpController.LinesPerRow = 0 Then
        NewYOffset += (BodyHeight * (go_RpController.LinesPerRow + 1))
      Else
        NewYOffset += BodyHeight * CSng(go_RpController.LinesPerRow + 1.7)
      End If

      go_RpController.PrintIndex += 1

      'Test for no more room on current page
      If NewYOffset > go_RpController.PageBottom - 75 Then
        ' A page is full once the next row would start within 75 units of PageBottom. While
        ' measuring, another page is requested whenever a page fills, so every page gets counted.
        ' When printing, pages stop once PrintIndex passes the value stored for ToPage.
        If Not go_RpController.MeasurePages Then
          If go_RpController.PrintIndex > go_RpController(go_RpController.ToPage) Then
            'Done
            PArgs.HasMorePages = False
          Else
            PArgs.HasMorePages = True
          End If
        Else
          PArgs.HasMorePages = True
        End If
        Exit While
      End If
    End While
    ' Only the brush and pen created here are disposed; the fonts belong to the controller.
    oBrush.Dispose()
    oLinePen.Dispose()
  End Sub
#End Region

#Region " Public: SendToFile "
  ''' <summary>
  ''' Opens the file-output dialog modally; this method writes nothing itself.
  ''' </summary>
  Public Shared Sub SendToFile()
    Dim oFileUi As New frmRpToFile
    oFileUi.ShowDialog()
  End Sub
#End Region

#Region " Public: SendToFile_Text "
  ''' <summary>
  ''' Writes mo_RowDataAL as one text line per row, so Generate must have filled it first. Quoting,
  ''' delimiter, heading, totals and the file path all come from the clsRpFile settings for this
  ''' report's Identifier.
  ''' </summary>
  Public Shared Sub SendToFile_Text()
    Dim oFile As New clsRpFile(go_RpController.Identifier)
    Dim sQ, sDel, sText As String
    Dim oWriter As StreamWriter
    Dim sSmItem As SmItemType 'structure
    Dim rRowData As clsRpDN_Retirement.RowDataType
    Dim X, Y As Int32
    Dim Row As Int32
    Dim MaxLines As Int32
    Dim oItem As clsRpItem
    Dim sVal As String

    ' An unrecognised delimiter yields an empty separator, so the fields run together.
    If oFile.OptionQuotes Then sQ = """" Else sQ = ""
    Select Case oFile.Delimiter
      Case cEnumB.RpDelimiter.Tab : sDel = Chr(9)
      Case cEnumB.RpDelimiter.Comma : sDel = ","
      Case cEnumB.RpDelimiter.Semicolon : sDel = ";"
      Case cEnumB.RpDelimiter.Space : sDel = " "
      Case Else : sDel = ""
    End Select

    ' The StreamWriter constructor creates FileSpec or overwrites an existing file.
    oWriter = New StreamWriter(oFile.FileSpec)

    '----------------
    '    Heading
    '----------------
    If oFile.OptionHeading Then
      ' Name is written first with no delimiter before it. Every later field writes the delimiter
      ' first, so no line begins or ends with a separator.
      oWriter.Write(sQ)
      oWriter.Write("Name")
      oWriter.Write(sQ)
      'Add new field printing 
      If go_RpController.MiscIntA <> 0 Then
        ' Six address fields follow the name whenever MiscIntA is nonzero, in both the heading and
        ' the data rows.
        oWriter.Write(sDel)
        oWriter.Write(sQ)
        oWriter.Write("Address1")
        oWriter.Write(sQ)
        oWriter.Write(sDel)
        oWriter.Write(sQ)
        oWriter.Write("Address2")
        oWriter.Write(sQ)
        oWriter.Write(sDel)
        oWriter.Write(sQ)
        oWriter.Write("City")
        oWriter.Write(sQ)
        oWriter.Write(sDel)
        oWriter.Write(sQ)
        oWriter.Write("State")
        oWriter.Write(sQ)
        oWriter.Write(sDel)
        oWriter.Write(sQ)
        oWriter.Write("PostalCode")
        oWriter.Write(sQ)
        oWriter.Write(sDel)
        oWriter.Write(sQ)
        oWriter.Write("Country")
        oWriter.Write(sQ)
      End If

      For X = 0 To 5
        For Y = 0 To 2
          For Each oItem In go_RpController.RpItemAL
            If oItem.LinNumber = Y And oItem.ColNumber = X Then
              If oItem.Family <> cEnumB.RpItemFamily.Undefined Then
                oWriter.Write(sDel)
                oWriter.Write(sQ)
                oWriter.Write(oItem.Abbreviation)
                oWriter.Write(sQ)
              End If
            End If
          Next
        Next
      Next
      oWriter.WriteLine("")
    End If

    '---------------
    '    Totals ?
    '---------------
    If oFile.OptionTotals Then
      ' MaxLines is the last row index written. Because the totals row is last, leaving it out
      ' stops one row early. For example, three employees plus totals make Count 4, giving
      ' MaxLines 3 with totals and 2 without. A list holding only the totals row writes no rows
      ' when totals are off.
      If mo_RowDataAL.Count = 0 Then
        MaxLines = 0
      Else
        MaxLines = mo_RowDataAL.Count - 1
      End If
    Else
      If mo_RowDataAL.Count = 1 Then
        MaxLines = -1
      Else
        MaxLines = mo_RowDataAL.Count - 2
      End If
    End If

    '---------------------
    '    Rows of Data
    '---------------------
    For Row = 0 To MaxLines
      rRowData = CType(mo_RowDataAL(Row), clsRpDN_Retirement.RowDataType)
      oWriter.Write(sQ)
      oWriter.Write(rRowData.Name)
      oWriter.Write(sQ)
      'Add new field printing 
      If go_RpController.MiscIntA <> 0 Then
        oWriter.Write(sDel)
        oWriter.Write(sQ)
        oWriter.Write(rRowData.Address.Street1)
        oWriter.Write(sQ)
        oWriter.Write(sDel)
        oWriter.Write(sQ)
        oWriter.Write(rRowData.Address.Street2)
        oWriter.Write(sQ)
        oWriter.Write(sDel)
        oWriter.Write(sQ)
        oWriter.Write(rRowData.Address.City)
        oWriter.Write(sQ)
        oWriter.Write(sDel)
        oWriter.Write(sQ)
        oWriter.Write(rRowData.Address.State)
        oWriter.Write(sQ)
        oWriter.Write(sDel)
        oWriter.Write(sQ)
        oWriter.Write(rRowData.Address.PostalCode)
        oWriter.Write(sQ)
        oWriter.Write(sDel)
        oWriter.Write(sQ)
        oWriter.Write(rRowData.Address.Country)
        oWriter.Write(sQ)
      End If
      For X = 0 To 5
        For Y = 0 To 2
          For Each sSmItem In rRowData.SmItemAL 'SmItemType structure
            ' Writes the cell at line Y of column X. Em and custom cells write their text. Every
            ' other defined family writes Amount with two decimals, including cells with IdItem 0,
            ' which print blank on paper.
            If Not (sSmItem.LinNumber <> Y Or sSmItem.ColNumber <> X) Then
              With sSmItem
                Select Case .Family
                  Case cEnumB.RpItemFamily.Em : sVal = .Text
                  Case cEnumB.RpItemFamily.EmCustom : sVal = .Text
                  Case Else : sVal = Format(.Amount, "0.00")
                End Select
                If .Family <> cEnumB.RpItemFamily.Undefined Then
                  oWriter.Write(sDel)
                  oWriter.Write(sQ)
                  oWriter.Write(sVal)
                  oWriter.Write(sQ)
                End If
              End With
            End If
          Next sSmItem
        Next
      Next X
      oWriter.WriteLine("")
    Next
    ' Closing flushes the written text to the file before the confirmation message appears.
    oWriter.Close()


    sText = "The report file has been created successfully."
    MessageBox.Show(sText, "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)
  End Sub
#End Region

End Class
#End Region
