' Shows one grid row per employee in the list passed to the constructor, for a single day picked
' in the date control, and lets the user enter that day's hours. Fill reads each employee's A-mode
' record for the day from the aTm table into hidden grid columns; grd_EditComplete checks each
' edited value and sets the row's status text; Save walks the rows and inserts, updates or marks
' records through clsTm. mb_IsDirty is set by grid edits and cleared after Fill or Save, and the
' Closing handler checks it. The arrow and Save & Next buttons save first and then move the date,
' and the date change triggers the refill.
Imports RenbeTix.Support

Public Class frmTmModeA

    ''' <summary>
    ''' Each item in ao_EmAL is read as a cListItem by Fill and becomes one grid row, in list order;
    ''' the list is kept and read again on every refill.
    ''' </summary>
    Public Sub New(ByVal ao_EmAL As ArrayList)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mo_EmAL = ao_EmAL

    End Sub

    ''' <summary>
    ''' Set by grd DataChanged; cleared by Fill, by a successful Save and by a date change; the
    ''' Closing handler prompts only while it is True.
    ''' </summary>
    Private mb_IsDirty As Boolean = False
    ''' <summary>
    ''' Stays False until Load has set up the grid, so Fill returns at once if setting dtp.Value
    ''' during Load raises ValueChanged.
    ''' </summary>
    Private mb_DoFill As Boolean
    Private mo_EmAL As ArrayList

    Private Sub frmTmModeA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lb As Bitmap

        mb_DoFill = False

        grd.Clear()

        ' Column layout: 0 status text, 1 employee Id (hidden), 2 name, 3 aTm record Id (hidden,
        ' "0" when none), 4 status code (hidden), 5 hours.
        With grd.Column(0)
            .Width = 60
            .Text = "Status"
        End With

        With grd.Column(1)
            .Width = 0
        End With

        With grd.Column(2)
            .Width = 200
            .Text = "Name"
        End With

        With grd.Column(3)
            .Width = 0
        End With

        With grd.Column(4)
            .Width = 0
        End With

        With grd.Column(5)
            .Width = 60
            .Alignment = ContentAlignment.MiddleRight
            .Text = "Hours"
        End With
        grd.ColumnCalc()

        ' Each button image is copied into a Bitmap so that white pixels can be made transparent.
        lb = New Bitmap(btnLeft.Image)
        lb.MakeTransparent(Color.White)
        btnLeft.Image = lb

        lb = New Bitmap(btnRight.Image)
        lb.MakeTransparent(Color.White)
        btnRight.Image = lb

        dtp.Value = Now

        ' Filling is enabled only now, and the first load is done explicitly.
        mb_DoFill = True
        Fill()

        SendKeys.Send("{TAB}")
        mb_IsDirty = False

    End Sub

    Private Sub dtp_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp.ValueChanged
        txtDayOfWeek.Text = dtp.Value.DayOfWeek.ToString
        Fill()
        ' A date picked directly in the picker refills the grid without saving; only the arrow and
        ' Save & Next buttons save before moving.
        mb_IsDirty = False

    End Sub

    Private Sub frmTmModeA_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim ldr_Result As DialogResult

        ' No saves nothing and closes; Yes stays open if Save returns False; Cancel always stays
        ' open.
        If mb_IsDirty Then

            ldr_Result = MessageBox.Show("Do you want to save the changes?", "Timesheet Data", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            e.Cancel = False

            If ldr_Result = DialogResult.No Then
                e.Cancel = False
            ElseIf ldr_Result = DialogResult.Yes Then
                'Save
                If Not Save() Then
                    e.Cancel = True
                End If

            ElseIf ldr_Result = DialogResult.Cancel Then
                'Do nothing
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub Fill()
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Dr As OleDb.OleDbDataReader
        Dim ld_PunchIn As Date
        Dim ld_PunchOut As Date
        Dim la_Status(1) As cEnum.Status
        Dim li_Row As Integer
        Dim lo_EmLI As cListItem
        Dim ls_SQL() As String
        Dim li_IdEm As Integer


        ' Returns while Load is still configuring the grid.
        If Not mb_DoFill Then Exit Sub
        Cursor.Current = Cursors.WaitCursor

        ' The day runs from 00:00:00 to 23:59:59, so any PunchIn time on the picked date matches
        ' the BETWEEN range.
        ld_PunchIn = New Date(dtp.Value.Year, dtp.Value.Month, dtp.Value.Day, 0, 0, 0)
        ld_PunchOut = New Date(dtp.Value.Year, dtp.Value.Month, dtp.Value.Day, 23, 59, 59)

        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        ' OleDb placeholders are positional, so these two parameters must stay in this order to
        ' match the two ? marks in the query.
        lo_Cmd.Parameters.Add("@PunchIn", OleDb.OleDbType.Date).Value = ld_PunchIn
        lo_Cmd.Parameters.Add("@PunchOut", OleDb.OleDbType.Date).Value = ld_PunchOut

        li_Row = -1
        grd.Clear()

        For Each lo_EmLI In mo_EmAL
            li_Row += 1
            ' The grid grows by one row for each employee.
            grd.Rows = li_Row + 1
            grd.Row(li_Row).Cell(1).Text = lo_EmLI.Id.ToString
            grd.Row(li_Row).Cell(2).Text = lo_EmLI.Display

            ' The dates go into the query as command parameters.
            lo_Cmd.CommandText = "SELECT * FROM aTm WHERE EntryMode = " & TGeneral.ppTmMode.A_Mode & " AND IdEm = " & lo_EmLI.Id & " AND " _
                & "PunchIn BETWEEN ? AND ?"
            ' One query runs per employee, and the reader is closed before the next one opens on
            ' the same connection.
            lo_Dr = lo_Cmd.ExecuteReader
            If lo_Dr.HasRows Then

                ' Only the first matching record is used when a day has several.
                lo_Dr.Read()
                grd.Row(li_Row).Cell(3).Text = lo_Dr("Id")

                ' Any status other than VALID is shown as DELETED, and its hours cell is greyed
                ' and not editable.
                If CType(lo_Dr("Status"), Integer) = cEnum.Status.VALID Then
                    la_Status(1) = cEnum.Status.VALID
                    grd.Row(li_Row).Cell(4).Text = cEnum.Status.VALID

                    grd.Row(li_Row).Cell(5).ForeColor = System.Drawing.SystemColors.ControlText
                    grd.Row(li_Row).Cell(5).EditStatus = cEnumB.EditStatus.Editing
                Else
                    la_Status(1) = cEnum.Status.DELETED
                    grd.Row(li_Row).Cell(4).Text = cEnum.Status.DELETED
                    grd.Row(li_Row).Cell(5).ForeColor = Color.Gray
                    grd.Row(li_Row).Cell(5).EditStatus = cEnumB.EditStatus.Noedit
                End If
                ' "0.00####" shows at least two and at most six decimals: 7.5 becomes "7.50" and
                ' 7.125 becomes "7.125".
                grd.Row(li_Row).Cell(5).Text = Format(lo_Dr("Hours"), "0.00####")

            Else
                la_Status(1) = cEnum.Status.NEW_BLANK
                ' Record Id "0" tells Save to insert a new record instead of updating one.
                grd.Row(li_Row).Cell(3).Text = "0"
                grd.Row(li_Row).Cell(4).Text = cEnum.Status.NEW_BLANK

                grd.Row(li_Row).Cell(5).ForeColor = System.Drawing.SystemColors.ControlText
                grd.Row(li_Row).Cell(5).EditStatus = cEnumB.EditStatus.Editing
            End If
            lo_Dr.Close()

            ' Only element 1 of the status array is set here; element 0 keeps its default.
            grd.Row(li_Row).Cell(0).Text = TGeneral.StatusAsString(la_Status)

        Next lo_EmLI

        grd.Refresh()

        Cursor.Current = Cursors.Default
        mb_IsDirty = False

    End Sub

    Private Sub btnSaveClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click
        If Save() Then
            Me.Close()
        End If

    End Sub

    Private Sub btnSaveNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNext.Click
        If Save() Then
            dtp.Value = dtp.Value.AddDays(1)
            grd.EnterAtBottom = False
            grd.Focus()
            'Send keys not required, updating datavalue invokes the ValueChanged event 
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Rows with valid hours are written even when other rows fail. The return value decides
    ''' whether the caller closes or changes the date.
    ''' </summary>
    Private Function Save() As Boolean
        Cursor.Current = Cursors.WaitCursor

        Dim ln_Hours As Decimal
        Dim ln_Id As Integer
        Dim lb_JustDoIt As Boolean
        Dim lo_Tm As clsTm
        Dim lb_SaveOK As Boolean
        Dim ls_Msg As String
        Dim li_BadRow As Integer = 0
        Dim li_Row As Integer
        Dim ld_Date As Date = New Date(dtp.Value.Year, dtp.Value.Month, dtp.Value.Day, 0, 0, 0)

        For li_Row = 0 To grd.Rows - 1
            ' Fill always writes a number into cell 3, so this conversion relies on Fill having
            ' run first.
            ln_Id = CType(grd.Row(li_Row).Cell(3).Text, Integer)
            ls_Msg = grd.Row(li_Row).Cell(5).Text
            ' A blank hours cell counts as 0 and is accepted.
            If ls_Msg = "" Then
                ln_Hours = 0
                lb_JustDoIt = True
            ElseIf IsNumeric(ls_Msg) Then
                ln_Hours = CType(ls_Msg, Decimal)
                ' Example: 24 is accepted; 25 or "abc" skips the row and adds one to the bad-row
                ' count.
                If ln_Hours > 24 Then
                    lb_JustDoIt = False
                Else
                    lb_JustDoIt = True
                End If
            Else
                lb_JustDoIt = False
            End If

            'Save decimal value, whether just closing or updating
            If lb_JustDoIt Then
                ' For a row with no record, 0 hours writes nothing, and nonzero hours inserts an
                ' A-mode record with PunchIn and PunchOut both at midnight of the picked day.
                If ln_Id = 0 Then
                    If ln_Hours <> 0 Then
                        lo_Tm = New clsTm(CType(grd.Row(li_Row).Cell(1).Text, Integer), TGeneral.ppTmMode.A_Mode)
                        lo_Tm.PunchIn = ld_Date
                        lo_Tm.PunchOut = ld_Date
                        lo_Tm.Hours = ln_Hours
                        lo_Tm.Save()
                        ' Writing the new Id back makes a later Save on the same day update this
                        ' record instead of inserting it again.
                        grd.Row(li_Row).Cell(3).Text = CStr(lo_Tm.Id)
                    End If
                Else
                    lo_Tm = New clsTm(ln_Id)
                    ' Clearing the hours of an existing record marks it with DELETE_A_MODE instead
                    ' of storing 0.
                    If ln_Hours = 0 Then
                        lo_Tm.Status = cEnum.Status.DELETE_A_MODE
                    Else
                        lo_Tm.Hours = ln_Hours
                    End If
                    lo_Tm.Save()
                    grd.Row(li_Row).Cell(3).Text = CStr(lo_Tm.Id)
                End If
            Else
                li_BadRow += 1
            End If

        Next

        Cursor.Current = Cursors.Default

        If li_BadRow > 0 Then
            ls_Msg = "Not all of the data was saved!  "
            If li_BadRow > 1 Then
                ls_Msg = ls_Msg & li_BadRow & " employees had invalid data.  "
            Else
                ls_Msg = ls_Msg & "One employee had invalid data.  "
            End If
            ls_Msg = ls_Msg & "Do you want to stop and fix the data?"
            ' Yes means the user wants to fix the data, so False keeps the form and date in place;
            ' No accepts the partial save and clears the dirty flag.
            If MessageBox.Show(ls_Msg, "Invalid Data", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                lb_SaveOK = False
            Else
                mb_IsDirty = False
                lb_SaveOK = True
            End If
        Else
            mb_IsDirty = False
            lb_SaveOK = True
        End If

        Return lb_SaveOK

    End Function

    ''' <summary>
    ''' Validates the edited text with the same rules as Save (blank, numeric up to 24, anything
    ''' else bad), but writes colour and formatting to column 5 whatever column is passed.
    ''' </summary>
    Private Sub grd_EditComplete(ByVal Row As Integer, ByVal Column As Integer) Handles grd.EditComplete
        Dim ln_Hours As Decimal
        Dim la_Status(1) As cEnum.Status
        Dim ls_Msg As String

        If grd.Row(Row).Cell(Column).Text Is Nothing Then
            ls_Msg = ""
        Else
            ls_Msg = grd.Row(Row).Cell(Column).Text.Trim
        End If

        ' Blank text is Dv_NONE, not an error.
        If ls_Msg = "" Then
            la_Status(1) = cEnum.Status.Dv_NONE
            grd.Row(Row).Cell(5).ForeColor = System.Drawing.SystemColors.ControlText
        ElseIf IsNumeric(ls_Msg) Then
            ln_Hours = CType(ls_Msg, Decimal)
            If ln_Hours > 24 Then
                la_Status(1) = cEnum.Status.DV_BAD_HOURS
                grd.Row(Row).Cell(5).ForeColor = System.Drawing.Color.Red
            Else
                la_Status(1) = cEnum.Status.VALID
                grd.Row(Row).Cell(5).ForeColor = System.Drawing.SystemColors.ControlText
                ' A valid entry is rewritten in display format, so "8" becomes "8.00".
                grd.Row(Row).Cell(5).Text = Format(ln_Hours, "0.00####")
            End If
        Else
            la_Status(1) = cEnum.Status.DV_BAD_HOURS
            grd.Row(Row).Cell(5).ForeColor = System.Drawing.Color.Red
        End If
        grd.Row(Row).Cell(4).Text = la_Status(1)
        grd.Row(Row).Cell(0).Text = TGeneral.StatusAsString(la_Status)

        ' The status column is red only when StatusAsString returns "ERROR".
        If grd.Row(Row).Cell(0).Text = "ERROR" Then
            grd.Row(Row).Cell(0).ForeColor = System.Drawing.Color.Red
        Else
            grd.Row(Row).Cell(0).ForeColor = System.Drawing.SystemColors.ControlText
        End If
        grd.Refresh()

    End Sub

    ''' <summary>
    ''' Setting dtp.Value raises ValueChanged, which reloads the grid for the previous day.
    ''' </summary>
    Private Sub btnLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        If Save() Then
            dtp.Value = dtp.Value.AddDays(-1)
            'Send keys not required, updating datavalue invokes the ValueChangedevent 
            grd.EnterAtBottom = False
            grd.Focus()
        End If

    End Sub


    Private Sub btnRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRight.Click
        If Save() Then
            dtp.Value = dtp.Value.AddDays(1)
            'Send keys not required, updating datavalue invokes the ValueChangedevent 
            grd.EnterAtBottom = False
            grd.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Any grid data change marks the form as having unsaved changes.
    ''' </summary>
    Private Sub grd_DataChanged() Handles grd.DataChanged
        mb_IsDirty = True

    End Sub

    Private Sub frmTmModeA_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Removes the top entry of go_FormStack when the form closes.
        go_FormStack.Pop()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()

    End Sub

    Private Sub FormHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled prevents the default help processing, so F1 and the Help
        ' button open the same topic.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "Tm_ModeA")
    End Sub


End Class
