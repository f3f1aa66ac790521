' Lets a user enter or correct one employee's daily punch-in and punch-out times over a run of
' consecutive days, stepping through the employee list passed to the constructor. Fill loads each
' day's entry-mode-60 record from the aTm table into one grid row, keeping the record Id and a
' status code in two hidden columns. grd_EditComplete checks the typed times, works out the hours
' and writes the status code that Save later reads. Save uses that code to decide whether each row
' is inserted, updated, marked for deletion, skipped or counted as an error. Moving between
' employees calls Save first, and changing the date prompts to save when mb_IsDirty is set.
Option Strict On
Option Explicit On 

Imports System.Data.OleDb
Imports RenbeTix.Support

Public Class frmTmModeF

    ''' <summary>
    ''' Set by grd_DataChanged and cleared after Fill or after a Save the user lets proceed;
    ''' dtp_ValueChanged uses it to decide whether to prompt before reloading.
    ''' </summary>
    Private mb_IsDirty As Boolean
    ''' <summary>
    ''' Position of the shown employee in mo_EmAL; the arrow buttons keep it between 0 and Count -
    ''' 1.
    ''' </summary>
    Private mi_EmIndex As Integer
    ''' <summary>
    ''' Id of the shown employee, taken from the list item in Fill and used both in the query and
    ''' when Save creates new records.
    ''' </summary>
    Private mi_IdEm As Integer
    ''' <summary>
    ''' First day of the window; grid row i stands for md_StartDate plus i days in both Fill and
    ''' Save, so the two read dates the same way.
    ''' </summary>
    Private md_StartDate As Date
    ''' <summary>
    ''' Every item is cast to cListItem, and the list must hold at least one item since Fill reads
    ''' index 0 straight away.
    ''' </summary>
    Private mo_EmAL As ArrayList

    ''' <summary>
    ''' Number of days and grid rows, from the company setting with 5 as the default; only the
    ''' visible rows are capped, not this count.
    ''' </summary>
    Private mi_DayLines As Integer

    ''' <summary>
    ''' Decides how times are typed, validated and shown in the Punch In and Punch Out cells; read
    ''' once in the constructor.
    ''' </summary>
    Private me_ClockOption As TGeneral.ppTmClockOption
    ''' <summary>
    ''' Passed to TGeneral.HoursFromTimes when the hours for a row are worked out.
    ''' </summary>
    Private me_RoundOption As TGeneral.ppTmRoundOption

    ''' <summary>
    ''' Takes the employee list and sets up grid size, columns and clock options from company
    ''' settings; no records are loaded here, the first Fill comes from the date picker change in
    ''' Load.
    ''' </summary>
    Public Sub New(ByVal ao_EmAL As ArrayList)
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mo_EmAL = ao_EmAL

        ' Properties 
        mi_DayLines = CInt(go_Company.GetSetting("Timesheet", "Type-1 Days Displayed", "5"))
        ' More than 20 days still gives that many rows, but only 20 are visible at once.
        If mi_DayLines > 20 Then
            grd.RowsVisible = 20
        Else
            grd.RowsVisible = mi_DayLines
        End If

        ' The size of the grd is set by RowsVisible
        ' Need to also multiply the size of the grid to get
        ' the form size
        grd.Height = grd.RowsVisible * 16 + 22
        ' At 16 pixels a row plus 22, 5 rows give a grid 102 high and a form 130 + 102 = 232 high;
        ' fewer than 5 rows fall below 102 and take the fixed height of 248.
        If grd.Height < (80 + 22) Then
            Me.Height = 248
        Else
            Me.Height = 130 + grd.Height
        End If

        ' Columns 3 and 4 have zero width: they hold the record Id (0 for a day with no record)
        ' and the status code that Save reads back.
        grd.Clear()
        grd.Column(0).Width = 60
        grd.Column(0).Text = "Status"
        grd.Column(1).Width = 100
        grd.Column(1).Text = "Date"
        grd.Column(2).Width = 100
        grd.Column(2).Text = "Day"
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

        ' The stored setting is a number held as text, defaulting to 1, converted straight to the
        ' enum.
        me_ClockOption = CType(go_Company.GetSetting("Timesheet", _
            "Type-1 Clock Option", _
            CStr(1)), _
            TGeneral.ppTmClockOption)

        me_RoundOption = CType(go_Company.GetSetting("Timesheet", _
            "Type-1 Round Option", _
            CStr(1)), _
            TGeneral.ppTmRoundOption)

        'Make the back colour transparent
        Dim ob_BmpL As New System.Drawing.Bitmap(btnLeft.Image)
        ' White pixels in the arrow images are made transparent, and the edited copies replace the
        ' original images on the buttons.
        ob_BmpL.MakeTransparent(Color.White)
        btnLeft.Image = ob_BmpL
        Dim ob_BmpR As New System.Drawing.Bitmap(btnRight.Image)
        ob_BmpR.MakeTransparent(Color.White)
        btnRight.Image = ob_BmpR

        ' Fill sets the row count again after clearing the grid.
        grd.Rows = mi_DayLines
        mb_IsDirty = False
    End Sub

