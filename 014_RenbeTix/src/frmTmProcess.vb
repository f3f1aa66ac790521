' Runs timesheet processing for a list of selected employees over a chosen period and pay date,
' and reports what happened to each one. The constructor stores the list, Load fills in default
' dates, and btnOK_Click validates the dates, may save them as the company's default period, then
' handles each list item in turn. For each item it reads the unprocessed aTm rows in the period,
' sorts them into one of three entry types, and passes them to Process_Type1, Process_Type2 or
' Process_Type3. Those functions add the rows into the clsPy object, save it, and count it in
' mu_TmLog, so btnOK_Click must create mu_TmLog before calling them. Rows that were handled are
' marked Processed, and the collected log is handed to a report controller.
Option Strict On
Option Explicit On 

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnumR
Imports RenbeTix.Support.cEnumT
Imports TGeneral
Imports System.Data.OleDb
Imports System.Windows.Forms

Public Class frmTmProcess

    ''' <summary>
    ''' Keeps the caller's list as it is. Load reads its Count and btnOK_Click loops over it, taking
    ''' each element as a cListItem. A Nothing list makes Load fail when it reads Count.
    ''' </summary>
    Public Sub New(ByVal ao_EmAL As ArrayList)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.mo_EmAL = ao_EmAL

    End Sub

    ''' <summary>
    ''' The answer from frmTmProcessDialog when the period is longer than an employee's pay
    ''' frequency allows. Yes and No apply to one employee, so the dialog is shown again at the next
    ''' mismatch. YesToAll and NoToAll hold for the rest of the run without asking again. Cancel
    ''' stops the employee loop.
    ''' </summary>
    Public Enum ppProcessContinue
        Yes = 0
        YesToAll
        No
        NoToAll
        Cancel
    End Enum

    ''' <summary>
    ''' The selected employees as cListItem objects. Id is used in the SQL filters and Display is
    ''' used as the name in the log and in the dialog.
    ''' </summary>
    Private mo_EmAL As ArrayList

    ''' <summary>
    ''' The report structure for one OK click. btnOK_Click creates it and adds one entry per
    ''' employee. The Process_Type functions raise its TotalPyRecords, so it must exist before any
    ''' of them runs.
    ''' </summary>
    Private mu_TmLog As clsRpMC_TmLog.TmLogType

#Region " Form Manipulation Methods "

    Private Sub frmTmProcess_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles MyBase.Closing
        ' Pairs with the Push of Me that btnOK_Click makes just before it shows the report.
        go_FormStack.Pop()
    End Sub

#End Region

    ''' <summary>
    ''' Setting the pickers here also fires their ValueChanged handlers, which fill in the day-name
    ''' text boxes.
    ''' </summary>
    Private Sub frmTmProcess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'This section is added for Employee count display
        Me.txtEmployees.Text = CStr(mo_EmAL.Count)

        'Initialize the dates
        Me.dtpStart.Value = Today.Subtract(New TimeSpan(6, 0, 0, 0, 0))
        ' The start is six days before today and the end is today. Together they cover seven
        ' calendar days, ending today.
        Me.dtpEnd.Value = Today
        ' Moves today's month and day into the program year. For example, if the program year is
        ' one year behind the current year, the pay date becomes the same month and day one year
        ' earlier. AddYears turns 29 February into 28 February when the target year is not a leap
        ' year.
        Me.dtpPayDate.Value = Today.AddYears(CInt(go_Program.Year) - Today.Year)


    End Sub

#Region " Populate textbox hints "

    ''' <summary>
    ''' Shows the weekday name of the chosen start date next to the picker.
    ''' </summary>
    Private Sub dtpStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged
        Me.txtStart.Text = Me.dtpStart.Value.DayOfWeek.ToString

    End Sub

    Private Sub dtpEnd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpEnd.ValueChanged
        Me.txtEnd.Text = Me.dtpEnd.Value.DayOfWeek.ToString

    End Sub

    Private Sub dtpPayDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpPayDate.ValueChanged
        Me.txtPayDate.Text = Me.dtpPayDate.Value.DayOfWeek.ToString
    End Sub

#End Region

