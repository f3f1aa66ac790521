' Shows a grid for entering daily amounts for a list of employees, one row per day and three
' columns per report item: a hidden record Id, a hidden status code and the visible amount. The
' constructor sizes the grid and form from a company setting and the report item count. Load
' builds the columns and records each item's entry mode, then sets the date picker, whose
' ValueChanged handler sets the start date and runs Fill to read aTm records into the grid.
' grd_EditComplete validates each edit and marks the form dirty, while Save walks every cell to
' create, update or delete records. The navigation and close buttons call Save first and go ahead
' only when it returns True, so mi_EmIndex, md_StartDate, me_Mode, me_Status and mb_IsDirty are
' shared by all of these steps.
#Region " Imports "
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnumR
Imports RenbeTix.Controls
Imports System.Data.OleDb
#End Region
Public Class frmTmModeG
    Inherits System.Windows.Forms.Form

#Region " User Variables "

    ''' <summary>
    ''' Set by every grid edit and cleared by Fill and by a Save that returns True; dtp_ValueChanged
    ''' uses it to decide whether to ask before reloading.
    ''' </summary>
    Private mb_IsDirty As Boolean
    Private mb_DoFill As Boolean

    ''' <summary>
    ''' Grid row whose statuses me_Status currently holds; -1 means none, so the next edit starts a
    ''' fresh status array.
    ''' </summary>
    Private mi_CurrentRow As Integer

    ''' <summary>
    ''' Entry mode per report item, indexed 1 to item count in list order; slot 0 is unused. Save
    ''' and grd_EditComplete choose their validation rule from it.
    ''' </summary>
    Private me_Mode() As ppTmMode
    ''' <summary>
    ''' Per-item statuses for a single row, indexed like me_Mode; TGeneral.StatusAsString turns the
    ''' array into the row's Status cell text.
    ''' </summary>
    Private me_Status() As Status

    ''' <summary>
    ''' Zero-based position of the shown employee in mo_EmAL; the navigation buttons clamp it to 0
    ''' through Count - 1.
    ''' </summary>
    Private mi_EmIndex As Integer
    ''' <summary>
    ''' Id of the shown employee, copied from the list item in Fill and used as the owner of records
    ''' that Save creates.
    ''' </summary>
    Private mi_IdEm As Integer
    ''' <summary>
    ''' Date of grid row 0; row r stands for md_StartDate plus r days, in both Fill and Save.
    ''' </summary>
    Private md_StartDate As Date

    ''' <summary>
    ''' Employee list passed in by the caller; Fill reads the element at mi_EmIndex as a cListItem,
    ''' so the list needs at least one element.
    ''' </summary>
    Private mo_EmAL As ArrayList

    ''' <summary>
    ''' Number of day rows, read from the company setting "Type-2 Days Displayed" with a default of
    ''' 5.
    ''' </summary>
    Private mi_DayLines As Integer

#End Region

#Region " Constructors / Destructors "

    ''' <summary>
    ''' Sizes the grid and the form from the day count and the report item count. Example with 5
    ''' days and 4 items: RowsVisible is 5, grd.Height is 22 + 5 * 16 = 102, Me.Height is 130 + 102
    ''' = 232, grd.Width is 280 + 4 * 58 = 512, there are 3 + 12 = 15 columns, and Me.Width is 467 +
    ''' 232 = 699.
    ''' </summary>
    Public Sub New(ByVal ao_EmAL As ArrayList)
        MyBase.New()

        '==============
        ' Designer Code

        InitializeComponent()

        '=========================
        ' My Initializing Code Here

        mo_EmAL = ao_EmAL

        go_RpController = New clsRpController(RpIdentifier.Timesheet, "**", 0, Nothing)
        go_RpController.FillRpItems(True)
        Dim li_Count As Integer = go_RpController.RpItemAL.Count

        ' CInt raises an exception if the stored setting is not numeric.
        mi_DayLines = CInt(go_Company.GetSetting("Timesheet", "Type-2 Days Displayed", "5"))
        ' More than 20 days are not all shown at once: 20 rows are visible for up to five items
        ' and 18 for more than five, and the remaining rows scroll.
        If mi_DayLines > 20 Then
            If li_Count <= 5 Then
                grd.RowsVisible = 20
            Else
                grd.RowsVisible = 18
            End If
        Else
            grd.RowsVisible = mi_DayLines
        End If

        ' 22 pixels for the header plus 16 for each visible row.
        grd.Height = 22 + grd.RowsVisible * 16

        ' Fewer than five visible rows leave the form at 232 pixels, which is the height five rows
        ' would give with up to five items.
        If grd.Height < 102 Then
            Me.Height = 232
        ElseIf li_Count <= 5 Then
            Me.Height = 130 + grd.Height
        Else
            Me.Height = 160 + grd.Height
        End If

        ' Each report item adds three grid columns, but only its 58-pixel visible column adds
        ' width.
        grd.Width = 280 + li_Count * 58
        grd.Columns = 3 + li_Count * 3

        If li_Count <= 5 Then
            Me.Width = 467 + li_Count * 58
        Else
            ' With more than five items the buttons are placed from the form's current Width and
            ' Height, each 60 pixels above the bottom edge, before Width is reassigned below.
            btnHelp.Location = New Point(Me.Width - 148, Me.Height - 60)
            btnClose.Location = New Point(Me.Width - 280, Me.Height - 60)
            btnSaveClose.Location = New Point(Me.Width - 412, Me.Height - 60)
            btnSaveNext.Location = New Point(Me.Width - 544, Me.Height - 60)
            Me.Width = 320 + li_Count * 58
        End If

    End Sub

#End Region

#Region " Form Events "

    ''' <summary>
    ''' Runs after the constructor has sized the grid, so grd.Clear keeps the row and column counts
    ''' set there and Load lays out the headers and modes.
    ''' </summary>
    Private Sub frmTmModeG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mb_DoFill = False
        go_RpController = New clsRpController(RpIdentifier.Timesheet, "**", 0, Nothing)
        go_RpController.FillRpItems(True)
        mi_CurrentRow = -1

        '==========================================================
        '   Create the Grid Here

        grd.Clear()

        grd.Column(0).Width = 60
        grd.Column(0).Text = "Status"
        grd.Column(1).Width = 100
        grd.Column(1).Text = "Date"
        grd.Column(2).Width = 100
        grd.Column(2).Text = "Day"

        ' Item k (counting from 1) takes columns 3k, 3k + 1 and 3k + 2; for example, the second
        ' item uses columns 6 and 7 for Id and status, and column 8 for the amount.
        Dim li_Columns As Integer = 0
        Dim li_RpItem As Integer = 0
        ' ReDim to Count gives Count + 1 slots, so the 1-based li_RpItem fits.
        ReDim me_Mode(go_RpController.RpItemAL.Count)

        Dim lo_RpItem As clsRpItem
        For Each lo_RpItem In go_RpController.RpItemAL

            li_Columns += 3
            li_RpItem += 1

            ' The Id and status columns get zero width so they hold data without being shown.
            grd.Column(li_Columns).Width = 0
            grd.Column(li_Columns + 1).Width = 0

            grd.Column(li_Columns + 2).Width = 58
            grd.Column(li_Columns + 2).Alignment = ContentAlignment.MiddleRight
            grd.Column(li_Columns + 2).Text = lo_RpItem.Abbreviation

            ' Families other than hourly, piece and sales fall into Other mode, which accepts any
            ' number.
            Select Case lo_RpItem.Family
                Case RpItemFamily.Tm_Hourly
                    me_Mode(li_RpItem) = ppTmMode.GHourly_Mode
                Case RpItemFamily.Tm_Piece
                    me_Mode(li_RpItem) = ppTmMode.GPiece_Mode
                Case RpItemFamily.Tm_Sales
                    me_Mode(li_RpItem) = ppTmMode.GSales_Mode
                Case Else
                    me_Mode(li_RpItem) = ppTmMode.GOther_Mode
            End Select

        Next lo_RpItem

        grd.ColumnCalc()
        grd.Refresh()
        '----------------------------------------------------------
        '   Bitmaps

        Dim lo_Bitmap As Bitmap
        ' Each image is copied into a new Bitmap, and its white pixels are made transparent.
        lo_Bitmap = New Bitmap(btnLeft.Image)
        lo_Bitmap.MakeTransparent(System.Drawing.Color.White)
        btnLeft.Image = lo_Bitmap
        lo_Bitmap = New Bitmap(btnRight.Image)
        lo_Bitmap.MakeTransparent(System.Drawing.Color.White)
        btnRight.Image = lo_Bitmap

        ' The start date is set so that the last row is today, for example today minus 4 days
        ' through today when there are 5 rows. Setting dtp.Value raises dtp_ValueChanged when the
        ' value differs, and that handler runs the first Fill.
        grd.Rows = mi_DayLines
        mi_EmIndex = 0
        dtp.Value = Today.AddDays(-(mi_DayLines - 1))

        ' Cleared so the first ValueChanged does not ask to save.
        mb_IsDirty = False

    End Sub

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Reloads the grid for the employee at mi_EmIndex and the days from md_StartDate, with one
    ''' query per day row, then updates the navigation buttons and the position label.
    ''' </summary>
    Private Sub Fill()
        Cursor.Current = Cursors.WaitCursor

        Dim lo_Command As New OleDbCommand
        lo_Command.Connection = go_Company.Connection

        Dim lo_DataReader As OleDbDataReader
        Dim li_Col As Integer, li_Row As Integer

        Dim ld_Start As Date
        Dim ld_StartStart As Date
        Dim ld_StartEnd As Date

        Dim lo_EmployeeListItem As cListItem = CType(mo_EmAL(mi_EmIndex), cListItem)
        txtEmployee.Text = lo_EmployeeListItem.Display
        mi_IdEm = lo_EmployeeListItem.Id

        Dim li_RpItemCount As Integer = go_RpController.RpItemAL.Count
        ' Shared by every row in turn; each row writes every item's slot before the row summary is
        ' built.
        ReDim me_Status(li_RpItemCount)
        mi_CurrentRow = -1

        grd.Clear()
        grd.Rows = mi_DayLines
        Dim lo_RpItem As clsRpItem
        For li_Row = 0 To mi_DayLines - 1

            ld_Start = md_StartDate.AddDays(li_Row)
            ' The day window runs from 00:00:00 to 23:59:59 for the BETWEEN test; records that
            ' Save creates are stamped at midnight, so they fall inside it.
            ld_StartStart = New Date(ld_Start.Year, ld_Start.Month, ld_Start.Day, 0, 0, 0)
            ld_StartEnd = New Date(ld_Start.Year, ld_Start.Month, ld_Start.Day, 23, 59, 59)

            ' The dates are written with the invariant culture and wrapped in DTCHAR, so the SQL
            ' text does not depend on the user's locale. Records are matched to columns by IdCoInc
            ' below, not by EntryMode.
            lo_Command.CommandText = "SELECT * FROM aTm " & _
                    "WHERE (EntryMode = " & CStr(ppTmMode.GBatch_Mode) & _
                        " OR EntryMode = " & CStr(ppTmMode.GHourly_Mode) & _
                        " OR EntryMode = " & CStr(ppTmMode.GPiece_Mode) & _
                        " OR EntryMOde = " & CStr(ppTmMode.GSales_Mode) & _
                        " OR EntryMode = " & CStr(ppTmMode.GOther_Mode) & ")" & _
                    " AND IdEm = " & lo_EmployeeListItem.Id & _
                    " AND PunchIn BETWEEN " & DTCHAR & ld_StartStart.ToString(System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                            " AND " & DTCHAR & ld_StartEnd.ToString(System.Globalization.CultureInfo.InvariantCulture) & DTCHAR
            lo_DataReader = lo_Command.ExecuteReader()

            grd.Row(li_Row).Cell(1).Text = Format(ld_Start, go_Company.DateFormat)
            grd.Row(li_Row).Cell(2).Text = ld_Start.DayOfWeek.ToString

            ' A day with no records gets Id 0 and StillEqual in every item column, and an empty,
            ' editable amount cell.
            If Not lo_DataReader.HasRows() Then

                For Each lo_RpItem In go_RpController.RpItemAL

                    me_Status(lo_RpItem.Index) = Status.StillEqual

                    li_Col = 3 + (lo_RpItem.Index - 1) * 3
                    grd.Row(li_Row).Cell(li_Col).Text = "0"
                    grd.Row(li_Row).Cell(li_Col + 1).Text = CStr(Status.StillEqual)
                    grd.Row(li_Row).Cell(li_Col + 2).ForeColor = SystemColors.ControlText
                    grd.Row(li_Row).Cell(li_Col + 2).EditStatus = EditStatus.Off

                Next lo_RpItem

            Else

                While lo_DataReader.Read()

                    For Each lo_RpItem In go_RpController.RpItemAL

                        ' Each record is matched to its item by IdCoInc; Index 1 maps to column 3
                        ' and Index 2 to column 6.
                        If lo_RpItem.IdItem = CInt(lo_DataReader("IdCoInc")) Then

                            li_Col = 3 + (lo_RpItem.Index - 1) * 3
                            ' Records whose stored Status equals Modify stay editable. Any other
                            ' status is shown as ToDelete, greyed out and locked against editing.
                            If CInt(lo_DataReader("Status")) = CInt(Status.Modify) Then
                                me_Status(lo_RpItem.Index) = Status.Modify
                                grd.Row(li_Row).Cell(li_Col).Text = CStr(lo_DataReader("Id"))
                                grd.Row(li_Row).Cell(li_Col + 1).Text = CStr(Status.Modify)
                                grd.Row(li_Row).Cell(li_Col + 2).ForeColor = SystemColors.ControlText
                                grd.Row(li_Row).Cell(li_Col + 2).EditStatus = EditStatus.Off
                            Else
                                me_Status(lo_RpItem.Index) = Status.ToDelete
                                grd.Row(li_Row).Cell(li_Col).Text = CStr(lo_DataReader("Id"))
                                grd.Row(li_Row).Cell(li_Col + 1).Text = CStr(Status.ToDelete)
                                grd.Row(li_Row).Cell(li_Col + 2).ForeColor = Color.Gray
                                grd.Row(li_Row).Cell(li_Col + 2).EditStatus = EditStatus.NotAllowed
                            End If
                            ' The format keeps at least two decimals and at most six: 7.5 shows as
                            ' "7.50" and 1.234567 as "1.234567".
                            grd.Row(li_Row).Cell(li_Col + 2).Text = Format(lo_DataReader("Hours"), "0.00####")

                        Else

                            li_Col = 3 + (lo_RpItem.Index - 1) * 3
                            ' Defaults are written only while the Id cell is still empty, so an
                            ' item filled by an earlier record keeps its values. If a second
                            ' record matches the same item on the same day, it overwrites the
                            ' first.
                            If grd.Row(li_Row).Cell(li_Col).Text = "" Then
                                me_Status(lo_RpItem.Index) = Status.StillEqual

                                grd.Row(li_Row).Cell(li_Col).Text = "0"
                                grd.Row(li_Row).Cell(li_Col + 1).Text = CStr(Status.StillEqual)
                                grd.Row(li_Row).Cell(li_Col + 2).ForeColor = SystemColors.ControlText
                                grd.Row(li_Row).Cell(li_Col + 2).EditStatus = EditStatus.Off
                            End If

                        End If

                    Next lo_RpItem

                End While

            End If

            ' Closed before the next row's ExecuteReader on the same connection.
            lo_DataReader.Close()

            grd.Row(li_Row).Cell(0).Text = TGeneral.StatusAsString(me_Status)

        Next

        grd.Refresh()

        ' With a single employee, Left, Right and Save & Next are all disabled.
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

        ' Shown 1-based, for example "2 of 5".
        lblIndex.Text = CStr(mi_EmIndex + 1) & " of " & CStr(mo_EmAL.Count)

        Cursor.Current = Cursors.Default
        mb_IsDirty = False

    End Sub

    ''' <summary>
    ''' If the user declines to save, or Save returns False, md_StartDate keeps its old value and
    ''' the grid is not reloaded, so the rows and any later Save still use the old start date.
    ''' </summary>
    Private Sub dtp_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp.ValueChanged
        Dim lb_DoChange As Boolean = True

        If mb_IsDirty Then
            If MessageBox.Show("Do you want to save the current data?", "Save Current Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                lb_DoChange = False
            Else
                lb_DoChange = Save()
            End If
        End If

        If lb_DoChange Then
            md_StartDate = dtp.Value
            Fill()
            grd.EnterAtBottom = False
            grd.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Saves before moving. Going below zero clamps back to zero with a beep, and the same employee
    ''' is reloaded.
    ''' </summary>
    Private Sub btnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.Click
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
    ''' Handles both btnRight and btnSaveNext; going past the last employee clamps to the last one
    ''' and beeps.
    ''' </summary>
    Private Sub btnRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight.Click, btnSaveNext.Click
        If Save() Then
            mi_EmIndex += 1
            If mi_EmIndex > mo_EmAL.Count - 1 Then
                mi_EmIndex = mo_EmAL.Count - 1
                Beep()
            End If
            Fill()
            grd.EnterAtBottom = False
            grd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Checks and writes every cell of every row, and returns False only when there was invalid
    ''' input and the user chose to stop and fix it.
    ''' </summary>
    Private Function Save() As Boolean
        Cursor.Current = Cursors.WaitCursor

        Dim lb_Valid As Boolean
        Dim lm_Hours As Decimal
        Dim ld_Date As Date
        Dim le_Mode As ppTmMode
        Dim li_Id As Integer
        Dim li_Row As Integer
        Dim li_RpItem As Integer
        Dim li_ValidErrors As Integer = 0
        Dim lo_Tm As clsTm
        Dim lb_Ok As Boolean
        Dim ls_Message As String

        For li_Row = 0 To grd.Rows - 1

            '=========================================================================
            '   Loop through the rows
            '       Check if the hours are valid; if not, set the error flag (lb_Valid = False)
            '           if the value is blank then allow it to be blank
            '               No Data exists - create it
            '               Data exists - update it or mark it to be deleted

            ld_Date = md_StartDate.AddDays(li_Row)

            '-----------------------------------------------------------------
            '   Loop through rpItems

            For li_RpItem = 1 To go_RpController.RpItemAL.Count

                le_Mode = CType(me_Mode(li_RpItem), ppTmMode)
                ' The hidden Id cell holds 0 when no record exists yet for this item and day.
                li_Id = CInt(grd.Row(li_Row).Cell(3 + (li_RpItem - 1) * 3).Text)

                '----------------------------------------------------------
                '   If Blank, then allow it.

                ls_Message = grd.Row(li_Row).Cell(3 + (li_RpItem - 1) * 3 + 2).Text
                ' A blank cell counts as a valid zero, so an existing record for it is marked
                ' Delete below.
                If ls_Message = "" Then
                    lm_Hours = 0
                    lb_Valid = True
                ElseIf IsNumeric(ls_Message) Then

                    ' Hourly amounts above 24 are invalid; other modes accept any numeric value,
                    ' including negatives.
                    Select Case le_Mode

                        Case ppTmMode.GHourly_Mode
                            lm_Hours = CDec(ls_Message)
                            If lm_Hours > CType(24, Decimal) Then
                                lb_Valid = False
                            Else
                                lb_Valid = True
                            End If

                        Case ppTmMode.GPiece_Mode, ppTmMode.GSales_Mode, ppTmMode.GOther_Mode
                            lm_Hours = CDec(ls_Message)
                            lb_Valid = True

                    End Select

                Else
                    lb_Valid = False
                End If

                ' An invalid cell is only counted, and the valid cells are still written, so
                ' choosing to stop later does not undo the writes already made.
                If lb_Valid Then

                    ' A new record is created only for a non-zero amount, with PunchIn and
                    ' PunchOut both set to midnight of the row's date.
                    If li_Id = 0 Then

                        Select Case le_Mode

                            Case ppTmMode.GHourly_Mode
                                If lm_Hours <> 0 Then
                                    lo_Tm = New clsTm(mi_IdEm, ppTmMode.GHourly_Mode)
                                    lo_Tm.PunchIn = ld_Date
                                    lo_Tm.PunchOut = ld_Date
                                    lo_Tm.IdCoInc = CType(go_RpController.RpItemAL(li_RpItem - 1), clsRpItem).IdItem
                                    ' Only hourly records set IncType, which is Overtime or
                                    ' Straight depending on clsCoInc.GetOvertime for the item.
                                    If clsCoInc.GetOvertime(lo_Tm.IdCoInc) Then
                                        lo_Tm.IncType = ppTmIncType.Overtime
                                    Else
                                        lo_Tm.IncType = ppTmIncType.Straight
                                    End If
                                    lo_Tm.Hours = lm_Hours
                                    lo_Tm.Save()
                                End If

                            Case ppTmMode.GPiece_Mode
                                If lm_Hours <> 0 Then
                                    lo_Tm = New clsTm(mi_IdEm, ppTmMode.GPiece_Mode)
                                    lo_Tm.PunchIn = ld_Date
                                    lo_Tm.PunchOut = ld_Date
                                    lo_Tm.IdCoInc = CType(go_RpController.RpItemAL(li_RpItem - 1), clsRpItem).IdItem
                                    lo_Tm.Hours = lm_Hours
                                    lo_Tm.Save()
                                End If

                            Case ppTmMode.GSales_Mode
                                If lm_Hours <> 0 Then
                                    lo_Tm = New clsTm(mi_IdEm, ppTmMode.GSales_Mode)
                                    lo_Tm.PunchIn = ld_Date
                                    lo_Tm.PunchOut = ld_Date
                                    lo_Tm.IdCoInc = CType(go_RpController.RpItemAL(li_RpItem - 1), clsRpItem).IdItem
                                    lo_Tm.Hours = lm_Hours
                                    lo_Tm.Save()
                                End If

                            Case ppTmMode.GOther_Mode

                                If lm_Hours <> 0 Then
                                    lo_Tm = New clsTm(mi_IdEm, ppTmMode.GOther_Mode)
                                    lo_Tm.PunchIn = ld_Date
                                    lo_Tm.PunchOut = ld_Date
                                    lo_Tm.IdCoInc = CType(go_RpController.RpItemAL(li_RpItem - 1), clsRpItem).IdItem
                                    lo_Tm.Hours = lm_Hours
                                    lo_Tm.Save()
                                End If

                        End Select
                        ' The new record's Id goes in the hidden cell, so a later Save updates it.
                        If lm_Hours <> 0 Then grd.Row(li_Row).Cell(3 + (li_RpItem - 1) * 3).Text = CStr(lo_Tm.Id)

                    Else

                        ' An existing record is reloaded by Id; a zero amount marks it Delete, and
                        ' any other amount replaces its Hours.
                        lo_Tm = New clsTm(li_Id)

                        If lm_Hours = 0 Then
                            lo_Tm.Status = Status.Delete
                        Else
                            lo_Tm.Hours = lm_Hours
                        End If
                        lo_Tm.Save()
                        grd.Row(li_Row).Cell(3 + (li_RpItem - 1) * 3).Text = CStr(lo_Tm.Id)

                    End If

                Else

                    ' Counts each invalid cell, so two bad items on the same day add 2.
                    li_ValidErrors += 1

                End If

            Next

        Next

        Cursor.Current = Cursors.Default

        ' For example, two invalid cells give "2 dates had invalid data." Answering Yes returns
        ' False and leaves mb_IsDirty set; answering No clears it, and the invalid cells stay
        ' unsaved.
        If li_ValidErrors > 0 Then
            ls_Message = "Not all of the data was saved!  "
            If li_ValidErrors > 1 Then
                ls_Message &= CStr(li_ValidErrors) & " dates had invalid data.  "
            Else
                ls_Message &= "One date had invalid data.  "
            End If
            ls_Message &= "Do you want to stop and fix the data?"

            If MessageBox.Show(ls_Message, "Invalid Data", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                lb_Ok = False
            Else
                mb_IsDirty = False
                lb_Ok = True
            End If
        Else
            mb_IsDirty = False
            lb_Ok = True
        End If

        Return lb_Ok

    End Function

    ''' <summary>
    ''' One entry is popped from go_FormStack however the form closes: by btnClose, by Save &amp;
    ''' Close or by the window's close box.
    ''' </summary>
    Private Sub frmTmModeG_Closing(ByVal sender As Object, _
            ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        go_FormStack.Pop()
    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Validates a finished edit and updates the hidden status cell, the row's Status text and the
    ''' dirty flag.
    ''' </summary>
    Private Sub grd_EditComplete(ByVal Row As Integer, ByVal Column As Integer) Handles grd.EditComplete
        ' Moving to another row starts a new status array, so the row summary reflects only the
        ' items edited on the current row since then.
        If mi_CurrentRow <> Row Then
            ReDim me_Status(go_RpController.RpItemAL.Count)
            mi_CurrentRow = Row
        End If

        Dim li_RpItem As Integer
        Dim lm_Hours As Decimal
        Dim ls_Message As String
        If grd.Row(Row).Cell(Column).Text Is Nothing Then
            ls_Message = ""
        Else
            ls_Message = grd.Row(Row).Cell(Column).Text.Trim
        End If

        ' Maps the visible amount column to its 1-based item: column 5 gives 1 and column 8 gives
        ' 2.
        li_RpItem = CInt((Column - 2) / 3)
        ' Input is trimmed first, so "  8 " is read as 8 and a cell holding only spaces counts as
        ' Blank.
        If ls_Message = "" Then
            me_Status(li_RpItem) = Status.Blank
            grd.Row(Row).Cell(3 + (li_RpItem - 1) * 3 + 2).ForeColor = SystemColors.ControlText
        ElseIf IsNumeric(ls_Message) Then
            lm_Hours = CDec(ls_Message)
            Select Case me_Mode(li_RpItem)
                Case ppTmMode.GHourly_Mode
                    ' The same 24-hour limit as Save; an over-limit value is marked Error in red
                    ' and left as typed instead of being reformatted.
                    If lm_Hours > 24 Then
                        me_Status(li_RpItem) = Status.Error 'Not a Valid Data
                        grd.Row(Row).Cell(3 + (li_RpItem - 1) * 3 + 2).ForeColor = Color.Red
                    Else
                        me_Status(li_RpItem) = Status.Modify
                        grd.Row(Row).Cell(3 + (li_RpItem - 1) * 3 + 2).ForeColor = SystemColors.ControlText
                        grd.Row(Row).Cell(3 + (li_RpItem - 1) * 3 + 2).Text = Format(lm_Hours, "0.00####")
                    End If
                Case Else
                    me_Status(li_RpItem) = Status.Modify
                    grd.Row(Row).Cell(3 + (li_RpItem - 1) * 3 + 2).ForeColor = SystemColors.ControlText
                    grd.Row(Row).Cell(3 + (li_RpItem - 1) * 3 + 2).Text = Format(lm_Hours, "0.00####")
            End Select

        Else
            me_Status(li_RpItem) = Status.Error
            grd.Row(Row).Cell(3 + (li_RpItem - 1) * 3 + 2).ForeColor = Color.Red
        End If

        ' The hidden status cell stores the numeric value of the status.
        grd.Row(Row).Cell(3 + (li_RpItem - 1) * 3 + 1).Text = CStr(CInt(me_Status(li_RpItem)))
        grd.Row(Row).Cell(0).Text = TGeneral.StatusAsString(me_Status)
        ' A summary of "ERROR" turns the Status cell red.
        If grd.Row(Row).Cell(0).Text = "ERROR" Then
            grd.Row(Row).Cell(0).ForeColor = Color.Red
        Else
            grd.Row(Row).Cell(0).ForeColor = SystemColors.ControlText
        End If
        ' Set after any edit, even when the value did not change.
        mb_IsDirty = True
        grd.Refresh()

    End Sub

#End Region

    ''' <summary>
    ''' Closes only when Save returns True, so choosing to fix invalid data keeps the form open.
    ''' </summary>
    Private Sub btnSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click
        If Save() Then
            Me.Close()
        End If
    End Sub

#Region " Help "

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, _
            ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marked handled so the help request goes no further, and F1 shows the same topic as the
        ' Help button.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Support.cGenB.ShowHelpTopic(fMain, "Tm_ModeG")
    End Sub

#End Region

End Class
