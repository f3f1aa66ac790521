' Prints sheets of labels, three across and ten down. Generate loads one clsRc record per entry in
' go_RpController.Items and builds its label lines from the fields chosen by
' go_RpController.RpItemAL, in list order. It then sets PrintCount. PrintPage fills one sheet per
' call, starting the first sheet at slot MiscIntB, can ask before each page, and clips each label
' to its height. When printing with MiscIntC 0, the slot reached is saved back to MiscIntB so the
' next run can continue on a partly used sheet.
Option Strict On
Imports RenbeTix.Support
#Region ""
Public Class clsRpMC_RcLabels

  ''' <summary>
  ''' One entry per record, in the order of go_RpController.Items.
  ''' </summary>
  Private Shared ma_RpDataAL As New ArrayList

  ''' <summary>
  ''' Line grows one entry at a time; LineCount is its length, and it is 0 with Line left Nothing
  ''' when no item matched.
  ''' </summary>
  Private Structure RpData
    ' Temp data holder
    Dim LineCount As Integer
    Dim Line() As String
  End Structure

  Public Shared Sub Generate()
    ma_RpDataAL.Clear()

    Dim Id As Integer
    Dim OI As cListItem
    Dim Index, LineCount As Integer
    Dim o_Rc As clsRc
    Dim o_RpItem As clsRpItem
    Dim Data As RpData
    Dim u_Data As RpData

    For Each OI In go_RpController.Items
      Id = OI.Id
      ' GetCustom is called before any Custom0 to Custom7 value is read below.
      o_Rc = New clsRc(Id)
      o_Rc.GetCustom()
      u_Data = New RpData
      ' Assigning a fresh structure sets Line to Nothing, so ReDim Preserve starts a new array
      ' instead of growing the one held by the previous stored label.
      Data = u_Data
      ' Starts at -1 so the first increment gives index 0.
      LineCount = -1
      ' Every record uses the same item list, so labels share a layout, though address lines vary
      ' in number.
      For Each o_RpItem In go_RpController.RpItemAL
        With o_RpItem
          Select Case .Family
            Case cEnumB.RpItemFamily.ID_Address
              Select Case .IdItem
                Case 0 'EMPTY LINE
                  LineCount += 1
                  ReDim Preserve Data.Line(LineCount)
                  Data.Line(LineCount) = " "
                Case 1 'ADDRESS
                  ' Adds one line per address line; an empty Lines array has upper bound -1 and
                  ' adds none.
                  For Index = 0 To o_Rc.Address.Lines.GetUpperBound(0)
                    LineCount += 1
                    ReDim Preserve Data.Line(LineCount)
                    Data.Line(LineCount) = o_Rc.Address.Lines(Index)
                  Next
              End Select
            Case cEnumB.RpItemFamily.ID_Company
              Select Case .IdItem
                Case 2 'COMPANY NAME
                  LineCount += 1
                  ReDim Preserve Data.Line(LineCount)
                  ' The name style comes from MiscIntA, cast to cEnum.FormatName.
                  Data.Line(LineCount) = o_Rc.Name.FormattedAs(CType(go_RpController.MiscIntA, cEnum.FormatName))
                ' IdItem codes not listed here, and families not listed, add no line.
                Case 3
                  LineCount += 1
                  ReDim Preserve Data.Line(LineCount)
                  Data.Line(LineCount) = o_Rc.SSAN
                Case 6
                  LineCount += 1
                  ReDim Preserve Data.Line(LineCount)
                  Data.Line(LineCount) = o_Rc.FederalEIN
                Case 32
                  LineCount += 1
                  ReDim Preserve Data.Line(LineCount)
                  Data.Line(LineCount) = o_Rc.SpouseName
                Case 30
                  LineCount += 1
                  ReDim Preserve Data.Line(LineCount)
                  Data.Line(LineCount) = o_Rc.HomePhone
                Case 33
                  LineCount += 1
                  ReDim Preserve Data.Line(LineCount)
                  Data.Line(LineCount) = o_Rc.ContactName
                Case 34
                  LineCount += 1
                  ReDim Preserve Data.Line(LineCount)
                  Data.Line(LineCount) = o_Rc.MobilePhone
                Case 31
                  LineCount += 1
                  ReDim Preserve Data.Line(LineCount)
                  Data.Line(LineCount) = o_Rc.EmergencyPhone
                Case 35
                  LineCount += 1
                  ReDim Preserve Data.Line(LineCount)
                  Data.Line(LineCount) = o_Rc.EMailAddress
                Case 80
                  LineCount += 1
                  ReDim Preserve Data.Line(LineCount)
                  Data.Line(LineCount) = o_Rc.Contract
              End Select
            Case cEnumB.RpItemFamily.ID_Custom
              Select Case .IdItem
                Case 0
                  LineCount += 1
                  ReDim Preserve Data.Line(LineCount)
                  Data.Line(LineCount) = o_Rc.Custom0
                Case 1
                  LineCount += 1
                  ReDim Preserve Data.Line(LineCount)
                  Data.Line(LineCount) = o_Rc.Custom1
                Case 2
                  LineCount += 1
                  ReDim Preserve Data.Line(LineCount)
                  Data.Line(LineCount) = o_Rc.Custom2
                Case 3
                  LineCount += 1
                  ReDim Preserve Data.Line(LineCount)
                  Data.Line(LineCount) = o_Rc.Custom3
                Case 4
                  LineCount += 1
                  ReDim Preserve Data.Line(LineCount)
                  Data.Line(LineCount) = o_Rc.Custom4
                Case 5
                  LineCount += 1
                  ReDim Preserve Data.Line(LineCount)
                  Data.Line(LineCount) = o_Rc.Custom5
                Case 6
                  LineCount += 1
                  ReDim Preserve Data.Line(LineCount)
                  Data.Line(LineCount) = o_Rc.Custom6
                Case 7
                  LineCount += 1
                  ReDim Preserve Data.Line(LineCount)
                  Data.Line(LineCount) = o_Rc.Custom7
              End Select
          End Select
        End With
      Next
      Data.LineCount = LineCount + 1
      ma_RpDataAL.Add(Data)
    Next

    ' PrintPage bounds its loop by PrintCount rather than by the list.
    go_RpController.PrintCount = ma_RpDataAL.Count

  End Sub

  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    Dim BodyBrush As Drawing.Brush = Brushes.Black
    Dim BodyFont As Drawing.Font = go_RpController.BodyFont
    Dim Label As Integer
    Dim x, y, SaveY, X_Offset, Y_Offset As Single
    Dim Data As RpData
    Dim Line As Integer
    ' The page count and measuring record are updated on every call, before any label is drawn.
    go_RpController.PageNumber += 1

    If go_RpController.MeasurePages Then
      go_RpController.TotalPages += 1
      go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
    End If

    ' Only the first sheet starts at slot MiscIntB, which skips slots already used; for example 7
    ' starts at row 3, middle column.
    If go_RpController.PageNumber = 1 Then
      Label = go_RpController.MiscIntB
    Else
      Label = 0
    End If

    'set default
    PArgs.HasMorePages = False
    ' The prompt appears only when printing with PagePause on, and Cancel ends the job before
    ' anything is drawn.
    If go_RpController.IsDisplayed = False And go_RpController.PagePause = True Then
      Dim s_Msg As String = "Are you ready to print page " + CStr(go_RpController.PageNumber) + "?   "
      If MessageBox.Show(s_Msg, go_RpController.Title, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
        PArgs.Cancel = True
        Exit Sub
      Else
        'continue
      End If
    End If

    Do While go_RpController.PrintIndex <= go_RpController.PrintCount - 1
      ' Slot n maps to X (n Mod 3) × 275 and Y (n \ 3) × 100, so slot 13 gives 275, 400; the loop
      ' leaves once Label reaches 30.
      Select Case Label
        Case 0 'row 1
          X_Offset = 0.0
          Y_Offset = 0.0
        Case 1
          X_Offset = 275.0
          Y_Offset = 0.0
        Case 2
          X_Offset = 550.0
          Y_Offset = 0.0
        Case 3 'row 2
          X_Offset = 0.0
          Y_Offset = 100.0
        Case 4
          X_Offset = 275.0
          Y_Offset = 100.0
        Case 5
          X_Offset = 550.0
          Y_Offset = 100.0
        Case 6 'row 3
          X_Offset = 0.0
          Y_Offset = 200.0
        Case 7
          X_Offset = 275.0
          Y_Offset = 200.0
        Case 8
          X_Offset = 550.0
          Y_Offset = 200.0
        Case 9 'row 4
          X_Offset = 0.0
          Y_Offset = 300.0
        Case 10
          X_Offset = 275.0
          Y_Offset = 300.0
        Case 11
          X_Offset = 550.0
          Y_Offset = 300.0
        Case 12 'row 5
          X_Offset = 0.0
          Y_Offset = 400.0
        Case 13
          X_Offset = 275.0
          Y_Offset = 400.0
        Case 14
          X_Offset = 550.0
          Y_Offset = 400.0
        Case 15 'row 6
          X_Offset = 0.0
          Y_Offset = 500.0
        Case 16
          X_Offset = 275.0
          Y_Offset = 500.0
        Case 17
          X_Offset = 550.0
          Y_Offset = 500.0
        Case 18 'row 7
          X_Offset = 0.0
          Y_Offset = 600.0
        Case 19
          X_Offset = 275.0
          Y_Offset = 600.0
        Case 20
          X_Offset = 550.0
          Y_Offset = 600.0
        Case 21 'row 8
          X_Offset = 0.0
          Y_Offset = 700.0
        Case 22
          X_Offset = 275.0
          Y_Offset = 700.0
        Case 23
          X_Offset = 550.0
          Y_Offset = 700.0
        Case 24 'row 9
          X_Offset = 0.0
          Y_Offset = 800.0
        Case 25
          X_Offset = 275.0
          Y_Offset = 800.0
        Case 26
          X_Offset = 550.0
          Y_Offset = 800.0
        Case 27 'row 10
          X_Offset = 0.0
          Y_Offset = 900.0
        Case 28
          X_Offset = 275.0
          Y_Offset = 900.0
        Case 29
          X_Offset = 550.0
          Y_Offset = 900.0
      End Select
      ' Adds a fixed inset plus the page margins and the LeftRight and UpDown adjustments.
      X_Offset += 25.0F + go_RpController.PageLeft + go_RpController.LeftRight 'Upper left of 1st ,margin +
      Y_Offset += 50.0F + go_RpController.PageTop + go_RpController.UpDown

      x = X_Offset
      y = Y_Offset
      SaveY = y

      Data = CType(ma_RpDataAL.Item(go_RpController.PrintIndex), RpData)
      With Data
        For Line = 0 To .LineCount - 1
          PArgs.Graphics.DrawString(.Line(Line), BodyFont, BodyBrush, x, y)
          y += BodyFont.GetHeight(PArgs.Graphics)
          ' Stops when the next line would pass 100 units below the label top; with a line height
          ' of 15, six lines fit and the seventh is dropped.
          If y + BodyFont.GetHeight(PArgs.Graphics) > SaveY + 100.0 Then
            Exit For
          End If
        Next
      End With

      go_RpController.PrintIndex += 1
      Label += 1

      'Print row / page
      If Label > 29 Then
        ' With page pause on, each sheet ends the job.
        If go_RpController.IsDisplayed = False And go_RpController.PagePause = True Then
          PArgs.HasMorePages = False
        Else
          ' Otherwise printing continues while records remain.
          PArgs.HasMorePages = go_RpController.PrintIndex <= go_RpController.PrintCount - 1
        End If
        ' A full sheet is used up, so the next run starts at the first slot.
        If go_RpController.IsDisplayed = False And go_RpController.MiscIntC = 0 Then
          go_RpController.MiscIntB = 0
        End If
        Exit Sub
      End If
    Loop

    ' Only reached when records run out mid-page. A full page exits above and resets MiscIntB
    ' to the first slot.
    If go_RpController.IsDisplayed = False And go_RpController.MiscIntC = 0 Then
      ' For example, starting at slot 0 with 7 records saves 7, so the next run begins at row 3,
      ' middle column.
      go_RpController.MiscIntB = Label 'Save label position on page 1 if printing a series
    End If

  End Sub
End Class
#End Region
