' Builds a payroll summary report in memory, then draws it on printed pages or writes it to a
' delimited text file. Generate (for employees) or Generate_1099 (for recipients) must run first.
' Each one clears and refills the shared mo_RowDataAL with one row per person, followed by one
' totals row. Every row holds one cell per item in go_RpController.RpItemAL. The generators read
' pay, deduction, tax and leave lines dated from January 1 of go_Program.Year through DateEnd, and
' add each value into day, month, quarter and year buckets of the person's cell and of the
' matching totals cell. PrintPage and SendToFile_Text only read mo_RowDataAL and ms_RpTitle, and
' walk the rows in list order.
Option Strict On
Option Explicit On

Imports System.Drawing.Printing
Imports System.IO
Imports RenbeTix.Support

''' <summary>
''' Every member is Shared, so the class holds one report at a time. A later Generate or
''' Generate_1099 call discards the rows built by the previous one, and printing or file output
''' always shows the most recent build.
''' </summary>
Public Class clsRpCM_Combined


    ' local variables
    Private Shared ms_RpTitle As String ' Title

    ' Declarations
    Private Structure CmItemType
        ''' <summary>
        ''' A CmItemType is one cell of a report row, copied from one clsRpItem. Family and IdItem
        ''' say which source line or summary feeds it, and LinNumber and ColNumber place it on the
        ''' page. IsInUse turns True as soon as any matching source line is read, even when that
        ''' line falls in none of the four period buckets.
        ''' </summary>
        Public IsInUse As Boolean
        ''' <summary>
        ''' Holds the clsRpItem family as an Integer, so every test below compares it with a
        ''' cEnumB.RpItemFamily value.
        ''' </summary>
        Public Family As Integer
        ''' <summary>
        ''' For item families, this is the company item id (or IdHook) that a source line must carry
        ''' to be added here. For Summary and Employee families, it selects which total or which
        ''' text field the cell shows.
        ''' </summary>
        Public IdItem As Integer
        ''' <summary>
        ''' Column 0 holds text stacked downward by LinNumber. Other columns hold four amount lines.
        ''' ColNumber indexes ColAI and ColPrintedAI in PrintPage, whose bounds are 0 to 11.
        ''' </summary>
        Public LinNumber, ColNumber As Integer
        ''' <summary>
        ''' DAmount collects lines whose pay date equals DateStart exactly, and the other three
        ''' collect by month, quarter and year. One source line may add to all four buckets, and for
        ''' hours families the value added is hours rather than money.
        ''' </summary>
        Public DAmount, MAmount, QAmount, YAmount As Decimal
        ''' <summary>
        ''' Set only for Employee and custom families and for the totals label. Every other family
        ''' leaves it empty and prints its amounts instead.
        ''' </summary>
        Public Text As String
    End Structure
    ''' <summary>
    ''' A report row, where IdRec is the person's id and 0 marks the totals row. Being a structure,
    ''' a row read from an ArrayList is a copy. Changes to its fields must be written back, while
    ''' changes made through CMItemAL reach the stored row, because the list itself is shared by
    ''' reference.
    ''' </summary>
    Private Structure RowDataType
        Public IdRec As Integer
        ''' <summary>
        ''' Set only by the MiscIntA 1 pass at the end of each generator. It stays False on every
        ''' row otherwise.
        ''' </summary>
        Public HasData As Boolean
        ''' <summary>
        ''' Built from go_RpController.RpItemAL in the same order for every row, so index N in a
        ''' person's row and index N in the totals row always describe the same report item.
        ''' </summary>
        Public CMItemAL As ArrayList
    End Structure
    ''' <summary>
    ''' The rows of the current report, in ListPosition order with the totals row last. The
    ''' generators fill it, and PrintPage and SendToFile_Text read it.
    ''' </summary>
    Private Shared mo_RowDataAL As New ArrayList


    ''' <summary>
    ''' Builds the employee report. It checks permission, creates one row per listed employee plus a
    ''' totals row, and fills custom directory text. It then makes four passes over earnings,
    ''' deductions, leave and net pay, adding each line into per-person and total buckets. Finally
    ''' it drops rows without day amounts when MiscIntA is 1.
    ''' </summary>
    Public Shared Sub Generate()
        ' Declarations
        Dim IX, RecNo, LineNo As Integer
        Dim HasCustom As Boolean
        Dim RowDateTime As Date
        ' Maps an employee id to that employee's position in mo_RowDataAL, so the pay passes find
        ' a row without searching the list.
        Dim IdRecAI() As Integer
        Dim AreSameDates, AreSameMonths, AreSameQuarters, AreSameYears As Boolean
        Dim DateStart As Date
        Dim MonthAsInteger, QuarterAsInteger, YearAsInteger As Integer
        Dim RpItem As clsRpItem
        Dim SqlString, FirstDayOfYearString As String
        Dim Amount, TotalAmount As CmItemType
        Dim RowData, RowDataForTotals As RowDataType

        ' Create title of report
        ms_RpTitle = go_RpController.Title

        ' Skip report if no permission
        If go_Permissions.Checked(cEnumB.UserPermission.CoaReports) = True Then
            ' PrintPage reads PermissionOK before drawing anything, so a denied report prints only
            ' a heading and the no-permission notice.
            go_RpController.PermissionOK = True
        Else
            ' Exit Sub leaves mo_RowDataAL holding whatever an earlier run built. Because
            ' PermissionOK is False, PrintPage never reaches those rows.
            go_RpController.EnableFileButton = False
            go_RpController.PermissionOK = False
            Exit Sub
        End If

        ' Fill direcory entries - employees, applicants and payment history
        go_RpController.FillRpItems(True)

        ' Build sql string and create datareader to fill directory entries
        ' --------------------------------------------------------------------------------
        SqlString = "SELECT DISTINCT aEm.Id, aEm.Status, Prefix, FirstName, MiddleName, LastName, Suffix, " & _
            "SSAN, EmNumber, DateOfBirth, HomePhone, EmergencyPhone, SpouseName, ContactName, MobilePhone, Sex, " & _
            "Race, Badge, DateHired, DateRehired, DateRaise, DateEval, DateTerminated, aEm.Frequency, " & _
            "RetireAccount, RetireDateEligible, RetireDateEnrollment, ListPosition "

        ' MiscIntA 0 and 1 list only employees joined to an active pay record. DISTINCT collapses
        ' an employee's many pay records into one row. MiscIntA 2 lists every active or inactive
        ' employee, paid or not. ORDER BY ListPosition fixes the row order of the whole report.
        Select Case go_RpController.MiscIntA
            Case 0, 1
                ' The inner join yields one row per pay record, which is why the select list uses
                ' DISTINCT. Without it, an employee with twelve pay records would appear twelve
                ' times.
                SqlString &= "FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm "
                SqlString &= "WHERE aPy.Status = " & CInt(cEnum.Status.Active).ToString & " "
                SqlString &= "ORDER BY ListPosition"
            Case 2
                SqlString &= "FROM aEm "
                ' Takes employees from aEm alone, so people with no pay in the period still get a
                ' row of zero amounts.
                SqlString &= "WHERE aEm.Status = " & CInt(cEnum.Status.Active).ToString & " " & _
                    "OR aEm.Status = " & CInt(cEnum.Status.Inactive).ToString & " "
                SqlString &= "ORDER BY ListPosition"
        End Select

        ' The reader uses the company connection. Each reader below is closed before the next
        ' command runs, so only one is open at a time.
        Dim Cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(SqlString, go_Company.Connection)
        Dim DR As OleDb.OleDbDataReader = Cmd.ExecuteReader

        ' Create 1 entry for each directory entry
        ' ---------------------------------------------------------------------------------
        mo_RowDataAL.Clear()
        ' Turns True as soon as any row has a CustomDir cell. That single flag decides whether the
        ' per-row custom query pass runs at all.
        HasCustom = False

        ' DateStart is the reference point for every bucket. DAmount needs an exact date match,
        ' while MAmount, QAmount and YAmount compare only the month, quarter or year part.
        DateStart = go_RpController.DateStart
        ' Worked example: for a DateStart in mid-May, YearAsInteger is that year, MonthAsInteger
        ' is 5 and QuarterAsInteger is 2. A pay date in April then counts for the quarter and year
        ' but not for the month or day.
        YearAsInteger = DatePart(DateInterval.Year, DateStart)
        MonthAsInteger = DatePart(DateInterval.Month, DateStart)
        QuarterAsInteger = DatePart(DateInterval.Quarter, DateStart)
        ' The lower bound of every pay query below comes from go_Program.Year, not from
        ' DateStart's year. The upper bound is go_RpController.DateEnd.
        FirstDayOfYearString = "1/1/" & go_Program.Year.ToString


        ' Create directory entries for all company employees 
        ' ------------------------------------------------------------------------------

        Do While DR.Read

            ' Initialize new row hours
            RowData = New RowDataType
            With RowData
                ' The employee id is both the row key and the index into IdRecAI built below.
                .IdRec = CInt(DR("Id"))
                ' A fresh list per row keeps each person's cells separate. Reusing one list would
                ' make all rows share the same totals.
                .CMItemAL = New ArrayList

                ' Add totals to new row hours
                For Each RpItem In go_RpController.RpItemAL
                    ' A new CmItemType starts with every bucket at zero and IsInUse False,
                    ' whatever the previous cell held.
                    Amount = New CmItemType
                    With Amount
                        .IsInUse = False
                        .Family = CInt(RpItem.Family)
                        .IdItem = RpItem.IdItem
                        .LinNumber = RpItem.LinNumber
                        .ColNumber = RpItem.ColNumber
                        .DAmount = 0
                        .QAmount = 0
                        .MAmount = 0
                        .YAmount = 0

                        ' Employee cells take their text straight from the directory reader, with
                        ' IdItem choosing the column. An IdItem not listed in the Select leaves
                        ' Text unset, so that cell prints nothing.
                        If .Family = cEnumB.RpItemFamily.Employee Then
                            Select Case .IdItem
                                ' The full name is assembled by cGen.FormatName in the order the
                                ' company's NameFormat asks for, from the five name parts.
                                Case 2 : .Text = cGen.FormatName(go_Company.NameFormat, DR("FirstName").ToString, DR("MiddleName").ToString, DR("LastName").ToString, DR("Prefix").ToString, DR("Suffix").ToString)
                                Case 3 : .Text = DR("SSAN").ToString
                                Case 4 : .Text = DR("EmNumber").ToString
                                ' The numeric Status column is cast to cEnum.Status and turned
                                ' into words by cGenB.StatusAsString.
                                Case 5 : .Text = cGenB.StatusAsString(CType(DR("Status"), cEnum.Status))
                                Case 20
                                    ' A stored date equal to the literal tested below prints as
                                    ' empty text, and any other date is formatted with the
                                    ' company's DateFormat. Items 42 to 46, 71 and 72 repeat the
                                    ' same rule for their own columns.
                                    RowDateTime = CDate(DR("DateOfBirth"))
                                    If RowDateTime = #1/1/1753# Then
                                        .Text = ""
                                    Else
                                        .Text = Format$(RowDateTime, go_Company.DateFormat)
                                    End If
                                Case 30 : .Text = DR("HomePhone").ToString
                                Case 31 : .Text = DR("EmergencyPhone").ToString
                                Case 32 : .Text = DR("SpouseName").ToString
                                Case 33 : .Text = DR("ContactName").ToString
                                Case 34 : .Text = DR("MobilePhone").ToString
                                Case 36 : .Text = DR("Race").ToString
                                ' The stored Sex value is passed as text to cGenB.SexAsString,
                                ' which supplies the printed form.
                                Case 37 : .Text = cGenB.SexAsString(DR("Sex").ToString)
                                Case 41 : .Text = DR("Badge").ToString
                                Case 42
                                    RowDateTime = CDate(DR("DateHired"))
                                    If RowDateTime = #1/1/1753# Then
                                        .Text = ""
                                    Else
                                        .Text = Format$(RowDateTime, go_Company.DateFormat)
                                    End If
                                Case 43
                                    RowDateTime = CDate(DR("DateRehired"))
                                    If RowDateTime = #1/1/1753# Then
                                        .Text = ""
                                    Else
                                        .Text = Format$(RowDateTime, go_Company.DateFormat)
                                    End If
                                Case 44
                                    RowDateTime = CDate(DR("DateRaise"))
                                    If RowDateTime = #1/1/1753# Then
                                        .Text = ""
                                    Else
                                        .Text = Format$(RowDateTime, go_Company.DateFormat)
                                    End If
                                Case 45
                                    RowDateTime = CDate(DR("DateEval"))
                                    If RowDateTime = #1/1/1753# Then
                                        .Text = ""
                                    Else
                                        .Text = Format$(RowDateTime, go_Company.DateFormat)
                                    End If
                                Case 46
                                    RowDateTime = CDate(DR("DateTerminated"))
                                    If RowDateTime = #1/1/1753# Then
                                        .Text = ""
                                    Else
                                        .Text = Format$(RowDateTime, go_Company.DateFormat)
                                    End If

                                ' The numeric Frequency column is cast to cEnum.Frequency before
                                ' cGenB.FrequencyAsString formats it.
                                Case 60 : .Text = cGenB.FrequencyAsString(CType(DR("Frequency"), cEnum.Frequency))
                                Case 70 : .Text = DR("RetireAccount").ToString
                                Case 71
                                    RowDateTime = CDate(DR("RetireDateEligible"))
                                    If RowDateTime = #1/1/1753# Then
                                        .Text = ""
                                    Else
                                        .Text = Format$(RowDateTime, go_Company.DateFormat)
                                    End If
                                Case 72
                                    RowDateTime = CDate(DR("RetireDateEnrollment"))
                                    If RowDateTime = #1/1/1753# Then
                                        .Text = ""
                                    Else
                                        .Text = Format$(RowDateTime, go_Company.DateFormat)
                                    End If
                            End Select
                        ' CustomDir values come from a separate table, so here the code only
                        ' records that the custom pass is needed. Text is filled later for each
                        ' row.
                        ElseIf .Family = cEnumB.RpItemFamily.CustomDir Then
                            HasCustom = True
                        Else
                            ' Every amount family starts with empty text. These cells print their
                            ' four buckets instead, after the pay passes fill them.
                            .Text = ""
                        End If
                    End With
                    ' ArrayList stores a boxed copy of the structure. Any later change to a cell
                    ' must therefore replace the list item, as every pass below does.
                    .CMItemAL.Add(Amount)
                Next
            End With
            ' Rows are appended in reader order, so the employees' ListPosition order becomes the
            ' print and file order.
            mo_RowDataAL.Add(RowData)
        Loop
        ' Closing here frees the connection for the next command.
        DR.Close()

        ' Create a row for total directory entries
        ' -------------------------------------------------------------------
        RowData = New RowDataType
        ' The totals row is added after every person row and stays last. RowDataForTotals (Count -
        ' 1), the removal loops (Count - 2) and the file output all rely on that position.
        With RowData
            ' IdRec 0 marks the totals row, and the IdRecAI loop below stores its position in slot
            ' 0.
            .IdRec = 0
            .CMItemAL = New ArrayList
            ' Add totals to new row hours
            For Each RpItem In go_RpController.RpItemAL
                Amount = New CmItemType
                With Amount
                    .IsInUse = False
                    .Family = CInt(RpItem.Family)
                    .IdItem = RpItem.IdItem
                    .LinNumber = RpItem.LinNumber
                    .ColNumber = RpItem.ColNumber
                    .DAmount = 0
                    .QAmount = 0
                    .MAmount = 0
                    .YAmount = 0
                    If RpItem.LinNumber = 0 And RpItem.ColNumber = 0 Then
                        .Text = "Totals"
                    Else
                        .Text = ""
                    End If
                End With
                .CMItemAL.Add(Amount)
            Next
        End With
        mo_RowDataAL.Add(RowData)

        ' Worked example: rows with ids 5 and 12, then the totals row. Id 5 exceeds bound 0, so
        ' the array grows to bound 15 and slot 5 gets position 0. Id 12 fits and slot 12 gets 1.
        ' The totals row writes slot 0 = 2. Slots never written keep 0 and point at row 0.
        ReDim IdRecAI(0)
        For RecNo = 0 To mo_RowDataAL.Count - 1
            RowData = CType(mo_RowDataAL.Item(RecNo), RowDataType)
            IX = RowData.IdRec
            If IX > IdRecAI.GetUpperBound(0) Then
                ' Growing to IX + 10 leaves spare room, so ids close above the current bound need
                ' no further ReDim. Preserve keeps the positions already stored.
                ReDim Preserve IdRecAI(IX + 10)
            End If
            IdRecAI(IX) = RecNo
        Next

        ' Add custom data 
        ' -------------------------------------------
        If HasCustom = True Then
            ' RowData is a copy, but its CMItemAL is the stored row's own list, so replacing items
            ' there updates mo_RowDataAL. The totals row is queried too, with IdEm 0.
            For Each RowData In mo_RowDataAL
                ' The integer id is concatenated into the statement, which returns the person's
                ' custom record or nothing.
                SqlString = "SELECT * FROM aEmCustom WHERE IdEm = " & RowData.IdRec.ToString
                Cmd = New OleDb.OleDbCommand(SqlString, go_Company.Connection)
                DR = Cmd.ExecuteReader

                ' When a person has no custom record, the loop body never runs and their CustomDir
                ' cells keep unset text. When there are several records, the last one read wins.
                Do While DR.Read
                    For RecNo = 0 To RowData.CMItemAL.Count - 1
                        Amount = CType(RowData.CMItemAL.Item(RecNo), CmItemType)
                        If Amount.Family = cEnumB.RpItemFamily.CustomDir Then
                            Select Case Amount.IdItem
                                ' IdItem 0 to 7 picks the column Custom0 to Custom7, and any other
                                ' IdItem leaves the text unchanged.
                                Case 0 : Amount.Text = DR("Custom0").ToString
                                Case 1 : Amount.Text = DR("Custom1").ToString
                                Case 2 : Amount.Text = DR("Custom2").ToString
                                Case 3 : Amount.Text = DR("Custom3").ToString
                                Case 4 : Amount.Text = DR("Custom4").ToString
                                Case 5 : Amount.Text = DR("Custom5").ToString
                                Case 6 : Amount.Text = DR("Custom6").ToString
                                Case 7 : Amount.Text = DR("Custom7").ToString
                            End Select
                            ' Writes the changed copy back. Without this step the list would keep
                            ' the cell as it was before the text was set.
                            RowData.CMItemAL.Item(RecNo) = Amount
                        End If
                    Next
                Loop
                DR.Close()
            Next
        End If

        ' Add data to employee rows if IdRec is in IdRecAI
        ' ----------------------------------------------------------------------------
        ' Date of total row
        RowDataForTotals = CType(mo_RowDataAL.Item(mo_RowDataAL.Count - 1), RowDataType)

        ' Add Earnings, Deductions, etc.
        ' -----------------------------
        SqlString = "SELECT aPy.IdEm, aCoInc.ReportCode, aPy.PayDate, aPyInc.IdCoInc, aPyInc.Calculation, aPyInc.Hours, aPyInc.Amount " & _
            "FROM aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy " & _
            "WHERE aPy.Status = " & CInt(cEnum.Status.Active).ToString & " " & _
            "AND PayDate BETWEEN " & DTCHAR & FirstDayOfYearString & DTCHAR & " " & _
            "AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " "
        ' Each reader row is one earnings line of an active pay record dated in the year-to-date
        ' range. It carries the line's Calculation, Hours and Amount, and the ReportCode of its
        ' company earnings item.
        Cmd = New OleDb.OleDbCommand(SqlString, go_Company.Connection)
        DR = Cmd.ExecuteReader
        ' RowDataForTotals is a copy of the last row, but its CMItemAL is the totals row's own
        ' list. Every TotalAmount written back below therefore lands in the stored totals row.
        Do While DR.Read
            ' Set year,quarter ... flags
            AreSameDates = CDate(DR("PayDate")) = go_RpController.DateStart
            ' MAmount gathers pay dates in DateStart's month, QAmount those in its quarter and
            ' YAmount those in its year; the query bounds pay dates from January 1 of
            ' go_Program.Year to DateEnd.
            AreSameMonths = DatePart(DateInterval.Month, CDate(DR("PayDate"))) = MonthAsInteger
            ' Worked example: with DateStart in May, a pay date of DateStart sets all four flags,
            ' one in early May sets month, quarter and year, and one in April sets quarter and
            ' year only.
            AreSameQuarters = DatePart(DateInterval.Quarter, CDate(DR("PayDate"))) = QuarterAsInteger
            AreSameYears = DatePart(DateInterval.Year, CDate(DR("PayDate"))) = YearAsInteger

            ' Add to employee rows if IdRec is in IdRecAI
            RecNo = CInt(DR("IdEm"))
            ' IdRecAI turns IdEm into a row position. Pay of an employee with no row built above (one
            ' left out of the list, as a terminated employee with MiscIntA 2) is skipped: past the
            ' array's upper bound, or in a slot that points at another employee's row.
            If RecNo > IdRecAI.GetUpperBound(0) OrElse CType(mo_RowDataAL.Item(IdRecAI(RecNo)), RowDataType).IdRec <> RecNo Then Continue Do
            ' The guard above ensures this position belongs to the same id, so the values are
            ' never added to another person's row.
            RowData = CType(mo_RowDataAL.Item(IdRecAI(RecNo)), RowDataType)
            ' Loop through all rows
            For LineNo = 0 To RowData.CMItemAL.Count - 1
                ' The three loops below each walk every cell of the person's row. Each one picks
                ' out the cells whose family and IdItem match the current line, adding only to
                ' those.
                Amount = CType(RowData.CMItemAL.Item(LineNo), CmItemType)
                ' The same index in the totals row is the same report item, because both rows were
                ' built from RpItemAL in one order.
                TotalAmount = CType(RowDataForTotals.CMItemAL.Item(LineNo), CmItemType)
                ' IsInUse is set whenever the item matches, even when the line falls outside all
                ' four periods.
                If Amount.Family = cEnumB.RpItemFamily.EmployerPaidCoInc And Amount.IdItem = CInt(DR("IdCoInc")) Then Amount.IsInUse = True
                ' The four buckets are tested independently. Worked example: a 100.00 line paid on
                ' DateStart adds 100.00 to D, M, Q and Y of this cell and of the matching totals
                ' cell.
                If Amount.Family = cEnumB.RpItemFamily.EmployerPaidCoInc And Amount.IdItem = CInt(DR("IdCoInc")) And AreSameDates Then
                    Amount.DAmount += CDec(DR("Amount"))
                    TotalAmount.DAmount += CDec(DR("Amount"))
                End If
                If Amount.Family = cEnumB.RpItemFamily.EmployerPaidCoInc And Amount.IdItem = CInt(DR("IdCoInc")) And AreSameMonths Then
                    Amount.MAmount += CDec(DR("Amount"))
                    TotalAmount.MAmount += CDec(DR("Amount"))
                End If
                If Amount.Family = cEnumB.RpItemFamily.EmployerPaidCoInc And Amount.IdItem = CInt(DR("IdCoInc")) And AreSameQuarters Then
                    Amount.QAmount += CDec(DR("Amount"))
                    TotalAmount.QAmount += CDec(DR("Amount"))
                End If
                If Amount.Family = cEnumB.RpItemFamily.EmployerPaidCoInc And Amount.IdItem = CInt(DR("IdCoInc")) And AreSameYears Then
                    Amount.YAmount += CDec(DR("Amount"))
                    TotalAmount.YAmount += CDec(DR("Amount"))
                End If
                ' Both writes are needed because the list items are boxed copies. Dropping either
                ' would lose the person's or the total's addition.
                RowData.CMItemAL.Item(LineNo) = Amount
                RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
            Next

            ' loop through all rows
            For LineNo = 0 To RowData.CMItemAL.Count - 1
                Amount = CType(RowData.CMItemAL.Item(LineNo), CmItemType)
                TotalAmount = CType(RowDataForTotals.CMItemAL.Item(LineNo), CmItemType)
                ' The hours family matches the same IdCoInc but adds the line's Hours column
                ' instead of Amount, so one earnings item can fill both a money cell and an hours
                ' cell.
                If Amount.Family = cEnumB.RpItemFamily.EmployerHoursCoInc And Amount.IdItem = CInt(DR("IdCoInc")) Then Amount.IsInUse = True
                If Amount.Family = cEnumB.RpItemFamily.EmployerHoursCoInc And Amount.IdItem = CInt(DR("IdCoInc")) And AreSameDates Then
                    Amount.DAmount += CDec(DR("Hours"))
                    TotalAmount.DAmount += CDec(DR("Hours"))
                End If
                If Amount.Family = cEnumB.RpItemFamily.EmployerHoursCoInc And Amount.IdItem = CInt(DR("IdCoInc")) And AreSameMonths Then
                    Amount.MAmount += CDec(DR("Hours"))
                    TotalAmount.MAmount += CDec(DR("Hours"))
                End If
                If Amount.Family = cEnumB.RpItemFamily.EmployerHoursCoInc And Amount.IdItem = CInt(DR("IdCoInc")) And AreSameQuarters Then
                    Amount.QAmount += CDec(DR("Hours"))
                    TotalAmount.QAmount += CDec(DR("Hours"))
                End If
                If Amount.Family = cEnumB.RpItemFamily.EmployerHoursCoInc And Amount.IdItem = CInt(DR("IdCoInc")) And AreSameYears Then
                    Amount.YAmount += CDec(DR("Hours"))
                    TotalAmount.YAmount += CDec(DR("Hours"))
                End If
                RowData.CMItemAL.Item(LineNo) = Amount
                RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
            Next

            ' Add to employee Summary Earnings amounts
            For LineNo = 0 To RowData.CMItemAL.Count - 1
                ' Loop through all lines

                ' Add to Total Taxable Earnings
                Amount = CType(RowData.CMItemAL.Item(LineNo), CmItemType)
                TotalAmount = CType(RowDataForTotals.CMItemAL.Item(LineNo), CmItemType)
                ' Summary 1 takes the Amount of every earnings line, with no ReportCode or
                ' Calculation test. Worked example: a line of 40 hours and 600.00 calculated by
                ' Hours adds 600.00 here and 40 to Summary 5, besides its own item cells.
                If Amount.Family = cEnumB.RpItemFamily.Summary And Amount.IdItem = 1 Then
                    Amount.IsInUse = True
                    If AreSameDates Then
                        Amount.DAmount += CDec(DR("Amount"))
                        TotalAmount.DAmount += CDec(DR("Amount"))
                    End If
                    If AreSameMonths Then
                        Amount.MAmount += CDec(DR("Amount"))
                        TotalAmount.MAmount += CDec(DR("Amount"))
                    End If
                    If AreSameQuarters Then
                        Amount.QAmount += CDec(DR("Amount"))
                        TotalAmount.QAmount += CDec(DR("Amount"))
                    End If
                    If AreSameYears Then
                        Amount.YAmount += CDec(DR("Amount"))
                        TotalAmount.YAmount += CDec(DR("Amount"))
                    End If
                    RowData.CMItemAL.Item(LineNo) = Amount
                    RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                End If

                ' Add to Total Paid
                If Amount.Family = cEnumB.RpItemFamily.Summary AndAlso Amount.IdItem = 3 _
                    AndAlso (CInt(DR("ReportCode")) And CInt(cEnum.ReportCode.NoHistory)) <> CInt(cEnum.ReportCode.NoHistory) Then
                    ' Summary 3 takes a line only when its ReportCode does not contain every bit
                    ' of the NoHistory flag. Masking with And and comparing with the flag performs
                    ' that test: if ReportCode carries the flag's bit, the masked value equals the
                    ' flag and the line is left out.
                    Amount.IsInUse = True
                    If AreSameDates Then
                        Amount.DAmount += CDec(DR("Amount"))
                        TotalAmount.DAmount += CDec(DR("Amount"))
                    End If
                    If AreSameMonths Then
                        Amount.MAmount += CDec(DR("Amount"))
                        TotalAmount.MAmount += CDec(DR("Amount"))
                    End If
                    If AreSameQuarters Then
                        Amount.QAmount += CDec(DR("Amount"))
                        TotalAmount.QAmount += CDec(DR("Amount"))
                    End If
                    If AreSameYears Then
                        Amount.YAmount += CDec(DR("Amount"))
                        TotalAmount.YAmount += CDec(DR("Amount"))
                    End If
                    RowData.CMItemAL.Item(LineNo) = Amount
                    RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                End If

                ' Add to Total Unpaid
                If Amount.Family = cEnumB.RpItemFamily.Summary AndAlso Amount.IdItem = 2 _
                    AndAlso (CInt(DR("ReportCode")) And CInt(cEnum.ReportCode.IncludeUnpaid)) <> CInt(cEnum.ReportCode.IncludeUnpaid) Then
                    ' Summary 2 uses the same masked test with the IncludeUnpaid flag. It adds
                    ' lines whose ReportCode lacks that flag and skips lines that carry it.
                    Amount.IsInUse = True
                    If AreSameDates Then
                        Amount.DAmount += CDec(DR("Amount"))
                        TotalAmount.DAmount += CDec(DR("Amount"))
                    End If
                    If AreSameMonths Then
                        Amount.MAmount += CDec(DR("Amount"))
                        TotalAmount.MAmount += CDec(DR("Amount"))
                    End If
                    If AreSameQuarters Then
                        Amount.QAmount += CDec(DR("Amount"))
                        TotalAmount.QAmount += CDec(DR("Amount"))
                    End If
                    If AreSameYears Then
                        Amount.YAmount += CDec(DR("Amount"))
                        TotalAmount.YAmount += CDec(DR("Amount"))
                    End If
                    RowData.CMItemAL.Item(LineNo) = Amount
                    RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                End If

                ' Add to Total Hours
                If Amount.Family = cEnumB.RpItemFamily.Summary AndAlso Amount.IdItem = 5 _
                    AndAlso (CInt(DR("Calculation")) = cEnum.MethodOfCalc.Hours Or CInt(DR("Calculation")) = cEnum.MethodOfCalc.HIU) Then
                    ' Summary 5 adds Hours only from lines calculated by Hours or by HIU. Lines
                    ' calculated by Amount or Percent contribute no hours here.
                    Amount.IsInUse = True
                    If AreSameDates Then
                        Amount.DAmount += CDec(DR("Hours"))
                        TotalAmount.DAmount += CDec(DR("Hours"))
                    End If
                    If AreSameMonths Then
                        Amount.MAmount += CDec(DR("Hours"))
                        TotalAmount.MAmount += CDec(DR("Hours"))
                    End If
                    If AreSameQuarters Then
                        Amount.QAmount += CDec(DR("Hours"))
                        TotalAmount.QAmount += CDec(DR("Hours"))
                    End If
                    If AreSameYears Then
                        Amount.YAmount += CDec(DR("Hours"))
                        TotalAmount.YAmount += CDec(DR("Hours"))
                    End If
                    RowData.CMItemAL.Item(LineNo) = Amount
                    RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                End If

                ' Add to Total Compensation
                If Amount.Family = cEnumB.RpItemFamily.Summary AndAlso Amount.IdItem = 6 _
                    AndAlso CInt(DR("Calculation")) = cEnum.MethodOfCalc.Amount Then
                    ' Summary 6 and Summary 7 below each accept lines of one Calculation method
                    ' only, Amount for 6 and Percent for 7. The blocks take no ReportCode test.
                    Amount.IsInUse = True
                    If AreSameDates Then
                        Amount.DAmount += CDec(DR("Hours"))
                        TotalAmount.DAmount += CDec(DR("Hours"))
                    End If
                    If AreSameMonths Then
                        Amount.MAmount += CDec(DR("Hours"))
                        TotalAmount.MAmount += CDec(DR("Hours"))
                    End If
                    If AreSameQuarters Then
                        Amount.QAmount += CDec(DR("Hours"))
                        TotalAmount.QAmount += CDec(DR("Hours"))
                    End If
                    If AreSameYears Then
                        Amount.YAmount += CDec(DR("Hours"))
                        TotalAmount.YAmount += CDec(DR("Hours"))
                    End If
                    RowData.CMItemAL.Item(LineNo) = Amount
                    RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                End If

                ' Add to Total Deferred Compensation
                If Amount.Family = cEnumB.RpItemFamily.Summary AndAlso Amount.IdItem = 7 _
                    AndAlso CInt(DR("Calculation")) = cEnum.MethodOfCalc.Percent Then
                    Amount.IsInUse = True
                    If AreSameDates Then
                        Amount.DAmount += CDec(DR("Hours"))
                        TotalAmount.DAmount += CDec(DR("Hours"))
                    End If
                    If AreSameMonths Then
                        Amount.MAmount += CDec(DR("Hours"))
                        TotalAmount.MAmount += CDec(DR("Hours"))
                    End If
                    If AreSameQuarters Then
                        Amount.QAmount += CDec(DR("Hours"))
                        TotalAmount.QAmount += CDec(DR("Hours"))
                    End If
                    If AreSameYears Then
                        Amount.YAmount += CDec(DR("Hours"))
                        TotalAmount.YAmount += CDec(DR("Hours"))
                    End If
                    RowData.CMItemAL.Item(LineNo) = Amount
                    RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                End If
            Next
        Loop
        ' Closing the earnings reader lets the deductions command run on the same connection.
        DR.Close()

        ' Add Taxes Withheld, Employer Paid Payroll Taxes ... to employee
        ' ---------------------------------------------------------------------
        SqlString = "SELECT aPy.IdEm, aPy.PayDate, aCoDed.IdHook, aCoDed.TaxDed, aCoDed.Payer, aPyDed.Amount " & _
            "FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy " & _
            "WHERE aPy.Status = " & CInt(cEnum.Status.Active).ToString & " " & _
            "AND PayDate BETWEEN " & DTCHAR & FirstDayOfYearString & DTCHAR & " " & _
            "AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " "
        ' Each reader row is one deduction or tax line of an active pay record in the year-to-date
        ' range. It carries the company deduction's IdHook, TaxDed kind and Payer.
        Cmd = New OleDb.OleDbCommand(SqlString, go_Company.Connection)
        DR = Cmd.ExecuteReader
        Do While DR.Read
            ' Set year,quarter ... flags
            AreSameDates = CDate(DR("PayDate")) = go_RpController.DateStart
            AreSameMonths = DatePart(DateInterval.Month, CDate(DR("PayDate"))) = MonthAsInteger
            AreSameQuarters = DatePart(DateInterval.Quarter, CDate(DR("PayDate"))) = QuarterAsInteger
            AreSameYears = DatePart(DateInterval.Year, CDate(DR("PayDate"))) = YearAsInteger

            ' Add to employee rows if IdRec is in IdRecAI
            RecNo = CInt(DR("IdEm"))
            ' The same id guard as in the earnings pass skips lines of people who have no row in
            ' this report.
            If RecNo > IdRecAI.GetUpperBound(0) OrElse CType(mo_RowDataAL.Item(IdRecAI(RecNo)), RowDataType).IdRec <> RecNo Then Continue Do
            RowData = CType(mo_RowDataAL.Item(IdRecAI(RecNo)), RowDataType)
            ' Loop through all rows
            For LineNo = 0 To RowData.CMItemAL.Count - 1
                Amount = CType(RowData.CMItemAL.Item(LineNo), CmItemType)
                TotalAmount = CType(RowDataForTotals.CMItemAL.Item(LineNo), CmItemType)
                ' EmployeeTaxDed cells match on IdHook, not on the deduction's own id. Every
                ' company deduction with the same IdHook therefore adds into the same cell.
                If Amount.Family = cEnumB.RpItemFamily.EmployeeTaxDed And Amount.IdItem = CInt(DR("IdHook")) Then
                    Amount.IsInUse = True
                    If AreSameDates = True Then
                        ' Calculate total deductions
                        Amount.DAmount += CDec(DR("Amount"))
                        TotalAmount.DAmount += CDec(DR("Amount"))
                    End If
                    If AreSameMonths = True Then
                        ' Calculate total deductions this month
                        Amount.MAmount += CDec(DR("Amount"))
                        TotalAmount.MAmount += CDec(DR("Amount"))
                    End If
                    If AreSameQuarters = True Then
                        ' Calculate total deductions this quarter
                        Amount.QAmount += CDec(DR("Amount"))
                        TotalAmount.QAmount += CDec(DR("Amount"))
                    End If
                    If AreSameYears = True Then
                        ' Calculate total deductions this year
                        Amount.YAmount += CDec(DR("Amount"))
                        TotalAmount.YAmount += CDec(DR("Amount"))
                    End If
                    RowData.CMItemAL.Item(LineNo) = Amount
                    RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                End If
                ' No Payer test is made here or above. The report item's family alone decides
                ' whether a line counts as an employee or an employer deduction.
                If Amount.Family = cEnumB.RpItemFamily.EmployerPaidCoDed And Amount.IdItem = CInt(DR("IdHook")) Then
                    Amount.IsInUse = True
                    If AreSameDates = True Then
                        ' Calculate total deductions
                        Amount.DAmount += CDec(DR("Amount"))
                        TotalAmount.DAmount += CDec(DR("Amount"))
                    End If
                    If AreSameMonths = True Then
                        ' Calculate total deductions this month
                        Amount.MAmount += CDec(DR("Amount"))
                        TotalAmount.MAmount += CDec(DR("Amount"))
                    End If
                    If AreSameQuarters = True Then
                        ' Calculate total deductions this quarter
                        Amount.QAmount += CDec(DR("Amount"))
                        TotalAmount.QAmount += CDec(DR("Amount"))
                    End If
                    If AreSameYears = True Then
                        ' Calculate total deductions this year
                        Amount.YAmount += CDec(DR("Amount"))
                        TotalAmount.YAmount += CDec(DR("Amount"))
                    End If
                    RowData.CMItemAL.Item(LineNo) = Amount
                    RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                End If

                ' Add to employee Summary Deduction amounts
                If Amount.Family = cEnumB.RpItemFamily.Summary Then
                    ' Summary 8 takes only withheld taxes paid by the employee. Both conditions
                    ' are always evaluated, because And does not short-circuit.
                    If Amount.IdItem = 8 _
                        AndAlso (CInt(DR("TaxDed")) = cEnum.TaxDed.TaxWithheld _
                        And CInt(DR("Payer")) = cEnum.Payer.Employee) Then
                        Amount.IsInUse = True
                        If AreSameDates Then
                            Amount.DAmount += CDec(DR("Amount"))
                            TotalAmount.DAmount += CDec(DR("Amount"))
                        End If
                        If AreSameMonths Then
                            Amount.MAmount += CDec(DR("Amount"))
                            TotalAmount.MAmount += CDec(DR("Amount"))
                        End If
                        If AreSameQuarters Then
                            Amount.QAmount += CDec(DR("Amount"))
                            TotalAmount.QAmount += CDec(DR("Amount"))
                        End If
                        If AreSameYears Then
                            Amount.YAmount += CDec(DR("Amount"))
                            TotalAmount.YAmount += CDec(DR("Amount"))
                        End If
                        RowData.CMItemAL.Item(LineNo) = Amount
                        RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                    End If

                    ' Summary 9 takes taxes of the TaxPaid kind whose payer is the employee. Lines
                    ' of any other TaxDed value or payer are skipped.
                    If Amount.IdItem = 9 _
                        AndAlso (CInt(DR("TaxDed")) = cEnum.TaxDed.TaxPaid _
                        And CInt(DR("Payer")) = cEnum.Payer.Employee) Then
                        Amount.IsInUse = True
                        If AreSameDates Then
                            Amount.DAmount += CDec(DR("Amount"))
                            TotalAmount.DAmount += CDec(DR("Amount"))
                        End If
                        If AreSameMonths Then
                            Amount.MAmount += CDec(DR("Amount"))
                            TotalAmount.MAmount += CDec(DR("Amount"))
                        End If
                        If AreSameQuarters Then
                            Amount.QAmount += CDec(DR("Amount"))
                            TotalAmount.QAmount += CDec(DR("Amount"))
                        End If
                        If AreSameYears Then
                            Amount.YAmount += CDec(DR("Amount"))
                            TotalAmount.YAmount += CDec(DR("Amount"))
                        End If
                        RowData.CMItemAL.Item(LineNo) = Amount
                        RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                    End If

                    ' Add to Total Contribution Employee
                    If Amount.IdItem = 10 AndAlso CInt(DR("Payer")) = cEnum.Payer.Employee Then
                        ' Summary 10 takes every line paid by the employee, whatever its TaxDed
                        ' kind. A withheld employee tax of 50.00 therefore adds 50.00 to both
                        ' Summary 8 and Summary 10.
                        Amount.IsInUse = True
                        If AreSameDates Then
                            Amount.DAmount += CDec(DR("Amount"))
                            TotalAmount.DAmount += CDec(DR("Amount"))
                        End If
                        If AreSameMonths Then
                            Amount.MAmount += CDec(DR("Amount"))
                            TotalAmount.MAmount += CDec(DR("Amount"))
                        End If
                        If AreSameQuarters Then
                            Amount.QAmount += CDec(DR("Amount"))
                            TotalAmount.QAmount += CDec(DR("Amount"))
                        End If
                        If AreSameYears Then
                            Amount.YAmount += CDec(DR("Amount"))
                            TotalAmount.YAmount += CDec(DR("Amount"))
                        End If
                        RowData.CMItemAL.Item(LineNo) = Amount
                        RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                    End If
                End If
            Next
        Loop
        ' Closing the deductions reader frees the connection for the leave query.
        DR.Close()

        ' Add Taxable Benefits, Non-Taxable Benefits....
        ' -----------------------------------------------------------------
        SqlString = "SELECT aPy.IdEm, aPy.PayDate, aPyLv.IdCoLv, aPyLv.UseEarn, aPyLv.Amount " & _
            "FROM aPy INNER JOIN (aCoLv INNER JOIN aPyLv ON aCoLv.Id = aPyLv.IdCoLv) ON aPy.Id = aPyLv.IdPy " & _
            "WHERE aPy.Status = " & CInt(cEnum.Status.Active).ToString & " " & _
            "AND PayDate BETWEEN " & DTCHAR & FirstDayOfYearString & DTCHAR & " " & _
            "AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " "
        ' Each reader row is one leave line of an active pay record in the year-to-date range.
        ' UseEarn tells how the leave amount is earned.
        Cmd = New OleDb.OleDbCommand(SqlString, go_Company.Connection)
        DR = Cmd.ExecuteReader
        Do While DR.Read

            ' Set year,quarter ... flags
            AreSameDates = CDate(DR("PayDate")) = go_RpController.DateStart
            AreSameMonths = DatePart(DateInterval.Month, CDate(DR("PayDate"))) = MonthAsInteger
            AreSameQuarters = DatePart(DateInterval.Quarter, CDate(DR("PayDate"))) = QuarterAsInteger
            AreSameYears = DatePart(DateInterval.Year, CDate(DR("PayDate"))) = YearAsInteger

            ' Add to employee rows if IdRec is in IdRecAI
            RecNo = CInt(DR("IdEm"))
            If RecNo > IdRecAI.GetUpperBound(0) OrElse CType(mo_RowDataAL.Item(IdRecAI(RecNo)), RowDataType).IdRec <> RecNo Then Continue Do
            RowData = CType(mo_RowDataAL.Item(IdRecAI(RecNo)), RowDataType)
            ' Loop through all rows
            For LineNo = 0 To RowData.CMItemAL.Count - 1
                Amount = CType(RowData.CMItemAL.Item(LineNo), CmItemType)
                TotalAmount = CType(RowDataForTotals.CMItemAL.Item(LineNo), CmItemType)
                ' A leave item reaches the taxable cell only for Vacation lines and the
                ' non-taxable cell only for Benefits lines. Lines with any other UseEarn value
                ' fill neither.
                If Amount.Family = cEnumB.RpItemFamily.EmployeeTaxableLv _
                    AndAlso (Amount.IdItem = CInt(DR("IdCoLv")) And CByte(DR("UseEarn")) = cEnum.UseEarn.Vacation) Then
                    Amount.IsInUse = True
                    If AreSameDates = True Then
                        Amount.DAmount += CDec(DR("Amount"))
                        TotalAmount.DAmount += CDec(DR("Amount"))
                    End If
                    If AreSameMonths = True Then
                        Amount.MAmount += CDec(DR("Amount"))
                        TotalAmount.MAmount += CDec(DR("Amount"))
                    End If
                    If AreSameQuarters = True Then
                        Amount.QAmount += CDec(DR("Amount"))
                        TotalAmount.QAmount += CDec(DR("Amount"))
                    End If
                    If AreSameYears = True Then
                        Amount.YAmount += CDec(DR("Amount"))
                        TotalAmount.YAmount += CDec(DR("Amount"))
                    End If
                    RowData.CMItemAL.Item(LineNo) = Amount
                    RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                End If
                If Amount.Family = cEnumB.RpItemFamily.EmployeeNonTaxableLv _
                    AndAlso (Amount.IdItem = CInt(DR("IdCoLv")) And CByte(DR("UseEarn")) = cEnum.UseEarn.Benefits) Then
                    Amount.IsInUse = True
                    If AreSameDates = True Then
                        Amount.DAmount += CDec(DR("Amount"))
                        TotalAmount.DAmount += CDec(DR("Amount"))
                    End If
                    If AreSameMonths = True Then
                        Amount.MAmount += CDec(DR("Amount"))
                        TotalAmount.MAmount += CDec(DR("Amount"))
                    End If
                    If AreSameQuarters = True Then
                        Amount.QAmount += CDec(DR("Amount"))
                        TotalAmount.QAmount += CDec(DR("Amount"))
                    End If
                    If AreSameYears = True Then
                        Amount.YAmount += CDec(DR("Amount"))
                        TotalAmount.YAmount += CDec(DR("Amount"))
                    End If
                    RowData.CMItemAL.Item(LineNo) = Amount
                    RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                End If

                If Amount.Family = cEnumB.RpItemFamily.Summary Then
                    ' Summary 11 sums every Vacation leave line and Summary 12 every Benefits
                    ' line, whatever the leave item. UseEarn is converted with CByte before
                    ' comparing.
                    If Amount.IdItem = 11 AndAlso CByte(DR("UseEarn")) = cEnum.UseEarn.Vacation Then
                        Amount.IsInUse = True
                        If AreSameDates Then
                            Amount.DAmount += CDec(DR("Amount"))
                            TotalAmount.DAmount += CDec(DR("Amount"))
                        End If
                        If AreSameMonths Then
                            Amount.MAmount += CDec(DR("Amount"))
                            TotalAmount.MAmount += CDec(DR("Amount"))
                        End If
                        If AreSameQuarters Then
                            Amount.QAmount += CDec(DR("Amount"))
                            TotalAmount.QAmount += CDec(DR("Amount"))
                        End If
                        If AreSameYears Then
                            Amount.YAmount += CDec(DR("Amount"))
                            TotalAmount.YAmount += CDec(DR("Amount"))
                        End If
                        RowData.CMItemAL.Item(LineNo) = Amount
                        RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                    End If

                    ' Add to employee Summary Non-Taxable Earnings
                    If Amount.IdItem = 12 AndAlso CByte(DR("UseEarn")) = cEnum.UseEarn.Benefits Then
                        Amount.IsInUse = True
                        If AreSameDates Then
                            Amount.DAmount += CDec(DR("Amount"))
                            TotalAmount.DAmount += CDec(DR("Amount"))
                        End If
                        If AreSameMonths Then
                            Amount.MAmount += CDec(DR("Amount"))
                            TotalAmount.MAmount += CDec(DR("Amount"))
                        End If
                        If AreSameQuarters Then
                            Amount.QAmount += CDec(DR("Amount"))
                            TotalAmount.QAmount += CDec(DR("Amount"))
                        End If
                        If AreSameYears Then
                            Amount.YAmount += CDec(DR("Amount"))
                            TotalAmount.YAmount += CDec(DR("Amount"))
                        End If
                        RowData.CMItemAL.Item(LineNo) = Amount
                        RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                    End If
                End If
            Next
        Loop
        ' Closing the leave reader frees the connection for the net pay query.
        DR.Close()

        ' Total - Net Pay
        ' --------------------------
        SqlString = "SELECT aPy.IdEm, aPy.PayDate, aPy.NetPay, aPy.CheckNumber FROM aPy WHERE aPy.Status = " & _
            CInt(cEnum.Status.Active).ToString & " AND " & _
            "PayDate BETWEEN " & DTCHAR & FirstDayOfYearString & DTCHAR & " AND " & _
            DTCHAR & go_RpController.DateEnd & DTCHAR & " "
        ' This query reads aPy alone, so each pay record adds its NetPay once. A join to line
        ' tables here would repeat it once per line.
        Cmd = New OleDb.OleDbCommand(SqlString, go_Company.Connection)
        DR = Cmd.ExecuteReader
        Do While DR.Read

            ' Set year,quarter ... flags
            AreSameDates = CDate(DR("PayDate")) = go_RpController.DateStart
            AreSameMonths = DatePart(DateInterval.Month, CDate(DR("PayDate"))) = MonthAsInteger
            AreSameQuarters = DatePart(DateInterval.Quarter, CDate(DR("PayDate"))) = QuarterAsInteger
            AreSameYears = DatePart(DateInterval.Year, CDate(DR("PayDate"))) = YearAsInteger

            ' Add to employee rows if IdRec is in IdRecAI
            RecNo = CInt(DR("IdEm"))
            If RecNo > IdRecAI.GetUpperBound(0) OrElse CType(mo_RowDataAL.Item(IdRecAI(RecNo)), RowDataType).IdRec <> RecNo Then Continue Do
            RowData = CType(mo_RowDataAL.Item(IdRecAI(RecNo)), RowDataType)
            ' Loop through all rows
            For LineNo = 0 To RowData.CMItemAL.Count - 1
                Amount = CType(RowData.CMItemAL.Item(LineNo), CmItemType)
                TotalAmount = CType(RowDataForTotals.CMItemAL.Item(LineNo), CmItemType)
                ' Summary 4 is the only cell this pass fills. Every other cell is left as the
                ' earlier passes set it.
                If Amount.Family = cEnumB.RpItemFamily.Summary And Amount.IdItem = 4 Then
                    Amount.IsInUse = True
                    If AreSameDates Then
                        Amount.DAmount += CDec(DR("NetPay"))
                        TotalAmount.DAmount += CDec(DR("NetPay"))
                    End If
                    If AreSameMonths Then
                        Amount.MAmount += CDec(DR("NetPay"))
                        TotalAmount.MAmount += CDec(DR("NetPay"))
                    End If
                    If AreSameQuarters Then
                        Amount.QAmount += CDec(DR("NetPay"))
                        TotalAmount.QAmount += CDec(DR("NetPay"))
                    End If
                    If AreSameYears Then
                        Amount.YAmount += CDec(DR("NetPay"))
                        TotalAmount.YAmount += CDec(DR("NetPay"))
                    End If
                    RowData.CMItemAL.Item(LineNo) = Amount
                    RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                End If
            Next
        Loop
        DR.Close()


        ' Remove entries that have no data
        If go_RpController.MiscIntA = 1 Then
            ' With MiscIntA 1, a person row is kept only if some non-Employee cell has a nonzero
            ' DAmount. Count - 2 leaves the totals row out of the test. Worked example: someone
            ' paid only earlier in the quarter has month or quarter amounts but a zero DAmount, so
            ' their row is removed.
            For RecNo = 0 To mo_RowDataAL.Count - 2
                RowData = CType(mo_RowDataAL.Item(RecNo), RowDataType)
                For Each Amount In RowData.CMItemAL
                    If Amount.Family = cEnumB.RpItemFamily.Employee Then Continue For
                    If Amount.DAmount = 0 Then Continue For
                    RowData.HasData = True
                    ' RowData is a copy, so HasData must be written back for the second loop to
                    ' see it.
                    mo_RowDataAL.Item(RecNo) = RowData
                    Exit For
                Next
            Next

            ' Walking backward keeps the positions of the rows not yet visited valid after
            ' RemoveAt. The start at Count - 2 keeps the totals row.
            For RecNo = mo_RowDataAL.Count - 2 To 0 Step -1
                RowData = CType(mo_RowDataAL.Item(RecNo), RowDataType)
                If RowData.HasData = False Then
                    mo_RowDataAL.RemoveAt(RecNo)
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Builds the recipient report with the same steps as Generate. It reads aRc and aPa in place
    ''' of aEm and aPy, compensation and tax lines in place of earnings and deductions, and uses the
    ''' CustomComp family for custom text. It has no leave pass.
    ''' </summary>
    Public Shared Sub Generate_1099()
        ' Declarations
        Dim IX, RecNo, LineNo As Integer
        Dim HasCustom As Boolean
        Dim RowDateTime As Date
        Dim IdRecAI() As Integer
        Dim AreSameDates, AreSameMonths, AreSameQuarters, AreSameYears As Boolean
        Dim DateStart As Date
        Dim MonthAsInteger, QuarterAsInteger, YearAsInteger As Integer
        Dim RpItem As clsRpItem
        Dim SqlString, FirstDayOfYearString As String
        Dim Amount, TotalAmount As CmItemType
        Dim RowData, RowDataForTotals As RowDataType

        ' Create title of report
        ms_RpTitle = go_RpController.Title

        ' Skip report if no permission
        If go_Permissions.Checked(cEnumB.UserPermission.Coa1099Reports) = True Then
            ' The permission checked here is Coa1099Reports. The outcome is recorded in
            ' PermissionOK just as in Generate.
            go_RpController.PermissionOK = True
        Else
            go_RpController.EnableFileButton = False
            go_RpController.PermissionOK = False
            Exit Sub
        End If

        ' Fill direcory entries - employees, applicants and payment history
        go_RpController.FillRpItems(True)

        ' Build sql string and create datareader to fill directory entries
        ' --------------------------------------------------------------------------------
        SqlString = "SELECT DISTINCT aRc.Id, aRc.Status, Prefix, FirstName, MiddleName, LastName, Suffix, " & _
            "SSAN, FederalEIN, DateOfBirth, HomePhone, EmergencyPhone, SpouseName, ContactName, MobilePhone, Sex, " & _
            "Race, aRc.FormType, aRc.Frequency, ListPosition "

        ' Same MiscIntA choice as Generate. Values 0 and 1 list recipients joined to an active
        ' payment, and 2 lists every active or inactive recipient.
        Select Case go_RpController.MiscIntA
            Case 0, 1
                SqlString &= "FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc "
                SqlString &= "WHERE aPa.Status = " & CInt(cEnum.Status.Active).ToString & " "
                SqlString &= "ORDER BY ListPosition"
            Case 2
                SqlString &= "FROM aRc "
                SqlString &= "WHERE aRc.Status = " & CInt(cEnum.Status.Active).ToString & " " & _
                    "OR aRc.Status = " & CInt(cEnum.Status.Inactive).ToString & " "
                SqlString &= "ORDER BY ListPosition"
        End Select

        Dim Cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(SqlString, go_Company.Connection)
        Dim DR As OleDb.OleDbDataReader = Cmd.ExecuteReader

        ' Create 1 entry for each directory entry
        ' ---------------------------------------------------------------------------------
        mo_RowDataAL.Clear()
        HasCustom = False

        DateStart = go_RpController.DateStart
        YearAsInteger = DatePart(DateInterval.Year, DateStart)
        MonthAsInteger = DatePart(DateInterval.Month, DateStart)
        QuarterAsInteger = DatePart(DateInterval.Quarter, DateStart)
        FirstDayOfYearString = "1/1/" & go_Program.Year.ToString

        ' Create directory entries for all company employees 
        ' ------------------------------------------------------------------------------

        Do While DR.Read

            ' Initialize new row hours
            RowData = New RowDataType
            With RowData
                .IdRec = CInt(DR("Id"))
                .CMItemAL = New ArrayList

                ' Add totals to new row hours
                For Each RpItem In go_RpController.RpItemAL
                    Amount = New CmItemType
                    With Amount
                        .IsInUse = False
                        .Family = CInt(RpItem.Family)
                        .IdItem = RpItem.IdItem
                        .LinNumber = RpItem.LinNumber
                        .ColNumber = RpItem.ColNumber
                        .DAmount = 0
                        .QAmount = 0
                        .MAmount = 0
                        .YAmount = 0

                        If .Family = cEnumB.RpItemFamily.Employee Then
                            Select Case .IdItem
                                Case 2 : .Text = cGen.FormatName(go_Company.NameFormat, DR("FirstName").ToString, DR("MiddleName").ToString, DR("LastName").ToString, DR("Prefix").ToString, DR("Suffix").ToString)
                                Case 3 : .Text = DR("SSAN").ToString
                                ' Item 4 shows FederalEIN and item 7 shows the form type through
                                ' cGenB.Form1099TypeAsString. Select Case matches by value, so the
                                ' order of the cases has no effect.
                                Case 4 : .Text = DR("FederalEIN").ToString
                                Case 7 : .Text = cGenB.Form1099TypeAsString(CType(DR("FormType"), cEnum.Form1099Type))
                                Case 5 : .Text = cGenB.StatusAsString(CType(DR("Status"), cEnum.Status))
                                Case 20
                                    RowDateTime = CDate(DR("DateOfBirth"))
                                    If RowDateTime = #1/1/1753# Then
                                        .Text = ""
                                    Else
                                        .Text = Format$(RowDateTime, go_Company.DateFormat)
                                    End If
                                Case 30 : .Text = DR("HomePhone").ToString
                                Case 31 : .Text = DR("EmergencyPhone").ToString
                                Case 32 : .Text = DR("SpouseName").ToString
                                Case 33 : .Text = DR("ContactName").ToString
                                Case 34 : .Text = DR("MobilePhone").ToString
                                Case 36 : .Text = DR("Race").ToString
                                Case 37 : .Text = cGenB.SexAsString(DR("Sex").ToString)
                                Case 60 : .Text = cGenB.FrequencyAsString(CType(DR("Frequency"), cEnum.Frequency))
                            End Select
                        ' Only CustomComp cells trigger the custom pass here. CustomDir cells in
                        ' this report get no text from it.
                        ElseIf .Family = cEnumB.RpItemFamily.CustomComp Then
                            HasCustom = True
                        Else
                            .Text = ""
                        End If
                    End With
                    .CMItemAL.Add(Amount)
                Next
            End With
            mo_RowDataAL.Add(RowData)
        Loop
        DR.Close()

        ' Create a row for total directory entries
        ' -------------------------------------------------------------------
        RowData = New RowDataType
        With RowData
            .IdRec = 0
            .CMItemAL = New ArrayList
            For Each RpItem In go_RpController.RpItemAL
                Amount = New CmItemType
                With Amount
                    .IsInUse = False
                    .Family = CInt(RpItem.Family)
                    .IdItem = RpItem.IdItem
                    .LinNumber = RpItem.LinNumber
                    .ColNumber = RpItem.ColNumber
                    .DAmount = 0
                    .QAmount = 0
                    .MAmount = 0
                    .YAmount = 0
                    If RpItem.LinNumber = 0 And RpItem.ColNumber = 0 Then
                        .Text = "Totals"
                    Else
                        .Text = ""
                    End If
                End With
                .CMItemAL.Add(Amount)
            Next
        End With
        mo_RowDataAL.Add(RowData)

        ' IdRecAI maps recipient ids to row positions, grown and filled exactly as in Generate.
        ReDim IdRecAI(0)
        For RecNo = 0 To mo_RowDataAL.Count - 1
            RowData = CType(mo_RowDataAL.Item(RecNo), RowDataType)
            IX = RowData.IdRec
            If IX > IdRecAI.GetUpperBound(0) Then
                ReDim Preserve IdRecAI(IX + 10)
            End If
            IdRecAI(IX) = RecNo
        Next

        ' Add custom data 
        ' -------------------------------------------
        If HasCustom = True Then
            For Each RowData In mo_RowDataAL
                ' Reads the recipient's custom record from aRcCustom. The Select below copies
                ' Custom0 to Custom7 into CustomComp cells only.
                SqlString = "SELECT * FROM aRcCustom WHERE IdRc = " & RowData.IdRec.ToString
                Cmd = New OleDb.OleDbCommand(SqlString, go_Company.Connection)
                DR = Cmd.ExecuteReader

                Do While DR.Read
                    For RecNo = 0 To RowData.CMItemAL.Count - 1
                        Amount = CType(RowData.CMItemAL.Item(RecNo), CmItemType)
                        If Amount.Family = cEnumB.RpItemFamily.CustomComp Then
                            Select Case Amount.IdItem
                                Case 0 : Amount.Text = DR("Custom0").ToString
                                Case 1 : Amount.Text = DR("Custom1").ToString
                                Case 2 : Amount.Text = DR("Custom2").ToString
                                Case 3 : Amount.Text = DR("Custom3").ToString
                                Case 4 : Amount.Text = DR("Custom4").ToString
                                Case 5 : Amount.Text = DR("Custom5").ToString
                                Case 6 : Amount.Text = DR("Custom6").ToString
                                Case 7 : Amount.Text = DR("Custom7").ToString
                            End Select
                            RowData.CMItemAL.Item(RecNo) = Amount
                        End If
                    Next
                Loop
                DR.Close()
            Next
        End If

        ' Add data to employee rows if IdRec is in IdRecAI
        ' ----------------------------------------------------------------------------
        ' Date of total row
        RowDataForTotals = CType(mo_RowDataAL.Item(mo_RowDataAL.Count - 1), RowDataType)

        ' Add Earnings, Deductions, etc.
        ' -----------------------------
        SqlString = "SELECT aPa.IdRc, aCoCmp.ReportCode, aPa.PayDate, aPaCmp.IdCoCmp, aPaCmp.Calculation, aPaCmp.Hours, aPaCmp.Amount " & _
            "FROM aPa INNER JOIN (aCoCmp INNER JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp) ON aPa.Id = aPaCmp.IdPa " & _
            "WHERE aPa.Status = " & CInt(cEnum.Status.Active).ToString & " " & _
            "AND PayDate BETWEEN " & DTCHAR & FirstDayOfYearString & DTCHAR & " " & _
            "AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " "
        ' Each reader row is one compensation line of an active payment in the year-to-date range,
        ' with its item's ReportCode.
        Cmd = New OleDb.OleDbCommand(SqlString, go_Company.Connection)
        DR = Cmd.ExecuteReader
        Do While DR.Read
            ' Set year,quarter ... flags
            AreSameDates = CDate(DR("PayDate")) = go_RpController.DateStart
            ' The same period rules as Generate apply: DateStart's month feeds MAmount, its quarter
            ' QAmount and its year YAmount.
            AreSameMonths = DatePart(DateInterval.Month, CDate(DR("PayDate"))) = MonthAsInteger
            AreSameQuarters = DatePart(DateInterval.Quarter, CDate(DR("PayDate"))) = QuarterAsInteger
            AreSameYears = DatePart(DateInterval.Year, CDate(DR("PayDate"))) = YearAsInteger

            ' Add to employee rows if IdRec is in IdRecAI
            RecNo = CInt(DR("IdRc"))
            ' Pay of a recipient with no row built above is skipped, as in Generate.
            If RecNo > IdRecAI.GetUpperBound(0) OrElse CType(mo_RowDataAL.Item(IdRecAI(RecNo)), RowDataType).IdRec <> RecNo Then Continue Do
            RowData = CType(mo_RowDataAL.Item(IdRecAI(RecNo)), RowDataType)
            ' Loop through all rows
            For LineNo = 0 To RowData.CMItemAL.Count - 1
                Amount = CType(RowData.CMItemAL.Item(LineNo), CmItemType)
                TotalAmount = CType(RowDataForTotals.CMItemAL.Item(LineNo), CmItemType)
                ' CompanyPaidCoCmp cells add the line's Amount, and CompanyHoursCoCmp cells in the
                ' next loop add its Hours. Both match on IdCoCmp.
                If Amount.Family = cEnumB.RpItemFamily.CompanyPaidCoCmp And Amount.IdItem = CInt(DR("IdCoCmp")) Then Amount.IsInUse = True
                If Amount.Family = cEnumB.RpItemFamily.CompanyPaidCoCmp And Amount.IdItem = CInt(DR("IdCoCmp")) And AreSameDates Then
                    Amount.DAmount += CDec(DR("Amount"))
                    TotalAmount.DAmount += CDec(DR("Amount"))
                End If
                If Amount.Family = cEnumB.RpItemFamily.CompanyPaidCoCmp And Amount.IdItem = CInt(DR("IdCoCmp")) And AreSameMonths Then
                    Amount.MAmount += CDec(DR("Amount"))
                    TotalAmount.MAmount += CDec(DR("Amount"))
                End If
                If Amount.Family = cEnumB.RpItemFamily.CompanyPaidCoCmp And Amount.IdItem = CInt(DR("IdCoCmp")) And AreSameQuarters Then
                    Amount.QAmount += CDec(DR("Amount"))
                    TotalAmount.QAmount += CDec(DR("Amount"))
                End If
                If Amount.Family = cEnumB.RpItemFamily.CompanyPaidCoCmp And Amount.IdItem = CInt(DR("IdCoCmp")) And AreSameYears Then
                    Amount.YAmount += CDec(DR("Amount"))
                    TotalAmount.YAmount += CDec(DR("Amount"))
                End If
                RowData.CMItemAL.Item(LineNo) = Amount
                RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
            Next

            ' loop through all rows
            For LineNo = 0 To RowData.CMItemAL.Count - 1
                Amount = CType(RowData.CMItemAL.Item(LineNo), CmItemType)
                TotalAmount = CType(RowDataForTotals.CMItemAL.Item(LineNo), CmItemType)
                If Amount.Family = cEnumB.RpItemFamily.CompanyHoursCoCmp And Amount.IdItem = CInt(DR("IdCoCmp")) Then Amount.IsInUse = True
                If Amount.Family = cEnumB.RpItemFamily.CompanyHoursCoCmp And Amount.IdItem = CInt(DR("IdCoCmp")) And AreSameDates Then
                    Amount.DAmount += CDec(DR("Hours"))
                    TotalAmount.DAmount += CDec(DR("Hours"))
                End If
                If Amount.Family = cEnumB.RpItemFamily.CompanyHoursCoCmp And Amount.IdItem = CInt(DR("IdCoCmp")) And AreSameMonths Then
                    Amount.MAmount += CDec(DR("Hours"))
                    TotalAmount.MAmount += CDec(DR("Hours"))
                End If
                If Amount.Family = cEnumB.RpItemFamily.CompanyHoursCoCmp And Amount.IdItem = CInt(DR("IdCoCmp")) And AreSameQuarters Then
                    Amount.QAmount += CDec(DR("Hours"))
                    TotalAmount.QAmount += CDec(DR("Hours"))
                End If
                If Amount.Family = cEnumB.RpItemFamily.CompanyHoursCoCmp And Amount.IdItem = CInt(DR("IdCoCmp")) And AreSameYears Then
                    Amount.YAmount += CDec(DR("Hours"))
                    TotalAmount.YAmount += CDec(DR("Hours"))
                End If
                RowData.CMItemAL.Item(LineNo) = Amount
                RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
            Next

            ' Add to employee Summary Earnings amounts
            For LineNo = 0 To RowData.CMItemAL.Count - 1
                ' Loop through all lines

                ' Add to Total Taxable Earnings
                Amount = CType(RowData.CMItemAL.Item(LineNo), CmItemType)
                TotalAmount = CType(RowDataForTotals.CMItemAL.Item(LineNo), CmItemType)
                ' Summary 15 takes the Amount of every compensation line, with no test on
                ' Calculation or ReportCode. This report has no Summary 2 or 3 blocks.
                If Amount.Family = cEnumB.RpItemFamily.Summary And Amount.IdItem = 15 Then
                    Amount.IsInUse = True
                    If AreSameDates Then
                        Amount.DAmount += CDec(DR("Amount"))
                        TotalAmount.DAmount += CDec(DR("Amount"))
                    End If
                    If AreSameMonths Then
                        Amount.MAmount += CDec(DR("Amount"))
                        TotalAmount.MAmount += CDec(DR("Amount"))
                    End If
                    If AreSameQuarters Then
                        Amount.QAmount += CDec(DR("Amount"))
                        TotalAmount.QAmount += CDec(DR("Amount"))
                    End If
                    If AreSameYears Then
                        Amount.YAmount += CDec(DR("Amount"))
                        TotalAmount.YAmount += CDec(DR("Amount"))
                    End If
                    RowData.CMItemAL.Item(LineNo) = Amount
                    RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                End If

                ' Add to Total Hours
                If Amount.Family = cEnumB.RpItemFamily.Summary AndAlso Amount.IdItem = 5 _
                    AndAlso CInt(DR("Calculation")) = cEnum.MethodOfCalc.Hours Then
                    ' Only lines calculated by Hours add to Summary 5 in this report. HIU lines
                    ' add nothing here.
                    Amount.IsInUse = True
                    If AreSameDates Then
                        Amount.DAmount += CDec(DR("Hours"))
                        TotalAmount.DAmount += CDec(DR("Hours"))
                    End If
                    If AreSameMonths Then
                        Amount.MAmount += CDec(DR("Hours"))
                        TotalAmount.MAmount += CDec(DR("Hours"))
                    End If
                    If AreSameQuarters Then
                        Amount.QAmount += CDec(DR("Hours"))
                        TotalAmount.QAmount += CDec(DR("Hours"))
                    End If
                    If AreSameYears Then
                        Amount.YAmount += CDec(DR("Hours"))
                        TotalAmount.YAmount += CDec(DR("Hours"))
                    End If
                    RowData.CMItemAL.Item(LineNo) = Amount
                    RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                End If

                ' Add to Total Compensation
                If Amount.Family = cEnumB.RpItemFamily.Summary AndAlso Amount.IdItem = 6 _
                    AndAlso CInt(DR("Calculation")) = cEnum.MethodOfCalc.Amount Then
                    ' Summary 6 accepts lines whose Calculation is Amount. Lines of any other
                    ' method are skipped.
                    Amount.IsInUse = True
                    If AreSameDates Then
                        Amount.DAmount += CDec(DR("Hours"))
                        TotalAmount.DAmount += CDec(DR("Hours"))
                    End If
                    If AreSameMonths Then
                        Amount.MAmount += CDec(DR("Hours"))
                        TotalAmount.MAmount += CDec(DR("Hours"))
                    End If
                    If AreSameQuarters Then
                        Amount.QAmount += CDec(DR("Hours"))
                        TotalAmount.QAmount += CDec(DR("Hours"))
                    End If
                    If AreSameYears Then
                        Amount.YAmount += CDec(DR("Hours"))
                        TotalAmount.YAmount += CDec(DR("Hours"))
                    End If
                    RowData.CMItemAL.Item(LineNo) = Amount
                    RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                End If
            Next
        Loop
        DR.Close()

        ' Add Taxes Withheld, Employer Paid Payroll Taxes ... to employee
        ' ---------------------------------------------------------------------
        SqlString = "SELECT aPa.IdRc, aPa.PayDate, aCoTax.IdHook, aCoTax.TaxDed, aPaTax.Amount " & _
            "FROM aPa INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa " & _
            "WHERE aPa.Status = " & CInt(cEnum.Status.Active).ToString & " " & _
            "AND PayDate BETWEEN " & DTCHAR & FirstDayOfYearString & DTCHAR & " " & _
            "AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " "
        ' Each reader row is one tax line of an active payment in range, with the company tax's
        ' IdHook and TaxDed kind. There is no Payer column.
        Cmd = New OleDb.OleDbCommand(SqlString, go_Company.Connection)
        DR = Cmd.ExecuteReader
        Do While DR.Read
            ' Set year,quarter ... flags
            AreSameDates = CDate(DR("PayDate")) = go_RpController.DateStart
            AreSameMonths = DatePart(DateInterval.Month, CDate(DR("PayDate"))) = MonthAsInteger
            AreSameQuarters = DatePart(DateInterval.Quarter, CDate(DR("PayDate"))) = QuarterAsInteger
            AreSameYears = DatePart(DateInterval.Year, CDate(DR("PayDate"))) = YearAsInteger

            ' Add to employee rows if IdRec is in IdRecAI
            RecNo = CInt(DR("IdRc"))
            If RecNo > IdRecAI.GetUpperBound(0) OrElse CType(mo_RowDataAL.Item(IdRecAI(RecNo)), RowDataType).IdRec <> RecNo Then Continue Do
            RowData = CType(mo_RowDataAL.Item(IdRecAI(RecNo)), RowDataType)
            ' Loop through all rows
            For LineNo = 0 To RowData.CMItemAL.Count - 1
                Amount = CType(RowData.CMItemAL.Item(LineNo), CmItemType)
                TotalAmount = CType(RowDataForTotals.CMItemAL.Item(LineNo), CmItemType)
                ' Both tax families match on IdHook, so several company taxes sharing an IdHook
                ' add into one cell.
                If Amount.Family = cEnumB.RpItemFamily.Form1099CoTax And Amount.IdItem = CInt(DR("IdHook")) Then
                    Amount.IsInUse = True
                    If AreSameDates = True Then
                        ' Calculate total deductions
                        Amount.DAmount += CDec(DR("Amount"))
                        TotalAmount.DAmount += CDec(DR("Amount"))
                    End If
                    If AreSameMonths = True Then
                        ' Calculate total deductions this month
                        Amount.MAmount += CDec(DR("Amount"))
                        TotalAmount.MAmount += CDec(DR("Amount"))
                    End If
                    If AreSameQuarters = True Then
                        ' Calculate total deductions this quarter
                        Amount.QAmount += CDec(DR("Amount"))
                        TotalAmount.QAmount += CDec(DR("Amount"))
                    End If
                    If AreSameYears = True Then
                        ' Calculate total deductions this year
                        Amount.YAmount += CDec(DR("Amount"))
                        TotalAmount.YAmount += CDec(DR("Amount"))
                    End If
                    RowData.CMItemAL.Item(LineNo) = Amount
                    RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                End If
                If Amount.Family = cEnumB.RpItemFamily.Form1099CoPaidTax And Amount.IdItem = CInt(DR("IdHook")) Then
                    Amount.IsInUse = True
                    If AreSameDates = True Then
                        ' Calculate total deductions
                        Amount.DAmount += CDec(DR("Amount"))
                        TotalAmount.DAmount += CDec(DR("Amount"))
                    End If
                    If AreSameMonths = True Then
                        ' Calculate total deductions this month
                        Amount.MAmount += CDec(DR("Amount"))
                        TotalAmount.MAmount += CDec(DR("Amount"))
                    End If
                    If AreSameQuarters = True Then
                        ' Calculate total deductions this quarter
                        Amount.QAmount += CDec(DR("Amount"))
                        TotalAmount.QAmount += CDec(DR("Amount"))
                    End If
                    If AreSameYears = True Then
                        ' Calculate total deductions this year
                        Amount.YAmount += CDec(DR("Amount"))
                        TotalAmount.YAmount += CDec(DR("Amount"))
                    End If
                    RowData.CMItemAL.Item(LineNo) = Amount
                    RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                End If

                ' Add to employee Summary Deduction amounts
                If Amount.Family = cEnumB.RpItemFamily.Summary Then

                    ' Add to Total Taxes Withheld
                    If Amount.IdItem = 8 AndAlso CInt(DR("TaxDed")) = cEnum.TaxDed.TaxWithheld Then
                        ' Without a Payer column, Summary 8 takes every TaxWithheld line, and
                        ' Summary 9 below takes every TaxPaid line.
                        Amount.IsInUse = True
                        If AreSameDates Then
                            Amount.DAmount += CDec(DR("Amount"))
                            TotalAmount.DAmount += CDec(DR("Amount"))
                        End If
                        If AreSameMonths Then
                            Amount.MAmount += CDec(DR("Amount"))
                            TotalAmount.MAmount += CDec(DR("Amount"))
                        End If
                        If AreSameQuarters Then
                            Amount.QAmount += CDec(DR("Amount"))
                            TotalAmount.QAmount += CDec(DR("Amount"))
                        End If
                        If AreSameYears Then
                            Amount.YAmount += CDec(DR("Amount"))
                            TotalAmount.YAmount += CDec(DR("Amount"))
                        End If
                        RowData.CMItemAL.Item(LineNo) = Amount
                        RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                    End If

                    ' Add to Total Taxed Paid
                    If Amount.IdItem = 9 AndAlso CInt(DR("TaxDed")) = cEnum.TaxDed.TaxPaid Then
                        Amount.IsInUse = True
                        If AreSameDates Then
                            Amount.DAmount += CDec(DR("Amount"))
                            TotalAmount.DAmount += CDec(DR("Amount"))
                        End If
                        If AreSameMonths Then
                            Amount.MAmount += CDec(DR("Amount"))
                            TotalAmount.MAmount += CDec(DR("Amount"))
                        End If
                        If AreSameQuarters Then
                            Amount.QAmount += CDec(DR("Amount"))
                            TotalAmount.QAmount += CDec(DR("Amount"))
                        End If
                        If AreSameYears Then
                            Amount.YAmount += CDec(DR("Amount"))
                            TotalAmount.YAmount += CDec(DR("Amount"))
                        End If
                        RowData.CMItemAL.Item(LineNo) = Amount
                        RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                    End If

                    ' Add to Total Contribution employer
                    If Amount.IdItem = 10 Then
                        ' Summary 10 adds every tax line read, whatever its TaxDed kind. A
                        ' withheld tax therefore counts in both Summary 8 and Summary 10.
                        Amount.IsInUse = True
                        If AreSameDates Then
                            Amount.DAmount += CDec(DR("Amount"))
                            TotalAmount.DAmount += CDec(DR("Amount"))
                        End If
                        If AreSameMonths Then
                            Amount.MAmount += CDec(DR("Amount"))
                            TotalAmount.MAmount += CDec(DR("Amount"))
                        End If
                        If AreSameQuarters Then
                            Amount.QAmount += CDec(DR("Amount"))
                            TotalAmount.QAmount += CDec(DR("Amount"))
                        End If
                        If AreSameYears Then
                            Amount.YAmount += CDec(DR("Amount"))
                            TotalAmount.YAmount += CDec(DR("Amount"))
                        End If
                        RowData.CMItemAL.Item(LineNo) = Amount
                        RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                    End If
                End If
            Next
        Loop
        DR.Close()


        ' Total - Net Pay
        ' --------------------------
        SqlString = "SELECT aPa.IdRc, aPa.PayDate, aPa.NetPay, aPa.CheckNumber FROM aPa WHERE aPa.Status = " & _
            CInt(cEnum.Status.Active).ToString & " AND " & _
            "PayDate BETWEEN " & DTCHAR & FirstDayOfYearString & DTCHAR & " AND " & _
            DTCHAR & go_RpController.DateEnd & DTCHAR & " "
        Cmd = New OleDb.OleDbCommand(SqlString, go_Company.Connection)
        DR = Cmd.ExecuteReader
        Do While DR.Read

            ' Set year,quarter ... flags
            AreSameDates = CDate(DR("PayDate")) = go_RpController.DateStart
            AreSameMonths = DatePart(DateInterval.Month, CDate(DR("PayDate"))) = MonthAsInteger
            AreSameQuarters = DatePart(DateInterval.Quarter, CDate(DR("PayDate"))) = QuarterAsInteger
            AreSameYears = DatePart(DateInterval.Year, CDate(DR("PayDate"))) = YearAsInteger

            ' Add to company rows if IdRec is in IdRecAI
            RecNo = CInt(DR("IdRc"))
            ' The same id guard skips net pay of recipients who have no row.
            If RecNo > IdRecAI.GetUpperBound(0) OrElse CType(mo_RowDataAL.Item(IdRecAI(RecNo)), RowDataType).IdRec <> RecNo Then Continue Do
            RowData = CType(mo_RowDataAL.Item(IdRecAI(RecNo)), RowDataType)
            ' Loop through all rows
            For LineNo = 0 To RowData.CMItemAL.Count - 1
                Amount = CType(RowData.CMItemAL.Item(LineNo), CmItemType)
                TotalAmount = CType(RowDataForTotals.CMItemAL.Item(LineNo), CmItemType)
                If Amount.Family = cEnumB.RpItemFamily.Summary And Amount.IdItem = 4 Then
                    Amount.IsInUse = True
                    If AreSameDates Then
                        Amount.DAmount += CDec(DR("NetPay"))
                        TotalAmount.DAmount += CDec(DR("NetPay"))
                    End If
                    If AreSameMonths Then
                        Amount.MAmount += CDec(DR("NetPay"))
                        TotalAmount.MAmount += CDec(DR("NetPay"))
                    End If
                    If AreSameQuarters Then
                        Amount.QAmount += CDec(DR("NetPay"))
                        TotalAmount.QAmount += CDec(DR("NetPay"))
                    End If
                    If AreSameYears Then
                        Amount.YAmount += CDec(DR("NetPay"))
                        TotalAmount.YAmount += CDec(DR("NetPay"))
                    End If
                    RowData.CMItemAL.Item(LineNo) = Amount
                    RowDataForTotals.CMItemAL.Item(LineNo) = TotalAmount
                End If
            Next
        Loop
        DR.Close()


        ' Remove entries that have no data
        If go_RpController.MiscIntA = 1 Then
            ' Same rule as Generate: with MiscIntA 1, a row survives only if some non-Employee
            ' cell has a nonzero DAmount. Removal walks backward and never touches the totals row.
            For RecNo = 0 To mo_RowDataAL.Count - 2
                RowData = CType(mo_RowDataAL.Item(RecNo), RowDataType)
                For Each Amount In RowData.CMItemAL
                    If Amount.Family = cEnumB.RpItemFamily.Employee Then Continue For
                    If Amount.DAmount = 0 Then Continue For
                    RowData.HasData = True
                    mo_RowDataAL.Item(RecNo) = RowData
                    Exit For
                Next
            Next

            For RecNo = mo_RowDataAL.Count - 2 To 0 Step -1
                RowData = CType(mo_RowDataAL.Item(RecNo), RowDataType)
                If RowData.HasData = False Then
                    mo_RowDataAL.RemoveAt(RecNo)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Draws one page starting at go_RpController.PrintIndex and leaves PrintIndex at the first row
    ''' not yet drawn. Setting PArgs.HasMorePages True asks the print run to call again. In a
    ''' MeasurePages run, it also counts pages and records each page's first row in FirstIndex.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)

        ' Declarations
        Dim ColNo As Integer
        Dim AboveHead, AboveBody As Integer
        ' ColAI holds the right edge of each of the 12 columns, except ColAI(0), which is the left
        ' edge of the text column.
        Dim ColAI(11) As Single
        ' Marks the columns that hold a non-Header item, so only those get an underline under the
        ' heading.
        Dim ColPrintedAI(11) As Boolean
        Dim NumberWidth, LeftPos As Single
        Dim HeadingFont, BodyFont As Font
        Dim BodyBrush As Brush
        Dim DrawPen As Pen
        Dim RpItem As clsRpItem
        Dim StrAbbreviation, StrNumber As String
        Dim StrD, StrM, StrQ, StrY As String
        Dim TopPos, DrawPos As Single
        Dim Amount As CmItemType
        Dim RowData As RowDataType
        Dim SngWidth As Single

        ' Skip report if no permission
        ' -----------------------------
        If go_RpController.PermissionOK = False Then
            ' A denied report gets a normal heading and the no-permission notice on one page.
            ' HasMorePages keeps its default, so printing stops there.
            TopPos = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, ms_RpTitle, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, TopPos)
            Exit Sub
        End If

        ' Initialize
        ' ----------------------
        HeadingFont = go_RpController.HeadingFont
        BodyFont = go_RpController.BodyFont
        BodyBrush = New SolidBrush(Color.Black)
        DrawPen = New Pen(Color.Black)

        ' Line heights in the page's units, used for every vertical step below.
        AboveHead = CInt(HeadingFont.GetHeight(PArgs.Graphics))
        AboveBody = CInt(BodyFont.GetHeight(PArgs.Graphics))

        ' Worked example: PageWidth 750 with 10 columns per page gives 750 / 11.5, about 65.2 per
        ' number column. ColAI(1) then sits 2.5 widths, about 163, right of the left margin, and
        ' each later column adds 65.2.
        NumberWidth = go_RpController.PageWidth / CSng(go_RpController.ColumnsPerPage + 1.5)
        ColAI(0) = go_RpController.PageLeft
        ColAI(1) = ColAI(0) + CSng(NumberWidth * 2.5)
        ColAI(2) = ColAI(1) + NumberWidth
        ColAI(3) = ColAI(2) + NumberWidth
        ColAI(4) = ColAI(3) + NumberWidth
        ColAI(5) = ColAI(4) + NumberWidth
        ColAI(6) = ColAI(5) + NumberWidth
        ColAI(7) = ColAI(6) + NumberWidth
        ColAI(8) = ColAI(7) + NumberWidth
        ColAI(9) = ColAI(8) + NumberWidth
        ColAI(10) = ColAI(9) + NumberWidth
        ColAI(11) = ColAI(10) + NumberWidth
        ' LeftPos is one number column's width left of ColAI(1), where the D, M, Q and Y labels
        ' are drawn.
        LeftPos = ColAI(1) - NumberWidth


        ' Print headings 
        ' ---------------------
        If go_RpController.PrintIndex <= mo_RowDataAL.Count - 1 Then
            go_RpController.PageNumber += 1
            If go_RpController.MeasurePages = True Then
                go_RpController.TotalPages += 1
                ' The row index at which each page starts is stored during measuring. The print
                ' run compares it with ToPage to know where to stop.
                go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
            End If

            TopPos = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, ms_RpTitle, go_RpController.DateString)

            ' Leaves a 10-unit gap between the report heading and the column abbreviations.
            DrawPos = TopPos + 10.0!

            ' Print abbreviations
            ' -----------------------------------
            For Each RpItem In go_RpController.RpItemAL
                ' Identify columns that have headers
                If RpItem.Family <> cEnumB.RpItemFamily.Header Then ColPrintedAI(RpItem.ColNumber) = True

                ' Only line-0 items supply abbreviations. Column 0 is aligned left at ColAI(0),
                ' and other columns end at their right edge by subtracting the measured text
                ' width.
                If RpItem.LinNumber = 0 Then
                    StrAbbreviation = RpItem.Abbreviation
                    If RpItem.ColNumber = 0 Then
                        SngWidth = ColAI(0)
                    Else
                        SngWidth = ColAI(RpItem.ColNumber) - PArgs.Graphics.MeasureString(StrAbbreviation, HeadingFont).Width
                    End If
                    TopPos = DrawPos
                    PArgs.Graphics.DrawString(StrAbbreviation, HeadingFont, BodyBrush, SngWidth, TopPos)
                End If
            Next
            TopPos = DrawPos + AboveHead

            ' The loop runs 0 to ColumnsPerPage and indexes ColPrintedAI, so ColumnsPerPage can be
            ' at most 11.
            For ColNo = 0 To go_RpController.ColumnsPerPage
                If ColPrintedAI(ColNo) Then
                    If ColNo = 0 Then
                        ' The text column's underline runs 1.4 number widths right from the
                        ' margin. Number columns get a 0.8-width line ending at their right edge.
                        PArgs.Graphics.DrawLine(DrawPen, ColAI(0), TopPos, ColAI(0) + CSng(NumberWidth * 1.4), TopPos)
                    Else
                        PArgs.Graphics.DrawLine(DrawPen, ColAI(ColNo) - CSng(NumberWidth * 0.8), TopPos, ColAI(ColNo), TopPos)
                    End If
                End If
            Next
            ' Rows with no extra text lines get a smaller gap below the underline, 0.3 of a body
            ' line against 0.5.
            If go_RpController.LinesPerRow = 0 Then
                TopPos += CSng(AboveBody * 0.3)
            Else
                TopPos += CSng(AboveBody * 0.5)
            End If
        End If

        ' Print rows data
        ' ------------------------------------
        PArgs.HasMorePages = False
        ' Draws rows until the list ends or the page fills. The page check comes after each row is
        ' drawn, so a row is never split across pages.
        Do While go_RpController.PrintIndex <= mo_RowDataAL.Count - 1

            ' Get row data
            RowData = CType(mo_RowDataAL.Item(go_RpController.PrintIndex), RowDataType)

            ' Print Earnings, Deductions ....
            ' ----------------------------------------------
            DrawPos = TopPos
            ' The four labels line up with the four amount lines that every number column prints
            ' below: day, month, quarter, year.
            PArgs.Graphics.DrawString("D", BodyFont, BodyBrush, LeftPos, DrawPos)
            DrawPos += AboveBody
            PArgs.Graphics.DrawString("M", BodyFont, BodyBrush, LeftPos, DrawPos)
            DrawPos += AboveBody
            PArgs.Graphics.DrawString("Q", BodyFont, BodyBrush, LeftPos, DrawPos)
            DrawPos += AboveBody
            PArgs.Graphics.DrawString("Y", BodyFont, BodyBrush, LeftPos, DrawPos)

            For Each Amount In RowData.CMItemAL
                ' loop and print earnings, dedeutions, ...
                With Amount
                    ' Text families set StrAbbreviation. Every other family formats its four
                    ' buckets with two decimals.
                    Select Case Amount.Family
                        Case cEnumB.RpItemFamily.Employee, cEnumB.RpItemFamily.CustomDir, cEnumB.RpItemFamily.CompanyCopy, cEnumB.RpItemFamily.CustomComp
                            StrAbbreviation = Amount.Text
                        Case Else
                            StrD = Format$(Amount.DAmount, "0.00")
                            StrM = Format$(Amount.MAmount, "0.00")
                            StrQ = Format$(Amount.QAmount, "0.00")
                            StrY = Format$(Amount.YAmount, "0.00")
                    End Select

                    ' Print variable for year 
                    If Amount.ColNumber = 0 Then
                        ' Column 0 text is stacked one body line per LinNumber. Lines after the
                        ' first are indented 10 units.
                        If Amount.LinNumber = 0 Then
                            SngWidth = ColAI(0)
                        Else
                            SngWidth = ColAI(0) + 10.0!
                        End If
                        DrawPos = TopPos + (AboveBody * Amount.LinNumber)
                        PArgs.Graphics.DrawString(StrAbbreviation, BodyFont, BodyBrush, SngWidth, DrawPos)
                    Else
                        ' Print d,m,q,y
                        DrawPos = TopPos
                        ' Each amount is right-aligned by starting it its measured width left of
                        ' the column's right edge. Each of the four lines drops one body line.
                        SngWidth = ColAI(Amount.ColNumber) - PArgs.Graphics.MeasureString(StrD, BodyFont).Width
                        PArgs.Graphics.DrawString(StrD, BodyFont, BodyBrush, SngWidth, DrawPos)

                        DrawPos += AboveBody
                        SngWidth = ColAI(Amount.ColNumber) - PArgs.Graphics.MeasureString(StrM, BodyFont).Width
                        PArgs.Graphics.DrawString(StrM, BodyFont, BodyBrush, SngWidth, DrawPos)

                        DrawPos += AboveBody
                        SngWidth = ColAI(Amount.ColNumber) - PArgs.Graphics.MeasureString(StrQ, BodyFont).Width
                        PArgs.Graphics.DrawString(StrQ, BodyFont, BodyBrush, SngWidth, DrawPos)

                        DrawPos += AboveBody
                        SngWidth = ColAI(Amount.ColNumber) - PArgs.Graphics.MeasureString(StrY, BodyFont).Width
                        PArgs.Graphics.DrawString(StrY, BodyFont, BodyBrush, SngWidth, DrawPos)
                    End If
                End With
            Next

            ' Update position
            TopPos += AboveBody * 3
            TopPos += AboveBody * CSng(go_RpController.LinesPerRow + 1.7)
            go_RpController.PrintIndex += 1

            ' Decide to print heading again
            If TopPos > go_RpController.PageBottom - 75 Then
                ' New page !
                If go_RpController.MeasurePages = False Then
                    ' In a print run, once the page fills after FirstIndex(ToPage), the last
                    ' requested page is complete. Returning with HasMorePages False ends printing
                    ' there.
                    If go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then
                        PArgs.HasMorePages = False
                        Exit Sub
                    End If
                End If
                ' The next call resumes at PrintIndex, which already points past the last row
                ' drawn on this page.
                PArgs.HasMorePages = True
                Exit Sub
            End If
        Loop


    End Sub


    Public Shared Sub SendToFile()
        ' ShowDialog blocks until frmRpToFile closes, and that form decides how the file is
        ' produced.
        Dim F As New frmRpToFile
        F.ShowDialog()
    End Sub
    Public Shared Sub SendToFile_Text()
        ' ======================================================================================
        ' Purpose       : Sends report data to a .txt file
        ' How it works  : Creates a streamwriter and writes directory data to a file
        ' Limitations   : None
        ' Returns       : Nothing
        ' ======================================================================================

        ' Declarations
        Dim FieldData As String
        Dim ColNo, RecNo, LineNo As Integer
        Dim HasNotPrinted, PrintHeadings As Boolean
        Dim StrQuotes, StrDelimiter As String
        Dim StreamWriter As IO.StreamWriter
        ' clsRpFile, built from the report's Identifier, supplies the file path, delimiter,
        ' quoting and the heading and totals options used below.
        Dim RpFile As New clsRpFile(go_RpController.Identifier)
        Dim RpItem As clsRpItem
        Dim Amount As CmItemType
        Dim RowData As RowDataType

        ' Set up delimiters
        ' ------------------------------
        If RpFile.OptionQuotes = True Then
            ' Chr(34) is a double quote, written before and after every field when quoting is on.
            StrQuotes = Chr(34)
        Else
            StrQuotes = ""
        End If
        ' Delimiter codes 0 to 3 give tab, comma, semicolon and space. Any other code gives an
        ' empty delimiter, and fields then run together.
        Select Case CInt(RpFile.Delimiter)
            Case 0
                ' tab
                StrDelimiter = Chr(9)
            Case 1
                ' comma
                StrDelimiter = ","
            Case 2
                ' semicolon
                StrDelimiter = ";"
            Case 3
                ' space
                StrDelimiter = " "
            Case Else
                StrDelimiter = ""
        End Select

        ' Open file 
        ' -------------------
        StreamWriter = New IO.StreamWriter(RpFile.FileSpec)

        ' Add headings
        ' -------------------
        If RpFile.OptionHeading = True Then
            ' PrintHeadings here means a field has already been written on this line, so every
            ' field after the first is preceded by the delimiter. The outer loop variable walks
            ' column numbers 0 to 11, writing the headings in column order on one line.
            PrintHeadings = False
            ' Do one line at a time  - run through all items for each line
            For LineNo = 0 To 11

                ' Loop through all rows
                For Each RpItem In go_RpController.RpItemAL

                    ' add field
                    If RpItem.ColNumber <> LineNo Then Continue For
                    ' Only line-0, non-Header items give headings. This matches the abbreviations
                    ' PrintPage draws across the top of each page.
                    If RpItem.LinNumber <> 0 Then Continue For
                    If RpItem.Family = cEnumB.RpItemFamily.Header Then Continue For
                    If PrintHeadings = True Then
                        StreamWriter.Write(StrDelimiter)
                    Else
                        PrintHeadings = True
                    End If
                    StreamWriter.Write(StrQuotes)
                    StreamWriter.Write(RpItem.Abbreviation)
                    StreamWriter.Write(StrQuotes)

                Next
            Next
            ' Ends the heading line, so the data lines begin on a new line.
            StreamWriter.WriteLine("")
        End If

        ' For each record
        ' -------------------------
        Dim RowsEnd As Integer
        ' With OptionTotals the last row, the totals row, is written too; otherwise Count - 2
        ' stops one short. An empty list gives an end below 0 either way, so no rows are written.
        If RpFile.OptionTotals = True Then
            If mo_RowDataAL.Count = 0 Then
                RowsEnd = -1
            Else
                RowsEnd = mo_RowDataAL.Count - 1
            End If
        Else
            ' Skip the totals row
            RowsEnd = mo_RowDataAL.Count - 2
        End If
        ' Each report row becomes four text lines, one per bucket: D, M, Q, then Y.
        For RecNo = 0 To RowsEnd

            RowData = CType(mo_RowDataAL.Item(RecNo), RowDataType)

            ' for each line
            For LineNo = 0 To 3
                ' for each column
                PrintHeadings = False
                ' HasNotPrinted records whether a column-0 text field has been written on this
                ' line. It decides whether a placeholder is needed to keep the columns aligned.
                HasNotPrinted = False

                For ColNo = 0 To 11
                    ' loop through all 

                    ' write data
                    For Each Amount In RowData.CMItemAL
                        If Amount.ColNumber <> ColNo Then Continue For
                        If Amount.ColNumber = 0 Then
                            If Amount.LinNumber <> LineNo Then Continue For
                            FieldData = Amount.Text
                            If PrintHeadings = True Then
                                StreamWriter.Write(StrDelimiter)
                            Else
                                PrintHeadings = True
                            End If
                            StreamWriter.Write(StrQuotes)
                            StreamWriter.Write(FieldData)
                            StreamWriter.Write(StrQuotes)
                            HasNotPrinted = True
                        Else
                            ' Number columns write the bucket matching the current line, formatted
                            ' with two decimals like the printed report.
                            Select Case LineNo
                                Case 0
                                    FieldData = Format$(Amount.DAmount, "0.00")
                                Case 1
                                    FieldData = Format$(Amount.MAmount, "0.00")
                                Case 2
                                    FieldData = Format$(Amount.QAmount, "0.00")
                                Case 3
                                    FieldData = Format$(Amount.YAmount, "0.00")
                            End Select
                            ' Skip printing empty non-data
                            If Amount.Family = CInt(cEnumB.RpItemFamily.Header) Then Continue For

                            ' Header cells were skipped just above, so only real data fields get a
                            ' delimiter and quotes here.
                            If PrintHeadings = True Then
                                StreamWriter.Write(StrDelimiter)
                            Else
                                PrintHeadings = True
                            End If
                            StreamWriter.Write(StrQuotes)
                            StreamWriter.Write(FieldData)
                            StreamWriter.Write(StrQuotes)

                        End If
                    Next
                    If HasNotPrinted = False Then
                        PrintHeadings = True
                        StreamWriter.Write(StrQuotes)
                        StreamWriter.Write("")
                        StreamWriter.Write(StrQuotes)
                        HasNotPrinted = True
                    End If
                Next
                ' Ends one of the row's four lines.
                StreamWriter.WriteLine("")
            Next
        Next

        ' Close File
        ' ------------------------
        StreamWriter.Close()
        ' StreamWriter.Close above flushes and closes the file before the message box reports
        ' success.
        FieldData = "The report file has been created successfully."
        MessageBox.Show(FieldData, "Report to File", MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
    End Sub

End Class
