#Region " Imports "
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports System.Data.OleDb
#End Region

''' <summary>
''' The timesheet screens that enter time by job (modes H, I and J): for one employee at a time
''' from the selected list, one row per entry over the days shown, each with its date, department,
''' jobs (aJ1, aJ2, aJ3) and earning. Mode H enters hours, mode I clock-in and clock-out times
''' (the hours are the time between them), mode J the earning's hours, pieces, sales or amount.
''' A row left without a number is not stored; clearing the number of a stored row deletes it.
''' </summary>
Public Class frmTmModeJob
    Inherits System.Windows.Forms.Form

#Region " User Variables "

    Private me_Mode As ppTmMode
    Private mo_EmAL As ArrayList
    Private mi_EmIndex As Integer
    Private mi_IdEm As Integer
    Private md_StartDate As Date
    Private mi_DayLines As Integer
    Private mb_IsDirty As Boolean
    Private mb_Filling As Boolean

    ' Earning of each income Id the employee has, by its calculation
    Private mo_IncCalc As New Hashtable

    Private Const COL_ID As Integer = 0
    Private Const COL_DATE As Integer = 1
    Private Const COL_DP As Integer = 2
    Private Const COL_J1 As Integer = 3
    Private Const COL_J2 As Integer = 4
    Private Const COL_J3 As Integer = 5
    Private Const COL_INC As Integer = 6
    Private Const COL_IN As Integer = 7
    Private Const COL_OUT As Integer = 8
    Private Const COL_VALUE As Integer = 9

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Only for the designer.
    ''' </summary>
    Protected Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Sub New(ByVal ao_EmAL As ArrayList, ByVal ae_Mode As ppTmMode)
        MyBase.New()
        InitializeComponent()
        mo_EmAL = ao_EmAL
        me_Mode = ae_Mode
        ' The same number of days the other timesheet screens show, 5 when not set.
        mi_DayLines = CInt(go_Company.GetSetting("Timesheet", "Type-2 Days Displayed", "5"))
        If mi_DayLines < 1 Then mi_DayLines = 1
    End Sub

#End Region

