' Daily timesheet entry form that shows one grid row per employee in the list given to the
' constructor, with the punch-in, punch-out and hours of that employee's entry-mode-20 record for
' the date in the picker. Load sets up the columns and reads the clock and rounding options, then
' calls Fill. Changing the date calls Fill again, and EditComplete checks a row's times and works
' out its hours and status. Save walks every row and creates or updates clsTm records. Hidden
' columns 1, 3 and 4 hold the employee id, the record id (0 when there is none) and the numeric
' status, and Save reads them back. mb_DoFill holds Fill back until Load is ready, and mb_IsDirty
' tracks unsaved edits.
Option Strict On
Option Explicit On 

Imports RenbeTix.TGeneral
Imports RenbeTix.Support
Imports System.Data.OleDb

Public Class frmTmModeB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps the reference to the caller's ArrayList. Fill reads each item as a cListItem and uses
    ''' its Id and Display.
    ''' </summary>
    Public Sub New(ByVal ao_EmAL As ArrayList)
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        mo_EmAL = ao_EmAL

    End Sub

#Region " Private Variables "

    ''' <summary>
    ''' Set by the grid's DataChanged event and cleared by Fill and by a successful Save. Closing
    ''' asks about saving only while this is True.
    ''' </summary>
    Private mb_IsDirty As Boolean = False
    ''' <summary>
    ''' Stays False until Load has configured the grid, so Fill returns at once if it is triggered
    ''' earlier.
    ''' </summary>
    Private mb_DoFill As Boolean
    ''' <summary>
    ''' Both options are read once in Load and passed to every time parse, format and hours
    ''' calculation, so grid text depends on them.
    ''' </summary>
    Private me_ClockOption As ppTmClockOption
    Private me_RoundOption As ppTmRoundOption
    Private mo_EmAL As ArrayList

#End Region

