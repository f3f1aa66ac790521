' Shows one day of timesheet entries for a list of employees, with up to two punch-in/punch-out
' pairs per employee, and writes edits back as time records. The caller passes the employees as an
' ArrayList of cListItem. Load builds the grid, reads the clock and rounding settings and calls
' Fill, which queries the aTm table for each employee's C-mode records on the date picker's day.
' Edits pass through grd_EditComplete, which normalizes times, computes hours and stores a status
' for each pair in hidden cells. Save later reads those hidden ids, statuses and hours to add,
' update or delete records. Changing the date reloads the grid, so the day-navigation buttons call
' Save first and move only when it returns True, while mb_IsDirty tracks unsaved edits for the
' closing prompt.
#Region " Option Statements "
Option Strict On
Option Explicit On 
#End Region

#Region " Imports Statements "
Imports N06FORM

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cGenB
Imports TGeneral
Imports System.Data.OleDb
Imports System.ComponentModel
#End Region

''' <summary>
''' The per-employee state lives in each grid row rather than in fields: cell 1 holds the employee
''' id, cells 3 and 8 hold the stored record id of each pair (0 when none), and cells 4 and 9 hold
''' each pair's status as its number in text.
''' </summary>
Public Class frmTmModeC
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The employee list is stored as a reference, not copied, and is walked on every Fill; each
    ''' element must be a cListItem, because Fill casts every entry with CType and any other type
    ''' throws.
    ''' </summary>
    Public Sub New(ByVal ao_EmAL As ArrayList)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        mo_EmAL = ao_EmAL
    End Sub

#End Region

#Region " Code "

