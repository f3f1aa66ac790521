' Builds and prints a time-entry detail report in two variants: one day for every employee, or a
' date range for a single employee. GenerateDaily or GenerateByEmployee must run before printing.
' Each one checks permission, loads the column switches into the shared mu_RpControl, queries time
' entries joined to their lookup tables, and fills the shared mo_RpDataAL with one row per entry
' followed by a total row. PrintPage then reads that shared state and the controller's PrintIndex
' to draw one page per call, setting HasMorePages when a page fills. A later Generate call
' replaces the data and switches that PrintPage will use.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumR
''' <summary>
''' Every member is Shared, so one report's data and column settings exist at a time, and the
''' printing code relies on them outliving the Generate call.
''' </summary>
Public Class clsRpTM_Detail

#Region " Members - Instances "
#End Region

#Region " Members - Shared "
  ' Controls our Report
  Private Structure RpControlType
    ''' <summary>
    ''' Each flag switches one optional column on or off in both the heading and the body. The
    ''' Name/Date column has no flag and is always printed.
    ''' </summary>
    Dim IncludeMode As Boolean
    Dim IncludeStatus As Boolean
    Dim IncludePunchIn As Boolean
    Dim IncludePunchOut As Boolean
    Dim IncludeHours As Boolean
    Dim IncludePieces As Boolean
    Dim IncludeSales As Boolean
    Dim IncludeRate As Boolean
    Dim IncludeAmount As Boolean
    Dim IncludeIncome As Boolean
    Dim IncludeDp As Boolean
    Dim IncludeJ1 As Boolean
    Dim IncludeJ2 As Boolean
    Dim IncludeJ3 As Boolean
  End Structure
  ''' <summary>
  ''' Overwritten by each Generate call and read by PrintPage to decide column positions and which
  ''' values to draw.
  ''' </summary>
  Private Shared mu_RpControl As RpControlType
  ' Data Holder
  Private Structure RpDataType
    ''' <summary>
    ''' EntryMode decides which numeric field below receives the value read from the Hours column,
    ''' and also which columns PrintPage fills for the row.
    ''' </summary>
    Dim EntryMode As ppTmMode
    Dim Status As cEnum.Status
    Dim Name As String
    Dim Department As String
    Dim JobCode As String
    Dim JobClass As String
    Dim JobCategory As String
    Dim Income As String
    Dim PunchIn As Date
    Dim PunchOut As Date
    ''' <summary>
    ''' On a detail row only one of Hours, Pieces, Sales or Amount is set, according to EntryMode.
    ''' The total row sets all four.
    ''' </summary>
    Dim Hours As Decimal
    Dim Pieces As Decimal
    Dim Sales As Decimal
    Dim Rate As Decimal
    Dim Amount As Decimal
  End Structure
  ''' <summary>
  ''' Holds boxed RpDataType values in query order, with the total row last. PrintPage walks it by
  ''' go_RpController.PrintIndex.
  ''' </summary>
  Private Shared mo_RpDataAL As ArrayList
  ''' <summary>
  ''' Set only by GenerateByEmployee and shown in the employee variant's page heading.
  ''' </summary>
  Private Shared ms_Name As String
#End Region

#Region " Methods - Shared "

  ''' <summary>
  ''' Fills mu_RpControl and mo_RpDataAL for every employee's entries on the single day of
  ''' go_RpController.DateStart.
  ''' </summary>
  Public Shared Sub GenerateDaily()
    ' The Else branch holds both the assignment and Exit Sub, so a refused run returns before
    ' touching the shared data; PrintPage then checks PermissionOK and prints only the refusal
    ' notice.
    If go_Permissions.Checked(cEnumB.UserPermission.tmdailydetail) Then go_RpController.PermissionOK = True Else go_RpController.PermissionOK = False : Exit Sub

    ' This method sets up our control
    ' This method fills a collection with appropriate data

    'Variables - Required
    Dim mo_Cmd As OleDb.OleDbCommand
    Dim mo_Dr As OleDb.OleDbDataReader
    Dim mo_DataItem As RpDataType
    ' Variables - Total Summing
    Dim TotalHours As Decimal = 0
    Dim TotalPieces As Decimal = 0
    Dim TotalSales As Decimal = 0
    Dim TotalAmount As Decimal = 0
    'Variables - Time Limit
    Dim Start_Date As Date
    Dim Start_DateTime As Date
    Dim End_DateTime As Date

    ' Controls our Report
    Dim lu_Control As RpControlType
    ' Copying a fresh local structure resets every flag to False before the settings below fill
    ' them.
    mu_RpControl = lu_Control
    ' Settings come back as strings such as "0" or "1" and CBool turns them into flags. By default
    ' only the Status and Hours columns are on.
    mu_RpControl.IncludeMode = CBool(go_Company.GetSetting("Report:TM_DailyDetail", "Include Mode", "0"))
    mu_RpControl.IncludeStatus = CBool(go_Company.GetSetting("Report:TM_DailyDetail", "Include Status", "1"))
    mu_RpControl.IncludeDp = CBool(go_Company.GetSetting("Report:TM_DailyDetail", "Include Dp", "0"))
    mu_RpControl.IncludeJ1 = CBool(go_Company.GetSetting("Report:TM_DailyDetail", "Include J1", "0"))
    mu_RpControl.IncludeJ2 = CBool(go_Company.GetSetting("Report:TM_DailyDetail", "Include J2", "0"))
    mu_RpControl.IncludeJ3 = CBool(go_Company.GetSetting("Report:TM_DailyDetail", "Include J3", "0"))
    mu_RpControl.IncludeIncome = CBool(go_Company.GetSetting("Report:TM_DailyDetail", "Include Income", "0"))
    mu_RpControl.IncludePunchIn = CBool(go_Company.GetSetting("Report:TM_DailyDetail", "Include PunchIn", "0"))
    mu_RpControl.IncludePunchOut = CBool(go_Company.GetSetting("Report:TM_DailyDetail", "Include PunchOut", "0"))
    mu_RpControl.IncludeHours = CBool(go_Company.GetSetting("Report:TM_DailyDetail", "Include Hours", "1"))
    mu_RpControl.IncludePieces = CBool(go_Company.GetSetting("Report:TM_DailyDetail", "Include Pieces", "0"))
    mu_RpControl.IncludeSales = CBool(go_Company.GetSetting("Report:TM_DailyDetail", "Include Sales", "0"))
    mu_RpControl.IncludeRate = CBool(go_Company.GetSetting("Report:TM_DailyDetail", "Include Rate", "0"))
    mu_RpControl.IncludeAmount = CBool(go_Company.GetSetting("Report:TM_DailyDetail", "Include Amount", "0"))

    ' Sets our collection
    mo_RpDataAL = New ArrayList

    ' Sets up our date constraints
    ' We set Our start date since users may enter without constraints
    Start_Date = go_RpController.DateStart
    ' Only the calendar day of DateStart is used; any time of day it carries is dropped, so the
    ' range covers the whole day.
    Start_DateTime = New Date(Start_Date.Year, Start_Date.Month, Start_Date.Day, 0, 0, 0)
    ' The end is 23:59:59 of the same day. For example, a DateStart of 14:30 still gives 00:00:00
    ' to 23:59:59 of that day, and BETWEEN includes both ends.
    End_DateTime = New Date(Start_Date.Year, Start_Date.Month, Start_Date.Day, 23, 59, 59)

    ' fetch our records and store values into collection
    mo_Cmd = New OleDb.OleDbCommand
    ' The command uses the company's shared connection and does not open it, so that connection
    ' must already be open when ExecuteReader runs.
    mo_Cmd.Connection = go_Company.Connection

#Region " mo_Cmd.CommandText "
    ' The RIGHT JOIN chain keeps every aTm row even when its employee, department, job or income
    ' lookup has no match; those columns then arrive as NULL, hence the IsDBNull checks below.
    ' Dates are written in an invariant yyyy-MM-dd HH:mm:ss form between DTCHAR delimiters, so the
    ' SQL text does not depend on the machine's culture. Ordering by employee list position keeps
    ' each employee's entries together.
    mo_Cmd.CommandText = _
      "SELECT aTm.EntryMode, aTm.Status, aTm.PunchIn, aTm.PunchOut, " & _
      "aTm.Hours, aTm.Rate, " & _
      "aEm.Prefix, aEm.FirstName, aEm.MiddleName, aEm.LastName, aEm.Suffix, " & _
      "aCoInc.Abbreviation, " & _
      "aDp.Abbreviation, aJ1.Abbreviation, aJ2.Abbreviation, aJ3.Abbreviation " & _
      "FROM aCoInc " & _
      "RIGHT JOIN (" & _
      "aDp RIGHT JOIN (" & _
      "aJ3 RIGHT JOIN (" & _
      "aJ2 RIGHT JOIN (" & _
      "aJ1 RIGHT JOIN (" & _
      "aEm RIGHT JOIN aTm ON aEm.Id = aTm.IdEm) ON aJ1.Id = aTm.IdJ1) ON aJ2.Id = aTm.IdJ2) ON aJ3.Id = aTm.IdJ3) ON aDp.Id = aTm.IdDp) ON aCoInc.Id = aTm.IdCoInc " & _
      "WHERE PunchIn BETWEEN " & DTCHAR & Start_DateTime.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
      " AND " & DTCHAR & End_DateTime.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
      " ORDER BY aEm.ListPosition, aTm.EntryMode, aTm.PunchIn, aCoInc.ListPosition"
#End Region

    ' The Finally below closes the reader even if a cast inside the loop throws.
    mo_Dr = mo_Cmd.ExecuteReader
    Try

    While mo_Dr.Read
      mo_DataItem = New RpDataType
      With mo_DataItem
        ' The raw integer column is cast straight to the enum; a value with no matching member is
        ' kept as a number.
        .EntryMode = CType(mo_Dr("EntryMode"), ppTmMode)
        .Status = CType(mo_Dr("Status"), cEnum.Status)
        ' Each name part is passed through ToString, so a NULL part becomes an empty string rather
        ' than raising an error.
        .Name = cGen.FormatName(go_Company.NameFormat, mo_Dr("FirstName").ToString(), mo_Dr("MiddleName").ToString(), _
          mo_Dr("LastName").ToString(), mo_Dr("Prefix").ToString(), mo_Dr("Suffix").ToString())
        ' The five lookups all return a column named Abbreviation, so each one is read by its
        ' table-qualified name. A NULL becomes "".
        If IsDBNull(mo_Dr("aDp.Abbreviation")) Then
          .Department = ""
        Else
          .Department = CStr(mo_Dr("aDp.Abbreviation"))
        End If
        If IsDBNull(mo_Dr("aJ1.Abbreviation")) Then
          .JobCode = ""
        Else
          .JobCode = CStr(mo_Dr("aJ1.Abbreviation"))
        End If
        If IsDBNull(mo_Dr("aJ2.Abbreviation")) Then
          .JobClass = ""
        Else
          .JobClass = CStr(mo_Dr("aJ2.Abbreviation"))
        End If
        If IsDBNull(mo_Dr("aJ3.Abbreviation")) Then
          .JobCategory = ""
        Else
          .JobCategory = CStr(mo_Dr("aJ3.Abbreviation"))
        End If
        If IsDBNull(mo_Dr("aCoInc.Abbreviation")) Then
          .Income = ""
        Else
          .Income = CStr(mo_Dr("aCoInc.Abbreviation"))
        End If
        ' PunchIn and PunchOut go through CDate with no NULL test, so both columns are expected to
        ' hold values for every row in range.
        .PunchIn = CDate(mo_Dr("PunchIn"))
        .PunchOut = CDate(mo_Dr("PunchOut"))
        ' The single Hours column carries a different quantity depending on mode. For example, a
        ' DPiece_Mode row with Hours = 12 sets Pieces = 12 and adds 12 to TotalPieces, leaving
        ' Hours at 0. Modes not listed count as hours.
        Select Case .EntryMode
          Case ppTmMode.DPiece_Mode, ppTmMode.GPiece_Mode, ppTmMode.JPiece_Mode
            .Pieces = CDec(mo_Dr("Hours"))
            TotalPieces += .Pieces
          Case ppTmMode.DSales_Mode, ppTmMode.GSales_Mode, ppTmMode.JSales_Mode
            .Sales = CDec(mo_Dr("Hours"))
            TotalSales += .Sales
          Case ppTmMode.DOther_Mode, ppTmMode.GOther_Mode, ppTmMode.JOther_Mode
            .Amount = CDec(mo_Dr("Hours"))
            TotalAmount += .Amount
          Case Else
            .Hours = CDec(mo_Dr("Hours"))
            TotalHours += .Hours
        End Select
        ' A missing rate is stored as 0; PrintPage shows Rate only for the J hourly, piece and
        ' sales modes.
        If IsDBNull(mo_Dr("Rate")) Then
          .Rate = 0
        Else
          .Rate = CDec(mo_Dr("Rate"))
        End If
      End With
      ' Adding the structure boxes a copy, so reusing mo_DataItem on the next pass does not change
      ' rows already stored.
      mo_RpDataAL.Add(mo_DataItem)
    End While
    Finally
      mo_Dr.Close()
    End Try

    'Add Total Line
    mo_DataItem = New RpDataType
    With mo_DataItem
      .EntryMode = ppTmMode.Total
      .Status = CType(0, cEnum.Status)
      .Name = "Total"
      .Department = ""
      .JobCode = ""
      .JobClass = ""
      .JobCategory = ""
      .Income = ""
      .Hours = TotalHours
      .Pieces = TotalPieces
      .Sales = TotalSales
      .Rate = 0
      .Amount = TotalAmount
    End With
    ' The total row is added even when the query returns nothing, so a permitted run always leaves
    ' at least one row to print, here with all sums at zero.
    mo_RpDataAL.Add(mo_DataItem)
  End Sub

  ''' <summary>
  ''' Same flow as GenerateDaily, but for one employee over a DateStart-to-DateEnd range, with its
  ''' own settings section, and with the row label showing the date instead of the name.
  ''' </summary>
  Public Shared Sub GenerateByEmployee()
    'Primary Key Verification
#Region " Primary Key Verification "
    ' The employee id comes from the controller's selected item, and permission is checked against
    ' the group returned for that employee.
    Dim li_IdEm As Integer = go_RpController.IdItem
    If clsCMain.IsPermissionGranted(go_Permissions, clsEm.GetGroup(li_IdEm), cEnumB.UserPermission.tmemployeedetail) Then go_RpController.PermissionOK = True Else go_RpController.PermissionOK = False : Exit Sub
    ' Stored for the page heading, which prefixes it to the date string.
    ms_Name = clsEm.GetName(li_IdEm, go_Company.NameFormat)
#End Region

    ' This method sets up our control
    ' This method fills a collection with appropriate data

    'Variables - Required
    Dim mo_Cmd As OleDb.OleDbCommand
    Dim mo_Dr As OleDb.OleDbDataReader
    Dim mo_DataItem As RpDataType
    ' Variables - Total Summing
    Dim TotalHours As Decimal = 0
    Dim TotalPieces As Decimal = 0
    Dim TotalSales As Decimal = 0
    Dim TotalAmount As Decimal = 0
    'Variables - Time Limit
    Dim Start_Date, End_Date As Date
    Dim Start_DateTime As Date
    Dim End_DateTime As Date

    ' Controls our Report
    Dim lu_Control As RpControlType
    mu_RpControl = lu_Control
    ' Reads a separate settings section, so the two report variants configure their columns
    ' independently, although they share the same defaults.
    mu_RpControl.IncludeMode = CBool(go_Company.GetSetting("Report:TM_EmployeeDetail", "Include Mode", "0"))
    mu_RpControl.IncludeStatus = CBool(go_Company.GetSetting("Report:TM_EmployeeDetail", "Include Status", "1"))
    mu_RpControl.IncludeDp = CBool(go_Company.GetSetting("Report:TM_EmployeeDetail", "Include Dp", "0"))
    mu_RpControl.IncludeJ1 = CBool(go_Company.GetSetting("Report:TM_EmployeeDetail", "Include J1", "0"))
    mu_RpControl.IncludeJ2 = CBool(go_Company.GetSetting("Report:TM_EmployeeDetail", "Include J2", "0"))
    mu_RpControl.IncludeJ3 = CBool(go_Company.GetSetting("Report:TM_EmployeeDetail", "Include J3", "0"))
    mu_RpControl.IncludeIncome = CBool(go_Company.GetSetting("Report:TM_EmployeeDetail", "Include Income", "0"))
    mu_RpControl.IncludePunchIn = CBool(go_Company.GetSetting("Report:TM_EmployeeDetail", "Include PunchIn", "0"))
    mu_RpControl.IncludePunchOut = CBool(go_Company.GetSetting("Report:TM_EmployeeDetail", "Include PunchOut", "0"))
    mu_RpControl.IncludeHours = CBool(go_Company.GetSetting("Report:TM_EmployeeDetail", "Include Hours", "1"))
    mu_RpControl.IncludePieces = CBool(go_Company.GetSetting("Report:TM_EmployeeDetail", "Include Pieces", "0"))
    mu_RpControl.IncludeSales = CBool(go_Company.GetSetting("Report:TM_EmployeeDetail", "Include Sales", "0"))
    mu_RpControl.IncludeRate = CBool(go_Company.GetSetting("Report:TM_EmployeeDetail", "Include Rate", "0"))
    mu_RpControl.IncludeAmount = CBool(go_Company.GetSetting("Report:TM_EmployeeDetail", "Include Amount", "0"))

    ' Sets our collection
    mo_RpDataAL = New ArrayList

    ' Sets up our date constraints
    ' We set Our start date since users may enter without constraints
    Start_Date = go_RpController.DateStart
    ' The start is midnight of DateStart, so its time of day is dropped.
    Start_DateTime = New Date(Start_Date.Year, Start_Date.Month, Start_Date.Day, 0, 0, 0)
    End_Date = go_RpController.DateEnd
    ' The end is 23:59:59 of DateEnd. For example, a start of Monday 15:00 and an end of Wednesday
    ' 08:00 give Monday 00:00:00 through Wednesday 23:59:59.
    End_DateTime = New Date(End_Date.Year, End_Date.Month, End_Date.Day, 23, 59, 59)

    ' fetch our records and store values into collection
    mo_Cmd = New OleDb.OleDbCommand
    mo_Cmd.Connection = go_Company.Connection
    ' Same joins as the daily query plus an IdEm filter built from the integer id. Ordering by
    ' punch time first gives a chronological list, since only one employee is present.
    mo_Cmd.CommandText = _
      "SELECT aTm.EntryMode, aTm.Status, aTm.PunchIn, aTm.PunchOut, " & _
      "aTm.Hours, aTm.Rate, " & _
      "aEm.Prefix, aEm.FirstName, aEm.MiddleName, aEm.LastName, aEm.Suffix, " & _
      "aCoInc.Abbreviation, " & _
      "aDp.Abbreviation, aJ1.Abbreviation, aJ2.Abbreviation, aJ3.Abbreviation " & _
      "FROM aCoInc " & _
      "RIGHT JOIN (" & _
      "aDp RIGHT JOIN (" & _
      "aJ3 RIGHT JOIN (" & _
      "aJ2 RIGHT JOIN (" & _
      "aJ1 RIGHT JOIN (" & _
      "aEm RIGHT JOIN aTm ON aEm.Id = aTm.IdEm) ON aJ1.Id = aTm.IdJ1) ON aJ2.Id = aTm.IdJ2) ON aJ3.Id = aTm.IdJ3) ON aDp.Id = aTm.IdDp) ON aCoInc.Id = aTm.IdCoInc " & _
      "WHERE PunchIn BETWEEN " & DTCHAR & Start_DateTime.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
      " AND " & DTCHAR & End_DateTime.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
      " AND IdEm = " & li_IdEm & _
      " ORDER BY  aTm.PunchIn, aTm.EntryMode, aCoInc.ListPosition"

    mo_Dr = mo_Cmd.ExecuteReader

    While mo_Dr.Read
      mo_DataItem = New RpDataType
      With mo_DataItem
        .EntryMode = CType(mo_Dr("EntryMode"), ppTmMode)
        .Status = CType(mo_Dr("Status"), cEnum.Status)
        ' The always-printed column carries the punch-in date formatted with the company date
        ' format, which is why PrintPage titles it Date in this variant.
        .Name = Format(CDate(mo_Dr("PunchIn")), go_Company.DateFormat)
        .PunchIn = CDate(mo_Dr("PunchIn"))
        .PunchOut = CDate(mo_Dr("PunchOut"))
        ' Same mode dispatch as the daily variant: the Hours column becomes pieces, sales, amount
        ' or hours, and feeds the matching total.
        Select Case .EntryMode
          Case ppTmMode.DPiece_Mode, ppTmMode.GPiece_Mode, ppTmMode.JPiece_Mode
            .Pieces = CDec(mo_Dr("Hours"))
            TotalPieces += .Pieces
          Case ppTmMode.DSales_Mode, ppTmMode.GSales_Mode, ppTmMode.JSales_Mode
            .Sales = CDec(mo_Dr("Hours"))
            TotalSales += .Sales
          Case ppTmMode.DOther_Mode, ppTmMode.GOther_Mode, ppTmMode.JOther_Mode
            .Amount = CDec(mo_Dr("Hours"))
            TotalAmount += .Amount
          Case Else
            .Hours = CDec(mo_Dr("Hours"))
            TotalHours += .Hours
        End Select
        If IsDBNull(mo_Dr("Rate")) Then
          .Rate = 0
        Else
          .Rate = CDec(mo_Dr("Rate"))
        End If
        If IsDBNull(mo_Dr("aCoInc.Abbreviation")) Then
          .Income = ""
        Else
          .Income = CStr(mo_Dr("aCoInc.Abbreviation"))
        End If
        If IsDBNull(mo_Dr("aDp.Abbreviation")) Then
          .Department = ""
        Else
          .Department = CStr(mo_Dr("aDp.Abbreviation"))
        End If
        If IsDBNull(mo_Dr("aJ1.Abbreviation")) Then
          .JobCode = ""
        Else
          .JobCode = CStr(mo_Dr("aJ1.Abbreviation"))
        End If
        If IsDBNull(mo_Dr("aJ2.Abbreviation")) Then
          .JobClass = ""
        Else
          .JobClass = CStr(mo_Dr("aJ2.Abbreviation"))
        End If
        If IsDBNull(mo_Dr("aJ3.Abbreviation")) Then
          .JobCategory = ""
        Else
          .JobCategory = CStr(mo_Dr("aJ3.Abbreviation"))
        End If
      End With
      mo_RpDataAL.Add(mo_DataItem)
    End While
    mo_Dr.Close()

    'Add Total Line
    mo_DataItem = New RpDataType
    ' Built the same way as the daily total row, so PrintPage treats both variants identically.
    With mo_DataItem
      .EntryMode = ppTmMode.Total
      .Status = CType(0, cEnum.Status)
      .Name = "Total"
      .Department = ""
      .JobCode = ""
      .JobClass = ""
      .JobCategory = ""
      .Income = ""
      .Hours = TotalHours
      .Pieces = TotalPieces
      .Sales = TotalSales
      .Rate = 0
      .Amount = TotalAmount
    End With
    mo_RpDataAL.Add(mo_DataItem)
  End Sub

  ''' <summary>
  ''' Draws one page per call. go_RpController.PrintIndex persists between calls, so each page
  ''' resumes where the previous one stopped, and HasMorePages tells the print pipeline whether to
  ''' call again.
  ''' </summary>
  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
    'Variables - Required
    Dim mf_StartY As Single
    'Variables - Field Placement
    Dim mf_FieldLeft(14) As Single
    'Variables - Clock Options
    Dim mo_ClockOption1 As ppTmClockOption
    Dim mo_ClockOption2 As ppTmClockOption
    'Variables - Pens, Brushes, and Fonts
    Dim mn_HeadingHeight As Integer
    Dim mn_BodyHeight As Integer
    Dim mo_HeadingFont As Font
    Dim mo_BodyFont As Font
    Dim mo_Brush As Brush
    Dim mo_Pen As Pen

    ' A refused Generate leaves PermissionOK False, and the page then carries only the heading and
    ' the refusal notice.
    If go_RpController.PermissionOK = False Then
      mf_StartY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
      Call clsRpSupport.NoPermission(PArgs, mf_StartY) : Exit Sub
    End If

    ' Sets up Clock Options;
    mo_ClockOption1 = CType(CInt(go_Company.GetSetting("Timesheet", "Type-1 Clock Option", CStr(ppTmClockOption.HonorTmd))), ppTmClockOption)
    mo_ClockOption2 = CType(CInt(go_Company.GetSetting("Timesheet", "Type-3 Clock Option", CStr(ppTmClockOption.HonorTmd))), ppTmClockOption)

    'Sets up our Fonts
    mo_HeadingFont = go_RpController.HeadingFont
    mo_BodyFont = go_RpController.BodyFont

    'Sets up our Brush
    mo_Brush = Brushes.Black

    'Sets Up our Pens
    mo_Pen = Pens.Black

    'Sets up our Heights
    mn_HeadingHeight = CInt(mo_HeadingFont.GetHeight(PArgs.Graphics))
    ' The font heights are rounded to whole units and used as the row step (body) and the gap
    ' under the column titles (heading).
    mn_BodyHeight = CInt(mo_BodyFont.GetHeight(PArgs.Graphics))

    'Set scale
    Dim ls_scale As Single
    Dim lf_offset As Single
    ' Column widths are scaled down for pages narrower than 750 units but never scaled up. For
    ' example, a PageWidth of 600 gives 0.8, making the Mode column 50 × 0.8 = 40 wide.
    ls_scale = go_RpController.PageWidth / 750
    If ls_scale > 1 Then ls_scale = 1

    'Sets up our Field Regions
    mf_FieldLeft(0) = go_RpController.PageLeft
    ' Each FieldLeft entry is the previous one plus the preceding column's width, or plus 0 when
    ' that column is off, so hidden columns take no space. Entries 0 to 7 are the left edges of
    ' the text columns.
    If mu_RpControl.IncludeMode = True Then lf_offset = 50 * ls_scale Else lf_offset = 0
    mf_FieldLeft(1) = mf_FieldLeft(0) + lf_offset
    If mu_RpControl.IncludeStatus = True Then lf_offset = 80 * ls_scale Else lf_offset = 0
    mf_FieldLeft(2) = mf_FieldLeft(1) + lf_offset
    ' The always-printed column is wider for names (200) than for dates (120).
    Select Case go_RpController.Identifier
      Case RpIdentifier.TM_DailyDetail
        lf_offset = 200 * ls_scale
      Case RpIdentifier.TM_EmployeeDetail
        lf_offset = 120 * ls_scale
    End Select
    mf_FieldLeft(3) = mf_FieldLeft(2) + lf_offset
    If mu_RpControl.IncludeDp = True Then lf_offset = 100 * ls_scale Else lf_offset = 0
    mf_FieldLeft(4) = mf_FieldLeft(3) + lf_offset
    If mu_RpControl.IncludeJ1 = True Then lf_offset = 100 * ls_scale Else lf_offset = 0
    mf_FieldLeft(5) = mf_FieldLeft(4) + lf_offset
    If mu_RpControl.IncludeJ2 = True Then lf_offset = 100 * ls_scale Else lf_offset = 0
    mf_FieldLeft(6) = mf_FieldLeft(5) + lf_offset
    If mu_RpControl.IncludeJ3 = True Then lf_offset = 100 * ls_scale Else lf_offset = 0
    mf_FieldLeft(7) = mf_FieldLeft(6) + lf_offset
    If mu_RpControl.IncludeIncome = True Then lf_offset = 100 * ls_scale Else lf_offset = 0
    mf_FieldLeft(8) = mf_FieldLeft(7) + lf_offset
    If mu_RpControl.IncludePunchIn = True Then lf_offset = 100 * ls_scale Else lf_offset = 0
    mf_FieldLeft(9) = mf_FieldLeft(8) + lf_offset
    If mu_RpControl.IncludePunchOut = True Then lf_offset = 100 * ls_scale Else lf_offset = 0
    mf_FieldLeft(10) = mf_FieldLeft(9) + lf_offset
    If mu_RpControl.IncludeHours = True Then lf_offset = 100 * ls_scale Else lf_offset = 0
    mf_FieldLeft(11) = mf_FieldLeft(10) + lf_offset
    If mu_RpControl.IncludePieces = True Then lf_offset = 100 * ls_scale Else lf_offset = 0
    mf_FieldLeft(12) = mf_FieldLeft(11) + lf_offset
    If mu_RpControl.IncludeSales = True Then lf_offset = 100 * ls_scale Else lf_offset = 0
    mf_FieldLeft(13) = mf_FieldLeft(12) + lf_offset
    If mu_RpControl.IncludeRate = True Then lf_offset = 100 * ls_scale Else lf_offset = 0
    mf_FieldLeft(14) = mf_FieldLeft(13) + lf_offset
    If mu_RpControl.IncludeAmount = True Then lf_offset = 100 * ls_scale Else lf_offset = 0
    ' Entries 8 to 14 serve as right edges: the punch, hours, pieces, sales, rate and amount texts
    ' are drawn at the edge minus their measured width. The fixed 90 places each right edge 90
    ' units past its column start. For example, at scale 1 with only the daily Name column before
    ' it, the PunchIn text ends at PageLeft + 200 + 90.
    mf_FieldLeft(8) += 90
    mf_FieldLeft(9) += 90
    mf_FieldLeft(10) += 90
    mf_FieldLeft(11) += 90
    mf_FieldLeft(12) += 90
    mf_FieldLeft(13) += 90
    mf_FieldLeft(14) += 90

    'Variables - Data Transfer
    Dim lo_RpData As RpDataType
    Dim ls_Output As String

    'Loop until we run out of records
    While (True)
      'Determine if a page is available
      If Not (go_RpController.PrintIndex <= (mo_RpDataAL.Count - 1)) Then Exit While
      ' During a measuring pass, the row index that starts each page is recorded under its page
      ' number, so a later real pass can stop at ToPage.
      go_RpController.PageNumber += 1
      If go_RpController.MeasurePages Then
        go_RpController.TotalPages += 1
        go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
      End If

      ' Page is available, so we print

      ' Heading
      Select Case go_RpController.Identifier
        Case RpIdentifier.TM_DailyDetail
          mf_StartY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
        Case RpIdentifier.TM_EmployeeDetail
          mf_StartY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, ms_Name & " " & go_RpController.DateString)
      End Select

      ' Print Column Names
      mf_StartY += 10
      If mu_RpControl.IncludeMode = True Then PArgs.Graphics.DrawString("Mode", mo_HeadingFont, mo_Brush, mf_FieldLeft(0), mf_StartY)
      If mu_RpControl.IncludeStatus = True Then PArgs.Graphics.DrawString("Status", mo_HeadingFont, mo_Brush, mf_FieldLeft(1), mf_StartY)
      Select Case go_RpController.Identifier
        Case RpIdentifier.TM_DailyDetail
          PArgs.Graphics.DrawString("Name", mo_HeadingFont, mo_Brush, mf_FieldLeft(2), mf_StartY)
        Case RpIdentifier.TM_EmployeeDetail
          PArgs.Graphics.DrawString("Date", mo_HeadingFont, mo_Brush, mf_FieldLeft(2), mf_StartY)
      End Select
      If mu_RpControl.IncludeDp = True Then PArgs.Graphics.DrawString("Dept", mo_HeadingFont, mo_Brush, mf_FieldLeft(3), mf_StartY)
      If mu_RpControl.IncludeJ1 = True Then PArgs.Graphics.DrawString("Code", mo_HeadingFont, mo_Brush, mf_FieldLeft(4), mf_StartY)
      If mu_RpControl.IncludeJ2 = True Then PArgs.Graphics.DrawString("Class", mo_HeadingFont, mo_Brush, mf_FieldLeft(5), mf_StartY)
      If mu_RpControl.IncludeJ3 = True Then PArgs.Graphics.DrawString("Category", mo_HeadingFont, mo_Brush, mf_FieldLeft(6), mf_StartY)
      If mu_RpControl.IncludeIncome = True Then PArgs.Graphics.DrawString("Income", mo_HeadingFont, mo_Brush, mf_FieldLeft(7), mf_StartY)
      If mu_RpControl.IncludePunchIn = True Then
        ls_Output = "Punch In"
        PArgs.Graphics.DrawString(ls_Output, mo_HeadingFont, mo_Brush, mf_FieldLeft(8) - PArgs.Graphics.MeasureString(ls_Output, mo_HeadingFont).Width, mf_StartY)
      End If
      If mu_RpControl.IncludePunchOut = True Then
        ls_Output = "Punch Out"
        PArgs.Graphics.DrawString(ls_Output, mo_HeadingFont, mo_Brush, mf_FieldLeft(9) - PArgs.Graphics.MeasureString(ls_Output, mo_HeadingFont).Width, mf_StartY)
      End If
      If mu_RpControl.IncludeHours = True Then
        ls_Output = "Hours"
        PArgs.Graphics.DrawString(ls_Output, mo_HeadingFont, mo_Brush, mf_FieldLeft(10) - PArgs.Graphics.MeasureString(ls_Output, mo_HeadingFont).Width, mf_StartY)
      End If
      If mu_RpControl.IncludePieces = True Then
        ls_Output = "Pieces"
        PArgs.Graphics.DrawString(ls_Output, mo_HeadingFont, mo_Brush, mf_FieldLeft(11) - PArgs.Graphics.MeasureString(ls_Output, mo_HeadingFont).Width, mf_StartY)
      End If
      If mu_RpControl.IncludeSales = True Then
        ls_Output = "Sales"
        PArgs.Graphics.DrawString(ls_Output, mo_HeadingFont, mo_Brush, mf_FieldLeft(12) - PArgs.Graphics.MeasureString(ls_Output, mo_HeadingFont).Width, mf_StartY)
      End If
      If mu_RpControl.IncludeRate = True Then
        ls_Output = "Rate"
        PArgs.Graphics.DrawString(ls_Output, mo_HeadingFont, mo_Brush, mf_FieldLeft(13) - PArgs.Graphics.MeasureString(ls_Output, mo_HeadingFont).Width, mf_StartY)
      End If
      If mu_RpControl.IncludeAmount = True Then
        ls_Output = "Amount"
        PArgs.Graphics.DrawString(ls_Output, mo_HeadingFont, mo_Brush, mf_FieldLeft(14) - PArgs.Graphics.MeasureString(ls_Output, mo_HeadingFont).Width, mf_StartY)
      End If

      'Print Column Marker
      mf_StartY += mn_HeadingHeight
      ' Left-aligned columns are underlined from their left edge, while the right-aligned columns
      ' below are underlined for 80 units ending at their right edge.
      If mu_RpControl.IncludeMode = True Then PArgs.Graphics.DrawLine(mo_Pen, mf_FieldLeft(0), mf_StartY, mf_FieldLeft(0) + 40, mf_StartY)
      If mu_RpControl.IncludeStatus = True Then PArgs.Graphics.DrawLine(mo_Pen, mf_FieldLeft(1), mf_StartY, mf_FieldLeft(1) + 40, mf_StartY)
      Select Case go_RpController.Identifier
        Case RpIdentifier.TM_DailyDetail
          PArgs.Graphics.DrawLine(mo_Pen, mf_FieldLeft(2), mf_StartY, mf_FieldLeft(2) + 140, mf_StartY)
        Case RpIdentifier.TM_EmployeeDetail
          PArgs.Graphics.DrawLine(mo_Pen, mf_FieldLeft(2), mf_StartY, mf_FieldLeft(2) + 70, mf_StartY)
      End Select
      If mu_RpControl.IncludeDp = True Then PArgs.Graphics.DrawLine(mo_Pen, mf_FieldLeft(3), mf_StartY, mf_FieldLeft(3) + 80, mf_StartY)
      If mu_RpControl.IncludeJ1 = True Then PArgs.Graphics.DrawLine(mo_Pen, mf_FieldLeft(4), mf_StartY, mf_FieldLeft(4) + 80, mf_StartY)
      If mu_RpControl.IncludeJ2 = True Then PArgs.Graphics.DrawLine(mo_Pen, mf_FieldLeft(5), mf_StartY, mf_FieldLeft(5) + 80, mf_StartY)
      If mu_RpControl.IncludeJ3 = True Then PArgs.Graphics.DrawLine(mo_Pen, mf_FieldLeft(6), mf_StartY, mf_FieldLeft(6) + 80, mf_StartY)
      If mu_RpControl.IncludeIncome = True Then PArgs.Graphics.DrawLine(mo_Pen, mf_FieldLeft(7), mf_StartY, mf_FieldLeft(7) + 80, mf_StartY)
      If mu_RpControl.IncludePunchIn = True Then PArgs.Graphics.DrawLine(mo_Pen, mf_FieldLeft(8) - 80, mf_StartY, mf_FieldLeft(8), mf_StartY)
      If mu_RpControl.IncludePunchOut = True Then PArgs.Graphics.DrawLine(mo_Pen, mf_FieldLeft(9) - 80, mf_StartY, mf_FieldLeft(9), mf_StartY)
      If mu_RpControl.IncludeHours = True Then PArgs.Graphics.DrawLine(mo_Pen, mf_FieldLeft(10) - 80, mf_StartY, mf_FieldLeft(10), mf_StartY)
      If mu_RpControl.IncludePieces = True Then PArgs.Graphics.DrawLine(mo_Pen, mf_FieldLeft(11) - 80, mf_StartY, mf_FieldLeft(11), mf_StartY)
      If mu_RpControl.IncludeSales = True Then PArgs.Graphics.DrawLine(mo_Pen, mf_FieldLeft(12) - 80, mf_StartY, mf_FieldLeft(12), mf_StartY)
      If mu_RpControl.IncludeRate = True Then PArgs.Graphics.DrawLine(mo_Pen, mf_FieldLeft(13) - 80, mf_StartY, mf_FieldLeft(13), mf_StartY)
      If mu_RpControl.IncludeAmount = True Then PArgs.Graphics.DrawLine(mo_Pen, mf_FieldLeft(14) - 80, mf_StartY, mf_FieldLeft(14), mf_StartY)

      ' Adds a third of a body line of space between the underline and the first data row.
      mf_StartY += mn_BodyHeight / 3

      ' Starts as the last page; it is set True only when a row pushes past the bottom margin.
      PArgs.HasMorePages = False
      Do While (go_RpController.PrintIndex <= (mo_RpDataAL.Count - 1))

        ' Set Print Data
        lo_RpData = CType(mo_RpDataAL.Item(go_RpController.PrintIndex), RpDataType)

        ' Print Data

        ' Print global body members applied to both report types 
        ' At least one variation in field or rpt specification requires these items be printed in If block.
        If mu_RpControl.IncludeMode = True And lo_RpData.EntryMode <> ppTmMode.Total Then
          ls_Output = TGeneral.TmModeAsShortString(lo_RpData.EntryMode)
          PArgs.Graphics.DrawString(ls_Output, mo_BodyFont, mo_Brush, mf_FieldLeft(0), mf_StartY)
        End If
        If mu_RpControl.IncludeStatus = True And lo_RpData.EntryMode <> ppTmMode.Total Then
          ls_Output = cGenB.StatusAsString(lo_RpData.Status)
          PArgs.Graphics.DrawString(ls_Output, mo_BodyFont, mo_Brush, mf_FieldLeft(1), mf_StartY)
        End If
        ls_Output = lo_RpData.Name
        PArgs.Graphics.DrawString(ls_Output, mo_BodyFont, mo_Brush, mf_FieldLeft(2), mf_StartY)

        ' Print report specific items
        If mu_RpControl.IncludeDp = True Then
          Select Case lo_RpData.EntryMode
            Case ppTmMode.H_Mode, ppTmMode.I_Mode, ppTmMode.JHourly_Mode, ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode, ppTmMode.JOther_Mode
              PArgs.Graphics.DrawString(lo_RpData.Department, mo_BodyFont, mo_Brush, mf_FieldLeft(3), mf_StartY)
          End Select
        End If
        If mu_RpControl.IncludeJ1 = True Then
          Select Case lo_RpData.EntryMode
            Case ppTmMode.H_Mode, ppTmMode.I_Mode, ppTmMode.JHourly_Mode, ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode, ppTmMode.JOther_Mode
              PArgs.Graphics.DrawString(lo_RpData.JobCode, mo_BodyFont, mo_Brush, mf_FieldLeft(4), mf_StartY)
          End Select
        End If
        If mu_RpControl.IncludeJ2 = True Then
          Select Case lo_RpData.EntryMode
            Case ppTmMode.H_Mode, ppTmMode.I_Mode, ppTmMode.JHourly_Mode, ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode, ppTmMode.JOther_Mode
              PArgs.Graphics.DrawString(lo_RpData.JobClass, mo_BodyFont, mo_Brush, mf_FieldLeft(5), mf_StartY)
          End Select
        End If
        If mu_RpControl.IncludeJ3 = True Then
          Select Case lo_RpData.EntryMode
            Case ppTmMode.H_Mode, ppTmMode.I_Mode, ppTmMode.JHourly_Mode, ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode, ppTmMode.JOther_Mode
              PArgs.Graphics.DrawString(lo_RpData.JobCategory, mo_BodyFont, mo_Brush, mf_FieldLeft(6), mf_StartY)
          End Select
        End If
        If mu_RpControl.IncludeIncome = True Then
          Select Case lo_RpData.EntryMode
            Case ppTmMode.DHourly_Mode, ppTmMode.DOther_Mode, ppTmMode.DPiece_Mode, ppTmMode.DSales_Mode, ppTmMode.GHourly_Mode, _
              ppTmMode.GOther_Mode, ppTmMode.GPiece_Mode, ppTmMode.GSales_Mode, _
              ppTmMode.H_Mode, ppTmMode.I_Mode, ppTmMode.JHourly_Mode, ppTmMode.JOther_Mode, ppTmMode.JPiece_Mode, _
              ppTmMode.JSales_Mode
              PArgs.Graphics.DrawString(lo_RpData.Income, mo_BodyFont, mo_Brush, mf_FieldLeft(7), mf_StartY)
          End Select
        End If
        If mu_RpControl.IncludePunchIn = True Then
          Select Case lo_RpData.EntryMode
            Case ppTmMode.B_Mode, ppTmMode.C_Mode, ppTmMode.F_Mode
              ls_Output = TGeneral.FormatFromDate(lo_RpData.PunchIn, mo_ClockOption1)
              PArgs.Graphics.DrawString(ls_Output, mo_BodyFont, mo_Brush, mf_FieldLeft(8) - PArgs.Graphics.MeasureString(ls_Output, mo_BodyFont).Width, mf_StartY)
            Case ppTmMode.I_Mode
              ls_Output = TGeneral.FormatFromDate(lo_RpData.PunchIn, mo_ClockOption2)
              PArgs.Graphics.DrawString(ls_Output, mo_BodyFont, mo_Brush, mf_FieldLeft(8) - PArgs.Graphics.MeasureString(ls_Output, mo_BodyFont).Width, mf_StartY)
            Case Else
              ' Do Nothing
          End Select
        End If
        If mu_RpControl.IncludePunchOut = True Then
          Select Case lo_RpData.EntryMode
            Case ppTmMode.B_Mode, ppTmMode.C_Mode, ppTmMode.F_Mode
              ls_Output = TGeneral.FormatFromDate(lo_RpData.PunchOut, mo_ClockOption1)
              PArgs.Graphics.DrawString(ls_Output, mo_BodyFont, mo_Brush, mf_FieldLeft(9) - PArgs.Graphics.MeasureString(ls_Output, mo_BodyFont).Width, mf_StartY)
            Case ppTmMode.I_Mode
              ls_Output = TGeneral.FormatFromDate(lo_RpData.PunchOut, mo_ClockOption2)
              PArgs.Graphics.DrawString(ls_Output, mo_BodyFont, mo_Brush, mf_FieldLeft(9) - PArgs.Graphics.MeasureString(ls_Output, mo_BodyFont).Width, mf_StartY)
            Case Else
              ' Do Nothing
          End Select
        End If
        If mu_RpControl.IncludeHours = True Then
          ' Hours are printed for every mode except the piece, sales and other modes, which
          ' include the total row. "0.00####" gives two to six decimals: 7.5 prints as 7.50, and
          ' 7.123456 prints in full.
          Select Case lo_RpData.EntryMode
            Case ppTmMode.DOther_Mode, ppTmMode.DPiece_Mode, ppTmMode.DSales_Mode, ppTmMode.GOther_Mode, ppTmMode.GPiece_Mode, _
              ppTmMode.GSales_Mode, ppTmMode.JOther_Mode, ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode
            Case Else
              ls_Output = Format(lo_RpData.Hours, "0.00####")
              PArgs.Graphics.DrawString(ls_Output, mo_BodyFont, mo_Brush, mf_FieldLeft(10) - PArgs.Graphics.MeasureString(ls_Output, mo_BodyFont).Width, mf_StartY)
          End Select
        End If
        If mu_RpControl.IncludePieces = True Then
          Select Case lo_RpData.EntryMode
            ' The total row is listed with the piece modes, so the pieces sum prints on it.
            Case ppTmMode.DPiece_Mode, ppTmMode.GPiece_Mode, ppTmMode.JPiece_Mode, ppTmMode.Total
              ls_Output = Format(lo_RpData.Pieces, "0.00####")
              PArgs.Graphics.DrawString(ls_Output, mo_BodyFont, mo_Brush, mf_FieldLeft(11) - PArgs.Graphics.MeasureString(ls_Output, mo_BodyFont).Width, mf_StartY)
          End Select
        End If
        If mu_RpControl.IncludeSales = True Then
          Select Case lo_RpData.EntryMode
            Case ppTmMode.DSales_Mode, ppTmMode.GSales_Mode, ppTmMode.JSales_Mode, ppTmMode.Total
              ls_Output = Format(lo_RpData.Sales, "0.00####")
              PArgs.Graphics.DrawString(ls_Output, mo_BodyFont, mo_Brush, mf_FieldLeft(12) - PArgs.Graphics.MeasureString(ls_Output, mo_BodyFont).Width, mf_StartY)
          End Select
        End If
        If mu_RpControl.IncludeRate = True Then
          ' Rate is printed only for the J hourly, piece and sales modes, so the total row's 0
          ' rate never appears.
          Select Case lo_RpData.EntryMode
            Case ppTmMode.JHourly_Mode, ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode
              ls_Output = Format(lo_RpData.Rate, "0.00####")
              PArgs.Graphics.DrawString(ls_Output, mo_BodyFont, mo_Brush, mf_FieldLeft(13) - PArgs.Graphics.MeasureString(ls_Output, mo_BodyFont).Width, mf_StartY)
          End Select
        End If
        If mu_RpControl.IncludeAmount = True Then
          Select Case lo_RpData.EntryMode
            Case ppTmMode.DOther_Mode, ppTmMode.GOther_Mode, ppTmMode.JOther_Mode, ppTmMode.Total
              ' Amount always shows exactly two decimals; for example, 12.3 prints as 12.30.
              ls_Output = Format(lo_RpData.Amount, "0.00")
              PArgs.Graphics.DrawString(ls_Output, mo_BodyFont, mo_Brush, mf_FieldLeft(14) - PArgs.Graphics.MeasureString(ls_Output, mo_BodyFont).Width, mf_StartY)
          End Select
        End If

        ' Increment counters
        mf_StartY += mn_BodyHeight
        ' Advancing the shared index after each row is what lets the next call resume on the
        ' following row.
        go_RpController.PrintIndex = go_RpController.PrintIndex + 1

        ' The check runs after a row is drawn, so a row starting just above PageBottom - 75 still
        ' prints, and the 75 units leave room for it.
        If mf_StartY > go_RpController.PageBottom - 75 Then
          If go_RpController.MeasurePages = False Then
            ' On a real print pass, printing stops once the index has passed the first row of page
            ' ToPage. For example, if FirstIndex(3) = 80 and ToPage = 3, finishing page 2 leaves
            ' the index at 80 and printing continues, while finishing page 3 ends it. This relies
            ' on a measuring pass having filled FirstIndex.
            If go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then
              PArgs.HasMorePages = False : Exit Sub
            End If
          End If
          ' Otherwise another call is requested, and it continues from PrintIndex.
          PArgs.HasMorePages = True : Exit Sub
        End If
      Loop

    End While

  End Sub

#End Region

End Class
