' Lets a user enter daily hours for a list of employees, one employee at a time, over a run of
' consecutive dates. The constructor sizes the grid from a company setting. Changing the start
' date or moving between employees calls Fill, which loads each date's status, record id and hours
' from table aTm into the grid. Edits mark the form dirty and are checked cell by cell in
' grd_EditComplete, while Save walks every row and creates, updates or marks records deleted.
' Hidden columns 3 (record id) and 4 (status) carry state from Fill and grd_EditComplete into
' Save, and the save-and-move buttons proceed only when Save returns True.
Option Strict On
Option Explicit On
#Region " Imports "
Imports System.Data.OleDb
Imports RenbeTix.Support
#End Region
Public Class frmTmModeE
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' ao_EmAL becomes the list Fill indexes by mi_EmIndex. It must hold at least one cListItem, or
    ''' the first Fill fails.
    ''' </summary>
    Public Sub New(ByVal ao_EmAL As ArrayList)
        MyBase.New()
        '
        ' Required for Windows Form Designer support
        '
        InitializeComponent()
        mo_EmAL = ao_EmAL
        '
        '   determing maximum number of days
        mi_DayLines = CInt(go_Company.GetSetting("Timesheet", "Type-1 Days Displayed", "5"))
        ' At most 20 rows are visible at once, but grd.Rows is still set to the full day count
        ' further down.
        If mi_DayLines > 20 Then
            grd.RowsVisible = 20
        Else
            grd.RowsVisible = mi_DayLines
        End If
        ' Each visible row adds 16 pixels to a 22-pixel base. With 5 days the grid is 102 high,
        ' which is not below 102, so the form becomes 232. With 4 days the grid is 86, so the form
        ' keeps its minimum of 248.
        grd.Height = 22 + grd.RowsVisible * 16
        If grd.Height < 102 Then
            Me.Height = 248
        Else
            Me.Height = 130 + grd.Height
        End If
        '
        '   size grid
        grd.Clear()
        grd.Column(0).Width = 60
        grd.Column(0).Text = "Status"
        grd.Column(1).Width = 100
        grd.Column(1).Text = "Date"
        grd.Column(2).Width = 100
        grd.Column(2).Text = "Day"
        ' Save reads the id in column 3 and the status in column 4, so these two columns must stay
        ' in these positions.
        grd.Column(3).Width = 0 ' id Tm (hidden column)
        grd.Column(4).Width = 0 ' Tm status (hidden column)
        grd.Column(5).Width = 60
        grd.Column(5).Alignment = System.Drawing.ContentAlignment.MiddleRight
        grd.Column(5).Text = "Hours"
        grd.ColumnCalc()
        '
        '   remove arrowhead
        Dim ThisBitmap As System.Drawing.Bitmap
        ' Each button image is copied into a new bitmap whose white pixels are made transparent,
        ' and the copy replaces the button's image.
        ThisBitmap = New System.Drawing.Bitmap(btnLeft.Image)
        ThisBitmap.MakeTransparent(System.Drawing.Color.White)
        btnLeft.Image = ThisBitmap
        ThisBitmap = New System.Drawing.Bitmap(btnRight.Image)
        ThisBitmap.MakeTransparent(System.Drawing.Color.White)
        btnRight.Image = ThisBitmap
        '
        '   initialize
        grd.Rows = mi_DayLines
        mb_IsDirty = False
    End Sub

#End Region