#Region " Member Variables "
    ''' <summary>
    ''' Set by grd_DataChanged and cleared after Fill, after a date change and after a Save that
    ''' returns True; the Closing handler prompts only while it is True.
    ''' </summary>
    Private mb_IsDirty As Boolean = False
    ''' <summary>
    ''' Guards Fill: it stays False until Load has set up the grid and read the options, so a
    ''' date-picker change raised during Load runs no query.
    ''' </summary>
    Private mb_DoFill As Boolean

    ''' <summary>
    ''' Both options are read only in Load and then used by every parse, format and hours
    ''' calculation on this form.
    ''' </summary>
    Private me_ClockOption As ppTmClockOption
    Private me_RoundOption As ppTmRoundOption

    ''' <summary>
    ''' Row order in the grid follows the order of this list.
    ''' </summary>
    Private mo_EmAL As ArrayList
#End Region

#Region " Event Handlers "

    Private Sub frmTmModeC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mb_DoFill = False

        ' Zero-width columns are hidden data cells: 1 is the employee id, 3 and 8 are record ids,
        ' 4 and 9 are pair statuses; 5 to 7 and 10 to 12 are the visible punch-in, punch-out and
        ' hours of the first and second pair.
        With Me.grd
            .Clear()
            .Column(0).Width = 58
            .Column(0).Text = "Status"
            .Column(1).Width = 0
            .Column(2).Width = 195
            .Column(2).Text = "Name"
            .Column(3).Width = 0
            .Column(4).Width = 0
            .Column(5).Width = 58
            .Column(5).Alignment = ContentAlignment.MiddleRight
            .Column(5).Text = "Punch In"
            .Column(6).Width = 58
            .Column(6).Alignment = ContentAlignment.MiddleRight
            .Column(6).Text = "Punch Out"
            .Column(7).Width = 58
            .Column(7).Alignment = ContentAlignment.MiddleRight
            .Column(7).Text = "Hours"
            .Column(8).Width = 0
            .Column(9).Width = 0
            .Column(10).Width = 58
            .Column(10).Alignment = ContentAlignment.MiddleRight
            .Column(10).Text = "Punch In"
            .Column(11).Width = 58
            .Column(11).Alignment = ContentAlignment.MiddleRight
            .Column(11).Text = "Punch Out"
            .Column(12).Width = 58
            .Column(12).Alignment = ContentAlignment.MiddleRight
            .Column(12).Text = "Hours"
            .ColumnCalc()
        End With

        ' If no setting is stored, the clock option is the 12-hour clock and rounding two places, as
        ' Setup (frmTmType1_Setup) shows them.
        ' Both options shape every time parsed, shown and totaled on this form.
        Me.me_ClockOption = CType(go_Company.GetSetting("Timesheet", "Type-1 Clock Option", CStr(ppTmClockOption.Hour12)), ppTmClockOption)
        Me.me_RoundOption = CType(go_Company.GetSetting("Timesheet", "Type-1 Round Option", CStr(ppTmRoundOption.TwoPlaces)), ppTmRoundOption)

        ' Arrow Buttons
        Dim lo_Bm As Bitmap
        ' Each arrow image is copied into a new Bitmap with white made transparent, and the copy
        ' replaces the button image.
        lo_Bm = New Bitmap(Me.btnLeft.Image)
        lo_Bm.MakeTransparent(Color.White)
        Me.btnLeft.Image = lo_Bm
        lo_Bm = New Bitmap(Me.btnRight.Image)
        lo_Bm.MakeTransparent(Color.White)
        Me.btnRight.Image = lo_Bm

        ' Filling is still switched off here, so any ValueChanged raised by this assignment
        ' returns from Fill without a query.
        Me.dtp.Value = Now

        ' Filling is enabled only now, and the explicit call loads the grid whether or not setting
        ' the picker raised ValueChanged.
        mb_DoFill = True
        Call Fill()

        ' Force an update on the data
        SendKeys.Send("{TAB}")

        mb_IsDirty = False
    End Sub

    ''' <summary>
    ''' Any date change, whether from the picker itself or from the arrow and Save &amp; Next
    ''' buttons, reloads the grid for the new day and resets the dirty flag, so edits not yet saved
    ''' are replaced by what is stored; the buttons therefore call Save before they move the date.
    ''' </summary>
    Private Sub dtp_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles dtp.ValueChanged
        Me.txtDayOfWeek.Text = Me.dtp.Value.DayOfWeek.ToString()
        Call Fill()
        Me.mb_IsDirty = False

    End Sub

    ''' <summary>
    ''' The user is prompted only when the form is dirty. Yes saves and keeps the form open if Save
    ''' returns False, which happens when the user chose to stop and fix invalid data; No closes
    ''' without saving; Cancel keeps the form open.
    ''' </summary>
    Private Sub frmTmModeB_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim ls_Msg As String
        Dim lo_Answer As DialogResult

        If Me.mb_IsDirty Then
            lo_Answer = MessageBox.Show("Do you want to save the changes?", _
                                        "Timesheet Data", _
                                        MessageBoxButtons.YesNoCancel, _
                                        MessageBoxIcon.Question)
            ' Closing goes ahead unless one of the branches below cancels it.
            e.Cancel = False
            If lo_Answer = DialogResult.No Then
                e.Cancel = False
            ElseIf lo_Answer = DialogResult.Yes Then
                If Save() = False Then
                    e.Cancel = True
                End If
            ElseIf lo_Answer = DialogResult.Cancel Then
                e.Cancel = True
            End If
        End If


    End Sub

#End Region

#Region " Data Portal Procedures "

    ''' <summary>
    ''' Rebuilds the grid from the database with one row per employee; each row is first reset to
    ''' two empty, editable pairs with record id 0 and status 0, and then the day's stored records
    ''' fill it in.
    ''' </summary>
    Private Sub Fill()
        Dim lo_Cmd As OleDbCommand
        Dim lo_Dr As OleDbDataReader
        Dim ld_PunchIn As DateTime
        Dim ld_PunchOut As DateTime
        Dim lo_DrStatus(2) As Status
        Dim li_Row As Integer
        Dim li_Punch As Integer
        Dim lo_Item As cListItem
        Dim lsa_Command(8) As String
        Dim li_Id As Integer
        Dim ie As IEnumerator

        ' Load keeps this flag False until the grid and the options are ready.
        If Me.mb_DoFill = False Then Exit Sub

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The range spans the picker's whole calendar day, so records match by punch-in day only:
        ' a picker value of 14:20 on some day queries from 00:00:00 to 23:59:59 of that day.
        ld_PunchIn = New DateTime(Me.dtp.Value.Year, Me.dtp.Value.Month, Me.dtp.Value.Day, 0, 0, 0)
        ld_PunchOut = New DateTime(Me.dtp.Value.Year, Me.dtp.Value.Month, Me.dtp.Value.Day, 23, 59, 59)

        lo_Cmd = New OleDbCommand()
        lo_Cmd.Connection = go_Company.Connection

        li_Row = -1
        With Me.grd
            .Clear()
            ie = Me.mo_EmAL.GetEnumerator()
            While ie.MoveNext
                lo_Item = CType(ie.Current, cListItem)

                li_Row += 1
                .Rows = li_Row + 1
                .Row(li_Row).Cell(1).Text = lo_Item.Id.ToString
                .Row(li_Row).Cell(2).Text = lo_Item.Display

                ' Employee id and mode are concatenated into the SQL as integers, and ORDER BY
                ' PunchIn puts the earliest punch first. The two '?' marks are OLE DB positional
                ' parameters bound in the order they are added, so the start of the day must be
                ' added before its end whatever the parameter names say.
                lo_Cmd.CommandText = "SELECT * FROM aTm WHERE EntryMode = " & CStr(ppTmMode.C_Mode) & _
                        " AND IdEm = " & CStr(lo_Item.Id) & _
                        " AND PunchIn BETWEEN ? AND ? ORDER BY PunchIn"
                ' One command object is reused for every employee, so the parameters from the
                ' previous employee are removed before new ones are added.
                lo_Cmd.Parameters.Clear()
                lo_Cmd.Parameters.Add("@PunchIn", OleDbType.Date).Value = ld_PunchIn
                lo_Cmd.Parameters.Add("@PunchOut", OleDbType.Date).Value = ld_PunchOut
                lo_Dr = lo_Cmd.ExecuteReader

                ' These defaults apply when the employee has no record for the day: id "0", status
                ' 0, and empty, editable punch cells.
                lo_DrStatus(1) = CType(0, Status)
                .Row(li_Row).Cell(3).Text = "0"
                .Row(li_Row).Cell(4).Text = CStr(0)
                .Row(li_Row).Cell(5).ForeColor = System.Drawing.SystemColors.ControlText
                .Row(li_Row).Cell(5).EditStatus = cEnumB.EditStatus.Active
                .Row(li_Row).Cell(5).Text = ""
                .Row(li_Row).Cell(6).ForeColor = System.Drawing.SystemColors.ControlText
                .Row(li_Row).Cell(6).EditStatus = cEnumB.EditStatus.Active
                .Row(li_Row).Cell(6).Text = ""
                .Row(li_Row).Cell(7).ForeColor = System.Drawing.SystemColors.ControlText
                .Row(li_Row).Cell(7).Text = ""
                lo_DrStatus(2) = CType(0, Status)
                .Row(li_Row).Cell(8).Text = "0"
                .Row(li_Row).Cell(9).Text = CStr(0)
                .Row(li_Row).Cell(10).ForeColor = System.Drawing.SystemColors.ControlText
                .Row(li_Row).Cell(10).EditStatus = cEnumB.EditStatus.Active
                .Row(li_Row).Cell(10).Text = ""
                .Row(li_Row).Cell(11).ForeColor = System.Drawing.SystemColors.ControlText
                .Row(li_Row).Cell(11).EditStatus = cEnumB.EditStatus.Active
                .Row(li_Row).Cell(11).Text = ""
                .Row(li_Row).Cell(12).ForeColor = System.Drawing.SystemColors.ControlText
                .Row(li_Row).Cell(12).Text = ""

                ' li_Punch counts the records read: the first, with the earliest punch-in, fills
                ' cells 3 to 7, and every later record is written into cells 8 to 12.
                li_Punch = 0
                While lo_Dr.Read
                    If li_Punch = 0 Then
                        .Row(li_Row).Cell(3).Text = CType(lo_Dr("Id"), String)
                        ' Any stored status other than Active is shown as Inactive, with gray text
                        ' and EditStatus Inactive on both punch cells.
                        If CInt(lo_Dr("Status")) = ppStatus.Active Then
                            lo_DrStatus(1) = CType(ppStatus.Active, Status)
                            .Row(li_Row).Cell(4).Text = CStr(ppStatus.Active)
                            .Row(li_Row).Cell(5).ForeColor = System.Drawing.SystemColors.ControlText
                            .Row(li_Row).Cell(5).EditStatus = cEnumB.EditStatus.Active
                            .Row(li_Row).Cell(6).ForeColor = System.Drawing.SystemColors.ControlText
                            .Row(li_Row).Cell(6).EditStatus = cEnumB.EditStatus.Active
                        Else
                            lo_DrStatus(1) = CType(ppStatus.Inactive, Status)
                            .Row(li_Row).Cell(4).Text = CStr(ppStatus.Inactive)
                            .Row(li_Row).Cell(5).ForeColor = System.Drawing.Color.Gray
                            .Row(li_Row).Cell(5).EditStatus = cEnumB.EditStatus.Inactive
                            .Row(li_Row).Cell(6).ForeColor = System.Drawing.Color.Gray
                            .Row(li_Row).Cell(6).EditStatus = cEnumB.EditStatus.Inactive
                        End If
                        ' Punch times are shown in the clock option's format. Hours use
                        ' '0.00####', which gives at least two and at most six decimals, so 7.5
                        ' shows as 7.50 and 7.123456 shows unchanged.
                        .Row(li_Row).Cell(5).Text = FormatFromDate(CDate(lo_Dr("PunchIn")), Me.me_ClockOption)
                        .Row(li_Row).Cell(6).Text = FormatFromDate(CDate(lo_Dr("PunchOut")), Me.me_ClockOption)
                        .Row(li_Row).Cell(7).Text = Format(lo_Dr("Hours"), "0.00####")
                    Else
                        .Row(li_Row).Cell(8).Text = CType(lo_Dr("Id"), String)
                        If CInt(lo_Dr("Status")) = ppStatus.Active Then
                            lo_DrStatus(2) = CType(ppStatus.Active, Status)
                            .Row(li_Row).Cell(9).Text = CStr(ppStatus.Active)
                            .Row(li_Row).Cell(10).ForeColor = System.Drawing.SystemColors.ControlText
                            .Row(li_Row).Cell(10).EditStatus = cEnumB.EditStatus.Active
                            .Row(li_Row).Cell(11).ForeColor = System.Drawing.SystemColors.ControlText
                            .Row(li_Row).Cell(11).EditStatus = cEnumB.EditStatus.Active
                        Else
                            lo_DrStatus(2) = CType(ppStatus.Inactive, Status)
                            .Row(li_Row).Cell(9).Text = CStr(ppStatus.Inactive)
                            .Row(li_Row).Cell(10).ForeColor = System.Drawing.Color.Gray
                            .Row(li_Row).Cell(10).EditStatus = cEnumB.EditStatus.Inactive
                            .Row(li_Row).Cell(11).ForeColor = System.Drawing.Color.Gray
                            .Row(li_Row).Cell(11).EditStatus = cEnumB.EditStatus.Inactive
                        End If
                        .Row(li_Row).Cell(10).Text = FormatFromDate(CDate(lo_Dr("PunchIn")), Me.me_ClockOption)
                        .Row(li_Row).Cell(11).Text = FormatFromDate(CDate(lo_Dr("PunchOut")), Me.me_ClockOption)
                        .Row(li_Row).Cell(12).Text = Format(lo_Dr("Hours"), "0.00####")
                    End If

                    li_Punch += 1
                End While

                ' The reader is closed before the next employee's query runs on the same command
                ' and connection.
                lo_Dr.Close()

                ' The Status column summarizes both pair statuses; only elements 1 and 2 of the
                ' array are ever set.
                .Row(li_Row).Cell(0).Text = TGeneral.StatusAsString(lo_DrStatus)

            End While
        End With

        Me.grd.Refresh()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' A freshly loaded grid holds no unsaved edits.
        Me.mb_IsDirty = False

    End Sub

