' Offers a time-card calculator that turns start/stop pairs typed into a grid into hours, and a
' four-function number calculator. Each grid row is backed by the clsTimeCalc at the same index in
' malHours. An edit stores the cell text there, and Fill_Grid revalidates every entry, formats the
' cells, sums the hours and splits the total into regular and overtime. Button clicks and
' keystrokes for the number calculator both go through Key_Action, which keeps a held operand and
' a pending operator for Do_Calc. Options are read from company settings on load and saved on
' Apply, which also sets the values returned through the public properties.
Option Explicit On 
Option Strict On

Public Class frmSpCalculator

#Region "Properties"

    ''' <summary>
    ''' Set only by Apply: on the time tab it is the regular (or total) hours, on the number tab the
    ''' calculator display; it stays 0 if the dialog is cancelled.
    ''' </summary>
    Public ReadOnly Property Value() As Decimal
        Get
            Return mdecValue
        End Get
    End Property
    ''' <summary>
    ''' Filled only when Apply is pressed on the time tab, from the same text as Value, so the two
    ''' are equal in that case.
    ''' </summary>
    Public ReadOnly Property Regular() As Decimal
        Get
            Return mc_Regular
        End Get
    End Property
    ''' <summary>
    ''' Overtime hours from Apply on the time tab; 0 unless overtime splitting was on and the total
    ''' passed the threshold.
    ''' </summary>
    Public ReadOnly Property Overtime() As Decimal
        Get
            Return mc_Overtime
        End Get
    End Property
    Public ReadOnly Property AutoOvertime() As Boolean
        Get
            Return chkOvertime.Checked
        End Get
    End Property
    ''' <summary>
    ''' True when the time calculator tab (index 0) is shown, false for the number calculator.
    ''' </summary>
    Public ReadOnly Property TimeMode() As Boolean
        Get
            If tbs.SelectedIndex = 0 Then Return True Else Return False
        End Get
    End Property

#End Region
    ' ------------------------------------------------------------------------------
#Region "Private Deceleration"
    ' Time Calculator Fields
    Private Const HOURSFORMAT As String = "#0.00"
    ''' <summary>
    ''' Applied to the digit-only strings kept by clsTypeTime, so 930 formats as 9:30 and 1745 as
    ''' 17:45.
    ''' </summary>
    Private Const TIMEFORMAT As String = "#0:00"
    ''' <summary>
    ''' Operator waiting for its second operand; None means the next operator or equals has nothing
    ''' to evaluate.
    ''' </summary>
    Private menCalcType As enCalcType
    Private menClockType As enClockType
    ''' <summary>
    ''' Set after an operator key so the next key first resets the display to 0, starting the second
    ''' operand.
    ''' </summary>
    Private mblnClear As Boolean
    ''' <summary>
    ''' Left operand saved when an operator is pressed, and the result after equals.
    ''' </summary>
    Private mdecNumHOLD As Decimal
    ''' <summary>
    ''' One clsTimeCalc per grid row, in the same order, so a grid row index is also an index into
    ''' this list.
    ''' </summary>
    Private malHours As New ArrayList

    ''' <summary>
    ''' Results handed back to the caller through the read-only properties; written only in
    ''' btnApply_Click.
    ''' </summary>
    Private mdecValue As Decimal
    Private mc_Regular As Decimal
    Private mc_Overtime As Decimal

    Private Enum enCalcType
        None = 0
        Divide = 1
        Multiply = 2
        Subtract = 3
        Add = 4
    End Enum
    ''' <summary>
    ''' Chooses how time text is read: Twelve and TwentyFour take clock times such as 930 or 9:30,
    ''' the decimal kinds take hours as numbers such as 9.5.
    ''' </summary>
    Public Enum enClockType
        Twelve = 0
        TwentyFour = 1
        DecimalTwelve = 2
        DecimalTwentyFour = 3
    End Enum
    ''' <summary>
    ''' Pairs a start and a stop time for one grid row and turns them into elapsed hours.
    ''' </summary>
    Private Class clsTimeCalc
        Dim mclsStartTime As New clsTypeTime
        Dim mclsStopTime As New clsTypeTime
        Public Property StartTime() As clsTypeTime
            Get
                Return mclsStartTime
            End Get
            Set(ByVal Value As clsTypeTime)
                mclsStartTime = Value
            End Set
        End Property
        Public Property StopTime() As clsTypeTime
            Get
                Return mclsStopTime
            End Get
            Set(ByVal Value As clsTypeTime)
                mclsStopTime = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns 0 when either time fails Valid_Time. Valid_Time runs first because it also
        ''' strips the colon and pads short entries, which Time_to_Minutes relies on. A stop earlier
        ''' than the start is taken to run into the next half-day or day: in 12-hour mode start 9
        ''' (540 minutes) and stop 5 (300) gives 300 + 720 = 1020, and (1020 - 540) / 60 = 8.00
        ''' hours.
        ''' </summary>
        Public Function Hour_Calc(ByVal aenClockType As enClockType) As Decimal

            'Make sure the start and stop time are valid.
            If Me.mclsStartTime.Valid_Time(aenClockType) = False Or _
                                             Me.mclsStopTime.Valid_Time(aenClockType) = False Then
                Exit Function
            End If

            Dim lc_MinutesIn, lc_MinutesOut As Decimal

            lc_MinutesIn = Me.mclsStartTime.Time_to_Minutes(aenClockType)
            lc_MinutesOut = Me.mclsStopTime.Time_to_Minutes(aenClockType)
            If lc_MinutesOut < lc_MinutesIn Then
                Select Case aenClockType
                    Case enClockType.DecimalTwelve, enClockType.Twelve
                        lc_MinutesOut += (12 * 60)
                    Case enClockType.DecimalTwentyFour, enClockType.TwentyFour
                        lc_MinutesOut += (24 * 60)
                End Select
            End If

            ' Places 1 rounds to hundredths: 100 minutes gives 1.6666..., plus 0.005 is 1.6716...,
            ' times 100 truncates to 167, so 1.67.
            Hour_Calc = fc_spRound((lc_MinutesOut - lc_MinutesIn) / 60, 1)

        End Function

        ''' <summary>
        ''' Rounds away from zero by adding or subtracting a half step before truncating, so
        ''' negative amounts mirror positive ones. al_Places picks a mode, not a digit count: 1
        ''' rounds to 0.01, 2 to the nearest 0.05, 3 to a whole number, 4 truncates to 0.01, 5
        ''' truncates to a whole number; any other value returns 0.
        ''' </summary>
        Private Function fc_spRound(ByVal ac_Amount As Decimal, ByVal al_Places As Integer) As Decimal

            'This function gets around the problem with the VB Format funtion
            'Specificaly to -0.00
            If ac_Amount < 0 Then
                Select Case al_Places
                    Case 1
                        fc_spRound = CDec(Math.Truncate((ac_Amount - 0.005) * 100) / 100)
                    Case 2
                        fc_spRound = CDec(Math.Truncate((ac_Amount - 0.025) * 20) / 20)
                    Case 3
                        fc_spRound = CDec(Math.Truncate((ac_Amount - 0.5)))
                    Case 4
                        fc_spRound = Math.Truncate(ac_Amount * 100) / 100
                    Case 5
                        fc_spRound = Math.Truncate(ac_Amount)
                End Select
            Else
                Select Case al_Places
                    Case 1
                        fc_spRound = CDec(Math.Truncate((ac_Amount + 0.005) * 100) / 100)
                    Case 2
                        ' Example: 2.37 plus 0.025 is 2.395, times 20 is 47.9, truncated to 47,
                        ' divided by 20 gives 2.35.
                        fc_spRound = CDec(Math.Truncate((ac_Amount + 0.025) * 20) / 20)
                    Case 3
                        fc_spRound = CDec(Math.Truncate((ac_Amount + 0.5)))
                    Case 4
                        fc_spRound = Math.Truncate(ac_Amount * 100) / 100
                    Case 5
                        fc_spRound = Math.Truncate(ac_Amount)
                End Select

            End If

        End Function
    End Class