#Region " Continue Button "

    ''' <summary>
    ''' Validates the dialog values, may store the period as the company default, then handles each
    ''' employee in order. Any employee whose rows were processed gets a saved record before the
    ''' loop moves on. An employee skipped for any reason still gets a log entry. The only exception
    ''' is the one who was current when Cancel was pressed.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lo_Connection As OleDbCommandBuilder
        Dim lo_Command As OleDbCommand
        Dim lo_Adapater As OleDbDataAdapter

        Dim lo_Dp As frmTmProcessDialog
        Dim lb_UseProcessing As Boolean
        Dim lb_LockProcessing As Boolean
        Dim lb_EnterBeginDate As Boolean
        Dim lb_EnterEndDate As Boolean
        Dim lb_SkipExisting As Boolean

        Dim lb_Continued As Boolean
        Dim lu_ProcessRE As ppProcessContinue
        Dim li_ProgressCount As Integer
        Dim li_PyFrequency As Integer
        Dim li_EntryType As Integer
        Dim li_DeptId As Integer
        Dim ll_PeriodDuration As Long
        Dim lo_ListItem As cListItem
        Dim lo_Py As clsPy
        Dim lo_Row As DataRow
        Dim lo_Table As DataTable
        Dim lo_EmData As clsRpMC_TmLog.TmLogEmType
        Dim lb_MultipleDepartments As Boolean
        Dim lb_InvalidMode As Boolean

        Dim ldt_StartOfPeriod As Date
        Dim ldt_EndOfPeriod As Date

        ' The period bounds cover whole days: from midnight on the start day up to 23:59:59 on the
        ' end day. This way the BETWEEN filter on PunchIn includes punches made late on the last
        ' day. If start and end are the same day, that one full day is searched.
        ldt_StartOfPeriod = New Date(dtpStart.Value.Year, dtpStart.Value.Month, dtpStart.Value.Day, 0, 0, 0)
        ldt_EndOfPeriod = New Date(dtpEnd.Value.Year, dtpEnd.Value.Month, dtpEnd.Value.Day, 23, 59, 59)

        'Check on validity of the values in the dialog
        If Year(dtpPayDate.Value) <> CInt(go_Program.Year) Then
            ' Must match the year used by Load, so the pay date can only fall inside the program's
            ' working year.
            System.Windows.Forms.MessageBox.Show("The pay date must be in " & go_Program.Year & ".", "Invalid Pay Date", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            dtpPayDate.Focus()
            Exit Sub
        End If

        ' Compares the full picker values, time of day included. Choosing the same calendar day
        ' for both passes.
        If dtpStart.Value > dtpEnd.Value Then
            System.Windows.Forms.MessageBox.Show("The starting date must be before the ending date.", "Invalid Period", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            dtpStart.Focus()
            Exit Sub
        End If

        ' DateDiff by day counts midnight crossings. Monday to the following Sunday gives 6 and
        ' passes. Monday to the next Monday gives 7 and triggers the warning. When the setting has
        ' never been saved, the warning is on only if the program has the CertPayroll feature.
        ll_PeriodDuration = DateDiff(DateInterval.Day, dtpStart.Value, dtpEnd.Value)
        If ll_PeriodDuration >= 7 AndAlso CBool(go_Company.GetSetting("Timesheet", "Week Limit Warning", CStr(go_Program.Feature(ProgramFeature.CertPayroll)))) Then
            If System.Windows.Forms.MessageBox.Show("The specified period exceeds one week.  The resulting payroll records will not be compatible with the requirements for the certified payroll report.  Do you want to continue?", "Extended Pay Period", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                dtpStart.Focus()
                Exit Sub
            End If
        End If

        ' The period counts as locked if either the begin or the end lock setting is set.
        lb_LockProcessing = CBool(go_Company.GetSetting("Payroll", "Begin Lock", "0")) _
                            Or CBool(go_Company.GetSetting("Payroll", "End Lock", "0"))
        ' An unset default date falls back to 1/1/1753. That never equals a picker value, so with
        ' a lock in place the user is asked about saving.
        lb_EnterBeginDate = CDate(go_Company.GetSetting("Payroll", "Begin Date", CStr(#1/1/1753#))) = dtpStart.Value
        lb_EnterEndDate = CDate(go_Company.GetSetting("Payroll", "End Date", CStr(#1/1/1753#))) = dtpEnd.Value

        ' Asks only when the period is locked and at least one date differs from the stored
        ' default. Otherwise the dates are saved without asking. Answering No only skips the save;
        ' processing continues either way.
        If lb_LockProcessing And (Not lb_EnterBeginDate Or Not lb_EnterEndDate) Then
            If System.Windows.Forms.MessageBox.Show("The default payroll period dates are locked.  Would you like to save the dates you have entered here as the default period beginning and ending dates?", "Default Payroll Period", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                lb_UseProcessing = True
            Else
                lb_UseProcessing = False
            End If
        Else
            lb_UseProcessing = True
        End If

        ' Stored as MM/dd/yyyy text, which is the form the CDate calls above read back on a later
        ' run.
        If lb_UseProcessing Then
            go_Company.SaveSetting("Payroll", "Begin Date", Format(dtpStart.Value, "MM/dd/yyyy"))
            go_Company.SaveSetting("Payroll", "End Date", Format(dtpEnd.Value, "MM/dd/yyyy"))
        End If

        'Perform: Initialize work variables
        lo_Command = New OleDbCommand
        ' One command is reused for every query in the loop and its CommandText is replaced each
        ' time. The aTm data adapter also wraps this same command.
        lo_Command.Connection = go_Company.Connection
        li_ProgressCount = 0

        'Perform: Initialize the progress bar
        fMain.ProgressStart("Processing Timesheet Data", mo_EmAL.Count)

        'Perform: Set the cursor to hourglass
        Cursor.Current = Cursors.WaitCursor

        'Perform: Initialize the return report structure
        mu_TmLog = New clsRpMC_TmLog.TmLogType
        ' The log takes its period and pay date from the pickers as they are at this moment.
        ' TotalEmployees counts every selected employee, including any that are later skipped.
        mu_TmLog.EmAL = New ArrayList
        mu_TmLog.PayDate = dtpPayDate.Value
        mu_TmLog.StartDate = dtpStart.Value
        mu_TmLog.EndDate = dtpEnd.Value
        mu_TmLog.TotalEmployees = mo_EmAL.Count

        'Perform: Process thru each selected Employee
        lb_Continued = True
        ' Starting at Yes means the first period/frequency mismatch always shows the dialog.
        lu_ProcessRE = ppProcessContinue.Yes
        ' When the setting is absent it defaults to on, so employees who already have an active
        ' aPy record on this pay date are skipped.
        lb_SkipExisting = CBool(go_Company.GetSetting("Timesheet", "Skip Existing Payroll", "1"))

        ' The progress bar moves once per employee, whatever the outcome for that employee.
        For Each lo_ListItem In mo_EmAL
            li_ProgressCount = li_ProgressCount + 1
            fMain.ProgressUpdate(li_ProgressCount, "")

            ' A new log entry for each employee. Result stays empty if no branch below sets it.
            lo_EmData = New clsRpMC_TmLog.TmLogEmType
            lo_EmData.Name = lo_ListItem.Display
            lb_Continued = True

            'Check that they dont already have a payroll record with this date
            If lb_SkipExisting Then
                ' Counts active aPy records for this employee on the chosen pay date. The date is
                ' written in invariant-culture form between DTCHAR delimiters.
                lo_Command.CommandText = "SELECT Count(*) as Total FROM aPy WHERE IdEm = " & lo_ListItem.Id _
                                         & " AND Status = " & Status.Active & " AND PayDate = " & _
                                         DTCHAR & dtpPayDate.Value.ToString(System.Globalization.CultureInfo.InvariantCulture) & DTCHAR
                If CType(lo_Command.ExecuteScalar, Integer) > 0 Then
                    lb_Continued = False
                    lo_EmData.Result = "Skipped, existing payroll record found."
                End If
            End If

            'Get the frequency of the first pay record
            If lb_Continued Then
                ' Built from the same dates as the dialog for this employee. Its Frequency drives
                ' the check below. The same object is then filled and saved by Process_Type1, 2 or
                ' 3, and its Id is written back to the aTm rows.
                lo_Py = New clsPy(dtpPayDate.Value, dtpStart.Value, dtpEnd.Value, lo_ListItem.Id)

                'We will allow some leeway to work on the pay period
                Select Case lo_Py.Frequency
                    Case Frequency.Annually : li_PyFrequency = 366
                    Case Frequency.Semiannually : li_PyFrequency = 183
                    Case Frequency.Quarterly : li_PyFrequency = 92
                    Case Frequency.Monthly : li_PyFrequency = 31
                    Case Frequency.Semimonthly : li_PyFrequency = 16
                    Case Frequency.BiWeekly : li_PyFrequency = 14
                    Case Frequency.Weekly : li_PyFrequency = 7
                    Case Frequency.Daily : li_PyFrequency = 1
                End Select

                ' Only a period longer than the allowance leads to a question or a skip. Equal
                ' lengths are accepted silently.
                If ll_PeriodDuration > li_PyFrequency Then
                    ' The dialog is shown again only while the last answer applied to a single
                    ' employee.
                    If lu_ProcessRE = ppProcessContinue.Yes Or lu_ProcessRE = ppProcessContinue.No Then
                        lo_Dp = New frmTmProcessDialog(lo_ListItem.Display, cGenB.FrequencyAsString(lo_Py.Frequency), Format(dtpStart.Value, go_Company.DateFormat) & " to " & Format(dtpEnd.Value, go_Company.DateFormat))
                        lo_Dp.ShowDialog()
                        lu_ProcessRE = lo_Dp.Result
                        lo_Dp.Dispose()

                        'Handle the results of each button
                        Select Case lu_ProcessRE
                            Case ppProcessContinue.Yes, ppProcessContinue.YesToAll
                                lb_Continued = True
                            Case ppProcessContinue.No, ppProcessContinue.NoToAll
                                lb_Continued = False
                                lo_EmData.Result = "Skipped, pay period / pay frequency incompatible."
                            ' Cancel leaves the loop at once, so this entry is never added to the
                            ' log. Employees handled earlier stay saved, and the report is still
                            ' generated for them.
                            Case ppProcessContinue.Cancel
                                lo_EmData.Result = "Skipped, pay period / pay frequency incompatible."
                                Exit For
                        End Select
                    ElseIf lu_ProcessRE = ppProcessContinue.YesToAll Then
                        lb_Continued = True
                    Else
                        lb_Continued = False
                        lo_EmData.Result = "Skipped, pay period / pay frequency incompatible."
                    End If
                Else
                    lb_Continued = True
                End If

                'Perform: Attempt to locate Timesheet data to process
                If lb_Continued Then
                    ' Selects only InProcess rows, so rows marked Processed on an earlier run are
                    ' never counted twice. Ordering by PunchIn places each day's rows next to each
                    ' other, and Process_Type1 depends on that to find where a day ends.
                    lo_Command.CommandText = "SELECT * FROM aTm WHERE Status = " & Status.InProcess & " AND IdEm = " _
                                              & lo_ListItem.Id & " AND PunchIn BETWEEN " & DTCHAR & ldt_StartOfPeriod.ToString(System.Globalization.CultureInfo.InvariantCulture) & DTCHAR _
                                              & " AND " & DTCHAR & ldt_EndOfPeriod.ToString(System.Globalization.CultureInfo.InvariantCulture) & DTCHAR _
                                              & " ORDER BY PunchIn"

                    lo_Adapater = New OleDbDataAdapter
                    lo_Adapater.SelectCommand = lo_Command
                    ' The command builder attaches to the adapter so that Update, called after
                    ' processing, can write the changed IdPy and Status values back to aTm.
                    lo_Connection = New OleDbCommandBuilder(lo_Adapater)
                    lo_Table = New DataTable
                    lo_Adapater.Fill(lo_Table)

                    If lo_Table.Rows.Count > 0 Then

                        'Perform: Find out the entry mode and whether or not multiple departments are referenced
                        li_DeptId = 0
                        ' The first row with a recognised mode fixes the entry type. Every later
                        ' row with a recognised mode must give the same type, or the employee is
                        ' skipped. For example, a Time row followed by a Money row sets type 1 and
                        ' then marks the data invalid. A row whose mode is in none of the lists
                        ' changes nothing.
                        li_EntryType = 0 '0 = unknown mode, 1 = time only, 2 = money/time, 3=both
                        lb_MultipleDepartments = False
                        lb_InvalidMode = False

                        For Each lo_Row In lo_Table.Rows
                            If li_EntryType = 0 Then
                                Select Case CType(lo_Row("EntryMode"), Mode)
                                    Case Mode.Time, Mode.TimeScheduled, Mode.Overtime, Mode.Holiday, Mode.Vacation
                                        'ok, its Type-1 or Type-3
                                        li_EntryType = 1
                                    Case Mode.Money, Mode.MoneyToScheduled, Mode.MoneyOvertime, Mode.MoneyHoliday, Mode.MoneyPayroll, Mode.MoneyPayrollOvertime, Mode.MoneyPayrollHoliday, Mode.MoneyPayrollVacation
                                        'ok, its Type-2 or Type-3
                                        li_EntryType = 2
                                    Case Mode.Job, Mode.JobChangePayroll, Mode.JobChangeOvertime, Mode.JobChangeHoliday, Mode.JobChangeVacation, Mode.JobMakeWholePayroll
                                        'ok, its definitely Type-3
                                        li_EntryType = 3
                                End Select
                            Else
                                Select Case CType(lo_Row("EntryMode"), Mode)
                                    Case Mode.Time, Mode.TimeScheduled, Mode.Overtime, Mode.Holiday, Mode.Vacation
                                        'ok, its Type-1 or Type-3
                                        If li_EntryType <> 1 Then
                                            lb_InvalidMode = True
                                        End If
                                    Case Mode.Money, Mode.MoneyToScheduled, Mode.MoneyOvertime, Mode.MoneyHoliday, Mode.MoneyPayroll, Mode.MoneyPayrollOvertime, Mode.MoneyPayrollHoliday, Mode.MoneyPayrollVacation
                                        'ok, its Type-2 or Type-3
                                        If li_EntryType <> 2 Then
                                            lb_InvalidMode = True
                                        End If
                                    Case Mode.Job, Mode.JobChangePayroll, Mode.JobChangeOvertime, Mode.JobChangeHoliday, Mode.JobChangeVacation, Mode.JobMakeWholePayroll
                                        'ok, its definitely Type-3
                                        If li_EntryType <> 3 Then
                                            lb_InvalidMode = True
                                        End If
                                End Select
                            End If

                            ' Departments are tracked only for type 3 data. A value of 0 means no
                            ' department has been seen yet, and any later row with a different
                            ' IdDp marks the data as multi-department.
                            If li_EntryType = 3 Then
                                If li_DeptId = 0 Then
                                    li_DeptId = CInt(lo_Row("IdDp"))
                                ElseIf li_DeptId <> CInt(lo_Row("IdDp")) Then
                                    lb_MultipleDepartments = True
                                End If
                            End If

                        Next

                        ' The department check is made before the mode check. In both cases
                        ' nothing is saved and the rows stay InProcess, so a later run picks them
                        ' up again.
                        If lb_MultipleDepartments Then
                            lo_EmData.RecordCount = 0
                            lo_EmData.Result = "Skipped, timesheet data references multiple departments."
                        ElseIf lb_InvalidMode Then
                            lo_EmData.RecordCount = 0
                            lo_EmData.Result = "Skipped, timesheet data entered using incompatibile modes."
                        Else

                            'Follow up on the entry mode
                            Select Case li_EntryType
                                Case 1
                                    ' The rows are stamped only after the function returns True,
                                    ' which is after it has called Save on lo_Py. The rows then
                                    ' take that record's Id and leave the InProcess set.
                                    If Process_Type1(lo_Py, lo_Table, lo_EmData) Then
                                        For Each lo_Row In lo_Table.Rows
                                            lo_Row("IdPy") = lo_Py.Id
                                            lo_Row("Status") = Status.Processed
                                        Next
                                        lo_Adapater.Update(lo_Table)
                                    End If

                                Case 2
                                    If Process_Type2(lo_Py, lo_Table, lo_EmData) Then
                                        For Each lo_Row In lo_Table.Rows
                                            lo_Row("IdPy") = lo_Py.Id
                                            lo_Row("Status") = Status.Processed
                                        Next
                                        lo_Adapater.Update(lo_Table)
                                    End If

                                Case 3
                                    If Process_Type3(lo_Py, lo_Table, lo_EmData) Then
                                        For Each lo_Row In lo_Table.Rows
                                            lo_Row("IdPy") = lo_Py.Id
                                            lo_Row("Status") = Status.Processed
                                        Next
                                        lo_Adapater.Update(lo_Table)
                                    End If
                            End Select

                        End If

                    Else
                        ' The employee passed the earlier checks but has no InProcess punches in
                        ' the period.
                        lo_EmData.Result = "Skipped, no unprocessed timesheet data found."
                    End If

                End If

            End If

            'Not excluding yields more odd results than excluding
            mu_TmLog.EmAL.Add(lo_EmData)

        Next

        'End of employee loop
        fMain.ProgressEnd()
        ' The report is shown only after the whole loop has finished, or after Cancel.
        Cursor.Current = Cursors.Default

        'Show the report
        go_FormStack.Push(Me)
        ' The report is built from mu_TmLog as it stands now, with one entry for each employee
        ' reached, skipped or processed.
        go_RpController = New clsRpController(RpIdentifier.TmProcess, "**", 0, Nothing)
        go_RpController.Generate(mu_TmLog)
        go_RpController.Display()

    End Sub

    ''' <summary>
    ''' Splits the rows' total Hours into regular and overtime under the company's overtime option.
    ''' It then adds them to the matching incomes in ao_Py.IncAL and, when pay is by job, to a new
    ''' job breakdown. Finally it calculates and saves ao_Py. It returns False without saving when a
    ''' kind of hours that is non-zero has no matching income.
    ''' </summary>
    Private Function Process_Type1(ByVal ao_Py As clsPy, ByVal ao_Table As DataTable, ByRef au_EmData As clsRpMC_TmLog.TmLogEmType) As Boolean
        'This function process the Ao_Table contents into the given payroll record
        'The payroll record is saved and the total payroll records is affected

        Dim li_OTRegularIncId As Integer
        Dim li_OTOvertimeIncId As Integer
        Dim li_DefaultIncId As Integer

        Dim lu_OTOption As TGeneral.ppTmOTOption
        Dim ll_RegularDaily As Decimal
        Dim ll_CurrentHours As Decimal = 0
        Dim ll_CutDaily, ll_CutPayroll As Decimal
        Dim ll_OvertimePayroll, ll_OvertimeDaily As Decimal
        Dim ll_CummuHours As Decimal = 0
        Dim ll_RegularHours As Decimal = 0
        Dim ll_OvertimeHours As Decimal = 0
        Dim lb_CanAddRegular, lb_CanAddOvertime As Boolean

        Dim lo_ConvertNone As clsPyInc

        Dim ln_DayIn As Date
        Dim lo_PyJb As clsPyJb
        Dim lo_JbInc As clsPyJbInc
        Dim lo_Row As DataRow
        Dim lb_Success As Boolean

        Dim li_Row As Integer

        ' Read as an integer setting, 0 when absent, and cast to ppTmOTOption. An option outside
        ' the four cases leaves both hour totals at 0.
        lu_OTOption = CType(CInt(go_Company.GetSetting("Timesheet", "Type-1 Overtime Option", CStr(0))), TGeneral.ppTmOTOption)

        Select Case lu_OTOption
            ' Every hour is regular. The overtime income id of -9999 matches no income, but
            ' overtime hours are 0, so that missing match does not cause a failure.
            Case ppTmOTOption.None
                li_DefaultIncId = clsCoInc.GetId(IncAnchor.Hourly)
                li_OTRegularIncId = CInt(go_Company.GetSetting( _
                                        "Timesheet", "Type-1 OTNone Regular", CStr(li_DefaultIncId)))
                li_OTOvertimeIncId = -9999

                For Each lo_Row In ao_Table.Rows
                    ll_RegularHours = ll_RegularHours + CDec(lo_Row.Item("Hours"))
                Next
                ll_OvertimeHours = 0

            ' The cut applies to the whole period, 40 hours by default. For example, rows
            ' totalling 46 give 40 regular hours and 6 overtime; rows totalling 38 give 38 regular
            ' and 0 overtime.
            Case ppTmOTOption.Payroll
                li_DefaultIncId = clsCoInc.GetId(IncAnchor.Hourly)
                li_OTRegularIncId = CInt(go_Company.GetSetting( _
                                         "Timesheet", "Type-1 OTPayroll Regular", CStr(li_DefaultIncId)))

                li_DefaultIncId = clsCoInc.GetId(IncAnchor.Overtime)
                li_OTOvertimeIncId = CInt(go_Company.GetSetting( _
                                          "Timesheet", "Type-1 OTPayroll Overtime", CStr(li_DefaultIncId)))

                ll_CutPayroll = CDec(go_Company.GetSetting("Timesheet", "Type-1 OTPayroll CutPayroll", "40"))

                For Each lo_Row In ao_Table.Rows
                    ll_CummuHours = ll_CummuHours + CDec(lo_Row.Item("Hours"))
                Next

                If ll_CummuHours > ll_CutPayroll Then
                    ll_RegularHours = ll_CutPayroll
                    ll_OvertimeHours = ll_CummuHours - ll_CutPayroll
                Else
                    ll_RegularHours = ll_CummuHours
                    ll_OvertimeHours = 0
                End If

            ' The hours for each calendar day of PunchIn are summed. A day ends at the last row or
            ' where the next row has a different date. For example, with the default cut of 8,
            ' rows of 5 and 5 hours on one day give 8 regular and 2 overtime.
            Case ppTmOTOption.Daily
                li_DefaultIncId = clsCoInc.GetId(IncAnchor.Hourly)
                li_OTRegularIncId = CInt(go_Company.GetSetting( _
                                         "Timesheet", "Type-1 OTDaily Regular", CStr(li_DefaultIncId)))

                li_DefaultIncId = clsCoInc.GetId(IncAnchor.Overtime)
                li_OTOvertimeIncId = CInt(go_Company.GetSetting( _
                                          "Timesheet", "Type-1 OTDaily Overtime", CStr(li_DefaultIncId)))

                ll_CutDaily = CDec(go_Company.GetSetting("Timesheet", "Type-1 OTDaily CutDaily", "8"))

                ll_RegularDaily = 0
                ln_DayIn = #1/1/1753#
                For li_Row = 0 To ao_Table.Rows.Count - 1
                    lo_Row = ao_Table.Rows(li_Row)
                    ll_CurrentHours = CDec(lo_Row.Item("Hours"))
                    ll_RegularDaily = ll_RegularDaily + ll_CurrentHours
                    If li_Row <> ao_Table.Rows.Count - 1 AndAlso (CDate(lo_Row("PunchIn")).Date = CDate(ao_Table.Rows(li_Row + 1)("PunchIn")).Date) Then
                        'its not the last record and the day isnt done
                    ElseIf ll_RegularDaily > ll_CutDaily Then
                        'the day is done and its hours have exceeded the daily cut
                        ll_RegularHours = ll_RegularHours + ll_CutDaily
                        ll_OvertimeHours = ll_OvertimeHours + (ll_RegularDaily - ll_CutDaily)
                        ll_RegularDaily = 0
                    Else
                        'the day is done and its hours havent exceeded the daily cut
                        ll_RegularHours = ll_RegularHours + ll_RegularDaily
                        ll_RegularDaily = 0
                    End If
                Next

            ' ll_CummuHours holds all hours from earlier days, regular and overtime together. Once
            ' a day pushes that total past the period cut, overtime is whichever is larger: the
            ' part over the period cut or the part over the daily cut. With cuts of 8 and 40 and
            ' four 12-hour days, days one to three give 8 regular and 4 overtime each. Day four
            ' starts at 36, reaches 48, and takes 8 overtime and 4 regular, for 28 regular and 20
            ' overtime in total.
            Case ppTmOTOption.Both
                li_DefaultIncId = clsCoInc.GetId(IncAnchor.Hourly)
                li_OTRegularIncId = CInt(go_Company.GetSetting( _
                                         "Timesheet", "Type-1 OTBoth Regular", CStr(li_DefaultIncId)))

                li_DefaultIncId = clsCoInc.GetId(IncAnchor.Overtime)
                li_OTOvertimeIncId = CInt(go_Company.GetSetting( _
                                          "Timesheet", "Type-1 OTBoth Overtime", CStr(li_DefaultIncId)))

                ll_CutDaily = CDec(go_Company.GetSetting("Timesheet", "Type-1 OTBoth CutDaily", "8"))
                ll_CutPayroll = CDec(go_Company.GetSetting("Timesheet", "Type-1 OTBoth CutPayroll", "40"))

                For li_Row = 0 To ao_Table.Rows.Count - 1
                    lo_Row = ao_Table.Rows(li_Row)
                    ll_CurrentHours = CDec(lo_Row.Item("Hours"))
                    ll_RegularDaily = ll_RegularDaily + ll_CurrentHours
                    If li_Row <> ao_Table.Rows.Count - 1 AndAlso CDate(lo_Row("PunchIn")).Date = CDate(ao_Table.Rows(li_Row + 1)("PunchIn")).Date Then
                        'its not the last record and the day isnt done
                    Else
                        ' The period cut was already passed on an earlier day, so this whole day
                        ' is overtime.
                        If ll_CummuHours > ll_CutPayroll Then
                            ll_OvertimeHours = ll_OvertimeHours + ll_RegularDaily
                        ElseIf (ll_CummuHours + ll_RegularDaily) > ll_CutPayroll Then
                            ll_OvertimePayroll = (ll_CummuHours + ll_RegularDaily) - ll_CutPayroll
                            If ll_RegularDaily > ll_CutDaily Then
                                ll_OvertimeDaily = ll_RegularDaily - ll_CutDaily
                            Else
                                ll_OvertimeDaily = 0
                            End If
                            If ll_OvertimePayroll > ll_OvertimeDaily Then
                                ll_OvertimeHours = ll_OvertimeHours + ll_OvertimePayroll
                                ll_RegularHours = ll_RegularHours + (ll_RegularDaily - ll_OvertimePayroll)
                            Else
                                ll_OvertimeHours = ll_OvertimeHours + ll_OvertimeDaily
                                ll_RegularHours = ll_RegularHours + (ll_RegularDaily - ll_OvertimeDaily)
                            End If
                        ElseIf ll_RegularDaily > ll_CutDaily Then
                            ll_RegularHours = ll_RegularHours + ll_CutDaily
                            ll_OvertimeHours = ll_OvertimeHours + (ll_RegularDaily - ll_CutDaily)
                        Else
                            ll_RegularHours = ll_RegularHours + ll_RegularDaily
                        End If
                        ll_CummuHours = ll_CummuHours + ll_RegularDaily
                        ll_RegularDaily = 0
                    End If
                Next
        End Select

        'Add the hours their respective incomes.  Only when we are checking daily as well.  OT records
        'are always daily, and REGULAR records assume the same cut-off as entered by Admin in Reg-Time-Pay Setup
        'Given a 14-hour day, 40-hour payroll transaction, OT income would get 6.  Admin would determine the correct amount
        'e.g. the payroll options.  If daily, the hours over the daily cut are given to OT and payroll options are dismissed.
        'If daily & payroll then Hours worked over payroll cut + hours worked over daily cut, if any, are given to OT and the payroll
        'options are dismissed also.  If only payroll, well its pretty much guaranteed that admin would give all the hours worked over
        'the cut to OT.

        'Add the Overtime & Regular hours to their incomes
        If ll_RegularHours = 0 Then lb_CanAddRegular = True Else lb_CanAddRegular = False
        ' A flag starts as True when there are no hours of its kind. A missing income then causes
        ' a failure only if it would have received hours. For example, under Payroll with 38
        ' hours, only the regular income has to exist.
        If ll_OvertimeHours = 0 Then lb_CanAddOvertime = True Else lb_CanAddOvertime = False
        ' Every IncAL entry whose IdCoInc matches gets the hours added to what it already holds.
        For Each lo_ConvertNone In ao_Py.IncAL

            If lo_ConvertNone.IdCoInc = li_OTRegularIncId Then
                lo_ConvertNone.Hours += ll_RegularHours
                lb_CanAddRegular = True
            End If

            If lo_ConvertNone.IdCoInc = li_OTOvertimeIncId Then
                lo_ConvertNone.Hours += ll_OvertimeHours
                lb_CanAddOvertime = True
            End If
        Next

        ' Fails without calling Save. The additions already made to ao_Py.IncAL stay in memory
        ' only, and btnOK_Click leaves the rows InProcess.
        If Not lb_CanAddRegular Or Not lb_CanAddOvertime Then
            au_EmData.RecordCount = 0
            au_EmData.Result = "Skipped, timesheet data references an invalid income."
            lb_Success = False
        Else

            ' The job breakdown's matching incomes are given the totals directly, rather than
            ' having them added.
            If ao_Py.PayByJob Then
                lo_PyJb = New clsPyJb(ao_Py.Id, ao_Py.IdEm, ao_Py.Frequency)

                For Each lo_JbInc In lo_PyJb.JbIncAL
                    If lo_JbInc.IdCoInc = li_OTRegularIncId Then
                        lo_JbInc.Hours = ll_RegularHours
                    End If

                    If lo_JbInc.IdCoInc = li_OTOvertimeIncId Then
                        lo_JbInc.Hours = ll_OvertimeHours
                    End If

                Next

                lo_PyJb.Calculate()
                ao_Py.JbAL.Add(lo_PyJb)
            End If

            ' The record is marked as paid by time before it is calculated and saved. The log is
            ' updated only after Save has returned.
            ao_Py.PayByTime = True
            ao_Py.Calculate(True)
            ao_Py.Save()

            mu_TmLog.TotalPyRecords = mu_TmLog.TotalPyRecords + 1
            au_EmData.RecordCount = ao_Table.Rows.Count
            ' The net pay is formatted to two decimals. RecordCount is the number of aTm rows that
            ' went into the record.
            au_EmData.Result = "OK, Net Pay: " & Format(ao_Py.NetPay, "0.00")

            lb_Success = True
        End If

        Return lb_Success
    End Function

    ''' <summary>
    ''' Adds each row's Hours value to the ao_Py income with the same IdCoInc. For calculations
    ''' based on hours or commission, the value goes to Hours; for any other calculation it goes to
    ''' Amount. A row with a value of 0 is ignored and does not need a matching income. Any other
    ''' row without a match makes the whole employee fail, and nothing is saved.
    ''' </summary>
    Private Function Process_Type2(ByVal ao_Py As clsPy, ByVal ao_Table As DataTable, ByRef au_EmData As clsRpMC_TmLog.TmLogEmType) As Boolean
        'This function process the Ao_Table contents into the given payroll record
        'The payroll record is saved and the total payroll records is affected

        Dim lb_Continued As Boolean
        Dim lb_AllFound As Boolean = True
        Dim ll_Amount As Decimal
        Dim lo_ConvertNone As clsPyInc
        Dim lo_PyJb As clsPyJb
        Dim lo_JbInc As clsPyJbInc
        Dim lo_Row As DataRow
        Dim lb_Success As Boolean

        'Try matching incomes for entry
        For Each lo_Row In ao_Table.Rows
            ll_Amount = CDec(lo_Row.Item("Hours"))
            ' Because zero rows are skipped, they never count as unmatched incomes.
            If ll_Amount <> 0 Then
                lb_Continued = False

                For Each lo_ConvertNone In ao_Py.IncAL
                    If CInt(lo_Row.Item("IdCoInc")) = lo_ConvertNone.IdCoInc Then
                        lb_Continued = True

                        Select Case lo_ConvertNone.Calculation
                            Case IncCalculation.Hours, IncCalculation.PiecesHours, _
                            IncCalculation.Commission, IncCalculation.CommissionHours
                                lo_ConvertNone.Hours += CDec(lo_Row.Item("Hours"))
                            Case Else
                                lo_ConvertNone.Amount += CDec(lo_Row.Item("Hours"))
                        End Select
                    End If
                Next

                ' One unmatched row is enough to fail. The remaining rows are still added into
                ' ao_Py in memory, but that record is not saved.
                If Not lb_Continued Then lb_AllFound = False
            End If
        Next

        If Not lb_AllFound Then
            au_EmData.RecordCount = 0
            au_EmData.Result = "Skipped, timesheet data references an invalid income."
            lb_Success = False
        Else

            ' Each job income receives the sum of every row with its IdCoInc, split between Hours
            ' and Amount by the same rule as above.
            If ao_Py.PayByJob Then
                lo_PyJb = New clsPyJb(ao_Py.Id, ao_Py.IdEm, ao_Py.Frequency)
                For Each lo_JbInc In lo_PyJb.JbIncAL
                    For Each lo_Row In ao_Table.Rows
                        If CInt(lo_Row.Item("IdCoInc")) = lo_JbInc.IdCoInc Then
                            Select Case lo_JbInc.Calculation
                                Case IncCalculation.Hours, IncCalculation.PiecesHours, _
                                IncCalculation.Commission, IncCalculation.CommissionHours
                                    lo_JbInc.Hours += CDec(lo_Row.Item("Hours"))
                                Case Else
                                    lo_JbInc.Amount += CDec(lo_Row.Item("Hours"))
                            End Select
                        End If
                    Next
                Next

                lo_PyJb.Calculate()
                ao_Py.JbAL.Add(lo_PyJb)
            End If

            ao_Py.PayByTime = True
            ao_Py.Calculate(True)
            ao_Py.Save()

            mu_TmLog.TotalPyRecords = mu_TmLog.TotalPyRecords + 1
            au_EmData.RecordCount = ao_Table.Rows.Count
            au_EmData.Result = "OK, Net Pay: " & Format(ao_Py.NetPay, "0.00")

            lb_Success = True
        End If

        Return lb_Success
    End Function

    ''' <summary>
    ''' Adds each row to the job entry in ao_Py.JbAL with the same IdJ1, IdJ2 and IdJ3, choosing the
    ''' income that matches both IdCoInc and Rate. When no such income exists, it creates a new job
    ''' entry for that row. All job entries are then calculated, applied, and the record is saved.
    ''' Every path returns True.
    ''' </summary>
    Private Function Process_Type3(ByVal ao_Py As clsPy, ByVal ao_Table As DataTable, ByRef au_EmData As clsRpMC_TmLog.TmLogEmType) As Boolean
        'This function process the Ao_Table contents into the given payroll record
        'The payroll record is saved and the total payroll records is affected

        Dim lb_Continued As Boolean
        Dim lb_FoundInc As Boolean
        Dim lo_PyJb As clsPyJb
        Dim lo_JbInc As clsPyJbInc
        Dim lo_Row As DataRow
        Dim lb_Success As Boolean


        'Assign the department
        For Each lo_Row In ao_Table.Rows
            ' Set from every row. btnOK_Click has already rejected data with more than one
            ' department, so the value left at the end is that single department.
            ao_Py.IdDp = CInt(lo_Row("IdDp"))
            'Perform: Find the PyJb record and increment the income
            lb_Continued = True
            lb_FoundInc = False

            For Each lo_PyJb In ao_Py.JbAL
                If CInt(lo_Row.Item("IdJ1")) = lo_PyJb.IdJ1 And CInt(lo_Row.Item("IdJ2")) = lo_PyJb.IdJ2 And CInt(lo_Row.Item("IdJ3")) = lo_PyJb.IdJ3 Then
                    'Begin incrementing the income
                    For Each lo_JbInc In lo_PyJb.JbIncAL
                        ' Rate is part of the match, so the same job and income at a different
                        ' rate does not combine with this entry.
                        If lo_JbInc.IdCoInc = CInt(lo_Row("IdCoInc")) AndAlso lo_JbInc.Rate = CDec(lo_Row("Rate")) Then
                            Select Case lo_JbInc.Calculation
                                Case IncCalculation.Hours, IncCalculation.PiecesHours, IncCalculation.Commission, IncCalculation.CommissionHours
                                    'if mode is payroll time & no overtime then grab the current pay rate
                                    lo_JbInc.Hours += CDec(lo_Row("Hours"))
                                Case Else
                                    lo_JbInc.Amount += CDec(lo_Row("Hours"))
                            End Select
                            lb_FoundInc = True
                            ' Stops at the first matching income in this job entry, so each row is
                            ' added to it only once.
                            Exit For
                        End If
                    Next
                End If
            Next

            ' The new job entry takes its rate from the row. A later row with the same job, income
            ' and rate then finds this entry and adds to it. Two rows on the same job at rates of
            ' 20 and 25 end up as two separate entries.
            If Not lb_FoundInc Then
                lb_Continued = False

                lo_PyJb = New clsPyJb(ao_Py.Id, ao_Py.IdEm, ao_Py.Frequency)
                lo_PyJb.IdJ1 = CInt(lo_Row.Item("IdJ1"))
                lo_PyJb.IdJ2 = CInt(lo_Row.Item("IdJ2"))
                lo_PyJb.IdJ3 = CInt(lo_Row.Item("IdJ3"))

                For Each lo_JbInc In lo_PyJb.JbIncAL
                    If lo_JbInc.IdCoInc = CInt(lo_Row.Item("IdCoInc")) Then

                        Select Case lo_JbInc.Calculation
                            Case IncCalculation.Hours, IncCalculation.PiecesHours, IncCalculation.Commission, IncCalculation.CommissionHours
                                'if mode is payroll time & no overtime then grab the current pay rate
                                lo_JbInc.Hours += CDec(lo_Row("Hours"))
                                lo_JbInc.Rate = CDec(lo_Row("Rate"))
                            Case Else
                                lo_JbInc.Amount += CDec(lo_Row("Hours"))
                        End Select
                    End If
                Next

                ao_Py.JbAL.Add(lo_PyJb)
            End If

        Next

        'Calculate this departments payroll
        For Each lo_PyJb In ao_Py.JbAL
            ' Every job entry is calculated, including any that existed before, before ApplyJobs
            ' and the record's own Calculate.
            lo_PyJb.Calculate()
        Next

        ao_Py.ApplyJobs()

        ao_Py.PayByJob = True
        ao_Py.PayByTime = True
        ao_Py.Calculate(False)
        ao_Py.Save()

        mu_TmLog.TotalPyRecords = mu_TmLog.TotalPyRecords + 1
        au_EmData.RecordCount = ao_Table.Rows.Count
        au_EmData.Result = "OK, Net Pay: " & Format(ao_Py.NetPay, "0.00")

        lb_Success = True

        Return lb_Success
    End Function

#End Region

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'Operate: Close the dialog, no changes are detected
        Me.Close()
    End Sub

    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.Click
        Dim lo_Opts As New frmTmOptions
        ' Places the options dialog 100 pixels right of and 50 pixels below the sum of the main
        ' window's and this form's positions.
        lo_Opts.Location = New System.Drawing.Point(fMain.Location.X + Me.Location.X + 100, fMain.Location.Y + Me.Location.Y + 50)

        lo_Opts.ShowDialog()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        'Shows the help topic for the current form
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Setting Handled stops the help request from being passed on to parent controls, so only this
    ''' form's topic opens.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
            Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' The F1 key and the Help button both open the same topic.
    ''' </summary>
    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "Tm_Processing")
    End Sub

End Class