#Region " Form Events "

    Private Sub frmTmModeJob_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If mo_EmAL Is Nothing Then Return

        mb_Filling = True
        grd.Columns.Clear()
        grd.Columns.Add("Id", "Id")
        grd.Columns(COL_ID).Visible = False
        grd.Columns.Add(DateColumn())
        grd.Columns.Add(ListColumn("Dept", "Department", "aDp"))
        grd.Columns.Add(ListColumn("J1", "Job 1", "aJ1"))
        grd.Columns.Add(ListColumn("J2", "Job 2", "aJ2"))
        grd.Columns.Add(ListColumn("J3", "Job 3", "aJ3"))
        Dim lo_Inc As New DataGridViewComboBoxColumn
        lo_Inc.Name = "Inc"
        lo_Inc.HeaderText = "Earning"
        lo_Inc.DisplayMember = "Display"
        lo_Inc.ValueMember = "Id"
        lo_Inc.Width = 110
        grd.Columns.Add(lo_Inc)
        grd.Columns.Add("In", "In")
        grd.Columns.Add("Out", "Out")
        grd.Columns.Add("Value", ValueTitle())
        grd.Columns(COL_IN).Visible = (me_Mode = ppTmMode.I_Mode)
        grd.Columns(COL_OUT).Visible = (me_Mode = ppTmMode.I_Mode)
        grd.Columns(COL_VALUE).ReadOnly = (me_Mode = ppTmMode.I_Mode)
        grd.Columns(COL_VALUE).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        mb_Filling = False

        mi_EmIndex = 0
        ' The last day shown is today. Setting the value runs the first Fill.
        dtp.Value = Today.AddDays(-(mi_DayLines - 1))
        If md_StartDate <> dtp.Value.Date Then
            md_StartDate = dtp.Value.Date
            Fill()
        End If
    End Sub

    Private Sub frmTmModeJob_Closing(ByVal sender As Object, _
            ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If mo_EmAL Is Nothing Then Return
        go_FormStack.Pop()
    End Sub

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Puts the focus on the entry grid; called once the screen is shown.
    ''' </summary>
    Public Sub StartFocus()
        grd.Focus()
        If grd.Rows.Count > 0 Then
            grd.CurrentCell = grd.Rows(grd.Rows.Count - 1).Cells(COL_DATE)
        End If
    End Sub

#End Region

#Region " Grid "

    Private Function ValueTitle() As String
        Select Case me_Mode
            Case ppTmMode.H_Mode, ppTmMode.I_Mode
                Return "Hours"
            Case Else
                Return "Hours / Amount"
        End Select
    End Function

    ''' <summary>
    ''' The days shown, from the start date, in the company's date format.
    ''' </summary>
    Private Function DateColumn() As DataGridViewComboBoxColumn
        Dim lo_Col As New DataGridViewComboBoxColumn
        lo_Col.Name = "Date"
        lo_Col.HeaderText = "Date"
        lo_Col.Width = 90
        Return lo_Col
    End Function

    ''' <summary>
    ''' The active rows of a department or job table, in ListPosition order, after "(none)".
    ''' </summary>
    Private Function ListColumn(ByVal as_Name As String, ByVal as_Title As String, ByVal as_Table As String) As DataGridViewComboBoxColumn
        Dim lo_Col As New DataGridViewComboBoxColumn
        Dim lo_Cmd As New OleDbCommand
        Dim lo_Rdr As OleDbDataReader

        lo_Col.Name = as_Name
        lo_Col.HeaderText = as_Title
        lo_Col.DisplayMember = "Display"
        lo_Col.ValueMember = "Id"
        lo_Col.Width = 100
        lo_Col.Items.Add(New cListItem("(none)", 0))
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT Id, Title FROM " & as_Table & " WHERE Status = ? ORDER BY ListPosition"
        lo_Cmd.Parameters.AddWithValue("@Status", CInt(Status.Active))
        lo_Rdr = lo_Cmd.ExecuteReader
        Do While lo_Rdr.Read
            lo_Col.Items.Add(New cListItem(CStr(lo_Rdr("Title")), CInt(lo_Rdr("Id"))))
        Loop
        lo_Rdr.Close()
        Return lo_Col
    End Function

    ''' <summary>
    ''' The employee's earnings: hourly ones for modes H and I, all of them for mode J.
    ''' </summary>
    Private Sub FillIncomes()
        Dim lo_Col As DataGridViewComboBoxColumn = CType(grd.Columns(COL_INC), DataGridViewComboBoxColumn)
        Dim lo_Cmd As New OleDbCommand
        Dim lo_Rdr As OleDbDataReader
        Dim le_Calc As IncCalculation

        lo_Col.Items.Clear()
        mo_IncCalc.Clear()
        lo_Col.Items.Add(New cListItem("(none)", 0))
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT aCoInc.Id, aCoInc.Title, aEmInc.Calculation FROM aCoInc INNER JOIN aEmInc ON aCoInc.Id = aEmInc.IdCoInc " & _
                             "WHERE aEmInc.IdEm = ? ORDER BY aCoInc.ListPosition"
        lo_Cmd.Parameters.AddWithValue("@IdEm", mi_IdEm)
        lo_Rdr = lo_Cmd.ExecuteReader
        Do While lo_Rdr.Read
            le_Calc = CType(CInt(lo_Rdr("Calculation")), IncCalculation)
            If me_Mode = ppTmMode.H_Mode OrElse me_Mode = ppTmMode.I_Mode Then
                If le_Calc <> IncCalculation.Hourly AndAlso le_Calc <> IncCalculation.HourlyNoCount Then Continue Do
            End If
            lo_Col.Items.Add(New cListItem(CStr(lo_Rdr("Title")), CInt(lo_Rdr("Id"))))
            mo_IncCalc(CInt(lo_Rdr("Id"))) = le_Calc
        Loop
        lo_Rdr.Close()
    End Sub

    ''' <summary>
    ''' The modes this screen stores, and the mode of an entry by its earning's calculation.
    ''' </summary>
    Private Function ModesSql() As String
        Select Case me_Mode
            Case ppTmMode.H_Mode, ppTmMode.I_Mode
                Return "EntryMode = " & CStr(CInt(me_Mode))
            Case Else
                Return "(EntryMode = " & CStr(CInt(ppTmMode.JHourly_Mode)) & " OR EntryMode = " & CStr(CInt(ppTmMode.JPiece_Mode)) & _
                       " OR EntryMode = " & CStr(CInt(ppTmMode.JSales_Mode)) & " OR EntryMode = " & CStr(CInt(ppTmMode.JOther_Mode)) & ")"
        End Select
    End Function

    Private Function EntryMode(ByVal ai_IdCoInc As Integer) As ppTmMode
        If me_Mode <> ppTmMode.JHourly_Mode Then Return me_Mode
        If Not mo_IncCalc.ContainsKey(ai_IdCoInc) Then Return ppTmMode.JOther_Mode
        Select Case CType(mo_IncCalc(ai_IdCoInc), IncCalculation)
            Case IncCalculation.Hourly, IncCalculation.HourlyNoCount
                Return ppTmMode.JHourly_Mode
            Case IncCalculation.Piece
                Return ppTmMode.JPiece_Mode
            Case IncCalculation.PercentOfSales
                Return ppTmMode.JSales_Mode
            Case Else
                Return ppTmMode.JOther_Mode
        End Select
    End Function

    Private Sub Fill()
        Dim lo_Cmd As New OleDbCommand
        Dim lo_Rdr As OleDbDataReader
        Dim lo_DateCol As DataGridViewComboBoxColumn = CType(grd.Columns(COL_DATE), DataGridViewComboBoxColumn)
        Dim li_Row As Integer
        Dim ld_In As Date
        Dim ld_Out As Date

        Cursor.Current = Cursors.WaitCursor
        mb_Filling = True

        Dim lo_Em As cListItem = CType(mo_EmAL(mi_EmIndex), cListItem)
        txtEmployee.Text = lo_Em.Display
        mi_IdEm = lo_Em.Id
        FillIncomes()

        grd.Rows.Clear()
        lo_DateCol.Items.Clear()
        For li_Day As Integer = 0 To mi_DayLines - 1
            lo_DateCol.Items.Add(Format(md_StartDate.AddDays(li_Day), go_Company.DateFormat))
        Next

        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT * FROM aTm WHERE " & ModesSql() & " AND IdEm = ? AND PunchIn BETWEEN ? AND ? ORDER BY PunchIn"
        lo_Cmd.Parameters.AddWithValue("@IdEm", mi_IdEm)
        lo_Cmd.Parameters.AddWithValue("@From", md_StartDate)
        lo_Cmd.Parameters.AddWithValue("@To", md_StartDate.AddDays(mi_DayLines).AddSeconds(-1))
        lo_Rdr = lo_Cmd.ExecuteReader
        Do While lo_Rdr.Read
            ld_In = CDate(lo_Rdr("PunchIn"))
            li_Row = grd.Rows.Add()
            With grd.Rows(li_Row)
                .Cells(COL_ID).Value = CStr(lo_Rdr("Id"))
                .Cells(COL_DATE).Value = Format(ld_In.Date, go_Company.DateFormat)
                .Cells(COL_DP).Value = ItemId(COL_DP, lo_Rdr("IdDp"))
                .Cells(COL_J1).Value = ItemId(COL_J1, lo_Rdr("IdJ1"))
                .Cells(COL_J2).Value = ItemId(COL_J2, lo_Rdr("IdJ2"))
                .Cells(COL_J3).Value = ItemId(COL_J3, lo_Rdr("IdJ3"))
                .Cells(COL_INC).Value = ItemId(COL_INC, lo_Rdr("IdCoInc"))
                If me_Mode = ppTmMode.I_Mode AndAlso Not IsDBNull(lo_Rdr("PunchOut")) Then
                    ld_Out = CDate(lo_Rdr("PunchOut"))
                    .Cells(COL_IN).Value = Format(ld_In, "HH:mm")
                    .Cells(COL_OUT).Value = Format(ld_Out, "HH:mm")
                End If
                .Cells(COL_VALUE).Value = Format(CDec(lo_Rdr("Hours")), "0.00####")
            End With
        Loop
        lo_Rdr.Close()
        ' An empty row for each day without an entry, ready to be filled.
        For li_Day As Integer = 0 To mi_DayLines - 1
            Dim ls_Date As String = Format(md_StartDate.AddDays(li_Day), go_Company.DateFormat)
            Dim lb_Found As Boolean = False
            For Each lo_Row As DataGridViewRow In grd.Rows
                If CStr(lo_Row.Cells(COL_DATE).Value) = ls_Date Then lb_Found = True
            Next
            If Not lb_Found Then
                li_Row = grd.Rows.Add()
                grd.Rows(li_Row).Cells(COL_ID).Value = "0"
                grd.Rows(li_Row).Cells(COL_DATE).Value = ls_Date
                grd.Rows(li_Row).Cells(COL_DP).Value = 0
                grd.Rows(li_Row).Cells(COL_J1).Value = 0
                grd.Rows(li_Row).Cells(COL_J2).Value = 0
                grd.Rows(li_Row).Cells(COL_J3).Value = 0
                grd.Rows(li_Row).Cells(COL_INC).Value = 0
            End If
        Next

        btnLeft.Enabled = (mi_EmIndex > 0)
        btnRight.Enabled = (mi_EmIndex < mo_EmAL.Count - 1)
        btnSaveNext.Enabled = btnRight.Enabled
        lblIndex.Text = CStr(mi_EmIndex + 1) & " of " & CStr(mo_EmAL.Count)

        mb_Filling = False
        mb_IsDirty = False
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' A stored Id as the combo column's value; an Id the list lacks shows as "(none)".
    ''' </summary>
    Private Function ItemId(ByVal ai_Col As Integer, ByVal ao_Value As Object) As Integer
        Dim li_Id As Integer = 0
        If Not IsDBNull(ao_Value) Then li_Id = CInt(ao_Value)
        For Each lo_Item As cListItem In CType(grd.Columns(ai_Col), DataGridViewComboBoxColumn).Items
            If lo_Item.Id = li_Id Then Return li_Id
        Next
        Return 0
    End Function

    Private Sub grd_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grd.CellValueChanged
        If mb_Filling OrElse e.RowIndex < 0 Then Return
        mb_IsDirty = True
        ' Mode I: the hours are the time from clock-in to clock-out.
        If me_Mode = ppTmMode.I_Mode AndAlso (e.ColumnIndex = COL_IN OrElse e.ColumnIndex = COL_OUT) Then
            Dim ld_In, ld_Out As Date
            If ClockTimes(grd.Rows(e.RowIndex), ld_In, ld_Out) Then
                mb_Filling = True
                grd.Rows(e.RowIndex).Cells(COL_VALUE).Value = Format(CDec((ld_Out - ld_In).TotalHours), "0.00####")
                mb_Filling = False
            End If
        End If
    End Sub

    Private Sub grd_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles grd.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' The row's clock times on its date; an out time before the in time is on the next day.
    ''' </summary>
    Private Function ClockTimes(ByVal ao_Row As DataGridViewRow, ByRef ad_In As Date, ByRef ad_Out As Date) As Boolean
        Dim ld_Date As Date
        If Not IsDate(ao_Row.Cells(COL_DATE).Value) Then Return False
        If Not IsDate(ao_Row.Cells(COL_IN).Value) OrElse Not IsDate(ao_Row.Cells(COL_OUT).Value) Then Return False
        ld_Date = CDate(ao_Row.Cells(COL_DATE).Value).Date
        ad_In = ld_Date.Add(CDate(ao_Row.Cells(COL_IN).Value).TimeOfDay)
        ad_Out = ld_Date.Add(CDate(ao_Row.Cells(COL_OUT).Value).TimeOfDay)
        If ad_Out < ad_In Then ad_Out = ad_Out.AddDays(1)
        Return True
    End Function

#End Region

#Region " Save "

    Private Function Save() As Boolean
        Dim li_Errors As Integer = 0
        Dim li_Id As Integer
        Dim lo_Tm As clsTm
        Dim ls_Value As String
        Dim lc_Value As Decimal
        Dim ld_In, ld_Out As Date
        Dim li_IdCoInc As Integer

        grd.EndEdit()
        Cursor.Current = Cursors.WaitCursor
        For Each lo_Row As DataGridViewRow In grd.Rows
            If lo_Row.IsNewRow Then Continue For
            li_Id = CInt(Val(CStr(lo_Row.Cells(COL_ID).Value)))
            ls_Value = CStr(lo_Row.Cells(COL_VALUE).Value)
            If ls_Value Is Nothing Then ls_Value = ""
            ls_Value = ls_Value.Trim

            If ls_Value = "" Then
                lc_Value = 0
            ElseIf IsNumeric(ls_Value) AndAlso IsDate(lo_Row.Cells(COL_DATE).Value) Then
                lc_Value = CDec(ls_Value)
            Else
                li_Errors += 1
                Continue For
            End If

            If li_Id = 0 Then
                ' Nothing is stored for a row without a number.
                If lc_Value = 0 Then Continue For
                li_IdCoInc = CInt(Val(CStr(lo_Row.Cells(COL_INC).Value)))
                lo_Tm = New clsTm(mi_IdEm, EntryMode(li_IdCoInc))
            Else
                lo_Tm = New clsTm(li_Id)
                ' A stored row cleared of its number is deleted.
                If lc_Value = 0 Then
                    lo_Tm.Status = Status.Delete
                    lo_Tm.Save()
                    lo_Row.Cells(COL_ID).Value = CStr(lo_Tm.Id)
                    Continue For
                End If
                li_IdCoInc = CInt(Val(CStr(lo_Row.Cells(COL_INC).Value)))
                lo_Tm.Mode = EntryMode(li_IdCoInc)
            End If

            If me_Mode = ppTmMode.I_Mode AndAlso ClockTimes(lo_Row, ld_In, ld_Out) Then
                lo_Tm.PunchIn = ld_In
                lo_Tm.PunchOut = ld_Out
            Else
                lo_Tm.PunchIn = CDate(lo_Row.Cells(COL_DATE).Value).Date
                lo_Tm.PunchOut = lo_Tm.PunchIn
            End If
            lo_Tm.IdDp = CInt(Val(CStr(lo_Row.Cells(COL_DP).Value)))
            lo_Tm.IdJ1 = CInt(Val(CStr(lo_Row.Cells(COL_J1).Value)))
            lo_Tm.IdJ2 = CInt(Val(CStr(lo_Row.Cells(COL_J2).Value)))
            lo_Tm.IdJ3 = CInt(Val(CStr(lo_Row.Cells(COL_J3).Value)))
            lo_Tm.IdCoInc = li_IdCoInc
            If li_IdCoInc <> 0 AndAlso clsCoInc.GetOvertime(li_IdCoInc) Then
                lo_Tm.IncType = ppTmIncType.Overtime
            Else
                lo_Tm.IncType = ppTmIncType.Straight
            End If
            lo_Tm.Hours = lc_Value
            lo_Tm.Save()
            lo_Row.Cells(COL_ID).Value = CStr(lo_Tm.Id)
        Next
        Cursor.Current = Cursors.Default

        If li_Errors > 0 Then
            ' Valid rows are already saved; Yes keeps the user on this employee to fix the rest.
            If MessageBox.Show("Not all of the data was saved!  " & CStr(li_Errors) & " row(s) had invalid data.  " & _
                               "Do you want to stop and fix the data?", "Invalid Data", MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Warning) = DialogResult.Yes Then
                Return False
            End If
        End If
        mb_IsDirty = False
        Return True
    End Function

#End Region

#Region " Navigation "

    Private Sub dtp_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp.ValueChanged
        If mo_EmAL Is Nothing OrElse grd.Columns.Count = 0 Then Return
        If mb_IsDirty Then
            If MessageBox.Show("Do you want to save the current data?", "Save Current Data", MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Question) = DialogResult.Yes Then
                If Not Save() Then Return
            End If
        End If
        md_StartDate = dtp.Value.Date
        Fill()
    End Sub

    Private Sub btnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        If Save() Then
            If mi_EmIndex > 0 Then mi_EmIndex -= 1 Else Beep()
            Fill()
            grd.Focus()
        End If
    End Sub

    Private Sub btnRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight.Click, btnSaveNext.Click
        If Save() Then
            If mi_EmIndex < mo_EmAL.Count - 1 Then mi_EmIndex += 1 Else Beep()
            Fill()
            grd.Focus()
        End If
    End Sub

    Private Sub btnSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click
        If Save() Then Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region

#Region " Help "

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, _
            ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Select Case me_Mode
            Case ppTmMode.H_Mode : Support.cGenB.ShowHelpTopic(fMain, "Tm_ModeH")
            Case ppTmMode.I_Mode : Support.cGenB.ShowHelpTopic(fMain, "Tm_ModeI")
            Case Else : Support.cGenB.ShowHelpTopic(fMain, "Tm_ModeJ")
        End Select
    End Sub

#End Region

End Class