#Region " Events and Control Manipulation "

    Private Sub frmTmModeF_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs however the form is closed, so the shared form stack is popped on every close path.
        go_FormStack.Pop()
    End Sub

    Private Sub frmTmModeF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mb_IsDirty = False
        mi_EmIndex = 0
        ' Starting mi_DayLines - 1 days back makes the window end today, e.g. with 5 days it
        ' starts four days ago. When this differs from the picker's current value it raises
        ' ValueChanged, which loads the grid.
        dtp.Value = Today.AddDays(-(mi_DayLines - 1))
    End Sub

    ''' <summary>
    ''' Rebuilds the grid for the current employee and window with one query per day, then updates
    ''' the navigation buttons and the position label.
    ''' </summary>
    Private Sub Fill()
        ' Read the data from the TM table and display in the grid
        ' Run the reader with each row.

        Dim lo_Cmd As OleDbCommand
        Dim lo_Reader As OleDbDataReader
        Dim lo_Em As cListItem
        Dim li_Idx As Integer
        Dim ld_TheDate As Date
        Dim ld_StartDate As Date
        Dim ld_EndDate As Date
        ' Only element 1 is set; the whole array is passed to TGeneral.StatusAsString to get the
        ' status text.
        Dim lo_Status(1) As cEnum.Status

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Create a command
        lo_Cmd = New OleDbCommand
        ' One command serves every day, with its text and parameters reset on each pass.
        lo_Cmd.Connection = go_Company.Connection

        ' Get the Employee Name
        lo_Em = CType(mo_EmAL(mi_EmIndex), cListItem)
        txtEmployee.Text = lo_Em.Display
        mi_IdEm = lo_Em.Id

        grd.Clear()
        grd.Rows = mi_DayLines
        For li_Idx = 0 To mi_DayLines - 1
            ' Get the Date that this row represents
            ld_TheDate = md_StartDate.AddDays(li_Idx)
            With ld_TheDate
                ' The bounds cover the whole calendar day, 00:00:00 to 23:59:59, so any time part
                ' in md_StartDate from the date picker is dropped.
                ld_StartDate = New Date(.Year, .Month, .Day, 0, 0, 0)
                ld_EndDate = New Date(.Year, .Month, .Day, 23, 59, 59)
            End With
            lo_Cmd.CommandText = _
                "SELECT * FROM aTm WHERE EntryMode = 60" & _
                " AND IdEm = ?" & _
                " AND PunchIn BETWEEN ? AND ?"
            ' OleDb matches parameters to the ? marks by position, not by name, so they must be
            ' added in the order IdEm, start, end.
            lo_Cmd.Parameters.Clear()
            lo_Cmd.Parameters.Add("@IdEm", OleDbType.Integer).Value = mi_IdEm
            lo_Cmd.Parameters.Add("@StartDate", OleDbType.Date).Value = ld_StartDate
            lo_Cmd.Parameters.Add("@EndDate", OleDbType.Date).Value = ld_EndDate
            lo_Reader = lo_Cmd.ExecuteReader
            ' No record for the day: the row gets Id 0, blank times and editable cells, so Save
            ' inserts it only if hours are entered later.
            If Not lo_Reader.HasRows Then
                ' Display Default Data for this Day
                lo_Status(1) = cEnum.Status.ToInsert
                grd.Row(li_Idx).Cell(1).Text = Format(ld_TheDate, go_Company.DateFormat)
                grd.Row(li_Idx).Cell(2).Text = ld_TheDate.DayOfWeek.ToString
                grd.Row(li_Idx).Cell(3).Text = "0"
                grd.Row(li_Idx).Cell(4).Text = CStr(0)
                grd.Row(li_Idx).Cell(5).ForeColor = SystemColors.ControlText
                grd.Row(li_Idx).Cell(5).EditStatus = cEnumB.EditStatus.TimeEditable
                grd.Row(li_Idx).Cell(5).Text = ""
                grd.Row(li_Idx).Cell(6).ForeColor = SystemColors.ControlText
                grd.Row(li_Idx).Cell(6).EditStatus = cEnumB.EditStatus.TimeEditable
                grd.Row(li_Idx).Cell(6).Text = ""
                grd.Row(li_Idx).Cell(7).ForeColor = SystemColors.ControlText
                grd.Row(li_Idx).Cell(7).Text = ""
            Else
                ' Only the first matching record is read; any others for the same day are not
                ' shown.
                lo_Reader.Read()
                grd.Row(li_Idx).Cell(1).Text = Format(ld_TheDate, go_Company.DateFormat)
                grd.Row(li_Idx).Cell(2).Text = ld_TheDate.DayOfWeek.ToString
                grd.Row(li_Idx).Cell(3).Text = CStr(lo_Reader("Id"))
                ' A stored status of Valid leaves the times editable; any other stored status is
                ' shown as holidays, greyed and locked.
                If CInt(lo_Reader("Status")) = cEnum.Status.Valid Then
                    lo_Status(1) = cEnum.Status.Valid
                    grd.Row(li_Idx).Cell(4).Text = CStr(cEnum.Status.Valid)
                    grd.Row(li_Idx).Cell(5).ForeColor = SystemColors.ControlText
                    grd.Row(li_Idx).Cell(5).EditStatus = cEnumB.EditStatus.TimeEditable
                    grd.Row(li_Idx).Cell(6).ForeColor = SystemColors.ControlText
                    grd.Row(li_Idx).Cell(6).EditStatus = cEnumB.EditStatus.TimeEditable
                Else
                    lo_Status(1) = cEnum.Status.Holidays
                    grd.Row(li_Idx).Cell(4).Text = CStr(cEnum.Status.Holidays)
                    grd.Row(li_Idx).Cell(5).ForeColor = Color.Gray
                    grd.Row(li_Idx).Cell(5).EditStatus = cEnumB.EditStatus.NotEditable
                    grd.Row(li_Idx).Cell(6).ForeColor = Color.Gray
                    grd.Row(li_Idx).Cell(6).EditStatus = cEnumB.EditStatus.NotEditable
                End If
                ' Stored punch times are shown in the clock option's format, the same one
                ' grd_EditComplete writes after an edit.
                grd.Row(li_Idx).Cell(5).Text = TGeneral.FormatFromDate(CDate(lo_Reader("PunchIn")), me_ClockOption)
                grd.Row(li_Idx).Cell(6).Text = TGeneral.FormatFromDate(CDate(lo_Reader("PunchOut")), me_ClockOption)
                grd.Row(li_Idx).Cell(7).Text = _
                    Format(lo_Reader("Hours"), "0.00####")
            End If
            ' Close the data reader, or you end up loosing the connection
            lo_Reader.Close()
            ' Get the Validity Status as to whether to Update, insert etc
            grd.Row(li_Idx).Cell(0).Text = TGeneral.StatusAsString(lo_Status)
        Next
        grd.Refresh()

        ' Left is off at the first employee, Right and Save-and-Next at the last; e.g. index 2 of
        ' 10 items enables all three and the label reads "3 of 10".
        If mi_EmIndex = 0 Then
            btnLeft.Enabled = False
        Else
            btnLeft.Enabled = True
        End If
        If mi_EmIndex >= mo_EmAL.Count - 1 Then
            btnRight.Enabled = False
            btnSaveNext.Enabled = False
        Else
            btnRight.Enabled = True
            btnSaveNext.Enabled = True
        End If
        lblIndex.Text = (mi_EmIndex + 1).ToString & " of " & mo_EmAL.Count.ToString

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Cleared last so a freshly loaded window counts as unchanged.
        mb_IsDirty = False
    End Sub

    ''' <summary>
    ''' Reloads the grid for the new start date. With unsaved edits, answering No leaves the grid
    ''' rows and md_StartDate as they were; answering Yes reloads only if Save returns True.
    ''' </summary>
    Private Sub dtp_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp.ValueChanged
        ' Something Changed so Fill again

        Dim lb_Continue As Boolean

        lb_Continue = True
        If mb_IsDirty AndAlso _
            MessageBox.Show("Do you want to save the current data?", _
                "Save Current Data", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
            lb_Continue = False
        ElseIf mb_IsDirty Then
            lb_Continue = Save()
        End If

        If lb_Continue Then
            md_StartDate = dtp.Value
            Fill()
            grd.EnterAtBottom = False
            grd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Saves before moving, and stays on the current employee if Save returns False. The button is
    ''' disabled at index 0, so the clamp with a beep only guards that edge.
    ''' </summary>
    Private Sub btnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        ' Move to the previous Employee.

        If Save() Then
            mi_EmIndex -= 1
            If mi_EmIndex < 0 Then
                mi_EmIndex = 0
                Beep()
            End If
            Fill()
            grd.EnterAtBottom = False
            grd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Handles both Right and Save-and-Next, which act the same; at the last employee the index
    ''' stays at Count - 1 with a beep.
    ''' </summary>
    Private Sub btnRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight.Click, btnSaveNext.Click
        ' Move to the next Employee.

        If Save() Then
            mi_EmIndex += 1
            If mi_EmIndex > mo_EmAL.Count - 1 Then
                mi_EmIndex = CInt(mo_EmAL.Count - 1)
                Beep()
            End If
            Fill()
            grd.EnterAtBottom = False
            grd.Focus()
        End If
    End Sub

    Private Sub btnSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click
        ' Closes only when Save returns True.
        If Save() Then
            Me.Close()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closes without saving or asking, even when there are unsaved edits.
        Me.Close()
    End Sub
#End Region

    ''' <summary>
    ''' Walks every grid row, checks its status code and hours text, then inserts, updates or marks
    ''' for deletion the matching clsTm record. Failing rows are counted, and the user chooses to
    ''' stop and fix them (False) or go on without them (True).
    ''' </summary>
    Private Function Save() As Boolean
        ' Return True when saved OK, or the user chooses not to save the data.

        Dim lb_IsValid As Boolean
        Dim lb_Continue As Boolean
        Dim ld_Hours As Decimal
        Dim ld_ActiveMinutes As Decimal
        Dim ld_CurrDate As Date
        Dim li_Idx As Integer
        Dim li_Id As Integer
        Dim lo_Tm As clsTm
        Dim ls_Msg As String
        Dim li_ErrCount As Integer

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        li_ErrCount = 0
        For li_Idx = 0 To grd.Rows - 1
            ld_CurrDate = md_StartDate.AddDays(li_Idx)
            ' Make validity check.
            li_Id = CInt(grd.Row(li_Idx).Cell(3).Text)
            ' A row flagged Error by grd_EditComplete fails outright, whatever its hours show.
            If CInt(grd.Row(li_Idx).Cell(4).Text) = cEnum.Status.Error Then
                lb_IsValid = False
            Else
                ' Hours text: blank counts as 0, and a number up to 24 passes, e.g. "7.50" gives
                ' 7.5; "25" or non-numeric text fails.
                ls_Msg = grd.Row(li_Idx).Cell(7).Text
                If ls_Msg.Length = 0 Then
                    ld_Hours = 0
                    lb_IsValid = True
                ElseIf IsNumeric(ls_Msg) Then
                    ld_Hours = CType(ls_Msg, Decimal)
                    If ld_Hours > 24 Then
                        lb_IsValid = False
                    Else
                        lb_IsValid = True
                    End If
                Else
                    lb_IsValid = False
                End If
            End If
            If lb_IsValid Then
                If li_Id = 0 Then
                    ' Must be a New Row
                    ' Do not save if zero hours
                    If ld_Hours <> 0 Then
                        ' A new record in entry mode F for the current employee; days with zero
                        ' hours are never inserted.
                        lo_Tm = New clsTm(mi_IdEm, TGeneral.ppTmMode.F_Mode)
                        ' PunchIn
                        ls_Msg = grd.Row(li_Idx).Cell(5).Text
                        ' The typed time goes to minutes and back to an hours-minutes-seconds
                        ' string whose two-digit fields are cut out by position, e.g. a string
                        ' like 08:30:00 gives 8, 30 and 0, set on this row's date.
                        ld_ActiveMinutes = TGeneral.TimeAsMinutes(ls_Msg, me_ClockOption)
                        ls_Msg = TGeneral.FormatFromMinutes(ld_ActiveMinutes, TGeneral.ppTmClockOption.HoursMinutesSeconds)
                        lo_Tm.PunchIn = New Date(ld_CurrDate.Year, _
                            ld_CurrDate.Month, _
                            ld_CurrDate.Day, _
                            CInt(ls_Msg.Substring(0, 2)), _
                            CInt(ls_Msg.Substring(3, 2)), _
                            CInt(ls_Msg.Substring(6, 2)))
                        ' PunchOut
                        ls_Msg = grd.Row(li_Idx).Cell(6).Text
                        ld_ActiveMinutes = TGeneral.TimeAsMinutes(ls_Msg, me_ClockOption)
                        ls_Msg = TGeneral.FormatFromMinutes(ld_ActiveMinutes, TGeneral.ppTmClockOption.HoursMinutesSeconds)
                        lo_Tm.PunchOut = New Date(ld_CurrDate.Year, _
                            ld_CurrDate.Month, _
                            ld_CurrDate.Day, _
                            CInt(ls_Msg.Substring(0, 2)), _
                            CInt(ls_Msg.Substring(3, 2)), _
                            CInt(ls_Msg.Substring(6, 2)))
                        lo_Tm.Hours = ld_Hours
                        lo_Tm.Save()
                        ' The new Id goes back into the hidden column so a later Save updates this
                        ' record instead of inserting another.
                        grd.Row(li_Idx).Cell(3).Text = CStr(lo_Tm.Id)

                    End If
                ElseIf CInt(grd.Row(li_Idx).Cell(4).Text) <> cEnum.Status.ToInsert Then
                    ' A stored record left with a punch-in alone (ToInsert) is left out and kept.
                    lo_Tm = New clsTm(li_Id)
                    ' A stored record whose hours are now zero or blank is marked ToDelete and
                    ' saved with that status.
                    If ld_Hours = 0 Then
                        lo_Tm.Status = cEnum.Status.ToDelete
                    Else
                        ' PunchIn
                        ls_Msg = grd.Row(li_Idx).Cell(5).Text
                        ld_ActiveMinutes = TGeneral.TimeAsMinutes(ls_Msg, me_ClockOption)
                        ls_Msg = TGeneral.FormatFromMinutes(ld_ActiveMinutes, TGeneral.ppTmClockOption.HoursMinutesSeconds)
                        lo_Tm.PunchIn = New Date(ld_CurrDate.Year, _
                            ld_CurrDate.Month, _
                            ld_CurrDate.Day, _
                            CInt(ls_Msg.Substring(0, 2)), _
                            CInt(ls_Msg.Substring(3, 2)), _
                            CInt(ls_Msg.Substring(6, 2)))
                        ' PunchOut
                        ls_Msg = grd.Row(li_Idx).Cell(6).Text
                        ld_ActiveMinutes = TGeneral.TimeAsMinutes(ls_Msg, me_ClockOption)
                        ls_Msg = TGeneral.FormatFromMinutes(ld_ActiveMinutes, TGeneral.ppTmClockOption.HoursMinutesSeconds)
                        lo_Tm.PunchOut = New Date(ld_CurrDate.Year, _
                            ld_CurrDate.Month, _
                            ld_CurrDate.Day, _
                            CInt(ls_Msg.Substring(0, 2)), _
                            CInt(ls_Msg.Substring(3, 2)), _
                            CInt(ls_Msg.Substring(6, 2)))
                        lo_Tm.Hours = ld_Hours
                    End If
                    lo_Tm.Save()
                    grd.Row(li_Idx).Cell(3).Text = CStr(lo_Tm.Id)
                End If
            Else
                ' Invalid rows are not written; the count drives the message below.
                li_ErrCount += 1
            End If
        Next

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        If li_ErrCount > 0 Then
            ls_Msg = "Not all of the data was saved!  "
            If li_ErrCount > 1 Then
                ls_Msg &= CStr(li_ErrCount) & " dates had invalid data.  "
            Else
                ls_Msg &= "One date had invalid data.  "
            End If
            ls_Msg &= "Do you want to stop and fix the data?"
            ' Yes keeps mb_IsDirty set and returns False, so the caller neither moves nor closes;
            ' No clears it, and the invalid rows stay unsaved.
            If MessageBox.Show(ls_Msg, _
                "Invalid Data", _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Warning) _
                    = DialogResult.Yes Then
                lb_Continue = False
            Else
                mb_IsDirty = False
                lb_Continue = True
            End If
        Else
            ' Everything saved OK
            mb_IsDirty = False
            lb_Continue = True
        End If
        Return lb_Continue
    End Function

    ''' <summary>
    ''' Runs after a cell edit: checks both times in the row, rewrites valid ones in the clock
    ''' format, turns bad ones red, computes hours when both are valid and stores a status code in
    ''' column 4 for Save.
    ''' </summary>
    Private Sub grd_EditComplete(ByVal Row As Integer, ByVal Column As Integer) Handles grd.EditComplete
        ' Validate the Punch In and Out times and work out the Hours
        Dim lb_StartTimeValid As Boolean
        Dim lb_EndTimeValid As Boolean
        Dim ld_StartMinutes As Decimal
        Dim ld_EndMinutes As Decimal
        Dim ls_Val As String
        Dim ls_EndVal As String
        Dim lo_Status(1) As cEnum.Status

        ls_Val = grd.Row(Row).Cell(5).Text.Trim()
        ' An empty time fails this test too, so a blank cell also turns red.
        If ls_Val.Length > 0 AndAlso _
            TGeneral.TimeIsValid(ls_Val, me_ClockOption) Then
            lb_StartTimeValid = True
            ld_StartMinutes = TGeneral.TimeAsMinutes(ls_Val, me_ClockOption)
            grd.Row(Row).Cell(5).ForeColor = SystemColors.ControlText
            grd.Row(Row).Cell(5).Text = TGeneral.FormatFromMinutes(ld_StartMinutes, me_ClockOption)
        Else
            grd.Row(Row).Cell(5).ForeColor = Color.Red
            lb_StartTimeValid = False
        End If
        ls_EndVal = grd.Row(Row).Cell(6).Text.Trim()
        If ls_EndVal.Length > 0 AndAlso _
            TGeneral.TimeIsValid(ls_EndVal, me_ClockOption) Then
            lb_EndTimeValid = True
            ld_EndMinutes = TGeneral.TimeAsMinutes(ls_EndVal, me_ClockOption)
            grd.Row(Row).Cell(6).ForeColor = SystemColors.ControlText
            grd.Row(Row).Cell(6).Text = TGeneral.FormatFromMinutes(ld_EndMinutes, me_ClockOption)
        Else
            grd.Row(Row).Cell(6).ForeColor = Color.Red
            lb_EndTimeValid = False
        End If

        ' Both valid: hours come from TGeneral.HoursFromTimes with the round option and are shown
        ' to two decimals.
        If lb_StartTimeValid And lb_EndTimeValid Then
            lo_Status(1) = cEnum.Status.Valid
            grd.Row(Row).Cell(7).Text = _
                Format(TGeneral.HoursFromTimes(ld_StartMinutes, ld_EndMinutes, me_ClockOption, me_RoundOption), "0.00")
        ElseIf ls_Val.Length = 0 And ls_EndVal.Length = 0 Then
            ' Both blank: status Zero and no hours, which Save reads as 0 hours, so a new day is
            ' not inserted and a stored record is marked for deletion.
            lo_Status(1) = cEnum.Status.Zero
            grd.Row(Row).Cell(7).Text = ""
        Else
            ' One of the cells is not filled in.  
            ' Hide the Hours
            If Column = 5 Then
                ' Editing Punch In with a valid time and no Punch Out yet gives ToInsert rather
                ' than Error; with blank hours, a new row of this kind is not inserted by Save.
                If lb_StartTimeValid And ls_EndVal.Length = 0 Then
                    lo_Status(1) = cEnum.Status.ToInsert
                    grd.Row(Row).Cell(7).Text = ""
                Else
                    lo_Status(1) = cEnum.Status.Error
                    grd.Row(Row).Cell(7).Text = ""
                End If
            ElseIf Column = 6 Then
                ' After a Punch Out edit, any pair that is neither both valid nor both blank is an
                ' Error.
                lo_Status(1) = cEnum.Status.Error
                grd.Row(Row).Cell(7).Text = ""
            End If
        End If
        ' Column 4 carries the code to Save, and column 0 shows its text, in red when that text is
        ' ERROR.
        grd.Row(Row).Cell(4).Text = CStr(lo_Status(1))
        grd.Row(Row).Cell(0).Text = TGeneral.StatusAsString(lo_Status)

        If grd.Row(Row).Cell(0).Text = "ERROR" Then
            grd.Row(Row).Cell(0).ForeColor = Color.Red
        Else
            grd.Row(Row).Cell(0).ForeColor = SystemColors.ControlText
        End If
        grd.Refresh()

    End Sub

    ''' <summary>
    ''' Marks unsaved edits for dtp_ValueChanged to check.
    ''' </summary>
    Private Sub grd_DataChanged() Handles grd.DataChanged
        ' Something in the grid has changed
        mb_IsDirty = True
    End Sub

#Region "Help"
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Call Help topic
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Handled is set so the help request goes no further than this form's own topic.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Shared by the Help button and the F1 request so both open the same topic.
    ''' </summary>
    Private Sub ShowHelp()
        ' Show this form's help topic

        cGenB.ShowHelpTopic(fMain, "Tm_ModeF")

    End Sub
#End Region

End Class