#Region " Member Variables "
    ''' <summary>
    ''' Set by grd_DataChanged and cleared by Fill and by a successful Save. Only dtp_ValueChanged
    ''' consults it before discarding edits.
    ''' </summary>
    Private mb_IsDirty As Boolean       ' indicates if form has unsaved changes
    ''' <summary>
    ''' Zero-based, and kept within 0 to mo_EmAL.Count - 1 by the navigation handlers.
    ''' </summary>
    Private mi_EmIndex As Integer       ' index of employee in mo_EmAL
    Private mi_IdEm As Integer          ' id of Employee
    ''' <summary>
    ''' Changed only in dtp_ValueChanged. Save derives each row's date from it, so it must match the
    ''' dates Fill last displayed.
    ''' </summary>
    Private md_StartDate As Date        ' 1st Date Displayed in grd
    Private mo_EmAL As ArrayList        ' Em list object from calling form
    Private mi_DayLines As Integer      ' # of dates to show per form
#End Region

#Region "Form Events"
    Private Sub frmTmModeE_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs on every close, whether it comes from btnClose, btnSaveClose or the window itself.
        go_FormStack.Pop()
    End Sub
    Private Sub frmTmModeE_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mb_IsDirty = False
        '
        '   initialize
        mi_EmIndex = 0
        ' Puts today on the last row, so with 5 days the start is today minus 4. The ValueChanged
        ' event this raises, when the value differs, performs the first Fill, and no save prompt
        ' appears because mb_IsDirty was just cleared.
        dtp.Value = Today.AddDays(-(mi_DayLines - 1))
    End Sub
#End Region

#Region "Event Management"
    ''' <summary>
    ''' Runs one query per displayed date for the current employee. It reads only the first matching
    ''' record and writes date, weekday, id, status, hours and a status label into each row. Rows
    ''' still being punched are grayed and locked, and dates without a record get id "0" and an
    ''' empty hours cell.
    ''' </summary>
    Private Sub Fill()
        '
        '   display next set of days
        Dim lo_Cmd As OleDbCommand
        Dim lo_Dr As OleDbDataReader
        Dim li_EmRow As Integer
        Dim ld_Date, ld_First, ld_Last As Date
        Dim la_Status(1) As cEnum.Status
        '
        '   initialize
        Cursor.Current = Cursors.WaitCursor
        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        '
        '   display employee
        Dim lo_Em As cListItem
        ' Throws if mo_EmAL is empty, because no index is valid then.
        lo_Em = CType(mo_EmAL(mi_EmIndex), cListItem)
        txtEmployee.Text = lo_Em.Display
        mi_IdEm = lo_Em.Id
        '
        '   resize grid
        grd.Clear()
        grd.Rows = mi_DayLines
        '
        '   display dates
        For li_EmRow = 0 To mi_DayLines - 1
            ld_Date = md_StartDate.AddDays(li_EmRow)
            ' The range covers the whole day inclusively, for example 2 March 00:00:00 to 2 March
            ' 23:59:59. Only records with EntryMode 50 are matched.
            ld_First = New Date(ld_Date.Year, ld_Date.Month, ld_Date.Day, 0, 0, 0)
            ld_Last = New Date(ld_Date.Year, ld_Date.Month, ld_Date.Day, 23, 59, 59)
            lo_Cmd.CommandText = "SELECT * FROM aTm" _
                    & " WHERE EntryMode = 50" _
                    & " AND IdEm = ?" _
                    & " AND PunchIn BETWEEN ? AND ?"
            ' The command object is reused for every date, so old parameters must go. OleDb binds
            ' the ? markers by position, so the Add order must match the SQL order.
            lo_Cmd.Parameters.Clear()
            lo_Cmd.Parameters.Add("@IdEm", OleDbType.Integer).Value = mi_IdEm
            lo_Cmd.Parameters.Add("@First", OleDbType.Date).Value = ld_First
            lo_Cmd.Parameters.Add("@Last", OleDbType.Date).Value = ld_Last
            lo_Dr = lo_Cmd.ExecuteReader()
            If Not lo_Dr.HasRows Then
                la_Status(1) = cEnum.Status.NotEntered
                grd.Row(li_EmRow).Cell(1).Text = Format(ld_Date, go_Company.DateFormat)
                grd.Row(li_EmRow).Cell(2).Text = ld_Date.DayOfWeek.ToString()
                grd.Row(li_EmRow).Cell(3).Text = "0"
                grd.Row(li_EmRow).Cell(4).Text = CStr(CInt(cEnum.Status.NotEntered))
                grd.Row(li_EmRow).Cell(5).ForeColor = System.Drawing.SystemColors.ControlText
                grd.Row(li_EmRow).Cell(5).EditStatus = cEnumB.EditStatus.ForceCell
            Else
                ' Any further records for the same date are ignored.
                lo_Dr.Read()
                grd.Row(li_EmRow).Cell(1).Text = Format(ld_Date, go_Company.DateFormat)
                grd.Row(li_EmRow).Cell(2).Text = ld_Date.DayOfWeek.ToString()
                grd.Row(li_EmRow).Cell(3).Text = CStr(lo_Dr.Item("Id"))
                If CInt(lo_Dr.Item("Status")) = CInt(cEnum.Status.Complete) Then
                    la_Status(1) = cEnum.Status.Complete
                    grd.Row(li_EmRow).Cell(4).Text = CStr(CInt(cEnum.Status.Complete))
                    grd.Row(li_EmRow).Cell(5).ForeColor = System.Drawing.SystemColors.ControlText
                    grd.Row(li_EmRow).Cell(5).EditStatus = cEnumB.EditStatus.ForceCell
                Else
                    la_Status(1) = cEnum.Status.Punching
                    grd.Row(li_EmRow).Cell(4).Text = CStr(CInt(cEnum.Status.Punching))
                    grd.Row(li_EmRow).Cell(5).ForeColor = System.Drawing.Color.Gray
                    grd.Row(li_EmRow).Cell(5).EditStatus = cEnumB.EditStatus.DisallowCell
                End If
                ' Shows at least two decimals, for example 7.5 becomes "7.50" and 7.123456 stays
                ' "7.123456".
                grd.Row(li_EmRow).Cell(5).Text = Format(lo_Dr.Item("Hours"), "0.00####")
            End If
            lo_Dr.Close()
            grd.Row(li_EmRow).Cell(0).Text = TGeneral.StatusAsString(la_Status)
        Next
        grd.Refresh()
        '
        '   set buttons
        If mi_EmIndex = 0 Then
            btnLeft.Enabled = False
        Else
            btnLeft.Enabled = True
        End If
        ' With a single employee both arrows and Save Next are disabled.
        If mi_EmIndex >= mo_EmAL.Count - 1 Then
            btnRight.Enabled = False
            btnSaveNext.Enabled = False
        Else
            btnRight.Enabled = True
            btnSaveNext.Enabled = True
        End If
        lblIndex.Text = CStr(mi_EmIndex + 1) & " of " & CStr(mo_EmAL.Count)
        '
        '   reset
        Cursor.Current = Cursors.Default
        ' Cleared after all cell writes, so a freshly loaded page has no pending changes.
        mb_IsDirty = False
    End Sub

    ''' <summary>
    ''' When the user declines to save, or Save returns False, the picker shows the new date but
    ''' md_StartDate and the grid keep the old dates, so later saves still line up with the rows
    ''' shown.
    ''' </summary>
    Private Sub dtp_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp.ValueChanged
        Dim lb_DtChange As Boolean = True
        '
        '   hours may be changed and not yet saved
        '   prompt user to save before showing the new dates, 
        '   or keep the current data on screen
        If mb_IsDirty Then
            If MessageBox.Show("Do you want to save the current data?", _
                    "Save Current Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                lb_DtChange = Save()
            Else
                lb_DtChange = False
            End If
        End If
        If lb_DtChange Then
            md_StartDate = CDate(dtp.Value)
            Me.Fill()
            grd.EnterAtBottom = False
            grd.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Save runs even when nothing changed, and it rewrites every existing record on the page. The
    ''' clamp to 0 guards a click at the first employee, where Fill normally disables this button.
    ''' </summary>
    Private Sub btnLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        If Save() Then
            mi_EmIndex -= 1
            If mi_EmIndex < 0 Then
                mi_EmIndex = 0
                Beep()
            End If
            Me.Fill()
            grd.EnterAtBottom = False
            grd.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Save Next shares this handler, so both save and then advance one employee, clamping at the
    ''' last.
    ''' </summary>
    Private Sub btnRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRight.Click, btnSaveNext.Click
        If Save() Then
            mi_EmIndex += 1
            If mi_EmIndex > mo_EmAL.Count - 1 Then
                mi_EmIndex = mo_EmAL.Count - 1
                Beep()
            End If
            Me.Fill()
            grd.EnterAtBottom = False
            grd.Focus()
        End If
    End Sub
    Private Sub btnSaveClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click
        ' The form stays open if the user chooses to fix invalid data.
        If Save() Then Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closes without saving or prompting, so unsaved edits are dropped.
        Me.Close()
    End Sub

#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' Returns False only when some rows were invalid and the user chooses to stop and fix them.
    ''' Valid rows are already written by then. A blank hours cell counts as 0.
    ''' </summary>
    Private Function Save() As Boolean
        Cursor.Current = Cursors.WaitCursor
        Dim li_Row As Integer, li_IdTm As Integer
        Dim ld_Date As Date, ld_Hrs As Decimal
        Dim li_ErrCount As Integer = 0, lb_IsOK As Boolean, lo_Tm As clsTm
        For li_Row = 0 To grd.Rows - 1
            ' A record still being punched is locked in the grid; it is left as it is.
            If CInt(grd.Row(li_Row).Cell(4).Text) = cEnum.Status.Punching Then Continue For
            ' Row 2 with a start of 1 March gives 3 March.
            ld_Date = md_StartDate.AddDays(li_Row)
            li_IdTm = CInt(grd.Row(li_Row).Cell(3).Text)
            Select Case grd.Row(li_Row).Cell(5).Text
                Case ""
                    ld_Hrs = 0
                    lb_IsOK = True
                Case Else
                    If IsNumeric(grd.Row(li_Row).Cell(5).Text) Then
                        ld_Hrs = CDec(grd.Row(li_Row).Cell(5).Text)
                        ' Only values above 24 are rejected here, the same limit grd_EditComplete
                        ' uses; the text is checked again rather than the status in cell 4.
                        If ld_Hrs > 24 Then
                            lb_IsOK = False
                        Else
                            lb_IsOK = True
                        End If
                    Else
                        lb_IsOK = False
                    End If
            End Select
            If lb_IsOK Then
                ' Cell 3 holds the record id, and "0" means no record exists for that date. Every
                ' other row with an id is saved again, even if its hours are unchanged.
                If li_IdTm = 0 Then             ' empty row
                    ' A date with no record and 0 hours creates nothing.
                    If ld_Hrs <> 0 Then
                        lo_Tm = New clsTm(mi_IdEm, TGeneral.ppTmMode.E_Mode)
                        With lo_Tm
                            .PunchIn = ld_Date
                            .PunchOut = ld_Date
                            .Hours = ld_Hrs
                            .Save()
                            ' Stores the new id, so a second Save on the same page updates this
                            ' record instead of inserting another one.
                            grd.Row(li_Row).Cell(3).Text = CStr(.Id)
                        End With
                    End If
                Else                            ' existing row
                    lo_Tm = New clsTm(li_IdTm)
                    ' Clearing the hours of an existing record marks it deleted rather than saving
                    ' 0. The row keeps its id, so it is saved again on the next Save.
                    If ld_Hrs = 0 Then
                        lo_Tm.Status = cEnum.Status.Deleted
                    Else
                        lo_Tm.Hours = ld_Hrs
                    End If
                    lo_Tm.Save()
                    grd.Row(li_Row).Cell(3).Text = CStr(lo_Tm.Id)
                End If
            Else
                li_ErrCount += 1
            End If
        Next
        Cursor.Current = Cursors.Default
        '
        '   errors:  if any date has invalid hours -> warning message
        If li_ErrCount > 0 Then
            Dim ls_Msg As String
            ls_Msg = "Not all of the data was saved!  "
            If li_ErrCount > 1 Then
                ls_Msg &= CStr(li_ErrCount) & " dates had invalid data.  "
            Else
                ls_Msg &= "One date had invalid data.  "
            End If
            ls_Msg &= "Do you want to stop and fix the data?"
            If MessageBox.Show(ls_Msg, "Invalid Data", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                Return False
            Else
                mb_IsDirty = False
                Return True
            End If
        Else
            mb_IsDirty = False
            Return True
        End If
    End Function

    ''' <summary>
    ''' Checks the trimmed text of the edited cell and writes the result into cell 5's color, the
    ''' status in cell 4 and the label in cell 0. For example, "7.5" becomes Complete and is
    ''' reformatted as "7.50", while "25" or "abc" becomes Error_1 in red with the text left as
    ''' typed.
    ''' </summary>
    Private Sub grd_EditComplete(ByVal Row As Integer, ByVal Column As Integer) Handles grd.EditComplete
        Dim ld_DecCell As Decimal
        Dim as_DecCell(1) As cEnum.Status, ls_Cell As String
        If grd.Row(Row).Cell(Column).Text Is Nothing Then
            ls_Cell = ""
        Else
            ls_Cell = grd.Row(Row).Cell(Column).Text.Trim
        End If
        If ls_Cell = "" Then
            as_DecCell(1) = cEnum.Status.Blank
            grd.Row(Row).Cell(5).ForeColor = System.Drawing.SystemColors.ControlText
        Else
            If IsNumeric(ls_Cell) Then
                ld_DecCell = CDec(ls_Cell)
                If ld_DecCell > 24 Then
                    as_DecCell(1) = cEnum.Status.Error_1
                    grd.Row(Row).Cell(5).ForeColor = System.Drawing.Color.Red
                Else
                    as_DecCell(1) = cEnum.Status.Complete
                    grd.Row(Row).Cell(5).ForeColor = System.Drawing.SystemColors.ControlText
                    grd.Row(Row).Cell(5).Text = Format(ld_DecCell, "0.00####")
                End If
            Else
                as_DecCell(1) = cEnum.Status.Error_1
                grd.Row(Row).Cell(5).ForeColor = System.Drawing.Color.Red
            End If
        End If
        ' Cell 4 can now hold Blank, Error_1 or Complete. Save skips only Punching rows, so it
        ' checks the hours text again itself.
        grd.Row(Row).Cell(4).Text = CStr(CInt(as_DecCell(1)))
        grd.Row(Row).Cell(0).Text = TGeneral.StatusAsString(as_DecCell)
        ' The red label depends on StatusAsString returning exactly "ERROR".
        If grd.Row(Row).Cell(0).Text = "ERROR" Then
            grd.Row(Row).Cell(0).ForeColor = System.Drawing.Color.Red
        Else
            grd.Row(Row).Cell(0).ForeColor = System.Drawing.SystemColors.ControlText
        End If
        grd.Refresh()
    End Sub

    Private Sub grd_DataChanged() Handles grd.DataChanged
        mb_IsDirty = True
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops default help processing, so F1 opens the same topic as
        ' the Help button.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
#End Region

#Region " Private Helper Methods "
    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "Tm_ModeE")
    End Sub
#End Region


End Class