#End Region

    ''' <summary>
    ''' Moves to the next day only after a successful Save; the date change then triggers Fill for
    ''' the new day.
    ''' </summary>
    Private Sub btnSaveNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveNext.Click
        If Save() = True Then
            Me.dtp.Value = Me.dtp.Value.AddDays(1)
            Me.grd.EnterAtBottom = False
            Me.grd.Focus()
        End If
    End Sub

    Private Sub btnSaveClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click
        If Save() = True Then
            Me.Close()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, _
    ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
    Handles MyBase.HelpRequested
        hlpevent.Handled = True
        Call ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Call ShowHelpTopic(fMain, "Tm_ModeC")
    End Sub

    ''' <summary>
    ''' Walks every row and handles both pairs in the same way: validate, then add, update or delete
    ''' through clsTm. Invalid pairs are counted and skipped rather than stopping the loop, so valid
    ''' pairs are saved even when others fail. The function returns False only when errors occurred
    ''' and the user chose to stop and fix them.
    ''' </summary>
    Private Function Save() As Boolean
        Dim lo_Tm As clsTm
        Dim lb_Ok As Boolean
        Dim lm_Hours As Decimal
        Dim ls_Time As String
        Dim lm_Time As Decimal
        Dim ls_Msg As String
        Dim li_Answer As DialogResult
        Dim li_Id As Integer
        Dim li_Row As Integer
        Dim ld_Value As DateTime
        Dim li_Error As Integer

        li_Error = 0
        For li_Row = 0 To Me.grd.Rows - 1

            ' Status is checked before hours because an Error pair has its hours cell cleared, and
            ' an empty hours cell would otherwise pass as zero hours and delete a stored record.
            If CInt(Me.grd.Row(li_Row).Cell(4).Text) = ppStatus.Error Then
                lb_Ok = False
            Else
                ' Empty hours count as zero; any other text must be numeric and no more than 24.
                ' For example, '8.25' passes, while '25' or 'abc' makes the pair invalid.
                ls_Time = Me.grd.Row(li_Row).Cell(7).Text
                If ls_Time.Length = 0 Then
                    lm_Hours = 0
                    lb_Ok = True
                ElseIf IsNumeric(ls_Time) Then
                    lm_Hours = CDec(ls_Time)
                    If lm_Hours > 24 Then
                        lb_Ok = False
                    Else
                        lb_Ok = True
                    End If
                Else
                    lb_Ok = False
                End If
            End If
            ' Stored Id and hours decide the action. Id 0 with zero hours does nothing. Id 0 with
            ' hours adds a record. An Id with zero hours deletes the record, unless the pair is
            ' Ignore. An Id with hours updates it.
            If lb_Ok Then
                li_Id = CInt(Me.grd.Row(li_Row).Cell(3).Text)
                If li_Id = 0 Then
                    If lm_Hours <> 0 Then
                        ' A new record is created for the employee id in hidden cell 1, in C mode.
                        lo_Tm = New clsTm(CInt(Me.grd.Row(li_Row).Cell(1).Text), ppTmMode.C_Mode)
                        ls_Time = Me.grd.Row(li_Row).Cell(5).Text
                        ' Each punch text is parsed with the form's clock option into minutes and
                        ' re-formatted with HoursMinutesSeconds. The fixed substrings at 0, 3 and
                        ' 6 rely on that text holding two-digit hours, minutes and seconds, each
                        ' followed by one separator. The date part always comes from the picker.
                        lm_Time = TimeAsMinutes(ls_Time, Me.me_ClockOption)
                        ls_Time = FormatFromMinutes(lm_Time, ppTmClockOption.HoursMinutesSeconds)
                        lo_Tm.PunchIn = New DateTime(Me.dtp.Value.Year, Me.dtp.Value.Month, Me.dtp.Value.Day, _
                            CInt(ls_Time.Substring(0, 2)), CInt(ls_Time.Substring(3, 2)), CInt(ls_Time.Substring(6, 2)))
                        ls_Time = Me.grd.Row(li_Row).Cell(6).Text
                        lm_Time = TimeAsMinutes(ls_Time, Me.me_ClockOption)
                        ls_Time = FormatFromMinutes(lm_Time, ppTmClockOption.HoursMinutesSeconds)
                        lo_Tm.PunchOut = New DateTime(Me.dtp.Value.Year, Me.dtp.Value.Month, Me.dtp.Value.Day, _
                            CInt(ls_Time.Substring(0, 2)), CInt(ls_Time.Substring(3, 2)), CInt(ls_Time.Substring(6, 2)))
                        lo_Tm.Hours = lm_Hours
                        lo_Tm.Save()
                        ' Writing the new id back means a later Save of the same grid updates this
                        ' record instead of adding another.
                        Me.grd.Row(li_Row).Cell(3).Text = CStr(lo_Tm.Id)
                    End If
                ElseIf CInt(Me.grd.Row(li_Row).Cell(4).Text) <> ppStatus.Ignore Then
                    ' A stored pair left with a punch-in alone (Ignore) is left out and kept.
                    lo_Tm = New clsTm(li_Id)
                    ' Zero hours on a stored record mark it for deletion; for example, clearing
                    ' both punches gives status Null and an empty hours cell, which reaches this
                    ' branch.
                    If lm_Hours = 0 Then
                        lo_Tm.Status = cEnum.Status.Delete
                    Else
                        ls_Time = Me.grd.Row(li_Row).Cell(5).Text
                        lm_Time = TimeAsMinutes(ls_Time, Me.me_ClockOption)
                        ls_Time = FormatFromMinutes(lm_Time, ppTmClockOption.HoursMinutesSeconds)
                        lo_Tm.PunchIn = New DateTime(Me.dtp.Value.Year, Me.dtp.Value.Month, Me.dtp.Value.Day, _
                            CInt(ls_Time.Substring(0, 2)), CInt(ls_Time.Substring(3, 2)), CInt(ls_Time.Substring(6, 2)))
                        ls_Time = Me.grd.Row(li_Row).Cell(6).Text
                        lm_Time = TimeAsMinutes(ls_Time, Me.me_ClockOption)
                        ls_Time = FormatFromMinutes(lm_Time, ppTmClockOption.HoursMinutesSeconds)
                        lo_Tm.PunchOut = New DateTime(Me.dtp.Value.Year, Me.dtp.Value.Month, Me.dtp.Value.Day, _
                            CInt(ls_Time.Substring(0, 2)), CInt(ls_Time.Substring(3, 2)), CInt(ls_Time.Substring(6, 2)))
                        lo_Tm.Hours = lm_Hours
                    End If
                    lo_Tm.Save()
                    ' The id returned by clsTm after the save is written back into the hidden id
                    ' cell.
                    Me.grd.Row(li_Row).Cell(3).Text = CStr(lo_Tm.Id)
                End If
            Else
                ' Errors are counted per pair, so one row can add two.
                li_Error += 1
            End If

            ' The second pair follows the same rules as the first, using cells 8 to 12 and status
            ' cell 9.
            If CInt(Me.grd.Row(li_Row).Cell(9).Text) = ppStatus.Error Then
                lb_Ok = False
            Else
                ls_Time = Me.grd.Row(li_Row).Cell(12).Text
                If ls_Time.Length = 0 Then
                    lm_Hours = 0
                    lb_Ok = True
                ElseIf IsNumeric(ls_Time) Then
                    lm_Hours = CDec(ls_Time)
                    If lm_Hours > 24 Then
                        lb_Ok = False
                    Else
                        lb_Ok = True
                    End If
                Else
                    lb_Ok = False
                End If
            End If
            If lb_Ok Then
                li_Id = CInt(Me.grd.Row(li_Row).Cell(8).Text)
                If li_Id = 0 Then
                    If lm_Hours <> 0 Then
                        lo_Tm = New clsTm(CInt(Me.grd.Row(li_Row).Cell(1).Text), ppTmMode.C_Mode)
                        ls_Time = Me.grd.Row(li_Row).Cell(10).Text
                        lm_Time = TimeAsMinutes(ls_Time, Me.me_ClockOption)
                        ls_Time = FormatFromMinutes(lm_Time, ppTmClockOption.HoursMinutesSeconds)
                        lo_Tm.PunchIn = New DateTime(Me.dtp.Value.Year, Me.dtp.Value.Month, Me.dtp.Value.Day, _
                            CInt(ls_Time.Substring(0, 2)), CInt(ls_Time.Substring(3, 2)), CInt(ls_Time.Substring(6, 2)))
                        ls_Time = Me.grd.Row(li_Row).Cell(11).Text
                        lm_Time = TimeAsMinutes(ls_Time, Me.me_ClockOption)
                        ls_Time = FormatFromMinutes(lm_Time, ppTmClockOption.HoursMinutesSeconds)
                        lo_Tm.PunchOut = New DateTime(Me.dtp.Value.Year, Me.dtp.Value.Month, Me.dtp.Value.Day, _
                            CInt(ls_Time.Substring(0, 2)), CInt(ls_Time.Substring(3, 2)), CInt(ls_Time.Substring(6, 2)))
                        lo_Tm.Hours = lm_Hours
                        lo_Tm.Save()
                        Me.grd.Row(li_Row).Cell(8).Text = CStr(lo_Tm.Id)
                    End If
                ElseIf CInt(Me.grd.Row(li_Row).Cell(9).Text) <> ppStatus.Ignore Then
                    lo_Tm = New clsTm(li_Id)
                    If lm_Hours = 0 Then
                        lo_Tm.Status = cEnum.Status.Delete
                    Else
                        ls_Time = Me.grd.Row(li_Row).Cell(10).Text
                        lm_Time = TimeAsMinutes(ls_Time, Me.me_ClockOption)
                        ls_Time = FormatFromMinutes(lm_Time, ppTmClockOption.HoursMinutesSeconds)
                        lo_Tm.PunchIn = New DateTime(Me.dtp.Value.Year, Me.dtp.Value.Month, Me.dtp.Value.Day, _
                            CInt(ls_Time.Substring(0, 2)), CInt(ls_Time.Substring(3, 2)), CInt(ls_Time.Substring(6, 2)))
                        ls_Time = Me.grd.Row(li_Row).Cell(11).Text
                        lm_Time = TimeAsMinutes(ls_Time, Me.me_ClockOption)
                        ls_Time = FormatFromMinutes(lm_Time, ppTmClockOption.HoursMinutesSeconds)
                        lo_Tm.PunchOut = New DateTime(Me.dtp.Value.Year, Me.dtp.Value.Month, Me.dtp.Value.Day, _
                            CInt(ls_Time.Substring(0, 2)), CInt(ls_Time.Substring(3, 2)), CInt(ls_Time.Substring(6, 2)))
                        lo_Tm.Hours = lm_Hours
                    End If
                    lo_Tm.Save()
                    Me.grd.Row(li_Row).Cell(8).Text = CStr(lo_Tm.Id)
                End If
            Else
                li_Error += 1
            End If

        Next

        ' Only invalid pairs reach this prompt; every valid pair in the grid has already been
        ' saved by this point.
        If li_Error > 0 Then
            ls_Msg = "Not all of the data was saved!  At least one employee had invalid data.  "
            ls_Msg &= "Do you want to stop and fix the data?"
            li_Answer = MessageBox.Show(ls_Msg, _
                        "Invalid Data", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If li_Answer = DialogResult.Yes Then
                ' Returning False stops the caller from changing the date or closing, so the
                ' invalid cells stay on screen.
                Return False
            Else
                ' No accepts the partial save: the invalid pairs stay unsaved, yet the form is no
                ' longer marked dirty.
                Me.mb_IsDirty = False
                Return True
            End If
        Else
            Me.mb_IsDirty = False
            Return True
        End If
    End Function

    ''' <summary>
    ''' Runs after a grid cell edit. It re-validates both punches of the edited pair, not just the
    ''' edited cell, rewrites valid times in the clock option's format, recomputes hours and sets
    ''' the pair's status in cell 4 or 9, which Save later relies on.
    ''' </summary>
    Private Sub grd_EditComplete(ByVal Row As Integer, ByVal Column As Integer) Handles grd.EditComplete
        Dim ls_Time As String
        Dim ls_Time2 As String
        Dim lb_PunchIn As Boolean
        Dim lb_PunchOut As Boolean
        Dim lm_PunchIn As Decimal
        Dim lm_PunchOut As Decimal
        Dim lo_DrStatus(2) As Status

        ' The pair that is not edited keeps the status its cell already holds.
        lo_DrStatus(1) = CType(CInt(Me.grd.Row(Row).Cell(4).Text), Status)
        lo_DrStatus(2) = CType(CInt(Me.grd.Row(Row).Cell(9).Text), Status)

        ' Only edits in the punch columns are handled; for any other column both stored statuses
        ' are written back unchanged and the Status text is recomputed.
        If Column = 5 Or Column = 6 Then
            ls_Time = Me.grd.Row(Row).Cell(5).Text.Trim
            ' Empty or invalid text turns red, and valid text is normalized by a round trip
            ' through minutes, so the cell always shows the clock option's format.
            If ls_Time.Length > 0 AndAlso TimeIsValid(ls_Time, Me.me_ClockOption) Then
                lb_PunchIn = True
                lm_PunchIn = TimeAsMinutes(ls_Time, Me.me_ClockOption)
                Me.grd.Row(Row).Cell(5).ForeColor = System.Drawing.SystemColors.ControlText
                Me.grd.Row(Row).Cell(5).Text = FormatFromMinutes(lm_PunchIn, Me.me_ClockOption)
            Else
                Me.grd.Row(Row).Cell(5).ForeColor = Color.Red
                lb_PunchIn = False
            End If
            ls_Time2 = Me.grd.Row(Row).Cell(6).Text.Trim
            If ls_Time2.Length > 0 AndAlso TimeIsValid(ls_Time2, Me.me_ClockOption) Then
                lb_PunchOut = True
                lm_PunchOut = TimeAsMinutes(ls_Time2, Me.me_ClockOption)
                Me.grd.Row(Row).Cell(6).ForeColor = System.Drawing.SystemColors.ControlText
                Me.grd.Row(Row).Cell(6).Text = FormatFromMinutes(lm_PunchOut, Me.me_ClockOption)
            Else
                Me.grd.Row(Row).Cell(6).ForeColor = Color.Red
                lb_PunchOut = False
            End If
            ' Status rules: both punches valid gives Active, with hours from HoursFromTimes using
            ' both options; both empty gives Null; a valid punch-in with an empty punch-out gives
            ' Ignore when the punch-in was edited; every other combination gives Error with the
            ' hours cleared.
            If lb_PunchIn And lb_PunchOut Then
                lo_DrStatus(1) = CType(ppStatus.Active, cEnum.Status)
                Me.grd.Row(Row).Cell(7).Text = Format(HoursFromTimes(lm_PunchIn, lm_PunchOut, Me.me_ClockOption, Me.me_RoundOption), "0.00")
            ElseIf ls_Time.Length = 0 And ls_Time2.Length = 0 Then
                lo_DrStatus(1) = CType(ppStatus.Null, cEnum.Status)
                Me.grd.Row(Row).Cell(7).Text = ""
            ElseIf Column = 5 Then
                If lb_PunchIn And ls_Time2.Length = 0 Then
                    lo_DrStatus(1) = CType(ppStatus.Ignore, cEnum.Status)
                    Me.grd.Row(Row).Cell(7).Text = ""
                Else
                    lo_DrStatus(1) = CType(ppStatus.Error, cEnum.Status)
                    Me.grd.Row(Row).Cell(7).Text = ""
                End If
            ElseIf Column = 6 Then
                lo_DrStatus(1) = CType(ppStatus.Error, cEnum.Status)
                Me.grd.Row(Row).Cell(7).Text = ""
            End If

        ElseIf Column = 10 Or Column = 11 Then
            ls_Time = Me.grd.Row(Row).Cell(10).Text.Trim
            If ls_Time.Length > 0 AndAlso TimeIsValid(ls_Time, Me.me_ClockOption) Then
                lb_PunchIn = True
                lm_PunchIn = TimeAsMinutes(ls_Time, Me.me_ClockOption)
                Me.grd.Row(Row).Cell(10).ForeColor = System.Drawing.SystemColors.ControlText
                Me.grd.Row(Row).Cell(10).Text = FormatFromMinutes(lm_PunchIn, Me.me_ClockOption)
            Else
                Me.grd.Row(Row).Cell(10).ForeColor = Color.Red
                lb_PunchIn = False
            End If
            ls_Time2 = Me.grd.Row(Row).Cell(11).Text.Trim
            If ls_Time2.Length > 0 AndAlso TimeIsValid(ls_Time2, Me.me_ClockOption) Then
                lb_PunchOut = True
                lm_PunchOut = TimeAsMinutes(ls_Time2, Me.me_ClockOption)
                Me.grd.Row(Row).Cell(11).ForeColor = System.Drawing.SystemColors.ControlText
                Me.grd.Row(Row).Cell(11).Text = FormatFromMinutes(lm_PunchOut, Me.me_ClockOption)
            Else
                Me.grd.Row(Row).Cell(11).ForeColor = Color.Red
                lb_PunchOut = False
            End If
            If lb_PunchIn And lb_PunchOut Then
                lo_DrStatus(2) = CType(ppStatus.Active, cEnum.Status)
                Me.grd.Row(Row).Cell(12).Text = Format(HoursFromTimes(lm_PunchIn, lm_PunchOut, Me.me_ClockOption, Me.me_RoundOption), "0.00")
            ElseIf ls_Time.Length = 0 And ls_Time2.Length = 0 Then
                lo_DrStatus(2) = CType(ppStatus.Null, cEnum.Status)
                Me.grd.Row(Row).Cell(12).Text = ""
            ElseIf Column = 10 Then
                If lb_PunchIn And ls_Time2.Length = 0 Then
                    lo_DrStatus(2) = CType(ppStatus.Ignore, cEnum.Status)
                    Me.grd.Row(Row).Cell(12).Text = ""
                Else
                    lo_DrStatus(2) = CType(ppStatus.Error, cEnum.Status)
                    Me.grd.Row(Row).Cell(12).Text = ""
                End If
            ElseIf Column = 11 Then
                lo_DrStatus(2) = CType(ppStatus.Error, cEnum.Status)
                Me.grd.Row(Row).Cell(12).Text = ""
            End If
        End If

        ' Both statuses are stored back as their numbers in text, which is the form that Save and
        ' the next edit read with CInt.
        Me.grd.Row(Row).Cell(4).Text = CStr(lo_DrStatus(1))
        Me.grd.Row(Row).Cell(9).Text = CStr(lo_DrStatus(2))
        Me.grd.Row(Row).Cell(0).Text = TGeneral.StatusAsString(lo_DrStatus)
        ' Only the exact summary text "ERROR" is shown in red.
        If Me.grd.Row(Row).Cell(0).Text = "ERROR" Then
            Me.grd.Row(Row).Cell(0).ForeColor = Color.Red
        Else
            Me.grd.Row(Row).Cell(0).ForeColor = SystemColors.ControlText
        End If

        Me.grd.Refresh()

    End Sub

    ''' <summary>
    ''' Moves back one day only after a successful Save; the date change then triggers Fill for that
    ''' day.
    ''' </summary>
    Private Sub btnLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        If Save() = True Then
            Me.dtp.Value = Me.dtp.Value.AddDays(-1)
            Me.grd.EnterAtBottom = False
            Me.grd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same as Save &amp; Next: save first, then move one day forward.
    ''' </summary>
    Private Sub btnRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRight.Click
        If Save() = True Then
            Me.dtp.Value = Me.dtp.Value.AddDays(1)
            Me.grd.EnterAtBottom = False
            Me.grd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Any grid data change marks the form dirty until the next Fill or a successful Save.
    ''' </summary>
    Private Sub grd_DataChanged() Handles grd.DataChanged
        Me.mb_IsDirty = True
    End Sub

    ''' <summary>
    ''' Calls Pop on the shared go_FormStack once the form has closed.
    ''' </summary>
    Private Sub frmTmModeC_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        go_FormStack.Pop()
    End Sub

#End Region

End Class