#End Region

#Region "Private Functions"

    ''' <summary>
    ''' Holds one time entry as text; Valid_Time both checks it and rewrites it into the form
    ''' Time_to_Minutes and Fill_Grid expect.
    ''' </summary>
    Private Class clsTypeTime

        Private mstrTimeValue As String

        Property TimeValue() As String
            Get
                Return mstrTimeValue
            End Get
            Set(ByVal Value As String)
                mstrTimeValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns False on any early exit, including Nothing text. For clock modes it pads one- or
        ''' two-character entries with 00 and removes the first colon, storing the result, so 9
        ''' becomes 900 and 9:30 becomes 930. The last two digits are the minutes (0-59) and the
        ''' rest the hour: 1-12 for Twelve, 0-23 for TwentyFour. Decimal modes only range-check the
        ''' number: at least 1 and below 13, or at least 0 and below 24.
        ''' </summary>
        Public Function Valid_Time(ByVal aenClockType As enClockType) As Boolean

            If mstrTimeValue Is Nothing Then Exit Function

            'Check to see if it is numeric.
            If Not IsNumeric(mstrTimeValue) And mstrTimeValue.IndexOf(":") <= 0 Then Exit Function
            ' Removing only the first colon must leave a number, so 9:30 passes while a second
            ' colon fails.
            If Not IsNumeric(Replace(mstrTimeValue, ":", "", 1, 1)) Then Exit Function

            Dim ln_Hour, ln_Min As Short
            Dim ldec_Number As Decimal

            Select Case aenClockType
                Case enClockType.Twelve, enClockType.TwentyFour

                    'Expand to four characters if 
                    '2 or less characters entered
                    If mstrTimeValue.Length <= 2 Then
                        mstrTimeValue &= "00"
                    End If

                    mstrTimeValue = Replace(mstrTimeValue, ":", "", 1, 1)

                    'pull out Minutes.
                    ln_Min = CShort(Microsoft.VisualBasic.Right(mstrTimeValue, 2))
                    If (ln_Min < 0) Or (ln_Min > 59) Then Exit Function

                    'pull out hours
                    ln_Hour = CShort(Microsoft.VisualBasic.Left(mstrTimeValue, mstrTimeValue.Length - 2))
                    If aenClockType = enClockType.Twelve Then
                        If (ln_Hour < 1) Or (ln_Hour > 12) Then Exit Function
                    Else
                        If (ln_Hour < 0) Or (ln_Hour > 23) Then Exit Function
                    End If

                    'Check to see if they entered a decimal (12.30)
                    ln_Hour = CShort(mstrTimeValue.IndexOf("."))
                    If ln_Hour > 0 Then
                        'If there is a decimal then require four characters
                        'so it is formated properly later on.
                        If mstrTimeValue.Length >= 4 Then
                            mstrTimeValue = Replace(mstrTimeValue, ".", ":", 1, 1)
                        Else : Exit Function
                        End If
                    End If
                Case enClockType.DecimalTwelve
                    If Not IsNumeric(mstrTimeValue) Then Exit Function
                    ldec_Number = CDec(mstrTimeValue)
                    If (ldec_Number < 1) Or (ldec_Number >= 13) Then Exit Function
                Case enClockType.DecimalTwentyFour
                    If Not IsNumeric(mstrTimeValue) Then Exit Function
                    ldec_Number = CDec(mstrTimeValue)
                    If (ldec_Number < 0) Or (ldec_Number >= 24) Then Exit Function
            End Select

            Valid_Time = True

        End Function
        ''' <summary>
        ''' Expects text already normalized by Valid_Time. Clock modes read the last two characters
        ''' as minutes and the rest as hours, so 930 gives 30 + 9 * 60 = 570; decimal modes multiply
        ''' hours by 60, so 9.5 gives 570.
        ''' </summary>
        Public Function Time_to_Minutes(ByVal aenClockType As enClockType) As Decimal

            mstrTimeValue = Trim(mstrTimeValue)

            'Return the time in minutes.
            Select Case aenClockType
                Case enClockType.Twelve, enClockType.TwentyFour

                    'Expand to four characters if 
                    '2 or less characters entered
                    If mstrTimeValue.Length <= 2 Then
                        mstrTimeValue &= "00"
                    End If

                    Time_to_Minutes = CDec(Microsoft.VisualBasic.Right(mstrTimeValue, 2)) + _
                         (CDec(Microsoft.VisualBasic.Left(mstrTimeValue, mstrTimeValue.Length - 2)) * 60)

                Case enClockType.DecimalTwelve, enClockType.DecimalTwentyFour

                    Time_to_Minutes = CDec(mstrTimeValue) * 60
            End Select

        End Function

    End Class
