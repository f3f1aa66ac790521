' A data-entry form where, for a chosen day, each employee in a supplied list gets one grid row
' and each report item of the shared controller gets a value column. The constructor and Load lay
' out the columns and record each item's entry mode. Changing the date calls Fill, which reads
' that day's saved records into the grid. grd_EditComplete checks each edited cell and marks the
' row status, and Save walks the grid again to insert, update or delete records. mb_DoFill keeps
' Fill from running before the layout exists, and mb_IsDirty decides whether changing the day or
' closing the form must ask to save first.
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Public Class frmTmModeD
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Sizes the grid and the form from the number of report items n, each taking three grid
    ''' columns after three fixed ones. With n = 4 the grid is 280 + 4*58 = 512 wide, with 15
    ''' columns, and the form is 435 + 232 = 667 wide. With more than six items, the grid is made
    ''' taller, the buttons move down to y = 420, and the form width becomes 320 + n*58, so n = 8
    ''' gives 784.
    ''' </summary>
    Public Sub New(ByVal ao_EmAL As ArrayList)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' save the employee array list
        mo_EmAL = ao_EmAL

        ' Create and fill the punch list
        go_RpController = New clsRpController(cEnumR.RpIdentifier.RpTM, "**", 0, Nothing)
        ' The item count must be known before sizing, so the shared controller is filled here,
        ' before the form loads.
        go_RpController.FillRpItems(True)
        Dim li_Fields As Integer = go_RpController.RpItemAL.Count
        grd.Width = 280 + li_Fields * 58
        grd.Columns = 3 + li_Fields * 3
        If li_Fields <= 6 Then
            Me.Width = 435 + li_Fields * 58
        Else
            ' Only the layout for more than six items changes height, rows shown and button
            ' positions; smaller counts keep the designer layout.
            grd.Height = 356
            grd.RowsVisible = 21
            btnHelp.Location = New Point(348, 420)
            btnClose.Location = New Point(236, 420)
            btnSaveClose.Location = New Point(124, 420)
            btnSaveNext.Location = New Point(12, 420)
            Me.Width = 320 + li_Fields * 58
        End If
    End Sub

#End Region

#Region " Private Data Members "

    ' *****************************************************************************************
    ' * Private Data Members
    ' *****************************************************************************************

    Private mb_IsDirty As Boolean = False
    ''' <summary>
    ''' Stays False until Load has built the columns and me_Mode, so a date change during setup does
    ''' not make Fill write into an unbuilt grid.
    ''' </summary>
    Private mb_DoFill As Boolean
    Private me_ClockOption As ppTmClockOption
    Private me_RoundOption As ppTmRoundOption
    ''' <summary>
    ''' Employees to show, read by Fill as cListItem objects; each one gives one grid row, in list
    ''' order.
    ''' </summary>
    Private mo_EmAL As ArrayList
    ''' <summary>
    ''' The row that me_Status describes; -1 forces grd_EditComplete to reallocate me_Status on the
    ''' next edit.
    ''' </summary>
    Private mi_CurrentRow As Integer
    ''' <summary>
    ''' Per-item status of the row being edited, indexed 1 to item count; index 0 is never written
    ''' by the edit handler.
    ''' </summary>
    Private me_Status() As Status
    ''' <summary>
    ''' Entry mode of each report item, indexed 1 to item count in list order; Save and
    ''' grd_EditComplete use it to choose validation and record type.
    ''' </summary>
    Private me_Mode() As ppTmMode

#End Region

#Region " Form Handling Routines "

    ' *****************************************************************************************
    ' * Form Handling Routines
    ' *****************************************************************************************

    Private Sub frmTmModeD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim l_Bmp As Bitmap

        ' Set the doFill flag to false
        mb_DoFill = False

        ' fill the punch list
        go_RpController = New clsRpController(cEnumR.RpIdentifier.RpTM, "**", 0, Nothing)
        ' Refilled here so the item list and the me_Mode array built below come from the same
        ' fill.
        go_RpController.FillRpItems(True)

        ' Set the currentRow property to -1
        mi_CurrentRow = -1

        ' start out with 0 rows
        grd.Clear()

        ' Set the name and timecard columns
        grd.Column(0).Width = 60
        ' Column 0 shows the row status, column 1 holds the employee id at zero width, and column
        ' 2 shows the name.
        grd.Column(0).Text = "Status"
        grd.Column(1).Width = 0
        grd.Column(2).Width = 200
        grd.Column(2).Text = "Name"

        ' Set the properties for the remaining columns
        Dim li_Column As Integer = 0
        ' Counts items from 1 in list order, so item k owns columns 3k, 3k+1 and 3k+2.
        Dim li_RpItemIndex As Integer = 0
        ' Sized to item count + 1 so me_Mode can be indexed from 1.
        ReDim me_Mode(go_RpController.RpItemAL.Count)
        ' For each item, the first two columns (record id and status code) are hidden and only the
        ' third, the value, is shown with the item abbreviation as its header.
        For Each o_RpItem As clsRpItem In go_RpController.RpItemAL
            li_Column = li_Column + 3
            li_RpItemIndex = li_RpItemIndex + 1
            grd.Column(li_Column).Width = 0
            grd.Column(li_Column + 1).Width = 0
            grd.Column(li_Column + 2).Width = 58
            grd.Column(li_Column + 2).Alignment = ContentAlignment.MiddleRight
            grd.Column(li_Column + 2).Text = o_RpItem.Abbreviation
            ' Hourly, piece and sales families map to their own modes, and every other family
            ' becomes DOther_Mode, so each index gets one of four modes.
            Select Case o_RpItem.Family
                Case cEnumB.RpItemFamily.DHourly
                    me_Mode(li_RpItemIndex) = ppTmMode.DHourly_Mode
                Case cEnumB.RpItemFamily.DPiece
                    me_Mode(li_RpItemIndex) = ppTmMode.DPiece_Mode
                Case cEnumB.RpItemFamily.DSales
                    me_Mode(li_RpItemIndex) = ppTmMode.DSales_Mode
                Case Else
                    me_Mode(li_RpItemIndex) = ppTmMode.DOther_Mode
            End Select
        Next
        grd.ColumnCalc()
        grd.Refresh()

        ' Set the Button vars
        l_Bmp = New Bitmap(Me.btnLeft.Image)
        ' Copies each arrow image and makes white pixels transparent, so the button background
        ' shows through.
        l_Bmp.MakeTransparent(Color.White)
        Me.btnLeft.Image = l_Bmp
        l_Bmp = New Bitmap(Me.btnRight.Image)
        l_Bmp.MakeTransparent(Color.White)
        Me.btnRight.Image = l_Bmp

        ' The form is loaded, the data is filled, and we can set the current date
        mb_DoFill = True
        ' Only now that mb_DoFill is True does setting the date raise ValueChanged and call Fill,
        ' which loads today's data and sets the day-of-week text.
        dtp.Value = Now
        SendKeys.Send("{TAB}")
        ' Cleared last, so nothing done during Load counts as an unsaved change.
        mb_IsDirty = False
    End Sub

    ''' <summary>
    ''' The date moves back one day only if Save succeeds; the date change then reloads the grid
    ''' through Fill.
    ''' </summary>
    Private Sub btnLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        If Save() = True Then
            dtp.Value = dtp.Value.AddDays(-1)
            grd.EnterAtBottom = False
            grd.Focus()
        End If
    End Sub

    Private Sub btnRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRight.Click
        If Save() = True Then
            dtp.Value = dtp.Value.AddDays(1)
            grd.EnterAtBottom = False
            grd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Does the same as the right arrow: saves, then moves one day ahead.
    ''' </summary>
    Private Sub btnSaveNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveNext.Click
        If Save() = True Then
            dtp.Value = dtp.Value.AddDays(1)
            grd.EnterAtBottom = False
            grd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Save clears mb_IsDirty on success, so the Closing handler does not ask again.
    ''' </summary>
    Private Sub btnSaveClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click
        If Save() = True Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closing without saving still goes through frmTmModeD_Closing, which asks about unsaved
    ''' edits.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ' *****************************************************************************************
    ' * Handle the pressing of the F1 key
    ' *****************************************************************************************
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled stops default F1 processing, so only this form's help topic is
        ' shown.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    ' *****************************************************************************************
    ' * Display the Help Topic for this form
    ' *****************************************************************************************
    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "Tm_ModeD")
    End Sub

    ' *****************************************************************************************
    ' * The CANCEL value from the ClosingForm function is the return value of the Save function
    ' *****************************************************************************************
    Private Sub frmTmModeD_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim li_ResultCode As Windows.Forms.DialogResult

        ' Asks only when there are edits after the last Fill or Save. Yes saves, and the close is
        ' cancelled if Save returns False because the user chose to fix the data. No closes
        ' without saving. Cancel keeps the form open.
        If mb_IsDirty = True Then
            li_ResultCode = MessageBox.Show("Do you want to save the changes?", _
                                            "Timesheet Data", _
                                            MessageBoxButtons.YesNoCancel, _
                                            MessageBoxIcon.Question)
            e.Cancel = False
            If li_ResultCode = DialogResult.No Then
                e.Cancel = False
            ElseIf li_ResultCode = DialogResult.Yes Then
                If Save() = False Then e.Cancel = True
            ElseIf li_ResultCode = DialogResult.Cancel Then
                e.Cancel = True
            End If
        End If
    End Sub

    ' *****************************************************************************************
    ' * Save function returns True on a successful save
    ' *****************************************************************************************
    Private Function Save() As Boolean
        ' Checks every value cell again from its text, not from the hidden status cells. Valid
        ' cells are written at once, invalid ones are counted and skipped, and the user is then
        ' asked whether to stay and fix them. Returns False only when the user chooses to fix.
        Dim i_MsgResult As Windows.Forms.DialogResult
        Dim lb_Valid As Boolean
        Dim li_DRecordsInvalid As Integer = 0
        Dim le_Mode As ppTmMode
        Dim ls_Msg As String
        Dim ld_DHours As Decimal
        Dim li_DIdTm As Integer

        Cursor.Current = Cursors.WaitCursor
        Dim li_Year As Integer = dtp.Value.Year
        ' Every record gets PunchIn and PunchOut both set to midnight of the chosen day, because
        ' the form enters daily amounts, not clock times.
        Dim ld_PunchIn As New DateTime(li_Year, dtp.Value.Month, dtp.Value.Day, 0, 0, 0)
        Dim ld_PunchOut As DateTime = ld_PunchIn

        ' Fill the timecards and punches
        ' Get the data from the grid
        For li_Row As Integer = 0 To grd.Rows - 1
            ' Item k reads its record id from column 3 + (k-1)*3 and its value from two columns
            ' later; for k = 2 those are columns 6 and 8.
            For li_RpItemIndex As Integer = 1 To go_RpController.RpItemAL.Count
                le_Mode = me_Mode(li_RpItemIndex)
                li_DIdTm = CType(grd.Row(li_Row).Cell(3 + (li_RpItemIndex - 1) * 3).Text, Integer)
                ls_Msg = grd.Row(li_Row).Cell(3 + (li_RpItemIndex - 1) * 3 + 2).Text
                ' An empty cell counts as a valid zero, so it creates nothing and deletes an
                ' existing record.
                If ls_Msg = "" Then
                    ld_DHours = 0
                    lb_Valid = True
                ElseIf IsNumeric(ls_Msg) = True Then
                    Select Case le_Mode
                        Case ppTmMode.DHourly_Mode
                            ld_DHours = CType(ls_Msg, Decimal)
                            ' Only hourly items have a range check: 24 passes, 24.5 fails. Piece,
                            ' sales and other items accept any numeric value.
                            If ld_DHours > 24 Then
                                lb_Valid = False
                            Else
                                lb_Valid = True
                            End If
                        Case ppTmMode.DPiece_Mode, ppTmMode.DSales_Mode, ppTmMode.DOther_Mode
                            ld_DHours = CType(ls_Msg, Decimal)
                            lb_Valid = True
                    End Select
                Else
                    lb_Valid = False
                End If
                If lb_Valid = True Then
                    ' An id of 0 means no record is saved yet, so a record is created only for a
                    ' non-zero value; zero with no record does nothing.
                    If li_DIdTm = 0 Then
                        Select Case le_Mode
                            Case ppTmMode.DHourly_Mode
                                If ld_DHours <> 0 Then
                                    ' The employee id comes from hidden column 1, and the item's
                                    ' IdItem becomes the record's IdCoInc.
                                    Dim tm As New clsTm(CType(grd.Row(li_Row).Cell(1).Text, Integer), ppTmMode.DHourly_Mode)
                                    tm.PunchIn = ld_PunchIn
                                    tm.PunchOut = ld_PunchOut
                                    tm.IdCoInc = CType(go_RpController.RpItemAL(li_RpItemIndex - 1), clsRpItem).IdItem
                                    ' Only hourly records get an increment type, overtime or
                                    ' straight, chosen by the item's overtime setting.
                                    If clsCoInc.GetOvertime(tm.IdCoInc) = True Then
                                        tm.IncType = ppTmIncType.Overtime
                                    Else
                                        tm.IncType = ppTmIncType.Straight
                                    End If
                                    tm.Hours = ld_DHours
                                    tm.Save()
                                    ' The new id is written back to the hidden id cell, so a later
                                    ' Save without refilling updates this record instead of adding
                                    ' a second one.
                                    grd.Row(li_Row).Cell(3 + (li_RpItemIndex - 1) * 3).Text = CStr(tm.Id)
                                End If
                            Case ppTmMode.DPiece_Mode
                                If ld_DHours <> 0 Then
                                    Dim tm As New clsTm(CType(grd.Row(li_Row).Cell(1).Text, Integer), ppTmMode.DPiece_Mode)
                                    tm.PunchIn = ld_PunchIn
                                    tm.PunchOut = ld_PunchOut
                                    tm.IdCoInc = CType(go_RpController.RpItemAL(li_RpItemIndex - 1), clsRpItem).IdItem
                                    tm.Hours = ld_DHours
                                    tm.Save()
                                    grd.Row(li_Row).Cell(3 + (li_RpItemIndex - 1) * 3).Text = CStr(tm.Id)
                                End If
                            Case ppTmMode.DSales_Mode
                                If ld_DHours <> 0 Then
                                    Dim tm As New clsTm(CType(grd.Row(li_Row).Cell(1).Text, Integer), ppTmMode.DSales_Mode)
                                    tm.PunchIn = ld_PunchIn
                                    tm.PunchOut = ld_PunchOut
                                    tm.IdCoInc = CType(go_RpController.RpItemAL(li_RpItemIndex - 1), clsRpItem).IdItem
                                    tm.Hours = ld_DHours
                                    tm.Save()
                                    grd.Row(li_Row).Cell(3 + (li_RpItemIndex - 1) * 3).Text = CStr(tm.Id)
                                End If
                            Case ppTmMode.DOther_Mode
                                If ld_DHours <> 0 Then
                                    Dim tm As New clsTm(CType(grd.Row(li_Row).Cell(1).Text, Integer), ppTmMode.DOther_Mode)
                                    tm.PunchIn = ld_PunchIn
                                    tm.PunchOut = ld_PunchOut
                                    tm.IdCoInc = CType(go_RpController.RpItemAL(li_RpItemIndex - 1), clsRpItem).IdItem
                                    tm.Hours = ld_DHours
                                    tm.Save()
                                    grd.Row(li_Row).Cell(3 + (li_RpItemIndex - 1) * 3).Text = CStr(tm.Id)
                                End If
                        End Select
                    Else
                        ' For an existing record, zero sets its status to Deleted and any other
                        ' value replaces its hours, then the record is saved.
                        Dim tm As New clsTm(li_DIdTm)
                        If ld_DHours = 0 Then
                            tm.Status = Status.Deleted
                        Else
                            tm.Hours = ld_DHours
                        End If
                        tm.Save()
                        grd.Row(li_Row).Cell(3 + (li_RpItemIndex - 1) * 3).Text = CStr(tm.Id)
                    End If
                Else
                    ' One is counted for each invalid cell; the cell is left unsaved and its text
                    ' stays in the grid.
                    li_DRecordsInvalid = li_DRecordsInvalid + 1
                End If
            Next
        Next

        Cursor.Current = Cursors.Default

        ' By this point the valid cells are already saved, whichever answer the user gives.
        If li_DRecordsInvalid > 0 Then
            ' clean up - save any data that IS valid
            ls_Msg = "Not all of the data was saved!  "
            If li_DRecordsInvalid > 1 Then
                ls_Msg = ls_Msg & CStr(li_DRecordsInvalid) & " employees had invalid data.  "
            Else
                ls_Msg = ls_Msg & "One employee had invalid data.  "
            End If
            ls_Msg = ls_Msg & "Do you want to stop and fix the data?"
            i_MsgResult = MessageBox.Show(ls_Msg, _
                                          "Invalid Data", _
                                          MessageBoxButtons.YesNo, _
                                          MessageBoxIcon.Warning)
            ' Yes returns False and leaves mb_IsDirty set, so callers stay on this day and closing
            ' still asks. No returns True and drops the invalid entries.
            If i_MsgResult = Windows.Forms.DialogResult.Yes Then
                Save = False
                Exit Function
            Else
                mb_IsDirty = False
                Save = True
                Exit Function
            End If
        End If
        mb_IsDirty = False
        Save = True
    End Function

    ''' <summary>
    ''' Removes the top entry of the shared form stack when this form closes.
    ''' </summary>
    Private Sub frmTmModeD_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Pop from the stack
        go_FormStack.Pop()
    End Sub

    ' *****************************************************************************************
    ' * Calls Fill
    ' *****************************************************************************************
    Private Sub dtp_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp.ValueChanged
        ' Set the dayOfWeek TextBox
        txtDayOfWeek.Text = dtp.Value.DayOfWeek.ToString

        ' Fill the grid
        Fill()

        ' A new day / week / pay period has been selected
        mb_IsDirty = False
    End Sub

    ' *****************************************************************************************
    ' * Fill the grid for the selected date
    ' *****************************************************************************************
    Private Sub Fill()
        ' Rebuilds the grid for the chosen day. For each employee it resets every item's cells,
        ' then copies in the matching saved records of the four daily entry modes, and finally
        ' sets the row status text.
        Dim ldr_Tm As OleDbDataReader
        Dim cm_Tm As OleDbCommand
        Dim li_Column As Integer
        Dim ld_DtStart As DateTime
        Dim ld_DtFinish As DateTime
        Dim l_Status() As Status
        Dim li_Index As Integer
        Dim li_Row As Integer
        Dim em As cListItem

        ' Fill the appropriate fields in the grid - tickets after punches
        If mb_DoFill = False Then Exit Sub
        ' Does nothing before Load sets mb_DoFill, because the columns and items are not ready
        ' yet.
        Cursor.Current = Cursors.WaitCursor

        ' Create the from and through DateTimes

        ld_DtStart = New DateTime(dtp.Value.Year, dtp.Value.Month, dtp.Value.Day, 0, 0, 0)
        ' BETWEEN is inclusive, so records whose PunchIn falls from 00:00:00 to 23:59:59 of the
        ' chosen day match, and Save's midnight punches are included.
        ld_DtFinish = New DateTime(dtp.Value.Year, dtp.Value.Month, dtp.Value.Day, 23, 59, 59)

        ' Create/set the command object
        cm_Tm = New OleDbCommand
        ' The command uses the company connection, and one command is reused for every employee.
        cm_Tm.Connection = go_Company.Connection

        ' Create the status
        li_Index = go_RpController.RpItemAL.Count
        ' Index 0 is never set by the loops below, so only indexes 1 to item count change per
        ' employee.
        ReDim l_Status(li_Index)
        ' Resets the edit tracking so the next edit reallocates me_Status for its row.
        mi_CurrentRow = -1

        ' Set the row to 0, then set its columns
        li_Row = -1
        grd.Clear()
        For Each em In mo_EmAL
            li_Row = li_Row + 1
            ' Rows are added one at a time as employees are read, so the row count equals the list
            ' length.
            grd.Rows = li_Row + 1
            grd.Row(li_Row).Cell(1).Text = em.Id.ToString
            grd.Row(li_Row).Cell(2).Text = em.Display

            ' Fill the punchtable - build the command
            cm_Tm.CommandText = "SELECT * FROM aTm" & _
                        " WHERE (EntryMode = " & ppTmMode.DHourly_Mode & " OR EntryMode = " & ppTmMode.DPiece_Mode & _
                        " OR EntryMode = " & ppTmMode.DSales_Mode & " OR EntryMOde = " & ppTmMode.DOther_Mode & _
                        ") AND IdEm = ?" & _
                        " AND PunchIn BETWEEN ? AND ?"
            ' OleDb binds '?' placeholders by position, so the parameters must be added in the
            ' order IdEm, start, finish; the entry-mode numbers are written into the SQL text.
            cm_Tm.Parameters.Clear()
            cm_Tm.Parameters.Add("IdEm", OleDbType.Integer).Value = em.Id
            cm_Tm.Parameters.Add("DtStart", OleDbType.Date).Value = ld_DtStart
            cm_Tm.Parameters.Add("DtFinish", OleDbType.Date).Value = ld_DtFinish

            ' The reader must be closed before the next employee's ExecuteReader on the same
            ' command and connection.
            ldr_Tm = cm_Tm.ExecuteReader()
            ' Positions columns by each item's Index property, while Load and Save use list order,
            ' so the layout assumes Index equals the 1-based list position.
            For Each o_RpItem As clsRpItem In go_RpController.RpItemAL
                l_Status(o_RpItem.Index) = Status.Unchanged
                li_Column = 3 + (o_RpItem.Index - 1) * 3
                grd.Row(li_Row).Cell(li_Column).Text = "0"
                grd.Row(li_Row).Cell(li_Column + 1).Text = CStr(0)
                grd.Row(li_Row).Cell(li_Column + 2).ForeColor = SystemColors.ControlText
                grd.Row(li_Row).Cell(li_Column + 2).EditStatus = cEnumB.EditStatus.Off
            Next

            ' Each record is matched to the item whose IdItem equals its IdCoInc. If several
            ' records match one item, the last one read fills the cells, and a record with no
            ' matching item is ignored.
            Do While ldr_Tm.Read
                For Each o_RpItem As clsRpItem In go_RpController.RpItemAL
                    If o_RpItem.IdItem = CInt(ldr_Tm("IdCoInc")) Then
                        li_Column = 3 + (o_RpItem.Index - 1) * 3
                        ' Records with Normal status stay in default colour. Any other status
                        ' shows the value in grey and makes the cell ReadOnly, but the id is still
                        ' stored, so Save would update that record.
                        If CInt(ldr_Tm("Status")) = Status.Normal Then
                            l_Status(o_RpItem.Index) = Status.Normal
                            grd.Row(li_Row).Cell(li_Column).Text = CStr(ldr_Tm("Id"))
                            grd.Row(li_Row).Cell(li_Column + 1).Text = CStr(Status.Normal)
                            grd.Row(li_Row).Cell(li_Column + 2).ForeColor = SystemColors.ControlText
                            grd.Row(li_Row).Cell(li_Column + 2).EditStatus = cEnumB.EditStatus.Off
                        Else
                            l_Status(o_RpItem.Index) = Status.Inactive
                            grd.Row(li_Row).Cell(li_Column).Text = CStr(ldr_Tm("Id"))
                            grd.Row(li_Row).Cell(li_Column + 1).Text = CStr(Status.Inactive)
                            grd.Row(li_Row).Cell(li_Column + 2).ForeColor = Color.Gray
                            grd.Row(li_Row).Cell(li_Column + 2).EditStatus = cEnumB.EditStatus.ReadOnly
                        End If
                        ' Shows at least two and at most six decimals: 7.5 becomes "7.50" and
                        ' 1.1234567 becomes "1.123457".
                        grd.Row(li_Row).Cell(li_Column + 2).Text = Format(ldr_Tm("Hours"), "0.00####")
                    End If
                Next
            Loop
            ldr_Tm.Close()

            ' Get the status as a LETTER
            grd.Row(li_Row).Cell(0).Text = TGeneral.StatusAsString(l_Status)
        Next

        ' Refresh the grid
        grd.Refresh()
        Cursor.Current = Cursors.Default
        ' A fresh fill matches the database, so no change is pending.
        mb_IsDirty = False
    End Sub

    ' *****************************************************************************************
    ' * Once past the date, don't ever return to it.
    ' *****************************************************************************************
    Private Sub dtp_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp.Enter
        grd.EnterAtBottom = False
    End Sub

#End Region

#Region " Data Entry Routine "

    ''' <summary>
    ''' Runs after each cell edit. It checks the text by the same rules Save uses, colours invalid
    ''' values red, rewrites valid numbers in a standard format, stores the status code in the
    ''' hidden status cell and sets the row's status text. For a value column 3k + 2, (Column - 2) /
    ''' 3 gives item k exactly, so column 8 is item 2.
    ''' </summary>
    Private Sub grd_EditComplete(ByVal Row As Integer, ByVal Column As Integer) Handles grd.EditComplete
        Dim lsng_Hour As Decimal
        Dim li_Index As Integer
        Dim ls_Msg As String

        ' A new row starts with a fresh all-default me_Status, so the status text reflects only
        ' cells edited since moving to this row, not statuses loaded by Fill.
        If mi_CurrentRow <> Row Then
            ReDim me_Status(go_RpController.RpItemAL.Count)
            mi_CurrentRow = Row
        End If

        ' Get the text from the cell - make sure that is is character-numeric
        If grd.Row(Row).Cell(Column).Text Is Nothing Then
            ls_Msg = ""
        Else
            ls_Msg = grd.Row(Row).Cell(Column).Text.Trim
        End If

        ' Get the index
        li_Index = (Column - 2) / 3

        ' Now check the value
        If ls_Msg = "" Then
            ' Cell is empty - mark the row as a NOT INPUT row
            me_Status(li_Index) = Status.Null
            grd.Row(Row).Cell(3 + (li_Index - 1) * 3 + 2).ForeColor = SystemColors.ControlText
        ElseIf IsNumeric(ls_Msg) = True Then
            ' Cell is character-numeric
            lsng_Hour = CType(ls_Msg, Decimal)
            ' As in Save, only hourly items have the upper limit of 24; other modes accept any
            ' number.
            Select Case me_Mode(li_Index)
                Case ppTmMode.DHourly_Mode
                    If lsng_Hour > 24 Then
                        ' Cell is hourly and has an invalid number
                        me_Status(li_Index) = Status.Invalid
                        grd.Row(Row).Cell(3 + (li_Index - 1) * 3 + 2).ForeColor = Color.Red
                    Else
                        ' Cell is hourly and has a valid number
                        me_Status(li_Index) = Status.Normal
                        grd.Row(Row).Cell(3 + (li_Index - 1) * 3 + 2).ForeColor = SystemColors.ControlText
                        ' Set the value of the cell (to avoid string conversion errors)
                        grd.Row(Row).Cell(3 + (li_Index - 1) * 3 + 2).Text = Format(lsng_Hour, "0.00####")
                    End If
                Case Else
                    ' Cell is numeric and easy to handle
                    me_Status(li_Index) = Status.Normal
                    grd.Row(Row).Cell(3 + (li_Index - 1) * 3 + 2).ForeColor = SystemColors.ControlText
                    ' Set the value of the cell (to avoid string conversion errors)
                    grd.Row(Row).Cell(3 + (li_Index - 1) * 3 + 2).Text = Format(lsng_Hour, "0.00####")
            End Select
        Else
            ' The cell contains INvalid data - not a number (character OR numeric)
            me_Status(li_Index) = Status.Invalid
            grd.Row(Row).Cell(3 + (li_Index - 1) * 3 + 2).ForeColor = Color.Red
        End If

        ' Set the status in the grid
        grd.Row(Row).Cell(3 + (li_Index - 1) * 3 + 1).Text = CStr(me_Status(li_Index))
        ' Any completed edit counts as a change, even if the value is the same, so leaving the day
        ' or closing will ask to save.
        mb_IsDirty = True

        ' Get the overall status
        grd.Row(Row).Cell(0).Text = TGeneral.StatusAsString(me_Status)
        ' The row status turns red only when StatusAsString returns exactly "ERROR"; any other
        ' text uses the default colour.
        If grd.Row(Row).Cell(0).Text = "ERROR" Then
            grd.Row(Row).Cell(0).ForeColor = Color.Red
        Else
            grd.Row(Row).Cell(0).ForeColor = SystemColors.ControlText
        End If

        grd.Refresh()
    End Sub

#End Region

End Class
