Option Strict On
Option Explicit On

Imports System.Collections.Generic
Imports RenbeTix.Support.cEnumB

''' <summary>
''' A grid of text cells in which lines are typed: the callers set the columns (width, heading,
''' alignment), add rows one at a time through Rows and fill the cells through Row(i).Cell(j). One
''' borderless text box is placed over the cell being edited. Enter and Tab end the edit, raise
''' EditComplete when the text changed and move to the next cell that can be edited, row by row;
''' past the last cell the focus leaves the grid and EnterAtBottom is set, so the next entry into
''' the grid starts at the bottom until a caller clears it.
''' </summary>
Partial Public Class Grid

#Region "Events"
    Public Event EditComplete(ByVal Row As Integer, ByVal Column As Integer)
    Public Event DataChanged()
    Public Event ButtonClicked(ByVal Row As Integer)
    Public Event KeyActivated(ByVal Key As KeyAction, ByVal Row As Integer, ByVal Column As Integer)
#End Region

    ' Rows are 16 pixels high and the heading 20 (34 when doubled), inside a 1 pixel border, so a
    ' grid sized 22 + n * 16 shows n rows under a single heading.
    Private Const ROWHEIGHT As Integer = 16
    Private Const HEADINGHEIGHT As Integer = 20
    Private Const DOUBLEHEADINGHEIGHT As Integer = 34

    Private mo_Columns As New List(Of GridColumn)
    Private mo_Rows As New List(Of GridRow)
    Private mi_RowsVisible As Integer
    Private mb_CalculatorOn As Boolean
    Private mb_IsDoubleHeading As Boolean
    Private mb_EnterAtBottom As Boolean
    Private me_LastKey As Keys
    Private mi_TopRow As Integer
    Private mi_Row As Integer = -1
    Private mi_Column As Integer = -1
    Private mb_Editing As Boolean
    Private mb_Placing As Boolean

    Private Enum MoveKind
        EnterKey
        TabKey
        BackTab
        Up
        Down
    End Enum

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or _
            ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)

    End Sub

    ' ============================
    '          PROPERTIES
    ' ============================

    ''' <summary>
    ''' The number of columns. Every row gets one cell per column; new columns have no width, so
    ''' they hold values without showing until a width is set and ColumnCalc runs.
    ''' </summary>
    Public Property Columns() As Integer
        Get
            Return mo_Columns.Count
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            While mo_Columns.Count < Value
                mo_Columns.Add(New GridColumn(Me))
            End While
            If mo_Columns.Count > Value Then
                mo_Columns.RemoveRange(Value, mo_Columns.Count - Value)
            End If
            For Each lo_Row As GridRow In mo_Rows
                lo_Row.SetCellCount(Value)
            Next
            ColumnCalc()
        End Set
    End Property

    ''' <summary>
    ''' The number of rows. Growing keeps the rows already there and adds empty ones; shrinking
    ''' drops rows from the end.
    ''' </summary>
    Public Property Rows() As Integer
        Get
            Return mo_Rows.Count
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            While mo_Rows.Count < Value
                mo_Rows.Add(New GridRow(Me, mo_Columns.Count))
            End While
            If mo_Rows.Count > Value Then
                mo_Rows.RemoveRange(Value, mo_Rows.Count - Value)
                If mi_Row >= Value Then CancelEdit()
            End If
            UpdateSize()
        End Set
    End Property

    ''' <summary>
    ''' The number of rows the caller sized the grid for. The grid shows as many rows as its height
    ''' holds and scrolls the rest.
    ''' </summary>
    Public Property RowsVisible() As Integer
        Get
            Return mi_RowsVisible
        End Get
        Set(ByVal Value As Integer)
            mi_RowsVisible = Value
            UpdateSize()
        End Set
    End Property

    ''' <summary>
    ''' With the calculator on, F2 raises KeyActivated with CalculatorTime and F3 with
    ''' CalculatorUnits for the cell being edited.
    ''' </summary>
    Public Property CalculatorOn() As Boolean
        Get
            Return mb_CalculatorOn
        End Get
        Set(ByVal Value As Boolean)
            mb_CalculatorOn = Value
        End Set
    End Property

    ''' <summary>
    ''' A double heading is two lines high, and long headings wrap.
    ''' </summary>
    Public Property IsDoubleHeading() As Boolean
        Get
            Return mb_IsDoubleHeading
        End Get
        Set(ByVal Value As Boolean)
            mb_IsDoubleHeading = Value
            UpdateSize()
        End Set
    End Property

    ''' <summary>
    ''' Set when editing ran past the last cell and the focus left the grid; while it is set, the
    ''' focus coming back starts at the last cell instead of the first.
    ''' </summary>
    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property EnterAtBottom() As Boolean
        Get
            Return mb_EnterAtBottom
        End Get
        Set(ByVal Value As Boolean)
            mb_EnterAtBottom = Value
        End Set
    End Property

    ''' <summary>
    ''' The last key pressed while a cell was edited.
    ''' </summary>
    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property LastKey() As Keys
        Get
            Return me_LastKey
        End Get
        Set(ByVal Value As Keys)
            me_LastKey = Value
        End Set
    End Property

    ''' <summary>
    ''' The text in the edit box. It goes into the cell when the edit ends.
    ''' </summary>
    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property CurrentText() As String
        Get
            Return txt.Text
        End Get
        Set(ByVal Value As String)
            mb_Placing = True
            txt.Text = Value
            mb_Placing = False
        End Set
    End Property

    Public ReadOnly Property Row(ByVal Index As Integer) As GridRow
        Get
            Return mo_Rows(Index)
        End Get
    End Property

    Public ReadOnly Property Column(ByVal Index As Integer) As GridColumn
        Get
            Return mo_Columns(Index)
        End Get
    End Property

    ' ============================
    '           METHODS
    ' ============================

    ''' <summary>
    ''' Drops every row. The columns and their headings stay.
    ''' </summary>
    Public Sub Clear()
        CancelEdit()
        mo_Rows.Clear()
        mi_TopRow = 0
        UpdateSize()
    End Sub

    ''' <summary>
    ''' Lays the columns out side by side from their widths; a column of width 0 is hidden.
    ''' </summary>
    Public Sub ColumnCalc()
        Dim li_Left As Integer = 1
        For Each lo_Column As GridColumn In mo_Columns
            lo_Column.Left = li_Left
            li_Left += lo_Column.Width
        Next
        UpdateSize()
    End Sub

    ''' <summary>
    ''' Puts a button with this text in the cell; clicking it raises ButtonClicked for the row.
    ''' </summary>
    Public Sub ShowButton(ByVal ai_Row As Integer, ByVal ai_Column As Integer, ByVal as_Text As String)
        With mo_Rows(ai_Row).Cell(ai_Column)
            .ButtonText = as_Text
            .ShowButton = True
        End With
    End Sub

    ''' <summary>
    ''' Places the edit box over the current cell again, with the cell's text, and gives it the
    ''' focus.
    ''' </summary>
    Public Sub PlaceTextBox()
        If IsCell(mi_Row, mi_Column) Then
            BeginEdit(mi_Row, mi_Column)
        Else
            Dim lo_First As Point = FindNext(-1, -1, True)
            If lo_First.Y >= 0 Then BeginEdit(lo_First.Y, lo_First.X)
        End If
    End Sub

    ''' <summary>
    ''' Scrolls to the top and starts editing the first cell that can be edited.
    ''' </summary>
    Public Sub SetTop()
        Dim lo_First As Point
        mi_TopRow = 0
        UpdateSize()
        lo_First = FindNext(-1, -1, True)
        If lo_First.Y >= 0 Then
            BeginEdit(lo_First.Y, lo_First.X)
        Else
            Me.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Fits the scroll bar, the rows shown and the edit box to the grid's present size.
    ''' </summary>
    Public Sub UpdateSize()
        Dim li_Fit As Integer = FullRows()
        If mo_Rows.Count > li_Fit AndAlso li_Fit > 0 Then
            vsb.SetBounds(Me.ClientSize.Width - vsb.Width - 1, HeadHeight(), vsb.Width, Math.Max(0, Me.ClientSize.Height - HeadHeight() - 1))
            vsb.Minimum = 0
            vsb.Maximum = mo_Rows.Count - 1
            vsb.SmallChange = 1
            vsb.LargeChange = li_Fit
            If mi_TopRow > mo_Rows.Count - li_Fit Then mi_TopRow = mo_Rows.Count - li_Fit
            If mi_TopRow < 0 Then mi_TopRow = 0
            vsb.Value = mi_TopRow
            vsb.Visible = True
        Else
            mi_TopRow = 0
            vsb.Visible = False
        End If
        PositionEditor()
        Me.Invalidate()
    End Sub

    ' ============================
    '           EDITING
    ' ============================

    ''' <summary>
    ''' Whether a cell of this status takes typed text. The forms name the editable and the fixed
    ''' states in their own words; the fixed ones are listed here, every other status is editable.
    ''' </summary>
    Friend Shared Function IsEditable(ByVal ae_Status As EditStatus) As Boolean
        Select Case ae_Status
            Case EditStatus.Never, EditStatus.None, EditStatus.Calculated, EditStatus.DisallowCell, _
                 EditStatus.Inactive, EditStatus.NoEdit, EditStatus.NonEditable, EditStatus.NotAllowed, _
                 EditStatus.NotEditable, EditStatus.ReadOnly, EditStatus.UnEnterable, EditStatus.ViewOnly
                Return False
            Case Else
                Return True
        End Select
    End Function

    Private Function IsCell(ByVal ai_Row As Integer, ByVal ai_Column As Integer) As Boolean
        Return ai_Row >= 0 AndAlso ai_Row < mo_Rows.Count AndAlso ai_Column >= 0 AndAlso ai_Column < mo_Columns.Count
    End Function

    ''' <summary>
    ''' A cell that Enter and Tab stop at: shown, editable, no button and not marked KeySkip.
    ''' </summary>
    Private Function IsStop(ByVal ai_Row As Integer, ByVal ai_Column As Integer) As Boolean
        If Not IsCell(ai_Row, ai_Column) Then Return False
        If mo_Columns(ai_Column).Width <= 0 Then Return False
        With mo_Rows(ai_Row).Cell(ai_Column)
            Return IsEditable(.EditStatus) AndAlso .KeyAction <> KeyAction.KeySkip AndAlso Not .ShowButton
        End With
    End Function

    ''' <summary>
    ''' The next stop in reading order after (row, column), or before it going back. X is the
    ''' column and Y the row; Y is -1 when there is none.
    ''' </summary>
    Private Function FindNext(ByVal ai_Row As Integer, ByVal ai_Column As Integer, ByVal ab_Forward As Boolean) As Point
        Dim li_Columns As Integer = mo_Columns.Count
        Dim li_Index As Integer
        If li_Columns = 0 Then Return New Point(-1, -1)
        If ab_Forward Then
            li_Index = ai_Row * li_Columns + ai_Column + 1
            If li_Index < 0 Then li_Index = 0
            While li_Index < mo_Rows.Count * li_Columns
                If IsStop(li_Index \ li_Columns, li_Index Mod li_Columns) Then Return New Point(li_Index Mod li_Columns, li_Index \ li_Columns)
                li_Index += 1
            End While
        Else
            li_Index = Math.Min(ai_Row * li_Columns + ai_Column, mo_Rows.Count * li_Columns) - 1
            While li_Index >= 0
                If IsStop(li_Index \ li_Columns, li_Index Mod li_Columns) Then Return New Point(li_Index Mod li_Columns, li_Index \ li_Columns)
                li_Index -= 1
            End While
        End If
        Return New Point(-1, -1)
    End Function

    ''' <summary>
    ''' Down the same column, then from the top of the columns to the right.
    ''' </summary>
    Private Function FindDown(ByVal ai_Row As Integer, ByVal ai_Column As Integer) As Point
        Dim li_Row As Integer
        Dim li_Column As Integer
        For li_Row = ai_Row + 1 To mo_Rows.Count - 1
            If IsStop(li_Row, ai_Column) Then Return New Point(ai_Column, li_Row)
        Next
        For li_Column = ai_Column + 1 To mo_Columns.Count - 1
            For li_Row = 0 To mo_Rows.Count - 1
                If IsStop(li_Row, li_Column) Then Return New Point(li_Column, li_Row)
            Next
        Next
        Return New Point(-1, -1)
    End Function

    ''' <summary>
    ''' The nearest row above or below with a stop in the same column.
    ''' </summary>
    Private Function FindVertical(ByVal ai_Row As Integer, ByVal ai_Column As Integer, ByVal ai_Step As Integer) As Point
        Dim li_Row As Integer = ai_Row + ai_Step
        While li_Row >= 0 AndAlso li_Row < mo_Rows.Count
            If IsStop(li_Row, ai_Column) Then Return New Point(ai_Column, li_Row)
            li_Row += ai_Step
        End While
        Return New Point(-1, -1)
    End Function

    Private Sub BeginEdit(ByVal ai_Row As Integer, ByVal ai_Column As Integer)
        Dim lo_Cell As GridCell = mo_Rows(ai_Row).Cell(ai_Column)
        mi_Row = ai_Row
        mi_Column = ai_Column
        ScrollTo(ai_Row)
        mb_Placing = True
        txt.Text = lo_Cell.Text
        Select Case mo_Columns(ai_Column).Alignment
            Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                txt.TextAlign = HorizontalAlignment.Right
            Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                txt.TextAlign = HorizontalAlignment.Center
            Case Else
                txt.TextAlign = HorizontalAlignment.Left
        End Select
        txt.ForeColor = lo_Cell.ForeColor
        mb_Placing = False
        mb_Editing = True
        PositionEditor()
        txt.Visible = True
        If Not txt.Focused Then txt.Focus()
        txt.SelectAll()
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Ends the edit: a changed text goes into the cell and raises EditComplete.
    ''' </summary>
    Private Sub CommitEdit()
        Dim lo_Cell As GridCell
        If Not mb_Editing Then Return
        mb_Editing = False
        If Not IsCell(mi_Row, mi_Column) Then Return
        lo_Cell = mo_Rows(mi_Row).Cell(mi_Column)
        If txt.Text <> lo_Cell.Text Then
            lo_Cell.Text = txt.Text
            RaiseEvent EditComplete(mi_Row, mi_Column)
        End If
    End Sub

    ''' <summary>
    ''' Drops the edit without keeping the text. The box stays where it is while it has the focus,
    ''' so a caller refilling the grid from an event can place it again.
    ''' </summary>
    Private Sub CancelEdit()
        mb_Editing = False
        If Not txt.Focused Then txt.Visible = False
    End Sub

    Private Sub MoveOn(ByVal ae_Move As MoveKind)
        Dim li_Row As Integer = mi_Row
        Dim li_Column As Integer = mi_Column
        Dim le_Action As KeyAction = KeyAction.None
        Dim lo_Next As Point

        If IsCell(li_Row, li_Column) Then le_Action = mo_Rows(li_Row).Cell(li_Column).KeyAction
        CommitEdit()
        ' An EditComplete handler may have refilled the grid, placed the box itself or sent the
        ' focus elsewhere; the move works on the grid as the handler left it.
        If Not Me.ContainsFocus Then Return

        Select Case ae_Move
            Case MoveKind.EnterKey
                Select Case le_Action
                    Case KeyAction.Stop
                        lo_Next = FindNext(li_Row, mo_Columns.Count - 1, True)
                    Case KeyAction.ColumnDown
                        lo_Next = FindDown(li_Row, li_Column)
                    Case Else
                        lo_Next = FindNext(li_Row, li_Column, True)
                End Select
            Case MoveKind.TabKey
                lo_Next = FindNext(li_Row, li_Column, True)
            Case MoveKind.BackTab
                lo_Next = FindNext(li_Row, li_Column, False)
            Case MoveKind.Up
                lo_Next = FindVertical(li_Row, li_Column, -1)
            Case MoveKind.Down
                lo_Next = FindVertical(li_Row, li_Column, 1)
        End Select

        If lo_Next.Y >= 0 Then
            BeginEdit(lo_Next.Y, lo_Next.X)
        ElseIf ae_Move = MoveKind.Up OrElse ae_Move = MoveKind.Down Then
            If IsStop(li_Row, li_Column) Then BeginEdit(li_Row, li_Column)
        Else
            LeaveGrid(ae_Move <> MoveKind.BackTab)
        End If
    End Sub

    Private Sub LeaveGrid(ByVal ab_Forward As Boolean)
        Dim lo_Form As Form = Me.FindForm()
        If ab_Forward Then mb_EnterAtBottom = True
        mb_Editing = False
        If lo_Form IsNot Nothing Then lo_Form.SelectNextControl(Me, ab_Forward, True, True, True)
        If Not txt.Focused Then txt.Visible = False
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        If mb_Editing AndAlso txt.Focused Then
            me_LastKey = keyData And Keys.KeyCode
            Select Case keyData
                Case Keys.Enter
                    MoveOn(MoveKind.EnterKey)
                    Return True
                Case Keys.Tab
                    MoveOn(MoveKind.TabKey)
                    Return True
                Case Keys.Shift Or Keys.Tab
                    MoveOn(MoveKind.BackTab)
                    Return True
                Case Keys.Up
                    MoveOn(MoveKind.Up)
                    Return True
                Case Keys.Down
                    MoveOn(MoveKind.Down)
                    Return True
                Case Keys.Left, Keys.Right
                    ' ArrowHorizontal cells step to the neighbouring cell instead of moving the caret.
                    If mo_Rows(mi_Row).Cell(mi_Column).KeyAction = KeyAction.ArrowHorizontal Then
                        MoveOn(If(keyData = Keys.Left, MoveKind.BackTab, MoveKind.TabKey))
                        Return True
                    End If
                Case Keys.Escape
                    mb_Placing = True
                    txt.Text = mo_Rows(mi_Row).Cell(mi_Column).Text
                    mb_Placing = False
                    txt.SelectAll()
                    Return True
                Case Keys.F2, Keys.F3
                    If mb_CalculatorOn Then
                        RaiseEvent KeyActivated(If(keyData = Keys.F2, KeyAction.CalculatorTime, KeyAction.CalculatorUnits), mi_Row, mi_Column)
                        Return True
                    End If
            End Select
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt.TextChanged
        If mb_Editing AndAlso Not mb_Placing Then RaiseEvent DataChanged()
    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt.KeyPress
        Me.OnKeyPress(e)
    End Sub

    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
        MyBase.OnEnter(e)
        EnterGrid()
    End Sub

    ''' <summary>
    ''' The grid itself taking the focus hands it on to the edit box, or starts an edit when none
    ''' is under way (the focus can reach the grid without an Enter, as Focus() does under Mono).
    ''' </summary>
    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        MyBase.OnGotFocus(e)
        If mb_Editing AndAlso txt.Visible Then
            txt.Focus()
        Else
            EnterGrid()
        End If
    End Sub

    ''' <summary>
    ''' Starts editing at the first cell, or at the last one when the grid was left at the bottom
    ''' or is entered backwards with Shift+Tab. A click places the box itself, in the cell clicked.
    ''' </summary>
    Private Sub EnterGrid()
        Dim lo_Start As Point
        If mb_Editing OrElse Control.MouseButtons <> MouseButtons.None Then Return
        If mb_EnterAtBottom OrElse (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
            lo_Start = FindNext(mo_Rows.Count, 0, False)
        Else
            lo_Start = FindNext(-1, -1, True)
        End If
        If lo_Start.Y >= 0 Then BeginEdit(lo_Start.Y, lo_Start.X)
    End Sub

    ''' <summary>
    ''' The edit ends when the focus goes to another control of the form. A dialog opened over the
    ''' form (the calculator) leaves the edit open.
    ''' </summary>
    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt.LostFocus
        If Me.IsHandleCreated Then Me.BeginInvoke(New MethodInvoker(AddressOf CheckLeft))
    End Sub

    Private Sub CheckLeft()
        Dim lo_Form As Form = Me.FindForm()
        If Me.ContainsFocus OrElse lo_Form Is Nothing OrElse Not lo_Form.ContainsFocus Then Return
        CommitEdit()
        txt.Visible = False
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
        CommitEdit()
        txt.Visible = False
        Me.Invalidate()
        MyBase.OnLeave(e)
    End Sub

    ' ============================
    '            MOUSE
    ' ============================

    Private Function HitTest(ByVal ai_X As Integer, ByVal ai_Y As Integer) As Point
        Dim li_Row As Integer
        Dim li_Column As Integer
        If ai_Y < HeadHeight() Then Return New Point(-1, -1)
        li_Row = mi_TopRow + (ai_Y - HeadHeight()) \ ROWHEIGHT
        If li_Row >= mo_Rows.Count Then Return New Point(-1, -1)
        For li_Column = 0 To mo_Columns.Count - 1
            With mo_Columns(li_Column)
                If .Width > 0 AndAlso ai_X >= .Left AndAlso ai_X < .Left + .Width Then Return New Point(li_Column, li_Row)
            End With
        Next
        Return New Point(-1, -1)
    End Function

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim lo_Hit As Point
        Dim lo_Cell As GridCell
        MyBase.OnMouseDown(e)
        If e.Button <> MouseButtons.Left Then Return
        lo_Hit = HitTest(e.X, e.Y)
        If lo_Hit.Y < 0 Then
            If Not Me.ContainsFocus Then Me.Focus()
            Return
        End If
        lo_Cell = mo_Rows(lo_Hit.Y).Cell(lo_Hit.X)
        If lo_Cell.ShowButton Then
            CommitEdit()
            RaiseEvent ButtonClicked(lo_Hit.Y)
        ElseIf IsEditable(lo_Cell.EditStatus) Then
            If mb_Editing AndAlso lo_Hit.Y = mi_Row AndAlso lo_Hit.X = mi_Column Then Return
            CommitEdit()
            If IsCell(lo_Hit.Y, lo_Hit.X) Then BeginEdit(lo_Hit.Y, lo_Hit.X)
        ElseIf Not Me.ContainsFocus Then
            Me.Focus()
        End If
    End Sub

    Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseWheel(e)
        If vsb.Visible Then
            mi_TopRow = Math.Max(0, Math.Min(mo_Rows.Count - FullRows(), mi_TopRow - Math.Sign(e.Delta) * 3))
            UpdateSize()
        End If
    End Sub

    Private Sub vsb_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsb.Scroll
        mi_TopRow = e.NewValue
        PositionEditor()
        Me.Invalidate()
    End Sub

    ' ============================
    '            LAYOUT
    ' ============================

    Private Function HeadHeight() As Integer
        If mb_IsDoubleHeading Then Return DOUBLEHEADINGHEIGHT + 1
        Return HEADINGHEIGHT + 1
    End Function

    ''' <summary>
    ''' How many whole rows the height holds.
    ''' </summary>
    Private Function FullRows() As Integer
        Return Math.Max(0, (Me.ClientSize.Height - HeadHeight() - 1) \ ROWHEIGHT)
    End Function

    Private Sub ScrollTo(ByVal ai_Row As Integer)
        Dim li_Fit As Integer = Math.Max(1, FullRows())
        If ai_Row < mi_TopRow Then
            mi_TopRow = ai_Row
            UpdateSize()
        ElseIf ai_Row >= mi_TopRow + li_Fit Then
            mi_TopRow = ai_Row - li_Fit + 1
            UpdateSize()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the edit box over its cell; a cell scrolled out of sight takes the box with it.
    ''' </summary>
    Private Sub PositionEditor()
        Dim li_Top As Integer
        If Not IsCell(mi_Row, mi_Column) Then Return
        With mo_Columns(mi_Column)
            li_Top = HeadHeight() + (mi_Row - mi_TopRow) * ROWHEIGHT
            If mi_Row < mi_TopRow OrElse mi_Row >= mi_TopRow + Math.Max(1, FullRows()) Then li_Top = -2 * ROWHEIGHT
            txt.SetBounds(.Left + 2, li_Top + Math.Max(0, (ROWHEIGHT - txt.Height) \ 2), Math.Max(1, .Width - 4), txt.Height)
        End With
    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        If vsb IsNot Nothing Then UpdateSize()
    End Sub

    Protected Overrides Sub OnFontChanged(ByVal e As System.EventArgs)
        MyBase.OnFontChanged(e)
        If txt IsNot Nothing Then txt.Font = Me.Font
    End Sub

    ' ============================
    '           PAINTING
    ' ============================

    Private Shared Function TextFlags(ByVal ae_Alignment As ContentAlignment, ByVal ab_Wrap As Boolean) As TextFormatFlags
        Dim le_Flags As TextFormatFlags = TextFormatFlags.NoPrefix Or TextFormatFlags.VerticalCenter
        Select Case ae_Alignment
            Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                le_Flags = le_Flags Or TextFormatFlags.Right
            Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                le_Flags = le_Flags Or TextFormatFlags.HorizontalCenter
            Case Else
                le_Flags = le_Flags Or TextFormatFlags.Left
        End Select
        If ab_Wrap Then
            le_Flags = le_Flags Or TextFormatFlags.WordBreak
        Else
            le_Flags = le_Flags Or TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis
        End If
        Return le_Flags
    End Function

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim lo_G As Graphics = e.Graphics
        Dim li_Head As Integer = HeadHeight()
        Dim li_Width As Integer = Me.ClientSize.Width
        Dim li_Y As Integer
        Dim li_Row As Integer
        Dim lo_Rect As Rectangle
        Dim lo_Cell As GridCell
        Dim lo_Color As Color

        MyBase.OnPaint(e)

        lo_G.Clear(SystemColors.Window)
        Using lo_Brush As New SolidBrush(SystemColors.Control)
            lo_G.FillRectangle(lo_Brush, 0, 0, li_Width, li_Head)
        End Using

        For Each lo_Column As GridColumn In mo_Columns
            If lo_Column.Width > 0 Then
                lo_Rect = New Rectangle(lo_Column.Left, 1, lo_Column.Width, li_Head - 1)
                ControlPaint.DrawBorder3D(lo_G, lo_Rect, Border3DStyle.RaisedInner)
                lo_Rect.Inflate(-3, -1)
                If Not String.IsNullOrEmpty(lo_Column.Text) Then TextRenderer.DrawText(lo_G, lo_Column.Text, Me.Font, lo_Rect, SystemColors.ControlText, TextFlags(lo_Column.Alignment, mb_IsDoubleHeading))
            End If
        Next

        Using lo_Pen As New Pen(SystemColors.ControlLight)
            li_Row = mi_TopRow
            li_Y = li_Head
            While li_Row < mo_Rows.Count AndAlso li_Y < Me.ClientSize.Height
                For li_Column As Integer = 0 To mo_Columns.Count - 1
                    With mo_Columns(li_Column)
                        If .Width > 0 Then
                            lo_Rect = New Rectangle(.Left, li_Y, .Width, ROWHEIGHT)
                            lo_Cell = mo_Rows(li_Row).Cell(li_Column)
                            If lo_Cell.ShowButton Then
                                ControlPaint.DrawButton(lo_G, lo_Rect, If(Me.Enabled, ButtonState.Normal, ButtonState.Inactive))
                                TextRenderer.DrawText(lo_G, If(lo_Cell.ButtonText <> "", lo_Cell.ButtonText, If(lo_Cell.Text, "")), Me.Font, lo_Rect, _
                                    If(Me.Enabled, SystemColors.ControlText, SystemColors.GrayText), TextFlags(ContentAlignment.MiddleCenter, False))
                            Else
                                lo_Color = If(Me.Enabled, lo_Cell.ForeColor, SystemColors.GrayText)
                                lo_G.DrawLine(lo_Pen, lo_Rect.Right - 1, lo_Rect.Top, lo_Rect.Right - 1, lo_Rect.Bottom - 1)
                                lo_G.DrawLine(lo_Pen, lo_Rect.Left, lo_Rect.Bottom - 1, lo_Rect.Right - 1, lo_Rect.Bottom - 1)
                                lo_Rect.Inflate(-2, 0)
                                If Not String.IsNullOrEmpty(lo_Cell.Text) Then TextRenderer.DrawText(lo_G, lo_Cell.Text, Me.Font, lo_Rect, lo_Color, TextFlags(.Alignment, False))
                            End If
                        End If
                    End With
                Next
                li_Row += 1
                li_Y += ROWHEIGHT
            End While
        End Using

        ControlPaint.DrawBorder(lo_G, Me.ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
    End Sub

    ' ============================
    '      COLUMNS, ROWS, CELLS
    ' ============================

    ''' <summary>
    ''' One column: its width in pixels (0 hides it), its heading and the alignment of its heading
    ''' and cells.
    ''' </summary>
    Public Class GridColumn
        Private mo_Grid As Grid
        Private mi_Width As Integer
        Private ms_Text As String = ""
        Private me_Alignment As ContentAlignment = ContentAlignment.MiddleLeft
        Friend Left As Integer

        Friend Sub New(ByVal ao_Grid As Grid)
            mo_Grid = ao_Grid
        End Sub

        Public Property Width() As Integer
            Get
                Return mi_Width
            End Get
            Set(ByVal Value As Integer)
                mi_Width = Value
            End Set
        End Property

        Public Property Text() As String
            Get
                Return ms_Text
            End Get
            Set(ByVal Value As String)
                ms_Text = Value
                mo_Grid.Invalidate()
            End Set
        End Property

        Public Property Alignment() As ContentAlignment
            Get
                Return me_Alignment
            End Get
            Set(ByVal Value As ContentAlignment)
                me_Alignment = Value
                mo_Grid.Invalidate()
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One row: its cells and an Id the caller keeps with it.
    ''' </summary>
    Public Class GridRow
        Private mo_Grid As Grid
        Private mo_Cells As New List(Of GridCell)
        Private mi_Id As Integer

        Friend Sub New(ByVal ao_Grid As Grid, ByVal ai_Cells As Integer)
            mo_Grid = ao_Grid
            SetCellCount(ai_Cells)
        End Sub

        Friend Sub SetCellCount(ByVal ai_Cells As Integer)
            While mo_Cells.Count < ai_Cells
                mo_Cells.Add(New GridCell(mo_Grid))
            End While
            If mo_Cells.Count > ai_Cells Then mo_Cells.RemoveRange(ai_Cells, mo_Cells.Count - ai_Cells)
        End Sub

        Public ReadOnly Property Cell(ByVal Index As Integer) As GridCell
            Get
                Return mo_Cells(Index)
            End Get
        End Property

        Public Property Id() As Integer
            Get
                Return mi_Id
            End Get
            Set(ByVal Value As Integer)
                mi_Id = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One cell: its text and colour, whether it can be edited (EditStatus), how Enter and the
    ''' arrow keys leave it (KeyAction) and whether it shows a button.
    ''' </summary>
    Public Class GridCell
        Private mo_Grid As Grid
        Private ms_Text As String = ""
        Private mo_ForeColor As Color = SystemColors.ControlText
        Private me_EditStatus As EditStatus = RenbeTix.Support.cEnumB.EditStatus.Never
        Private me_KeyAction As KeyAction = RenbeTix.Support.cEnumB.KeyAction.None
        Private mb_ShowButton As Boolean
        Friend ButtonText As String = ""

        Friend Sub New(ByVal ao_Grid As Grid)
            mo_Grid = ao_Grid
        End Sub

        Public Property Text() As String
            Get
                Return ms_Text
            End Get
            Set(ByVal Value As String)
                ms_Text = Value
                mo_Grid.Invalidate()
            End Set
        End Property

        Public Property ForeColor() As Color
            Get
                Return mo_ForeColor
            End Get
            Set(ByVal Value As Color)
                mo_ForeColor = Value
                mo_Grid.Invalidate()
            End Set
        End Property

        Public Property EditStatus() As EditStatus
            Get
                Return me_EditStatus
            End Get
            Set(ByVal Value As EditStatus)
                me_EditStatus = Value
            End Set
        End Property

        Public Property KeyAction() As KeyAction
            Get
                Return me_KeyAction
            End Get
            Set(ByVal Value As KeyAction)
                me_KeyAction = Value
            End Set
        End Property

        Public Property ShowButton() As Boolean
            Get
                Return mb_ShowButton
            End Get
            Set(ByVal Value As Boolean)
                mb_ShowButton = Value
                mo_Grid.Invalidate()
            End Set
        End Property
    End Class

End Class
