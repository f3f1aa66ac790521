' Builds and prints employee labels, three across and ten down on each sheet. Generate loads each
' employee listed in go_RpController.Items. It turns the report items in RpItemAL into an ordered
' list of text lines and stores one RpData per employee in a shared ArrayList, then sets
' PrintCount. PrintPage runs once per page and draws labels from PrintIndex onward into slots 0 to
' 29. The shared controller carries the index, the page counts, the starting slot and the per-page
' prompt setting between calls, so Generate must run first.
Imports RenbeTix.Support

Public Class clsRpMC_EmLabels
  '=================================================================================
  Private Structure RpData
    ''' <summary>
    ''' While lines are being added, this holds the index of the last line. After Generate finishes,
    ''' it holds the number of lines.
    ''' </summary>
    Dim LineCount As Integer  ' number of Lines in the Line array
    Dim Line() As String      ' Array containing one employees data
  End Structure
  ''' <summary>
  ''' Holds one boxed RpData per employee, in the order of go_RpController.Items. PrintIndex indexes
  ''' into it.
  ''' </summary>
  Private Shared ma_RpDataAL As New ArrayList

  '================================================================================================================
  Public Shared Sub Generate()

    Dim ln_Id As Integer
    Dim lo_Em As clsEm
    Dim li_Line As Integer
    Dim li_Idx, li_UBnd As Integer
    Dim lo_ListItem As cListItem
    Dim lo_RpItem As clsRpItem
    Dim lr_RpData As New clsRpMC_EmLabels.RpData
    Dim lr_RpDataDu As New clsRpMC_EmLabels.RpData
    '---------------------------------------------------------------------------

    'Fill Data Array
    ma_RpDataAL.Clear()

    For Each lo_ListItem In go_RpController.Items
      ln_Id = lo_ListItem.Id
      ' Each listed Id is reloaded as an employee, and GetCustom fills the custom fields that the
      ' EmCustom items read.
      lo_Em = New clsEm(ln_Id, False)
      lo_Em.GetCustom()
      ' Copying lr_RpDataDu, which is never filled, resets the structure for each employee, so
      ' Line starts as Nothing and no lines carry over. Setting LineCount to -1 makes the first
      ' added line land at index 0.
      lr_RpData = lr_RpDataDu
      lr_RpData.LineCount = -1
      For Each lo_RpItem In go_RpController.RpItemAL
        ' Items are applied in RpItemAL order, so that order becomes the line order on the label.
        ' A Family or IdItem that is not listed here adds no line.
        Select Case lo_RpItem.Family
          Case cEnumB.RpItemFamily.Misc
            Select Case lo_RpItem.IdItem
              Case 0
                'blank line for spacing
                lr_RpData.LineCount += 1
                ' Each added line grows the array by one, and Preserve keeps the lines already
                ' stored.
                ReDim Preserve lr_RpData.Line(lr_RpData.LineCount)
                lr_RpData.Line(lr_RpData.LineCount) = " "
              Case 1
                'Address
                For li_Idx = 0 To lo_Em.Address.Lines.GetUpperBound(0)
                  lr_RpData.LineCount += 1
                  ReDim Preserve lr_RpData.Line(lr_RpData.LineCount)
                  lr_RpData.Line(lr_RpData.LineCount) = lo_Em.Address.Lines(li_Idx)
                Next
            End Select
          Case cEnumB.RpItemFamily.EmData
            Select Case lo_RpItem.IdItem
              Case 2
                lr_RpData.LineCount += 1
                ReDim Preserve lr_RpData.Line(lr_RpData.LineCount)
                ' The controller's MiscIntA chooses the name format.
                lr_RpData.Line(lr_RpData.LineCount) = lo_Em.Name.FormattedAs(go_RpController.MiscIntA)
              Case 3
                lr_RpData.LineCount += 1
                ReDim Preserve lr_RpData.Line(lr_RpData.LineCount)
                lr_RpData.Line(lr_RpData.LineCount) = lo_Em.SSAN
              Case 4
                lr_RpData.LineCount += 1
                ReDim Preserve lr_RpData.Line(lr_RpData.LineCount)
                lr_RpData.Line(lr_RpData.LineCount) = lo_Em.EmNumber
              Case 32
                lr_RpData.LineCount += 1
                ReDim Preserve lr_RpData.Line(lr_RpData.LineCount)
                lr_RpData.Line(lr_RpData.LineCount) = lo_Em.SpouseName
              Case 30
                lr_RpData.LineCount += 1
                ReDim Preserve lr_RpData.Line(lr_RpData.LineCount)
                lr_RpData.Line(lr_RpData.LineCount) = lo_Em.HomePhone
              Case 33
                lr_RpData.LineCount += 1
                ReDim Preserve lr_RpData.Line(lr_RpData.LineCount)
                lr_RpData.Line(lr_RpData.LineCount) = lo_Em.ContactName
              Case 34
                lr_RpData.LineCount += 1
                ReDim Preserve lr_RpData.Line(lr_RpData.LineCount)
                lr_RpData.Line(lr_RpData.LineCount) = lo_Em.MobilePhone
              Case 31
                lr_RpData.LineCount += 1
                ReDim Preserve lr_RpData.Line(lr_RpData.LineCount)
                lr_RpData.Line(lr_RpData.LineCount) = lo_Em.EmergencyPhone
              Case 35
                lr_RpData.LineCount += 1
                ReDim Preserve lr_RpData.Line(lr_RpData.LineCount)
                lr_RpData.Line(lr_RpData.LineCount) = lo_Em.EMailAddress
              Case 40
                lr_RpData.LineCount += 1
                ReDim Preserve lr_RpData.Line(lr_RpData.LineCount)
                lr_RpData.Line(lr_RpData.LineCount) = lo_Em.JobTitle
              Case 41
                lr_RpData.LineCount += 1
                ReDim Preserve lr_RpData.Line(lr_RpData.LineCount)
                lr_RpData.Line(lr_RpData.LineCount) = lo_Em.Badge
            End Select
          Case cEnumB.RpItemFamily.EmCustom
            Select Case lo_RpItem.IdItem
              Case 0
                lr_RpData.LineCount += 1
                ReDim Preserve lr_RpData.Line(lr_RpData.LineCount)
                lr_RpData.Line(lr_RpData.LineCount) = lo_Em.Custom0
              Case 1
                lr_RpData.LineCount += 1
                ReDim Preserve lr_RpData.Line(lr_RpData.LineCount)
                lr_RpData.Line(lr_RpData.LineCount) = lo_Em.Custom1
              Case 2
                lr_RpData.LineCount += 1
                ReDim Preserve lr_RpData.Line(lr_RpData.LineCount)
                lr_RpData.Line(lr_RpData.LineCount) = lo_Em.Custom2
              Case 3
                lr_RpData.LineCount += 1
                ReDim Preserve lr_RpData.Line(lr_RpData.LineCount)
                lr_RpData.Line(lr_RpData.LineCount) = lo_Em.Custom3
              Case 4
                lr_RpData.LineCount += 1
                ReDim Preserve lr_RpData.Line(lr_RpData.LineCount)
                lr_RpData.Line(lr_RpData.LineCount) = lo_Em.Custom4
              Case 5
                lr_RpData.LineCount += 1
                ReDim Preserve lr_RpData.Line(lr_RpData.LineCount)
                lr_RpData.Line(lr_RpData.LineCount) = lo_Em.Custom5
              Case 6
                lr_RpData.LineCount += 1
                ReDim Preserve lr_RpData.Line(lr_RpData.LineCount)
                lr_RpData.Line(lr_RpData.LineCount) = lo_Em.Custom6
              Case 7
                lr_RpData.LineCount += 1
                ReDim Preserve lr_RpData.Line(lr_RpData.LineCount)
                lr_RpData.Line(lr_RpData.LineCount) = lo_Em.Custom7
            End Select
        End Select 'select case lo_RpItem.Family
      Next 'For Each lo_RpItem In go_RpController.RpItemAL 

      ' Turns the last index into a count. For example, three lines at indices 0 to 2 leave
      ' LineCount at 2, which becomes 3. An employee with no lines goes from -1 to 0, so PrintPage
      ' draws nothing for that employee.
      lr_RpData.LineCount += 1
      ' The structure is boxed as a copy, so reusing lr_RpData for the next employee leaves this
      ' entry unchanged.
      ma_RpDataAL.Add(lr_RpData)
    Next 'For Each lo_LI In go_RpController.Items

    'Print count is the number of Employees to be printed
    go_RpController.PrintCount = ma_RpDataAL.Count

  End Sub


  '================================================================================================================
  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
    Dim li_Line, li_GNum As Integer
    Dim li_ColNum As Integer
    Dim lf_Left, lf_Top As Single
    Dim lf_BaseTop As Single
    Dim lo_Brush As Drawing.Brush = Brushes.Black
    Dim lo_Font As Drawing.Font = go_RpController.BodyFont
    Dim lr_RpData As New clsRpMC_EmLabels.RpData
    Dim ls_Message As String
    Dim li_Idx As Integer

    ' Page counting follows the same pattern as the other reports, and a measuring pass records
    ' where each page begins.
    go_RpController.PageNumber += 1
    If go_RpController.MeasurePages Then
      go_RpController.TotalPages += 1
      go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
    End If
    ' Only the first page can start part-way down the sheet, at slot MiscIntB. Later pages always
    ' start at slot 0.
    If go_RpController.PageNumber = 1 Then
      li_ColNum = go_RpController.MiscIntB
    Else
      li_ColNum = 0
    End If
    PArgs.HasMorePages = False

    ' Nothing is asked when the output is shown on screen. Otherwise, with PagePause set, the user
    ' confirms each page. Cancel stops the job before anything is drawn, but the page counters
    ' above have already advanced.
    If go_RpController.IsDisplayed Then

    ElseIf go_RpController.PagePause Then
      ' see if the use wants to print another page
      ls_Message = "Are you ready to print page " & go_RpController.PageNumber & "?   "
      If MessageBox.Show(ls_Message, go_RpController.Title, _
          MessageBoxButtons.OKCancel, _
          MessageBoxIcon.Question) = DialogResult.Cancel Then
        PArgs.Cancel = True
        Exit Sub
      End If
    End If
    'main print loop
    Do While go_RpController.PrintIndex <= go_RpController.PrintCount - 1
      'Print a Report Page
      Select Case li_ColNum
        ' The slot number maps to a grid of 3 columns and 10 rows. The left edge is 0, 275 or 550
        ' for slot Mod 3, and the top is 100 times slot \ 3. For example, slot 7 gives Left 275
        ' and Top 200.
        Case 0
          lf_Left = 0 : lf_Top = 0
        Case 1
          lf_Left = 11 * 25 : lf_Top = 0
        Case 2
          lf_Left = 22 * 25 : lf_Top = 0
        Case 3
          lf_Left = 0 : lf_Top = 4 * 25
        Case 4
          lf_Left = 11 * 25 : lf_Top = 4 * 25
        Case 5
          lf_Left = 22 * 25 : lf_Top = 4 * 25
        Case 6
          lf_Left = 0 : lf_Top = 8 * 25
        Case 7
          lf_Left = 11 * 25 : lf_Top = 8 * 25
        Case 8
          lf_Left = 22 * 25 : lf_Top = 8 * 25
        Case 9
          lf_Left = 0 : lf_Top = 12 * 25
        Case 10
          lf_Left = 11 * 25 : lf_Top = 12 * 25
        Case 11
          lf_Left = 22 * 25 : lf_Top = 12 * 25
        Case 12
          lf_Left = 0 : lf_Top = 16 * 25
        Case 13
          lf_Left = 11 * 25 : lf_Top = 16 * 25
        Case 14
          lf_Left = 22 * 25 : lf_Top = 16 * 25
        Case 15
          lf_Left = 0 : lf_Top = 20 * 25
        Case 16
          lf_Left = 11 * 25 : lf_Top = 20 * 25
        Case 17
          lf_Left = 22 * 25 : lf_Top = 20 * 25
        Case 18
          lf_Left = 0 : lf_Top = 24 * 25
        Case 19
          lf_Left = 11 * 25 : lf_Top = 24 * 25
        Case 20
          lf_Left = 22 * 25 : lf_Top = 24 * 25
        Case 21
          lf_Left = 0 : lf_Top = 28 * 25
        Case 22
          lf_Left = 11 * 25 : lf_Top = 28 * 25
        Case 23
          lf_Left = 22 * 25 : lf_Top = 28 * 25
        Case 24
          lf_Left = 0 : lf_Top = 32 * 25
        Case 25
          lf_Left = 11 * 25 : lf_Top = 32 * 25
        Case 26
          lf_Left = 22 * 25 : lf_Top = 32 * 25
        Case 27
          lf_Left = 0 : lf_Top = 36 * 25
        Case 28
          lf_Left = 11 * 25 : lf_Top = 36 * 25
        Case 29
          lf_Left = 22 * 25 : lf_Top = 36 * 25
      End Select
      ' Every slot is shifted by fixed margins of 25 and 50, plus the page origin and the user
      ' offsets LeftRight and UpDown, so one pair of offsets moves the whole sheet.
      lf_Left += 25 + go_RpController.PageLeft + go_RpController.LeftRight
      lf_Top += 50 + go_RpController.PageTop + go_RpController.UpDown

      'save the top of the block
      lf_BaseTop = lf_Top

      'for simplicity, copy the employee structure into an array
      lr_RpData = CType(ma_RpDataAL(go_RpController.PrintIndex), clsRpMC_EmLabels.RpData)

      'print one employee
      For li_GNum = 0 To lr_RpData.LineCount - 1
        ' Each label gets 100 units of height, measured from lf_BaseTop.
        PArgs.Graphics.DrawString(lr_RpData.Line(li_GNum), lo_Font, lo_Brush, lf_Left, lf_Top)

        lf_Top += CSng(lo_Font.GetHeight(PArgs.Graphics))

        'If the print loop has gone past the last line possible on the line,
        'then abort the line. This can happen when printing Address
        If (lf_Top + lo_Font.GetHeight(PArgs.Graphics)) > lf_BaseTop + 100 Then
          ' Stops when the next line would pass lf_BaseTop + 100. For example, with a font height
          ' of 17, five lines reach 85, and a sixth would end at 102, so it is dropped.
          Exit For
        End If
      Next  'print each line of on Employees data

      ' The next employee always takes the next slot, even when this label's lines were cut short.
      go_RpController.PrintIndex += 1
      li_ColNum += 1

      ' A slot number of 30 would fall below the last row, so the page is complete.
      If li_ColNum > 29 Then 'off vertical bottom
        'see if this had to end this page for viewing
        If Not go_RpController.IsDisplayed And go_RpController.PagePause Then
          'since not printing to the display, and PagePause is true
          '*** EXIT DO LOOP Return to print routine 
          PArgs.HasMorePages = False
        Else 'need to keep going
          ' Printing continues only while employees remain. When none remain, the slot resets to 0
          ' and the loop exits, so 0 is the value saved below.
          PArgs.HasMorePages = go_RpController.PrintIndex <= go_RpController.PrintCount - 1
          If Not PArgs.HasMorePages Then li_ColNum = 0 : Exit Do
        End If
        ' Leaving through Exit Sub skips the slot saving below, because the next page starts at
        ' slot 0 anyway.
        Exit Sub
      End If

    Loop
    ' When output goes to a printer and MiscIntC is 0, the slot after the last label is stored in
    ' MiscIntB. A later page numbered 1 starts from that slot, so a partly used sheet can be
    ' filled on the next run.
    If Not go_RpController.IsDisplayed And go_RpController.MiscIntC = 0 Then
      'not displaying and reporting progress continuously
      'need to save the current col position for subsequent pages
      go_RpController.MiscIntB = li_ColNum
    End If
  End Sub

End Class
