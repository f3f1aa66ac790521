' Lets the user pick the reporting period for a report and writes it to the shared go_RpController
' as DateStart, DateEnd and a display DateString. On load, the form fills the pay-date list from
' the company database, enables the period options allowed by the controller's AllowableDates, and
' checks the option named by its DefaultDates. Checking an option raises its CheckedChanged
' handler, which sets up the range pickers or the pay-date list. The list must therefore be filled
' before a default is checked. OK copies the chosen period into the controller and closes the
' dialog with DialogResult.OK, unless a range fails the same-quarter check. Cancel leaves the
' controller untouched.
Imports System.Data.OleDb
Imports RenbeTix.Support

Partial Public Class frmRpDates

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Exactly one branch runs for the checked option, and each writes all three controller values.
    ''' Every month, quarter and annual period is built from go_Program.Year rather than today's
    ''' year. For example, with the program year 2023, choosing 2Q gives 4/1/2023 to 6/30/2023.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        '*************************************************************
        ' Purpose: Set the dates for the report
        ' Inputs: None
        ' Returns: None
        '*************************************************************
        Dim liYear As Integer
        ' Only the date-range branch can clear this flag, and only when it fails the same-quarter
        ' rule. A false value keeps the dialog open.
        Dim llValid As Boolean

        ' CInt raises an exception if go_Program.Year is not numeric, before any controller value
        ' is changed.
        liYear = CInt(go_Program.Year)
        llValid = True

        If rdoJan.Checked Then
            go_RpController.DateStart = DateSerial(liYear, 1, 1)
            go_RpController.DateEnd = DateSerial(liYear, 1, 31)
            ' The month label is built from the end date. The start date would name the same
            ' month.
            go_RpController.DateString = cGenB.DateToMonthString(go_RpController.DateEnd)
        ElseIf rdoFeb.Checked Then
            go_RpController.DateStart = DateSerial(liYear, 2, 1)
            ' February ends one day before March 1, so leap years need no special case. 2024 gives
            ' 2/29/2024 and 2023 gives 2/28/2023.
            go_RpController.DateEnd = DateAdd(DateInterval.Day, -1, DateSerial(liYear, 3, 1))
            go_RpController.DateString = cGenB.DateToMonthString(go_RpController.DateEnd)
        ElseIf rdoMar.Checked Then
            go_RpController.DateStart = DateSerial(liYear, 3, 1)
            go_RpController.DateEnd = DateSerial(liYear, 3, 31)
            go_RpController.DateString = cGenB.DateToMonthString(go_RpController.DateEnd)
        ElseIf rdoApr.Checked Then
            go_RpController.DateStart = DateSerial(liYear, 4, 1)
            go_RpController.DateEnd = DateSerial(liYear, 4, 30)
            go_RpController.DateString = cGenB.DateToMonthString(go_RpController.DateEnd)
        ElseIf rdoMay.Checked Then
            go_RpController.DateStart = DateSerial(liYear, 5, 1)
            go_RpController.DateEnd = DateSerial(liYear, 5, 31)
            go_RpController.DateString = cGenB.DateToMonthString(go_RpController.DateEnd)
        ElseIf rdoJun.Checked Then
            go_RpController.DateStart = DateSerial(liYear, 6, 1)
            go_RpController.DateEnd = DateSerial(liYear, 6, 30)
            go_RpController.DateString = cGenB.DateToMonthString(go_RpController.DateEnd)
        ElseIf rdoJul.Checked Then
            go_RpController.DateStart = DateSerial(liYear, 7, 1)
            go_RpController.DateEnd = DateSerial(liYear, 7, 31)
            go_RpController.DateString = cGenB.DateToMonthString(go_RpController.DateEnd)
        ElseIf rdoAug.Checked Then
            go_RpController.DateStart = DateSerial(liYear, 8, 1)
            go_RpController.DateEnd = DateSerial(liYear, 8, 31)
            go_RpController.DateString = cGenB.DateToMonthString(go_RpController.DateEnd)
        ElseIf rdoSep.Checked Then
            go_RpController.DateStart = DateSerial(liYear, 9, 1)
            go_RpController.DateEnd = DateSerial(liYear, 9, 30)
            go_RpController.DateString = cGenB.DateToMonthString(go_RpController.DateEnd)
        ElseIf rdoOct.Checked Then
            go_RpController.DateStart = DateSerial(liYear, 10, 1)
            go_RpController.DateEnd = DateSerial(liYear, 10, 31)
            go_RpController.DateString = cGenB.DateToMonthString(go_RpController.DateEnd)
        ElseIf rdoNov.Checked Then
            go_RpController.DateStart = DateSerial(liYear, 11, 1)
            go_RpController.DateEnd = DateSerial(liYear, 11, 30)
            go_RpController.DateString = cGenB.DateToMonthString(go_RpController.DateEnd)
        ElseIf rdoDec.Checked Then
            go_RpController.DateStart = DateSerial(liYear, 12, 1)
            go_RpController.DateEnd = DateSerial(liYear, 12, 31)
            go_RpController.DateString = cGenB.DateToMonthString(go_RpController.DateEnd)
        ElseIf rdo1Q.Checked Then
            go_RpController.DateStart = DateSerial(liYear, 1, 1)
            go_RpController.DateEnd = DateSerial(liYear, 3, 31)
            ' Quarter labels are also derived from the last day of the quarter.
            go_RpController.DateString = cGenB.DateToQuarterString(go_RpController.DateEnd)
        ElseIf rdo2Q.Checked Then
            go_RpController.DateStart = DateSerial(liYear, 4, 1)
            go_RpController.DateEnd = DateSerial(liYear, 6, 30)
            go_RpController.DateString = cGenB.DateToQuarterString(go_RpController.DateEnd)
        ElseIf rdo3Q.Checked Then
            go_RpController.DateStart = DateSerial(liYear, 7, 1)
            go_RpController.DateEnd = DateSerial(liYear, 9, 30)
            go_RpController.DateString = cGenB.DateToQuarterString(go_RpController.DateEnd)
        ElseIf rdo4Q.Checked Then
            go_RpController.DateStart = DateSerial(liYear, 10, 1)
            go_RpController.DateEnd = DateSerial(liYear, 12, 31)
            go_RpController.DateString = cGenB.DateToQuarterString(go_RpController.DateEnd)
        ElseIf rdoAnnual.Checked Then
            go_RpController.DateStart = DateSerial(liYear, 1, 1)
            go_RpController.DateEnd = DateSerial(liYear, 12, 31)
            ' An annual report is labelled with the bare year, for example "2023".
            go_RpController.DateString = CStr(liYear)
        ElseIf rdoRange.Checked Then
            ' The pickers hold whatever the user chose, which may be outside go_Program.Year.
            go_RpController.DateStart = dtpStart.Value
            go_RpController.DateEnd = dtpEnd.Value

            Dim tsNewDate As String

            ' A single-day range shows one formatted date. Otherwise the label reads "start -
            ' end", both in the company date format.
            If go_RpController.DateStart = go_RpController.DateEnd Then
                tsNewDate = Format(go_RpController.DateStart, go_Company.DateFormat)
            Else
                tsNewDate = Format(go_RpController.DateStart, go_Company.DateFormat)
                tsNewDate = tsNewDate & " - " & Format(go_RpController.DateEnd, go_Company.DateFormat)
            End If

            go_RpController.DateString = tsNewDate

            ' The same-quarter rule applies only when the controller allows quarter dates. By then
            ' the controller's dates and label have already been overwritten, even though a
            ' failure keeps the dialog open for another choice.
            If go_RpController.AllowableDates = cEnumB.RpAllowableDates.AllowQuarterDate And Not cGen.Quarter(dtpStart.Value) = cGen.Quarter(dtpEnd.Value) Then
                MessageBox.Show("The beginning and ending dates must be in the same quarter.", "Invalid Date Range", MessageBoxButtons.OK, MessageBoxIcon.Information)
                llValid = False
            End If

        ElseIf rdoPayDate.Checked Then
            ' The combo text was produced with go_Company.DateFormat when the list was loaded, so
            ' CDate parses it back to a date. A pay-date report covers just that one day.
            go_RpController.DateStart = CDate(cboPaydate.Text)
            go_RpController.DateEnd = go_RpController.DateStart
            go_RpController.DateString = Format(go_RpController.DateStart, go_Company.DateFormat)
        End If

        ' The controller values are set before the dialog closes. The caller should read them only
        ' after a DialogResult of OK.
        If llValid Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' The controller is not touched here, so the caller keeps whatever dates it held before.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmRpDates_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '*************************************************************
        ' Purpose: Initialize the form
        ' Inputs: None
        ' Returns: None
        '*************************************************************
        Dim loCmd As OleDbCommand        'General purpose command
        Dim loRs As OleDbDataReader      'Recordset
        Dim liQuarter As Integer         'Current quarter
        Dim lsSql As String              'SQL Statement

        ' Populate the paydate combobox depending on the program mode.
        If go_Program.ProgramMode = cEnum.ProgramMode.Timesheets Then

            ' In timesheet mode, check, check-stub and timesheet reports list the days that have
            ' punches instead of payroll pay dates.
            Select Case go_RpController.Identifier
                Case cEnumR.RpIdentifier.Checks, _
                     cEnumR.RpIdentifier.CheckStubs, _
                     cEnumR.RpIdentifier.Timesheet
                    ' DATEVALUE drops the time part of PunchIn, so several punches on one day
                    ' collapse into a single entry.
                    lsSql = "SELECT DISTINCT DATEVALUE(PunchIn) AS PayDate FROM aTm "
                    lsSql += "ORDER BY DATEVALUE(PunchIn)"
                    rdoPayDate.Text = "Timesheet Date"

                Case Else
                    lsSql = "SELECT DISTINCT PayDate FROM aPy "
                    ' Only Active pay dates are listed, except in tech support mode or for the
                    ' batch-selection report, which see every status.
                    If go_Program.TechSupport = False And go_RpController.Identifier <> cEnumR.RpIdentifier.SelectBatch Then
                        lsSql &= "WHERE Status = " & cEnum.Status.Active & " "
                    End If
                    Select Case go_RpController.Identifier
                        Case cEnumR.RpIdentifier.BackupTrans, cEnumR.RpIdentifier.Hours
                            ' These two reports also list Active dates from aPa. UNION removes
                            ' dates found in both tables, and the trailing ORDER BY sorts the
                            ' combined list.
                            lsSql &= "UNION SELECT DISTINCT PayDate FROM aPa WHERE Status = " & cEnum.Status.Active & " "
                    End Select
                    lsSql += "ORDER BY PayDate"


            End Select


        Else

            ' Outside timesheet mode, the same rules apply with the tables swapped: aPa is
            ' primary, SelectBatchPa is exempt from the status filter, and aPy is merged in for
            ' BackupTrans and Hours.
            lsSql = "SELECT DISTINCT PayDate FROM aPa "
            If go_Program.TechSupport = False And go_RpController.Identifier <> cEnumR.RpIdentifier.SelectBatchPa Then
                lsSql &= "WHERE Status = " & cEnum.Status.Active & " "
            End If
            Select Case go_RpController.Identifier
                Case cEnumR.RpIdentifier.BackupTrans, cEnumR.RpIdentifier.Hours
                    lsSql &= "UNION SELECT DISTINCT PayDate FROM aPy WHERE Status = " & cEnum.Status.Active & " "
            End Select
            lsSql += "ORDER BY PayDate"

        End If

        ' Results come back in ascending date order, so the last combo item is the newest date.
        ' The pay-date handler relies on this when it preselects.
        loCmd = New OleDbCommand(lsSql, go_Company.Connection)
        loRs = loCmd.ExecuteReader
        Do While loRs.Read
            ' Dates are stored as text in the company format, which is what btnOK_Click later
            ' parses with CDate.
            cboPaydate.Items.Add(Format(CDate(loRs.Item("PayDate")), go_Company.DateFormat))
        Loop
        loRs.Close()

        lblTitle.Text = go_RpController.Title

        ' Each case sets the Enabled state of the period options. The pay-date option is only
        ' changed in some cases and otherwise keeps its designer setting.
        Select Case go_RpController.AllowableDates

            ' Both of these leave only the pay-date option as a possible choice.
            Case cEnumB.RpAllowableDates.AllowNoDates, cEnumB.RpAllowableDates.AllowPayDateOnly
                rdoJan.Enabled = False
                rdo1Q.Enabled = False
                rdoFeb.Enabled = False
                rdo2Q.Enabled = False
                rdoMar.Enabled = False
                rdo3Q.Enabled = False
                rdoApr.Enabled = False
                rdo4Q.Enabled = False
                rdoMay.Enabled = False
                rdoAnnual.Enabled = False
                rdoJun.Enabled = False
                rdoRange.Enabled = False
                rdoJul.Enabled = False
                rdoAug.Enabled = False
                rdoSep.Enabled = False
                rdoOct.Enabled = False
                rdoNov.Enabled = False
                rdoDec.Enabled = False

            ' Only the four quarters are offered, and the pay-date option is also turned off.
            Case cEnumB.RpAllowableDates.AllowFiscYearEnd
                rdoJan.Enabled = False
                rdo1Q.Enabled = True
                rdoFeb.Enabled = False
                rdo2Q.Enabled = True
                rdoMar.Enabled = False
                rdo3Q.Enabled = True
                rdoApr.Enabled = False
                rdo4Q.Enabled = True
                rdoMay.Enabled = False
                rdoAnnual.Enabled = False
                rdoJun.Enabled = False
                rdoRange.Enabled = False
                rdoJul.Enabled = False
                rdoPayDate.Enabled = False
                rdoAug.Enabled = False
                rdoSep.Enabled = False
                rdoOct.Enabled = False
                rdoNov.Enabled = False
                rdoDec.Enabled = False

            ' Every option except Annual is offered. A custom range is then held to one quarter by
            ' btnOK_Click.
            Case cEnumB.RpAllowableDates.AllowQuarterDate

                rdoJan.Enabled = True
                rdo1Q.Enabled = True
                rdoFeb.Enabled = True
                rdo2Q.Enabled = True
                rdoMar.Enabled = True
                rdo3Q.Enabled = True
                rdoApr.Enabled = True
                rdo4Q.Enabled = True
                rdoMay.Enabled = True
                rdoAnnual.Enabled = False
                rdoJun.Enabled = True
                rdoRange.Enabled = True
                rdoJul.Enabled = True
                rdoPayDate.Enabled = True
                rdoAug.Enabled = True
                rdoSep.Enabled = True
                rdoOct.Enabled = True
                rdoNov.Enabled = True
                rdoDec.Enabled = True

            ' Quarters and the full year are offered, with no months, range or pay date.
            Case cEnumB.RpAllowableDates.AllowQuarterOnly
                rdoJan.Enabled = False
                rdo1Q.Enabled = True
                rdoFeb.Enabled = False
                rdo2Q.Enabled = True
                rdoMar.Enabled = False
                rdo3Q.Enabled = True
                rdoApr.Enabled = False
                rdo4Q.Enabled = True
                rdoMay.Enabled = False
                rdoAnnual.Enabled = True
                rdoJun.Enabled = False
                rdoRange.Enabled = False
                rdoJul.Enabled = False
                rdoPayDate.Enabled = False
                rdoAug.Enabled = False
                rdoSep.Enabled = False
                rdoOct.Enabled = False
                rdoNov.Enabled = False
                rdoDec.Enabled = False

            ' These two modes leave every option as the designer set it.
            Case cEnumB.RpAllowableDates.AllowAllDates
            Case cEnumB.RpAllowableDates.AllowCheckMonth


        End Select

        ' Checking an option here immediately raises its CheckedChanged handler. That is why the
        ' pay-date list is loaded first: it lets the newest date be preselected.
        Select Case go_RpController.DefaultDates

            Case cEnumB.RpDefaultDates.AllPayDate, cEnumB.RpDefaultDates.NewestPayDate
                rdoPayDate.Checked = True

            Case cEnumB.RpDefaultDates.Annual
                rdoAnnual.Checked = True

            Case cEnumB.RpDefaultDates.Range
                rdoRange.Checked = True

            Case cEnumB.RpDefaultDates.CurrentMonth
                ' Month(Today) returns 1 through 12, so exactly one month option is checked.
                Select Case Month(Today)
                    Case 1
                        rdoJan.Checked = True
                    Case 2
                        rdoFeb.Checked = True
                    Case 3
                        rdoMar.Checked = True
                    Case 4
                        rdoApr.Checked = True
                    Case 5
                        rdoMay.Checked = True
                    Case 6
                        rdoJun.Checked = True
                    Case 7
                        rdoJul.Checked = True
                    Case 8
                        rdoAug.Checked = True
                    Case 9
                        rdoSep.Checked = True
                    Case 10
                        rdoOct.Checked = True
                    Case 11
                        rdoNov.Checked = True
                    Case 12
                        rdoDec.Checked = True
                End Select

            Case cEnumB.RpDefaultDates.CurrentQuarter
                ' The cases map a result of 0 to the first quarter, so cGen.Quarter is treated as
                ' returning 0 through 3.
                liQuarter = cGen.Quarter(Today)
                Select Case liQuarter
                    Case 0
                        rdo1Q.Checked = True
                    Case 1
                        rdo2Q.Checked = True
                    Case 2
                        rdo3Q.Checked = True
                    Case 3
                        rdo4Q.Checked = True
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' This handler runs both when Range becomes checked and when another option takes over, so the
    ''' pickers are set or reset on every switch.
    ''' </summary>
    Private Sub rdoRange_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoRange.CheckedChanged
        '********************************************************************************
        ' Purpose: Turn off the date range controls according to the radio button state
        '********************************************************************************
        Dim ldDate As Date                      'Default date for control

        ' The range labels and pickers are usable only while the range option is chosen.
        lblStart.Enabled = rdoRange.Checked
        lblEnd.Enabled = rdoRange.Checked
        dtpStart.Enabled = rdoRange.Checked
        dtpEnd.Enabled = rdoRange.Checked

        ' When checked, both pickers start on today's month and day in the program year; for
        ' example, today being 3/15 with program year 2023 gives 3/15/2023. DateSerial rolls 2/29
        ' over to 3/1 in a non-leap program year. When unchecked, both are reset to 1/1/1753, the
        ' earliest value a DateTimePicker accepts.
        If rdoRange.Checked = True Then
            ' Default to today's date
            ldDate = DateSerial(CInt(go_Program.Year), Month(Today), DateAndTime.Day(Today))
            dtpStart.Value = ldDate
            dtpEnd.Value = ldDate
        Else
            ' Reset date ranges
            dtpStart.Value = #1/1/1753#
            dtpEnd.Value = #1/1/1753#
        End If

    End Sub

    ''' <summary>
    ''' Like the range handler, this runs on both checking and unchecking, and it also decides
    ''' whether OK may be pressed.
    ''' </summary>
    Private Sub rdoPayDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoPayDate.CheckedChanged
        '********************************************************************************
        ' Purpose: Turn off the paydate controls according to the radio button state
        '********************************************************************************

        If rdoPayDate.Checked Then
            If cboPaydate.Items.Count > 0 Then
                lblPayDate.Enabled = True
                cboPaydate.Enabled = True
                ' The last item is the newest date, because the load query sorts ascending.
                cboPaydate.SelectedIndex = cboPaydate.Items.Count - 1
                btnOK.Enabled = True
            Else
                lblPayDate.Enabled = False
                cboPaydate.Enabled = False
                cboPaydate.SelectedIndex = -1
                ' With no dates loaded, OK is disabled so btnOK_Click never has to parse an empty
                ' combo text.
                btnOK.Enabled = False
            End If
        Else
            lblPayDate.Enabled = False
            cboPaydate.Enabled = False
            cboPaydate.SelectedIndex = -1
            ' Leaving the pay-date option restores OK, which may have been disabled by an empty
            ' list.
            btnOK.Enabled = True
        End If

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        '********************************************************************************
        ' Purpose: Show help screen.
        '********************************************************************************
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Handles F1 on the form and shows the same topic as the Help button.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As _
                                  System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        '********************************************************************************
        ' Purpose: Show help screen.
        '********************************************************************************
        hlpevent.Handled = True

        ' Handled was set to True above, so the help request is not passed on after this topic is
        ' shown.
        ShowHelp()

    End Sub

    ''' <summary>
    ''' Both help paths open the "RpDates" topic with fMain as the owner.
    ''' </summary>
    Private Sub ShowHelp()
        '********************************************************************************
        ' Purpose: Show help screen.
        '********************************************************************************
        cGenB.ShowHelpTopic(fMain, "RpDates")
    End Sub

End Class