#End Region

#Region "New"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Picks the opening tab from the key that opened the dialog: Enter shows the time tab with the
    ''' grid focused, any other key shows the number tab and sends a Tab keystroke.
    ''' </summary>
    Friend Sub New(ByVal ae_Action As RenbeTix.Support.cEnumB.KeyAction)
        'tbs.SelectedIndex = 0 - To show the Default TimeCalculator
        'tbs.SelectedIndex = 1 - too show the Number calculator
        Me.New()
        Select Case ae_Action
            Case RenbeTix.Support.cEnumB.KeyAction.Enter : tbs.SelectedIndex = 0 : CType(grd, Windows.Forms.Control).Focus()
            Case Else : tbs.SelectedIndex = 1 : SendKeys.Send("{TAB}")
        End Select

    End Sub

#End Region

    ' ------------------------------------------------------------------------------
#Region "Load"

    ''' <summary>
    ''' Reads saved options through go_Company with defaults of 12 Hour, no overtime and a 40 hour
    ''' threshold. A change in the checked radio button raises rdoX_CheckedChanged, which sets the
    ''' clock type and resets the entry list before Fill_Grid runs here.
    ''' </summary>
    Private Sub frmSpCalculator_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor

        'Grid Setup
        grd.RowsVisible = 9
        With grd.Column(0)
            .Width = 50
            .Alignment = ContentAlignment.MiddleCenter
            .Text = "Start"
        End With
        With grd.Column(1)
            .Width = 50
            .Alignment = ContentAlignment.MiddleCenter
            .Text = "Stop"
        End With
        With grd.Column(2)
            .Width = 50
            .Alignment = ContentAlignment.MiddleCenter
            .Text = "Hours"
        End With
        grd.ColumnCalc()

        ' 328 is the collapsed height; chkConfigure_CheckedChanged switches between it and 456.
        Me.Height = 328
        tbs.TabIndex = 0

        Dim lc_Format As String
        lc_Format = go_Company.GetSetting("Time Calculator", "Format Option", "12 Hour")
        Select Case lc_Format
            Case "12 Hour" : rdo12Hour.Checked = True
            Case "24 Hour" : rdo24Hour.Checked = True
            Case "12 Decimal" : rdo12Decimal.Checked = True
            Case "24 Decimal" : rdo24Decimal.Checked = True
        End Select
        ' The option is saved with CStr of a Boolean, so it reads back as True or False; the
        ' default 0 converts to False.
        chkOvertime.Checked = CType(go_Company.GetSetting("Time Calculator", "Overtime Option", "0"), Boolean)
        txtOvertime.Text = go_Company.GetSetting("Time Calculator", "Overtime Start", "40")
        Call Fill_Grid()

        Cursor.Current = Cursors.Default

    End Sub

#End Region

    ' ------------------------------------------------------------------------------
#Region "Control Base Routines"

    ''' <summary>
    ''' Leaving for the number tab collapses the configure panel and restores the short form height;
    ''' the time tab only shows the configure toggle again.
    ''' </summary>
    Private Sub tbs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbs.SelectedIndexChanged

        Select Case tbs.SelectedIndex
            Case 0
                chkConfigure.Visible = True
            Case 1
                txtNumber.Focus()
                txtNumber.SelectionStart = Len(txtNumber.Text)
                txtNumber.SelectionLength = 0
                chkConfigure.Checked = False
                chkConfigure.Visible = False
                grp.Visible = False
                Me.Height = 328
                chkConfigure.Text = "Configure >>"
        End Select

    End Sub
    ''' <summary>
    ''' Value takes the regular hours text, which holds the total when overtime is off. The format
    ''' and overtime settings are saved whichever tab is shown.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

        If tbs.SelectedIndex = 0 Then
            Me.mdecValue = CDec(txtRgHours.Text)
            Me.mc_Regular = CDec(txtRgHours.Text)
            Me.mc_Overtime = CDec(txtOtHours.Text)
        Else
            Me.mdecValue = CDec(txtNumber.Text)
        End If
        Dim lc_FormatText As String
        If rdo12Hour.Checked Then
            lc_FormatText = "12 Hour"
        ElseIf rdo24Hour.Checked Then
            lc_FormatText = "24 Hour"
        ElseIf rdo12Decimal.Checked Then
            lc_FormatText = "12 Decimal"
        Else ' rdo24Decimal.Checked
            lc_FormatText = "24 Decimal"
        End If

        go_Company.SaveSetting("Time Calculator", "Format Option", lc_FormatText)
        go_Company.SaveSetting("Time Calculator", "Overtime Option", CStr(chkOvertime.Checked))
        go_Company.SaveSetting("Time Calculator", "Overtime Start", txtOvertime.Text)

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub
    ''' <summary>
    ''' On the time tab restarts with one empty row; on the number tab sends code 27, the same as
    ''' the Clear key.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnReset.Click
        If tbs.SelectedIndex = 0 Then
            malHours.Clear()
            malHours.Add(New clsTimeCalc)
            Fill_Grid()
            CType(grd, Windows.Forms.Control).Focus()
        Else
            Key_Action("27")
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region "Check Events"

    ''' <summary>
    ''' Row and Column come from the grid and index malHours directly. A trailing :00 is stripped so
    ''' whole hours such as 9:00 are kept as 9, which Valid_Time pads to 900. Only the Start and
    ''' Stop columns are stored, and an invalid entry is shown in red.
    ''' </summary>
    Private Sub grd_EditComplete(ByVal Row As Integer, ByVal Column As Integer) Handles grd.EditComplete

        Dim lblnError As Boolean
        Dim wclsTimeCalc As clsTimeCalc
        wclsTimeCalc = CType(malHours.Item(Row), clsTimeCalc)

        ' A cell with no text leaves both the entry and the grid as they are.
        If grd.Row(Row).Cell(Column).Text Is Nothing Then Exit Sub
        Select Case Column
            Case 0
                wclsTimeCalc.StartTime.TimeValue = grd.Row(Row).Cell(Column).Text.Replace(":00", "")
                If wclsTimeCalc.StartTime.Valid_Time(Me.menClockType) = False Then
                    lblnError = True
                End If
            Case 1
                wclsTimeCalc.StopTime.TimeValue = grd.Row(Row).Cell(Column).Text.Replace(":00", "")
                If wclsTimeCalc.StopTime.Valid_Time(Me.menClockType) = False Then
                    lblnError = True
                End If
        End Select

        If lblnError Then
            grd.Row(Row).Cell(Column).ForeColor = Color.Red
        Else
            grd.Row(Row).Cell(Column).ForeColor = Color.Black
        End If

        ' Finishing the Stop cell of the last row appends an empty entry, so there is always a row
        ' for the next pair; Fill_Grid then grows the grid to match.
        If (Column = 1) And (Row = malHours.Count - 1) Then
            'Add another row
            malHours.Add(New clsTimeCalc)
        End If

        Me.Fill_Grid()

    End Sub

    Private Sub chkConfigure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConfigure.CheckedChanged
        If chkConfigure.Checked Then
            grp.Visible = True
            Me.Height = 456
            chkConfigure.Text = "Configure <<"
        Else
            grp.Visible = False
            Me.Height = 328
            chkConfigure.Text = "Configure >>"
        End If
    End Sub
    ''' <summary>
    ''' Toggles the overtime controls and the Regular/Total label, then refills so the hours split
    ''' is recomputed.
    ''' </summary>
    Private Sub chkOvertime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOvertime.CheckedChanged
        lblOvertime.Enabled = chkOvertime.Checked
        txtOvertime.Enabled = chkOvertime.Checked
        lblOtHours.Visible = chkOvertime.Checked
        txtOtHours.Visible = chkOvertime.Checked
        If chkOvertime.Checked Then
            lblRgHours.Text = "Regular Hours: "
        Else
            lblRgHours.Text = "Total Hours: "
        End If
        Me.Fill_Grid()
    End Sub

    ''' <summary>
    ''' Runs for each radio button whose state changes, so one switch calls it twice. Entries are
    ''' cleared and a single empty row added so times typed under one format are not reread under
    ''' another.
    ''' </summary>
    Private Sub rdoX_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdo12Decimal.CheckedChanged, _
                                                                                                    rdo12Hour.CheckedChanged, _
                                                                                                    rdo24Decimal.CheckedChanged, _
                                                                                                     rdo24Hour.CheckedChanged

        If rdo12Hour.Checked Then
            menClockType = enClockType.Twelve
        ElseIf rdo24Hour.Checked Then
            menClockType = enClockType.TwentyFour
        ElseIf rdo12Decimal.Checked Then
            menClockType = enClockType.DecimalTwelve
        ElseIf rdo24Decimal.Checked Then
            menClockType = enClockType.DecimalTwentyFour
        End If

        'Clear out array
        malHours.Clear()
        malHours.Add(New clsTimeCalc)

        'Refill Grid
        Me.Fill_Grid()
        CType(grd, Windows.Forms.Control).Focus()

    End Sub

    ''' <summary>
    ''' Sizes the grid to malHours, then for each entry validates both times (which also normalizes
    ''' their text), shows valid ones in the mode's format and invalid ones as typed, and leaves
    ''' Hours blank for a row with any invalid time. Every row's Hour_Calc result is added to the
    ''' total, and it is 0 for rows with an invalid time.
    ''' </summary>
    Private Sub Fill_Grid()

        malHours.TrimToSize()
        grd.Rows = malHours.Count

        Dim llblnError As Boolean
        Dim lc_HoursValue, lc_TotalHours As Decimal
        Dim wclsTimeCalc As clsTimeCalc
        Dim lstrCellsFormat As String
        Dim llint_Cnt As Integer

        If (menClockType = enClockType.Twelve) Or (menClockType = enClockType.TwentyFour) Then
            lstrCellsFormat = Me.TIMEFORMAT
        Else
            lstrCellsFormat = Me.HOURSFORMAT
        End If

        For Each wclsTimeCalc In malHours
            ' IndexOf finds each entry by reference, giving the grid row it belongs to.
            llint_Cnt = malHours.IndexOf(wclsTimeCalc)
            If wclsTimeCalc.StartTime.Valid_Time(menClockType) Then
                grd.Row(llint_Cnt).Cell(0).Text = Format(CDec(wclsTimeCalc.StartTime.TimeValue), lstrCellsFormat)
            Else
                grd.Row(llint_Cnt).Cell(0).Text = wclsTimeCalc.StartTime.TimeValue
                llblnError = True
            End If
            grd.Row(llint_Cnt).Cell(0).EditStatus = RenbeTix.Support.cEnumB.EditStatus.Add_New

            If wclsTimeCalc.StopTime.Valid_Time(menClockType) Then
                grd.Row(llint_Cnt).Cell(1).Text = Format(CDec(wclsTimeCalc.StopTime.TimeValue), lstrCellsFormat)
            Else
                grd.Row(llint_Cnt).Cell(1).Text = wclsTimeCalc.StopTime.TimeValue
                llblnError = True
            End If
            grd.Row(llint_Cnt).Cell(1).EditStatus = RenbeTix.Support.cEnumB.EditStatus.Add_New

            lc_HoursValue = wclsTimeCalc.Hour_Calc(menClockType)

            lc_TotalHours += lc_HoursValue

            If llblnError Then
                grd.Row(llint_Cnt).Cell(2).Text = ""
            Else
                grd.Row(llint_Cnt).Cell(2).Text = Format(lc_HoursValue, Me.HOURSFORMAT)
            End If
            grd.Row(llint_Cnt).Cell(2).EditStatus = RenbeTix.Support.cEnumB.EditStatus.None

            llint_Cnt += 1
            llblnError = False

        Next
        grd.Refresh()

        ' With overtime on and a total above the threshold, the excess goes to overtime and
        ' regular is capped: a total of 45.5 with threshold 40 gives 5.50 overtime and 40.00
        ' regular. If the threshold text is not a number CDec throws, and the catch shows the
        ' total as regular with overtime left at 0.
        Try
            txtOtHours.Text = "0"
            If chkOvertime.Checked Then
                If lc_TotalHours > CDec(txtOvertime.Text) Then
                    txtOtHours.Text = Format(lc_TotalHours - CDec(txtOvertime.Text), Me.HOURSFORMAT)
                    txtRgHours.Text = Format(CDec(txtOvertime.Text), Me.HOURSFORMAT)
                Else
                    txtRgHours.Text = Format(lc_TotalHours, Me.HOURSFORMAT)
                End If
            Else
                txtRgHours.Text = Format(lc_TotalHours, Me.HOURSFORMAT)
            End If
        Catch ex As Exception
            txtRgHours.Text = Format(lc_TotalHours, Me.HOURSFORMAT)
        End Try

    End Sub

#End Region

#Region "Button Press Routines"

    ''' <summary>
    ''' Every calculator button passes its Tag to Key_Action, so each Tag uses the same codes as the
    ''' keyboard path: a digit, NEGATIVE, or an operator's character code.
    ''' </summary>
    Private Sub btnX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click, _
                                                               btnClear.Click, _
                                                               btnSubtract.Click, _
                                                               btnMultiply.Click, _
                                                               btnDot.Click, _
                                                               btnEquals.Click, _
                                                               btnDivide.Click, _
                                                               btn0.Click, _
                                                               btn1.Click, _
                                                               btn2.Click, _
                                                               btn3.Click, _
                                                               btn4.Click, _
                                                               btn5.Click, _
                                                               btn6.Click, _
                                                               btn7.Click, _
                                                               btn8.Click, _
                                                               btn9.Click, _
                                                               btnNegative.Click

        Key_Action(CType(CType(sender, Button).Tag, String))

    End Sub

#End Region

#Region "Calculator Function"
    ''' <summary>
    ''' Tags are a digit or the character code sent by txtNumber_KeyPress: 42 *, 43 +, 45 -, 46 .,
    ''' 47 /, 13 Enter as equals, 27 Esc as clear, plus NEGATIVE for the sign button. Returns True
    ''' when the key was used and False otherwise; txtNumber_KeyPress stores this in e.Handled.
    ''' </summary>
    Private Function Key_Action(ByVal astrTag As String) As Boolean

        'Return true if a correct action was performed by the routine
        'Return false if the was an error 

        txtNumber.Focus()
        txtNumber.SelectionStart = Len(txtNumber.Text)
        txtNumber.SelectionLength = 0

        ' After an operator the first key starts a new operand, so pressing . then shows 0.
        If mblnClear Then
            txtNumber.Text = "0"
            mblnClear = False
        End If

        Select Case astrTag
            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "0"
                ' Accepts digits while the text is at most 10 characters; a lone zero without a
                ' point is replaced, so 0 then 5 shows 5, not 05. A digit past the limit falls
                ' through and returns False.
                If (txtNumber.Text.Length <= 10) Then
                    If (CDec(txtNumber.Text) = 0) And (InStr(txtNumber.Text, ".") = 0) Then
                        txtNumber.Clear()
                    End If
                    txtNumber.AppendText(astrTag)
                    Return True
                End If

            ' Each operator first evaluates any pending one, so 2 + 3 * shows 5 and holds 5 for
            ' the multiply.
            Case "42"
                'CASE *
                If menCalcType <> enCalcType.None Then       'CHECK ANY PREVIOUS OPERATION DONE
                    txtNumber.Text = Do_Calc(mdecNumHOLD, CDec(txtNumber.Text)).ToString
                    menCalcType = enCalcType.None
                End If
                'CLEAR TO ENTER SECOND NUMBER
                mblnClear = True
                'SAVE NUMBER BEFORE OPERATOR (DEC.1)
                mdecNumHOLD = CDec(txtNumber.Text)
                'SAVE OPERATION
                menCalcType = enCalcType.Multiply
                Return True

            Case "45"
                'CASE -
                If menCalcType <> enCalcType.None Then       'CHECK ANY PREVIOUS OPERATION DONE
                    txtNumber.Text = Do_Calc(mdecNumHOLD, CDec(txtNumber.Text)).ToString
                    menCalcType = enCalcType.None
                End If
                'CLEAR TO ENTER SECOND NUMBER
                mblnClear = True
                'SAVE NUMBER BEFORE OPERATOR (DEC.1)
                mdecNumHOLD = CDec(txtNumber.Text)
                'SAVE OPERATION
                menCalcType = enCalcType.Subtract
                Return True

            Case "47"
                'CASE /
                If menCalcType <> enCalcType.None Then       'CHECK ANY PREVIOUS OPERATION DONE
                    txtNumber.Text = Do_Calc(mdecNumHOLD, CDec(txtNumber.Text)).ToString
                    menCalcType = enCalcType.None
                End If
                'CLEAR TO ENTER SECOND NUMBER
                mblnClear = True
                'SAVE NUMBER BEFORE OPERATOR (DEC.1)
                mdecNumHOLD = CDec(txtNumber.Text)
                'SAVE OPERATION
                menCalcType = enCalcType.Divide
                Return True

            Case "43"
                'CASE +
                If menCalcType <> enCalcType.None Then       'CHECK ANY PREVIOUS OPERATION DONE
                    txtNumber.Text = Do_Calc(mdecNumHOLD, CDec(txtNumber.Text)).ToString
                    menCalcType = enCalcType.None
                End If
                'CLEAR TO ENTER SECOND NUMBER
                mblnClear = True
                'SAVE NUMBER BEFORE OPERATOR (DEC.1)
                mdecNumHOLD = CDec(txtNumber.Text)
                'SAVE OPERATION
                menCalcType = enCalcType.Add
                Return True

            Case "NEGATIVE"
                'CASE +/-
                If (InStr(txtNumber.Text, "-") = 0) Then
                    txtNumber.Text = "-" & txtNumber.Text
                Else
                    txtNumber.Text = txtNumber.Text.Replace("-", "")
                End If
                Return True

            Case "46"
                'CASE .
                If InStr(txtNumber.Text, ".") = 0 Then txtNumber.AppendText(".")
                Return True

            ' Evaluates and keeps the result as the held value; it does not set mblnClear, so a
            ' digit typed next is appended to the result shown.
            Case "13"
                'CASE =
                If menCalcType <> enCalcType.None Then       'CHECK ANY PREVIOUS OPERATION DONE 
                    txtNumber.Text = Do_Calc(mdecNumHOLD, CDec(txtNumber.Text)).ToString
                    menCalcType = enCalcType.None
                End If
                'SAVE THE RESULT
                mdecNumHOLD = CDec(txtNumber.Text)
                Return True

            ' Resets display, held value and pending operator; mblnClear is left as it is.
            Case "27"
                'CASE C
                txtNumber.Text = "0"
                mdecNumHOLD = 0
                menCalcType = enCalcType.None
                Return True

            Case Else
                Return False
        End Select

    End Function
    ''' <summary>
    ''' Applies menCalcType as adec1 op adec2; division by zero returns 0 and no pending operator
    ''' returns adec1 unchanged.
    ''' </summary>
    Private Function Do_Calc(ByVal adec1 As Decimal, ByVal adec2 As Decimal) As Decimal

        Select Case menCalcType
            Case enCalcType.Add : Return adec1 + adec2
            Case enCalcType.Divide : If adec2 = 0 Then Return 0 Else Return adec1 / adec2
            Case enCalcType.Multiply : Return adec1 * adec2
            Case enCalcType.Subtract : Return adec1 - adec2
            Case Else : Return adec1
        End Select

    End Function

#End Region

    ''' <summary>
    ''' Digits go to Key_Action as themselves, other keys as their character code. Unrecognized
    ''' printable keys are swallowed, unrecognized control keys pass on to the textbox, and
    ''' Backspace (code 8) is always swallowed.
    ''' </summary>
    Private Sub txtNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumber.KeyPress

        If Char.IsNumber(e.KeyChar) Then
            e.Handled = Key_Action(e.KeyChar.ToString)
        ElseIf Asc(e.KeyChar) <> 8 Then
            e.Handled = Key_Action(CStr(Asc(e.KeyChar.ToString))) Or Not Char.IsControl(e.KeyChar)
        Else
            e.Handled = True
        End If
    End Sub


End Class