#Region " Form Events "

    Private Sub frmTmModeB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mb_DoFill = False

        grd.Clear()

        '-- Set up the grid columns
        grd.Column(0).Width = 60
        grd.Column(0).Text = "Status"
        grd.Column(1).Width = 0
        grd.Column(2).Width = 200
        grd.Column(2).Text = "Name"
        grd.Column(3).Width = 0
        grd.Column(4).Width = 0
        grd.Column(5).Width = 60
        grd.Column(5).Alignment = ContentAlignment.MiddleRight
        grd.Column(5).Text = "Punch In"
        grd.Column(6).Width = 60
        grd.Column(6).Alignment = ContentAlignment.MiddleRight
        grd.Column(6).Text = "Punch Out"
        grd.Column(7).Width = 60
        grd.Column(7).Alignment = ContentAlignment.MiddleRight
        grd.Column(7).Text = "Hours"
        grd.ColumnCalc()

        ' The setting string is converted straight to the enum, so the stored value must be a
        ' valid member number.
        me_ClockOption = CType(CType(go_Company.GetSetting("Timesheet", "Type-1 Clock Option", "1"), ppTmClockOption), ppTmClockOption)
        me_RoundOption = CType(CType(go_Company.GetSetting("Timesheet", "Type-1 Round Option", "1"), ppTmRoundOption), ppTmRoundOption)

        Dim ob2 As Bitmap

        ' Copies the button image into a new Bitmap so its white pixels can be made transparent
        ' before it is assigned back.
        ob2 = New Bitmap(btnLeft.Image)
        ob2.MakeTransparent(Color.White)
        btnLeft.Image = ob2

        ob2 = New Bitmap(btnRight.Image)
        ob2.MakeTransparent(Color.White)
        btnRight.Image = ob2

        ' Setting the value can raise ValueChanged, but Fill exits early because mb_DoFill is
        ' still False. The grid is filled once, by the explicit call below.
        dtp.Value = Now()

        mb_DoFill = True
        Fill()

        ' Sends a Tab key to move focus on from the first control after loading.
        SendKeys.Send("{TAB}")

        mb_IsDirty = False
    End Sub

    ''' <summary>
    ''' Picking a date in the picker reloads the grid without calling Save. The arrow and Save &amp;
    ''' Next buttons call Save before they change the date.
    ''' </summary>
    Private Sub dtp_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp.ValueChanged
        txtDayOfWeek.Text = dtp.Value.DayOfWeek.ToString

        Fill()

        mb_IsDirty = False
    End Sub

    ''' <summary>
    ''' Yes saves and keeps the form open if Save returns False. Cancel keeps it open, and No closes
    ''' it without saving.
    ''' </summary>
    Private Sub frmTmModeB_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If mb_IsDirty Then
            Dim lo_Res As DialogResult = MessageBox.Show("Do you want to save the changes?", "Timesheet Data", _
             MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            e.Cancel = False

            If lo_Res = DialogResult.No Then
                e.Cancel = False
            ElseIf lo_Res = DialogResult.Yes Then
                If Not Save() Then
                    e.Cancel = True
                End If
            ElseIf lo_Res = DialogResult.Cancel Then
                e.Cancel = True
            End If
        End If
    End Sub

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Rebuilds every row from the database. With no record, the row gets record id 0, NoData
    ''' status and empty editable times. A Complete record is editable. Any other status is shown
    ''' grey and locked.
    ''' </summary>
    Private Sub Fill()
        Dim lo_Cmd As New OleDbCommand
        Dim lo_Dr As OleDbDataReader
        Dim ld_Min As Date
        Dim ld_Max As Date
        ' Only index 1 is ever set. The whole array goes to StatusAsString to produce the column 0
        ' text.
        Dim la_Status(1) As cEnum.Status
        Dim li_Row As Integer
        Dim lo_Li As cListItem

        If Not mb_DoFill Then Exit Sub

        Cursor.Current = Cursors.WaitCursor

        ' Spans the whole picked day regardless of the picker's time of day. A value at 14:30
        ' gives 00:00:00 through 23:59:59 of the same day, and BETWEEN includes both ends.
        ld_Min = New Date(dtp.Value.Year, dtp.Value.Month, dtp.Value.Day, 0, 0, 0)
        ld_Max = New Date(dtp.Value.Year, dtp.Value.Month, dtp.Value.Day, 23, 59, 59)

        lo_Cmd.Connection = go_Company.Connection

        li_Row = -1
        grd.Clear()
        For Each lo_Li In mo_EmAL
            li_Row += 1

            ' The grid grows one row per employee because the count is not known before the loop.
            grd.Rows = li_Row + 1
            grd.Row(li_Row).Cell(1).Text = lo_Li.Id.ToString
            grd.Row(li_Row).Cell(2).Text = lo_Li.Display

            ' OleDb uses positional ? markers, so the parameters must be added in the order IdEm,
            ' Min, Max. Their names are not used for matching.
            lo_Cmd.CommandText = "SELECT * FROM aTm WHERE EntryMode = 20" & _
             " AND IdEm = ?" & _
             " AND PunchIn BETWEEN ? AND ?"
            lo_Cmd.Parameters.Clear()
            lo_Cmd.Parameters.AddWithValue("@IdEm", lo_Li.Id)
            lo_Cmd.Parameters.AddWithValue("@Min", ld_Min)
            lo_Cmd.Parameters.AddWithValue("@Max", ld_Max)
            lo_Dr = lo_Cmd.ExecuteReader()

            If Not lo_Dr.HasRows Then
                la_Status(1) = cEnum.Status.NoData
                grd.Row(li_Row).Cell(3).Text = "0"
                grd.Row(li_Row).Cell(4).Text = CStr(cEnum.Status.NoData)
                grd.Row(li_Row).Cell(5).ForeColor = SystemColors.ControlText
                grd.Row(li_Row).Cell(5).EditStatus = cEnumB.EditStatus.Editable
                grd.Row(li_Row).Cell(5).Text = ""
                grd.Row(li_Row).Cell(6).ForeColor = SystemColors.ControlText
                grd.Row(li_Row).Cell(6).EditStatus = cEnumB.EditStatus.Editable
                grd.Row(li_Row).Cell(6).Text = ""
                grd.Row(li_Row).Cell(7).ForeColor = SystemColors.ControlText
                grd.Row(li_Row).Cell(7).Text = ""
            Else
                ' Only the first matching record is shown. Any other entry-mode-20 records for
                ' that employee on that day are ignored.
                lo_Dr.Read()
                grd.Row(li_Row).Cell(3).Text = CStr(lo_Dr("Id"))
                If CInt(lo_Dr("Status")) = cEnum.Status.Complete Then
                    la_Status(1) = cEnum.Status.Complete
                    grd.Row(li_Row).Cell(4).Text = CStr(cEnum.Status.Complete)
                    grd.Row(li_Row).Cell(5).ForeColor = SystemColors.ControlText
                    grd.Row(li_Row).Cell(5).EditStatus = cEnumB.EditStatus.Editable
                    grd.Row(li_Row).Cell(6).ForeColor = SystemColors.ControlText
                    grd.Row(li_Row).Cell(6).EditStatus = cEnumB.EditStatus.Editable
                Else
                    la_Status(1) = cEnum.Status.Incomplete
                    grd.Row(li_Row).Cell(4).Text = CStr(cEnum.Status.Incomplete)
                    grd.Row(li_Row).Cell(5).ForeColor = Color.Gray
                    grd.Row(li_Row).Cell(5).EditStatus = cEnumB.EditStatus.NonEditable
                    grd.Row(li_Row).Cell(6).ForeColor = Color.Gray
                    grd.Row(li_Row).Cell(6).EditStatus = cEnumB.EditStatus.NonEditable
                End If
                grd.Row(li_Row).Cell(5).Text = FormatFromDate(CDate(lo_Dr("PunchIn")), me_ClockOption)
                grd.Row(li_Row).Cell(6).Text = FormatFromDate(CDate(lo_Dr("PunchOut")), me_ClockOption)
                ' Shows at least two and at most six decimals. 7.5 shows as "7.50", and 7.3333333
                ' shows as "7.333333".
                grd.Row(li_Row).Cell(7).Text = Format(lo_Dr("Hours"), "0.00####")
            End If
            ' The reader must be closed before the reused command runs again on the same
            ' connection in the next pass.
            lo_Dr.Close()
            grd.Row(li_Row).Cell(0).Text = TGeneral.StatusAsString(la_Status)
        Next

        grd.Refresh()

        Cursor.Current = Cursors.Default

        mb_IsDirty = False
    End Sub

    Private Sub btnSaveClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click
        If Save() Then
            Me.Close()
        End If
    End Sub

    Private Sub btnSaveNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveNext.Click
        If Save() Then
            dtp.Value = dtp.Value.AddDays(1)
            grd.EnterAtBottom = False
            grd.Focus()

        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns False only when invalid rows exist and the user chooses to stop and fix them.
    ''' Callers then stay on the current date.
    ''' </summary>
    Private Function Save() As Boolean
        Dim lb_Ok As Boolean
        Dim lo_Ti As clsTm
        Dim ls_Msg As String
        Dim li_NbrErrors As Integer = 0
        Dim li_Id As Integer
        Dim ld_Min As Decimal
        Dim ld_Tm As Decimal
        Dim li_Row As Integer

        Cursor.Current = Cursors.WaitCursor

        For li_Row = 0 To grd.Rows - 1
            ' Fill always writes either "0" or the record id here, so the conversion succeeds for
            ' rows it built.
            li_Id = CInt(grd.Row(li_Row).Cell(3).Text)

            ' A row that EditComplete marked Invalid counts as an error without its hours being
            ' checked.
            If CInt(grd.Row(li_Row).Cell(4).Text) = cEnum.Status.Invalid Then
                lb_Ok = False
            Else
                ls_Msg = grd.Row(li_Row).Cell(7).Text
                ' An empty hours cell counts as zero and is valid. For a new row, nothing is
                ' written.
                If ls_Msg.Length = 0 Then
                    ld_Min = 0
                    lb_Ok = True
                ElseIf IsNumeric(ls_Msg) Then
                    ld_Min = CDec(ls_Msg)
                    ' "24" is accepted and "25" is rejected.
                    If ld_Min > 24D Then
                        lb_Ok = False
                    Else
                        lb_Ok = True
                    End If
                Else
                    lb_Ok = False
                End If
            End If

            If lb_Ok Then
                If li_Id = 0 Then
                    ' Rows with no record and zero hours are skipped, so blank rows never create
                    ' records.
                    If ld_Min <> 0D Then
                        lo_Ti = New clsTm(CInt(grd.Row(li_Row).Cell(1).Text), ppTmMode.B_Mode)

                        ls_Msg = grd.Row(li_Row).Cell(5).Text
                        ' The grid time is reformatted as hours-minutes-seconds. The Substring
                        ' offsets 0, 3 and 6 read two-digit fields, so "08:15:00" gives 8, 15 and
                        ' 0. This relies on that fixed layout.
                        ld_Tm = TimeAsMinutes(ls_Msg, me_ClockOption)
                        ls_Msg = FormatFromMinutes(ld_Tm, ppTmClockOption.HoursMinutesSeconds)
                        ' The date part comes from the picker and only the time comes from the
                        ' grid.
                        lo_Ti.PunchIn = New Date(dtp.Value.Year, dtp.Value.Month, dtp.Value.Day, CInt(ls_Msg.Substring(0, 2)), CInt(ls_Msg.Substring(3, 2)), CInt(ls_Msg.Substring(6, 2)))

                        ls_Msg = grd.Row(li_Row).Cell(6).Text
                        ld_Tm = TimeAsMinutes(ls_Msg, me_ClockOption)
                        ls_Msg = FormatFromMinutes(ld_Tm, ppTmClockOption.HoursMinutesSeconds)
                        lo_Ti.PunchOut = New Date(dtp.Value.Year, dtp.Value.Month, dtp.Value.Day, CInt(ls_Msg.Substring(0, 2)), CInt(ls_Msg.Substring(3, 2)), CInt(ls_Msg.Substring(6, 2)))

                        lo_Ti.Hours = ld_Min
                        lo_Ti.Save()
                        ' Writing the new id back makes a later Save in the same session update
                        ' this record instead of inserting another.
                        grd.Row(li_Row).Cell(3).Text = CStr(lo_Ti.Id)
                    End If
                Else
                    lo_Ti = New clsTm(li_Id)
                    ' An existing record whose hours were cleared or set to zero is only marked
                    ' Reviewed. Its punches and hours stay as stored.
                    If ld_Min = 0 Then
                        lo_Ti.Status = cEnum.Status.Reviewed
                    Else
                        ls_Msg = grd.Row(li_Row).Cell(5).Text
                        ld_Tm = TimeAsMinutes(ls_Msg, me_ClockOption)
                        ls_Msg = FormatFromMinutes(ld_Tm, ppTmClockOption.HoursMinutesSeconds)
                        lo_Ti.PunchIn = New Date(dtp.Value.Year, dtp.Value.Month, dtp.Value.Day, CInt(ls_Msg.Substring(0, 2)), CInt(ls_Msg.Substring(3, 2)), CInt(ls_Msg.Substring(6, 2)))

                        ls_Msg = grd.Row(li_Row).Cell(6).Text
                        ld_Tm = TimeAsMinutes(ls_Msg, me_ClockOption)
                        ls_Msg = FormatFromMinutes(ld_Tm, ppTmClockOption.HoursMinutesSeconds)
                        lo_Ti.PunchOut = New Date(dtp.Value.Year, dtp.Value.Month, dtp.Value.Day, CInt(ls_Msg.Substring(0, 2)), CInt(ls_Msg.Substring(3, 2)), CInt(ls_Msg.Substring(6, 2)))

                        lo_Ti.Hours = ld_Min
                    End If
                    lo_Ti.Save()
                End If
            Else
                li_NbrErrors += 1
            End If

        Next

        ' Choosing No clears the dirty flag and returns True, so navigation or closing goes ahead
        ' with the invalid rows unsaved.
        If li_NbrErrors > 0 Then
            ls_Msg = "Not all of the data was saved!  "
            If li_NbrErrors > 1 Then
                ls_Msg &= li_NbrErrors & " employees had invalid data.  "
            Else
                ls_Msg &= "One employee had invalid data.  "
            End If
            ls_Msg &= "Do you want to stop and fix the data?"
            If MessageBox.Show(ls_Msg, "Invalid Data", MessageBoxButtons.YesNo, _
             MessageBoxIcon.Warning) = DialogResult.Yes Then
                Save = False
            Else
                mb_IsDirty = False
                Save = True
            End If
        Else
            mb_IsDirty = False
            Save = True
        End If
    End Function

    ''' <summary>
    ''' Runs after a cell edit. It checks both punch cells of the row, rewrites valid ones in the
    ''' configured clock format and turns invalid or empty ones red.
    ''' </summary>
    Private Sub grd_EditComplete(ByVal Row As Integer, ByVal Column As Integer) Handles grd.EditComplete
        Dim lb_Min1 As Boolean
        Dim lb_Min2 As Boolean
        Dim ld_Min1 As Decimal
        Dim ld_Min2 As Decimal
        Dim la_Status(1) As cEnum.Status
        Dim ls_Msg As String

        ls_Msg = grd.Row(Row).Cell(5).Text.Trim()
        If ls_Msg.Length > 0 AndAlso TimeIsValid(ls_Msg, me_ClockOption) Then
            lb_Min1 = True
            ld_Min1 = TimeAsMinutes(ls_Msg, me_ClockOption)
            grd.Row(Row).Cell(5).ForeColor = SystemColors.ControlText
            grd.Row(Row).Cell(5).Text = FormatFromMinutes(ld_Min1, me_ClockOption)
        Else
            grd.Row(Row).Cell(5).ForeColor = Color.Red
            lb_Min1 = False
        End If

        ls_Msg = grd.Row(Row).Cell(6).Text.Trim()
        If ls_Msg.Length > 0 AndAlso TimeIsValid(ls_Msg, me_ClockOption) Then
            lb_Min2 = True
            ld_Min2 = TimeAsMinutes(ls_Msg, me_ClockOption)
            grd.Row(Row).Cell(6).ForeColor = SystemColors.ControlText
            grd.Row(Row).Cell(6).Text = FormatFromMinutes(ld_Min2, me_ClockOption)
        Else
            grd.Row(Row).Cell(6).ForeColor = Color.Red
            lb_Min2 = False
        End If

        ' Both times valid gives Complete, with hours from HoursFromTimes using the round option.
        If lb_Min1 And lb_Min2 Then
            la_Status(1) = cEnum.Status.Complete
            grd.Row(Row).Cell(7).Text = Format(HoursFromTimes(ld_Min1, ld_Min2, me_ClockOption, me_RoundOption), "0.00")
        ElseIf grd.Row(Row).Cell(5).Text.Length = 0 And grd.Row(Row).Cell(6).Text.Length = 0 Then
            la_Status(1) = cEnum.Status.Blank
            grd.Row(Row).Cell(7).Text = ""
        Else
            ' While editing punch-in with punch-out still empty, the row is treated as NoData
            ' rather than an error. Any other partial or bad entry becomes Invalid.
            If Column = 5 Then
                If lb_Min1 And grd.Row(Row).Cell(6).Text.Length = 0 Then
                    la_Status(1) = cEnum.Status.NoData
                    grd.Row(Row).Cell(7).Text = ""
                Else
                    la_Status(1) = cEnum.Status.Invalid
                    grd.Row(Row).Cell(7).Text = ""
                End If
            ElseIf Column = 6 Then
                la_Status(1) = cEnum.Status.Invalid
                grd.Row(Row).Cell(7).Text = ""
            End If
        End If

        ' The hidden status is updated so that Save rejects Invalid rows.
        grd.Row(Row).Cell(4).Text = CStr(la_Status(1))
        grd.Row(Row).Cell(0).Text = TGeneral.StatusAsString(la_Status)
        ' Compares against the text StatusAsString returns for an error status.
        If grd.Row(Row).Cell(0).Text = "ERROR" Then
            grd.Row(Row).Cell(0).ForeColor = Color.Red
        Else
            grd.Row(Row).Cell(0).ForeColor = SystemColors.ControlText
        End If

        grd.Refresh()
    End Sub

    ''' <summary>
    ''' Saves before moving back one day. The date change raises ValueChanged, which reloads the
    ''' grid.
    ''' </summary>
    Private Sub btnLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        If Save() Then
            dtp.Value = dtp.Value.AddDays(-1)
            grd.EnterAtBottom = False
            grd.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Same as Save &amp; Next: saves, then moves forward one day.
    ''' </summary>
    Private Sub btnRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRight.Click
        If Save() Then
            dtp.Value = dtp.Value.AddDays(1)
            grd.EnterAtBottom = False
            grd.Focus()

        End If
    End Sub

    Private Sub grd_DataChanged() Handles grd.DataChanged
        mb_IsDirty = True
    End Sub

    ''' <summary>
    ''' Removes the top entry of the shared go_FormStack when this form has closed.
    ''' </summary>
    Private Sub frmTmModeB_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        go_FormStack.Pop()
    End Sub

#Region " Help Support "

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the event handled stops the default help processing, so F1 opens the same topic as
    ''' the Help button.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "Tm_ModeB")
    End Sub

#End Region

#End Region

End Class
