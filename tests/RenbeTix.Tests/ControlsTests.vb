Imports System.Drawing
Imports System.Windows.Forms
Imports RenbeTix.Controls
Imports RenbeTix.Support.cEnumB

''' <summary>
''' Tests that show windows or draw text run one at a time, after the others: the keyboard focus
''' and the active window are shared by every window of the display, and Mono's text drawing
''' (libgdiplus over pango) crashes when two threads draw text at once.
''' </summary>
<CollectionDefinition("Windows", DisableParallelization:=True)>
Public Class WindowsCollection
End Class

''' <summary>
''' The line-entry grid of the payroll and timesheet forms: values typed into it land in its cells
''' row by row, and each changed cell raises EditComplete.
''' </summary>
<Collection("Windows")>
Public Class ControlsTests

  ''' <summary>
  ''' A form laid out like the timesheet entry forms: a name column that cannot be edited, an hours
  ''' column that can, a hidden Id column, and a button after the grid.
  ''' </summary>
  Private Class HostForm
    Inherits Form
    Public WithEvents grd As Grid
    Public btn As Button
    Public Completed As New List(Of String)
    Public Changes As Integer
    Public AddRowAtBottom As Boolean

    Public Sub New(ByVal ai_Rows As Integer)
      grd = New Grid()
      grd.Columns = 3
      grd.Rows = 0
      grd.RowsVisible = 6
      grd.Location = New Point(8, 8)
      grd.Size = New Size(300, 22 + 6 * 16)
      grd.TabIndex = 0
      btn = New Button()
      btn.Location = New Point(8, 150)
      btn.TabIndex = 1
      Me.ClientSize = New Size(330, 190)
      Me.Controls.Add(grd)
      Me.Controls.Add(btn)

      grd.Column(0).Width = 150
      grd.Column(0).Text = "Name"
      grd.Column(1).Width = 80
      grd.Column(1).Alignment = ContentAlignment.MiddleRight
      grd.Column(1).Text = "Hours"
      grd.ColumnCalc()
      For li As Integer = 0 To ai_Rows - 1
        AddRow()
      Next
    End Sub

    Public Sub AddRow()
      Dim li As Integer = grd.Rows
      grd.Rows = li + 1
      grd.Row(li).Cell(0).Text = "Employee " & li
      grd.Row(li).Cell(1).EditStatus = EditStatus.Editing
      grd.Row(li).Cell(2).Text = CStr(100 + li)
    End Sub

    Private Sub grd_EditComplete(ByVal Row As Integer, ByVal Column As Integer) Handles grd.EditComplete
      Completed.Add(Row & "," & Column & "=" & grd.Row(Row).Cell(Column).Text)
      ' Like the time calculator: finishing the last row adds a blank one for the next entry.
      If AddRowAtBottom AndAlso Row = grd.Rows - 1 Then AddRow()
    End Sub

    Private Sub grd_DataChanged() Handles grd.DataChanged
      Changes += 1
    End Sub
  End Class

  Private Shared Sub Pump()
    For li As Integer = 1 To 10
      Application.DoEvents()
      Threading.Thread.Sleep(10)
    Next
  End Sub

  ''' <summary>
  ''' The grid's edit box, which takes the keys while a cell is edited.
  ''' </summary>
  Private Shared Function Editor(ByVal ao_Grid As Grid) As TextBox
    For Each lo_Control As Control In ao_Grid.Controls
      If TypeOf lo_Control Is TextBox Then Return CType(lo_Control, TextBox)
    Next
    Return Nothing
  End Function

  ''' <summary>
  ''' Types text over the selection of the edit box, then presses a key the way the form's message
  ''' loop hands it over.
  ''' </summary>
  Private Shared Sub Type(ByVal ao_Grid As Grid, ByVal as_Text As String, ByVal ae_Key As Keys)
    Dim lo_Box As TextBox = Editor(ao_Grid)
    Dim lo_Message As Message
    Assert.True(lo_Box.Focused, "the edit box has the focus")
    If as_Text <> "" Then lo_Box.SelectedText = as_Text
    lo_Message = Message.Create(lo_Box.Handle, &H100, New IntPtr(CInt(ae_Key)), IntPtr.Zero)
    lo_Box.PreProcessMessage(lo_Message)
    Pump()
  End Sub

  <Fact>
  Public Sub TypedValuesFillTheGridRowByRowAndRaiseEditComplete()
    Using lf As New HostForm(3)
      lf.Show()
      Pump()
      lf.grd.Focus()
      Pump()

      Type(lf.grd, "8", Keys.Enter)
      Type(lf.grd, "7.5", Keys.Enter)
      Type(lf.grd, "", Keys.Enter)

      Assert.Equal({"0,1=8", "1,1=7.5"}, lf.Completed.ToArray())
      Assert.Equal("8", lf.grd.Row(0).Cell(1).Text)
      Assert.Equal("7.5", lf.grd.Row(1).Cell(1).Text)
      Assert.Equal("", lf.grd.Row(2).Cell(1).Text)
      ' The name column cannot be edited, so nothing typed went into it.
      Assert.Equal("Employee 1", lf.grd.Row(1).Cell(0).Text)
      Assert.True(lf.Changes > 0)
      ' Enter on the last row left the grid for the next control and marks the grid as left at
      ' the bottom, so coming back starts on the last row.
      Assert.True(lf.grd.EnterAtBottom)
      Assert.True(lf.btn.Focused)
      lf.grd.Focus()
      Pump()
      Type(lf.grd, "4", Keys.Tab)
      Assert.Equal("4", lf.grd.Row(2).Cell(1).Text)
    End Using
  End Sub

  <Fact>
  Public Sub RowsAddedByEditCompleteAreEnteredNextAndEscapeKeepsTheCell()
    Using lf As New HostForm(1)
      lf.AddRowAtBottom = True
      lf.Show()
      Pump()
      lf.grd.SetTop()
      Pump()

      Type(lf.grd, "1", Keys.Enter)
      Type(lf.grd, "2", Keys.Enter)
      Assert.Equal(3, lf.grd.Rows)
      Assert.Equal({"0,1=1", "1,1=2"}, lf.Completed.ToArray())

      ' Escape puts the cell's own text back in the box; Up then leaves the unchanged cell
      ' without an EditComplete.
      Type(lf.grd, "9", Keys.Escape)
      Type(lf.grd, "", Keys.Up)
      Assert.Equal("", lf.grd.Row(2).Cell(1).Text)
      Assert.Equal("2", lf.grd.CurrentText)
      Assert.Equal(2, lf.Completed.Count)
    End Using
  End Sub

  <Fact>
  Public Sub StopSendsEnterToTheNextRowAndReadOnlyCellsAreSkipped()
    Using lf As New HostForm(2)
      lf.grd.Column(2).Width = 60
      lf.grd.ColumnCalc()
      lf.grd.Row(0).Cell(1).KeyAction = KeyAction.Stop
      lf.grd.Row(0).Cell(2).EditStatus = EditStatus.Normal
      lf.grd.Row(1).Cell(1).EditStatus = EditStatus.ViewOnly
      lf.grd.Row(1).Cell(2).EditStatus = EditStatus.Normal
      lf.Show()
      Pump()
      lf.grd.SetTop()
      Pump()

      ' Enter on a Stop cell goes to the next row, past the editable Id cell of this row; Tab
      ' would have gone on within the row.
      Type(lf.grd, "5", Keys.Enter)
      Type(lf.grd, "77", Keys.Enter)
      Assert.Equal({"0,1=5", "1,2=77"}, lf.Completed.ToArray())
      Assert.Equal("100", lf.grd.Row(0).Cell(2).Text)
    End Using
  End Sub

  Private Class ClickGrid
    Inherits Grid
    Public Sub ClickAt(ByVal ai_X As Integer, ByVal ai_Y As Integer)
      OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, ai_X, ai_Y, 0))
    End Sub
  End Class

  ''' <summary>
  ''' The payroll form's last row holds an Add button (ShowButton): a click on it raises
  ''' ButtonClicked with the row; a click on an editable cell edits that cell.
  ''' </summary>
  <Fact>
  Public Sub ButtonCellRaisesButtonClickedWithItsRow()
    Dim li_Clicked As Integer = -1
    Using lf As New Form()
      Dim lo_Grid As New ClickGrid()
      lo_Grid.Size = New Size(300, 22 + 4 * 16)
      lo_Grid.Columns = 2
      lo_Grid.Column(0).Width = 150
      lo_Grid.Column(1).Width = 80
      lo_Grid.ColumnCalc()
      lo_Grid.Rows = 2
      lo_Grid.Row(0).Cell(0).Text = "Regular"
      lo_Grid.Row(0).Cell(1).EditStatus = EditStatus.Normal
      lo_Grid.Row(0).Cell(1).Text = "40.00"
      lo_Grid.ShowButton(1, 0, "Add")
      AddHandler lo_Grid.ButtonClicked, Sub(Row As Integer) li_Clicked = Row
      lf.Controls.Add(lo_Grid)
      lf.Show()
      Pump()

      ' Row 1 starts 21 + 16 pixels down.
      lo_Grid.ClickAt(20, 21 + 16 + 5)
      Assert.Equal(1, li_Clicked)
      lo_Grid.ClickAt(160, 21 + 5)
      Assert.Equal("40.00", lo_Grid.CurrentText)
    End Using
  End Sub

  ''' <summary>
  ''' The state pickers of the company, employee, recipient, deposit and magnetic media forms
  ''' fill their lists from the style each form sets.
  ''' </summary>
  <Fact>
  Public Sub StatePickerFillsTheListOfEachStyleTheFormsSet()
    For Each le_Style As StateSet In {StateSet.Abbreviation, StateSet.standard, StateSet.USA, StateSet.Payroll,
                                      StateSet.Both, StateSet.Low48, StateSet.OwnerState, StateSet.Defined,
                                      StateSet.eUnassigned1, StateSet.USAInclOther, StateSet.IncludeUS}
      Using lo_Picker As New StatePicker()
        lo_Picker.Style = le_Style
        Dim lo_Items As ComboBox.ObjectCollection = lo_Picker.Controls.OfType(Of ComboBox)().First().Items
        Assert.True(lo_Items.Count >= 55, le_Style.ToString())
        Assert.Contains("TX Texas", lo_Items.Cast(Of String)())
      End Using
    Next
  End Sub

  ''' <summary>
  ''' Custom fields are stored with type 0 (text) or 1 (date); the input shows a date picker for
  ''' the date type.
  ''' </summary>
  <Fact>
  Public Sub CustomInputOfADateFieldTakesDates()
    Using lo_Input As New CustomInput()
      lo_Input.Mode = CType(1, InputMode)
      lo_Input.Text = "3/15/2006"
      Assert.True(lo_Input.Controls.OfType(Of DatePicker)().First().Visible)
      Assert.Equal(#3/15/2006#, CDate(lo_Input.Text))
      lo_Input.Mode = CType(0, InputMode)
      lo_Input.Text = "Blue"
      Assert.Equal("Blue", lo_Input.Text)
    End Using
  End Sub

  ''' <summary>
  ''' A date picker whose bounds leave out today is emptied: its value and text are empty.
  ''' </summary>
  <Fact>
  Public Sub DatePickerIsEmptiedWhenItsBoundsLeaveOutToday()
    Using lo_Picker As New DatePicker()
      lo_Picker.Value = #3/15/2006#
      lo_Picker.MaxDate = #12/31/2006#
      lo_Picker.Value = #1/1/1753#
      Assert.Equal(#1/1/1753#, lo_Picker.Value)
      Assert.Equal("", lo_Picker.Text)
    End Using
  End Sub

End Class
