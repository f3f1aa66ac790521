' Produces the employee worksheet report: a grid with one row per employee, showing the formatted
' name and then the chosen report item columns, either printed page by page or written to a
' delimited text file. Generate must run first. It checks the view-all report permission and fills
' the shared list mo_RpDataAL with employee ids from the report controller. PrintPage and
' SendToFile_Text then read that list. PrintPage runs once per printed page and resumes from the
' controller's PrintIndex, drawing ruled rows through PrintLines until the page is full.
' SendToFile_Text writes every employee in one pass, using the same cell rules as printing.
Imports System.Drawing.Printing
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cGenB

Public Class clsRpMC_EmWorksheet

  ''' <summary>
  ''' Holds one employee id per report row, kept in mo_RpDataAL in the controller's item order.
  ''' </summary>
  Private Structure RpData
    Public IdEm As Integer
  End Structure

  ''' <summary>
  ''' Shared by Generate and both output methods, so its rows persist across page events until the
  ''' next Generate clears them.
  ''' </summary>
  Private Shared mo_RpDataAL As New ArrayList
  '~~~~~~~~ Generate =
  Public Shared Sub Generate()
    ' The result is stored on the controller rather than returned because PrintPage runs later, in
    ' separate page events, and must draw a no-permission page instead of data.
    If go_Permissions.Checked(UserPermission.Report_ViewAll) Then
      go_RpController.PermissionOK = True
    Else
      go_RpController.PermissionOK = False
      Exit Sub
    End If

    ' Clearing first keeps a repeated Generate from appending rows after the previous run's list.
    mo_RpDataAL.Clear()

    go_RpController.FillRpItems(True)
    ' Each filled list item's Id becomes the employee id for one row, in list order.
    For Each loListItem As cListItem In go_RpController.Items
      Dim loData As New RpData
      loData.IdEm = loListItem.Id
      mo_RpDataAL.Add(loData)
    Next

    ' The configured worksheet text goes into MiscText only for stacked output whose Worksheet
    ' Option setting is 2; PrintPage passes MiscText to the heading.
    If go_RpController.IsStacked Then
      If CInt(go_Company.GetSetting("Employee", "Worksheet Option", "0")) = 2 Then
        go_RpController.MiscText = go_Company.GetSetting("Employee", "Worksheet Text", "")
      End If
    End If

    ' PrintPage increments PageNumber before drawing, so resetting it to 0 makes the first page
    ' number 1.
    go_RpController.PageNumber = 0
  End Sub
  '~~~~~~~~ PrintPage =
  Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)

    ' Thirteen tab stops allow at most twelve item columns; ar_Col has room for the left edge plus
    ' a boundary after the name column and after each of twelve items.
    Dim ln_TabCount As Int32 = 13
    Dim ar_Col(ln_TabCount) As Single
    Dim lr_Item(ln_TabCount - 1) As clsRpItem
    ' Without permission only the heading and a no-permission notice are drawn, and HasMorePages
    ' is left unset, so printing stops after this page.
    If Not go_RpController.PermissionOK Then
      Dim lr_Bottom As Single = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
      clsRpSupport.NoPermission(PArgs, lr_Bottom)
      Exit Sub
    End If
    Dim lr_HeadingFont As Font = go_RpController.HeadingFont
    Dim lr_BodyFont As Font = go_RpController.BodyFont
    Dim lr_Brush As New SolidBrush(Color.Black)
    Dim lr_Pen As New Pen(Color.Black)
    ' The body line height spaces both header lines and each row's text.
    Dim ln_LineHeight As Integer = CInt(lr_BodyFont.GetHeight(PArgs.Graphics))
    ar_Col(0) = go_RpController.PageLeft
    Dim ln_C As Int32

    With go_RpController
      ' Both counters advance once per page event, which is why Generate resets PageNumber.
      .PageNumber += 1
      .TotalPages += 1
      ' Draw Heading
      Dim lr_Top As Single = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.MiscText)

      ' Determine how many columns are required and their width
      Dim ln_Columns As Int32 = go_RpController.RpItemAL.Count
      ' Items beyond the twelfth are left off the printed page.
      If ln_Columns > (ln_TabCount - 1) Then ln_Columns = (ln_TabCount - 1)
      ' The width is split into Columns + 2 equal parts and the name column takes two of them.
      ' Example: PageWidth 700 with 5 items gives 100, so the name spans PageLeft to +200 and item
      ' borders fall at +300, +400 up to +700.
      Dim ln_ColWidth As Int32 = CInt(go_RpController.PageWidth / (ln_Columns + 2))
      ar_Col(0) = go_RpController.PageLeft
      For ln_C = 1 To ln_Columns + 1
        ' Boundary ln_C sits ln_C + 1 widths from the left, so data column c lies between
        ' ar_Col(c+1) and ar_Col(c+2).
        ar_Col(ln_C) = go_RpController.PageLeft + (ln_ColWidth * (ln_C + 1))
      Next
      ' print header column name
      PArgs.Graphics.DrawString("Name", lr_HeadingFont, lr_Brush, ar_Col(0) + 5, lr_Top + lr_HeadingFont.GetHeight(PArgs.Graphics))
      Dim lr_CenterX, lr_Width As Single
      Dim ls_Abb1, ls_Abb2 As String
      For ln_C = 0 To ln_Columns - 1
        lr_CenterX = ar_Col(ln_C + 1) + ((ar_Col(ln_C + 2) - ar_Col(ln_C + 1)) / 2)
        lr_Item(ln_C) = go_RpController.RpItemAL.Item(ln_C)
        ' Items with id 0 get a blank heading, except QTD and Employee_Custom items, which keep
        ' their abbreviation.
        If lr_Item(ln_C).IdItem = 0 And Not lr_Item(ln_C).Family = RpItemFamily.QTD And Not lr_Item(ln_C).Family = RpItemFamily.Employee_Custom Then
          ls_Abb1 = "" : ls_Abb2 = ""
        Else
          ' A two-line abbreviation is split at the first CRLF, and the +2 skips both characters.
          ' A CRLF at index 0 fails the > 0 test, so that abbreviation is printed whole on the
          ' first line.
          Dim ln_CR As Integer = lr_Item(ln_C).Abbreviation.IndexOf(vbCrLf)
          If ln_CR > 0 Then
            ls_Abb1 = lr_Item(ln_C).Abbreviation.Substring(0, ln_CR)
            ls_Abb2 = lr_Item(ln_C).Abbreviation.Substring(ln_CR + 2)
            ' A second line of (Filled-In) is suppressed, leaving a one-line heading.
            If ls_Abb2 = "(Filled-In)" Then ls_Abb2 = ""
          Else
            ls_Abb1 = lr_Item(ln_C).Abbreviation : ls_Abb2 = ""
          End If
        End If
        ' The Closing_Accounts item with id 103 never gets a heading, whatever its abbreviation.
        If lr_Item(ln_C).Family = RpItemFamily.Closing_Accounts And lr_Item(ln_C).IdItem = 103 Then ls_Abb1 = "" : ls_Abb2 = ""
        lr_Width = PArgs.Graphics.MeasureString(ls_Abb1, lr_HeadingFont).Width
        ' Each header line is centered by subtracting half its measured width from the column
        ' center, at 0.3 and 1.3 body line heights below the heading.
        PArgs.Graphics.DrawString(ls_Abb1, lr_HeadingFont, lr_Brush, lr_CenterX - (lr_Width / 2), lr_Top + CSng(ln_LineHeight * 0.3))
        lr_Width = PArgs.Graphics.MeasureString(ls_Abb2, lr_HeadingFont).Width
        PArgs.Graphics.DrawString(ls_Abb2, lr_HeadingFont, lr_Brush, lr_CenterX - (lr_Width / 2), lr_Top + CSng(ln_LineHeight * 1.3))
      Next
      ' The returned bottom of the header band becomes the top of the first employee row.
      lr_Top = PrintLines(PArgs, ar_Col, ln_Columns, lr_Top)
      ' For each employee
      Dim lr_Employee As clsEm
      ' PrintIndex lives on the controller and survives between page events, so each call resumes
      ' with the first employee not yet printed.
      Do While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
        Dim lr_RpData As RpData = CType(mo_RpDataAL.Item(go_RpController.PrintIndex), RpData)
        ' The employee is loaded per row, with GetCustom also called, before any of its cells is
        ' read.
        lr_Employee = New clsEm(lr_RpData.IdEm, True) : lr_Employee.GetCustom()

        PArgs.Graphics.DrawString(lr_Employee.Name.FormattedAs(go_Company.NameFormat), lr_BodyFont, lr_Brush, ar_Col(0) + 5, lr_Top + ln_LineHeight)

        Dim ls_Amount As String
        For ln_C = 0 To ln_Columns - 1
          ls_Amount = ""
          ' A cell stays empty when no record matches or the item's family is not handled here.
          Select Case lr_Item(ln_C).Family
            Case RpItemFamily.Income
              For Each lo_Inc As clsEmInc In lr_Employee.IncAL
                ' Because of Exit For, only the first income whose company income id matches is
                ' shown.
                If lo_Inc.IdCoInc = lr_Item(ln_C).IdItem Then
                  Select Case lo_Inc.Calculation
                    ' The format keeps at least two and at most six decimals: 12.5 prints as 12.50
                    ' and 12.123456 stays whole.
                    Case 1, 2, 6, 7 : ls_Amount = Format(lo_Inc.Rate, "0.00####")
                    ' Calculation 3 shows the basis per pay period, divided by Frequency and
                    ' rounded through cGen.Round. For example, a basis of 52000 with frequency 26
                    ' prints 2000.00.
                    Case 3 : ls_Amount = Format(cGen.Round(lo_Inc.Basis / lr_Employee.Frequency, 1), "0.00")
                    Case Else : ls_Amount = Format(lo_Inc.Basis, "0.00")
                  End Select
                  Exit For
                End If
              Next

            Case RpItemFamily.Deduction
              For Each lr_Ded As clsEmDed In lr_Employee.DedAL
                If lr_Ded.IdCoDed = lr_Item(ln_C).IdItem Then
                  Select Case lr_Ded.Calculation
                    ' Listed calculations show the rate, 5 and 6 show the basis, and any other
                    ' calculation leaves the cell blank even though a deduction matched.
                    Case 3, 8, 14, 16, 17 : ls_Amount = Format(lr_Ded.Rate, "0.00####")
                    Case 5, 6 : ls_Amount = Format(lr_Ded.Basis, "0.00")
                    Case Else : ls_Amount = ""
                  End Select
                  Exit For
                End If
              Next

            Case RpItemFamily.Leave
              ' There is no Exit For here, so when several leave records match, the last one's
              ' rate is shown.
              For Each lo_Lv As clsEmLv In lr_Employee.LvAL
                If lo_Lv.IdCoLv = lr_Item(ln_C).IdItem Then
                  ls_Amount = Format(lo_Lv.Rate, "0.00####")
                End If
              Next

            Case RpItemFamily.Employee
              Select Case lr_Item(ln_C).IdItem
                Case RpItemEmployee.SSN : ls_Amount = lr_Employee.SSAN
                Case RpItemEmployee.EMCode : ls_Amount = lr_Employee.EmNumber
                Case RpItemEmployee.Badge : ls_Amount = lr_Employee.Badge
                Case RpItemEmployee.PayFrequency : ls_Amount = FrequencyAsString(lr_Employee.Frequency)
                ' A hire date of 1/1/1753 is treated as unset and left blank; any other date uses
                ' the company date format.
                Case RpItemEmployee.DateHired : If lr_Employee.DateHired = #1/1/1753# Then ls_Amount = "" Else ls_Amount = Format(lr_Employee.DateHired, go_Company.DateFormat)
                Case RpItemEmployee.JobDepartment
                  ' Each job column builds a clsCoJob from the employee's id for that level and
                  ' shows its abbreviation.
                  Dim lr_Job As New clsCoJob(lr_Employee.IdDp, JobType.Department)
                  ls_Amount = lr_Job.Abbreviation
                Case RpItemEmployee.Job1
                  Dim lr_Job As New clsCoJob(lr_Employee.IdJ1, JobType.Job1)
                  ls_Amount = lr_Job.Abbreviation
                Case RpItemEmployee.Job2
                  Dim lr_Job As New clsCoJob(lr_Employee.IdJ2, JobType.Job2)
                  ls_Amount = lr_Job.Abbreviation
                Case RpItemEmployee.Job3
                  Dim lr_Job As New clsCoJob(lr_Employee.IdJ3, JobType.Job3)
                  ls_Amount = lr_Job.Abbreviation
              End Select
            Case RpItemFamily.Employee_Custom
              Select Case lr_Item(ln_C).IdItem
                Case RpItemEmployee.Custom0 : ls_Amount = lr_Employee.Custom0
                Case RpItemEmployee.Custom1 : ls_Amount = lr_Employee.Custom1
                Case RpItemEmployee.Custom2 : ls_Amount = lr_Employee.Custom2
                Case RpItemEmployee.Custom3 : ls_Amount = lr_Employee.Custom3
                Case RpItemEmployee.Custom4 : ls_Amount = lr_Employee.Custom4
                Case RpItemEmployee.Custom5 : ls_Amount = lr_Employee.Custom5
                Case RpItemEmployee.Custom6 : ls_Amount = lr_Employee.Custom6
                Case RpItemEmployee.Custom7 : ls_Amount = lr_Employee.Custom7
              End Select
          End Select
          ' Values are right-aligned: the text ends 3 units left of the column's right boundary
          ' ar_Col(ln_C + 2).
          lr_Width = PArgs.Graphics.MeasureString(ls_Amount, lr_BodyFont).Width + 3
          PArgs.Graphics.DrawString(ls_Amount, lr_BodyFont, lr_Brush, ar_Col(ln_C + 2) - lr_Width, lr_Top + ln_LineHeight)
        Next
        lr_Top = PrintLines(PArgs, ar_Col, ln_Columns, lr_Top) ' Draw lines around report
        .PrintIndex += 1
        ' A page break is requested only when the row just drawn ends below PageBottom - 75 and
        ' employees remain. The last employee therefore never starts a new page. Because the check
        ' follows drawing, one row may extend past that margin.
        If lr_Top > .PageBottom - 75 And .PrintIndex <= mo_RpDataAL.Count - 1 Then PArgs.HasMorePages = True : Exit Do
      Loop

      ' Print lines until end of page
      Do Until lr_Top >= .PageBottom - 75
        ' Empty ruled rows pad the page down to the margin. After a page break lr_Top is already
        ' past it, so none are added.
        lr_Top = PrintLines(PArgs, ar_Col, ln_Columns, lr_Top) ' Draw lines around report
      Loop

    End With
    lr_Brush.Dispose()
    lr_Pen.Dispose()
  End Sub
  '~~~~~~~~ SendToFile =
  Public Shared Sub SendToFile()
    Dim lfrm_RpToFile As New frmRpToFile
    ' The dialog is modal, so this returns only after it closes.
    lfrm_RpToFile.ShowDialog()
  End Sub
  '~~~~~~~~ SendToFile_Text -
  Public Shared Sub SendToFile_Text()
    ' Holds the controller's items by position for the header and for every data row.
    Dim lr_Item(12) As clsRpItem
    Dim lr_QuotesSt As String
    Dim lr_File As New clsRpFile(go_RpController.Identifier)
    Dim ln_Column As Int32
    Dim ln_Columns As Int32

    ' With the quotes option, every field, empty ones included, is wrapped in double quote
    ' characters.
    If lr_File.OptionQuotes Then lr_QuotesSt = Chr(34) Else lr_QuotesSt = ""
    Dim lr_DelimSt As String
    ' Any other delimiter value maps to an empty string, and fields are then written back to back.
    Select Case lr_File.Delimiter
      Case RpDelimiter.S_tab : lr_DelimSt = vbTab
      Case RpDelimiter.S_comma : lr_DelimSt = ","
      Case RpDelimiter.S_semicolon : lr_DelimSt = ";"
      Case RpDelimiter.S_space : lr_DelimSt = " "
      Case Else : lr_DelimSt = ""
    End Select

    ' A StreamWriter opened on a path replaces any existing file; it stays open until every row is
    ' written.
    Dim sw As New IO.StreamWriter(lr_File.FileSpec)
    Dim ln_C, ln_Pos As Int32

    ln_Columns = go_RpController.RpItemAL.Count
    For ln_C = 0 To ln_Columns - 1
      lr_Item(ln_C) = go_RpController.RpItemAL.Item(ln_C)
    Next

    If lr_File.OptionHeading Then
      sw.Write(lr_QuotesSt) : sw.Write("Name") : sw.Write(lr_QuotesSt)
      For ln_C = 0 To ln_Columns - 1
        sw.Write(lr_DelimSt)
        Dim ls_Abb As String
        If lr_Item(ln_C).IdItem = 0 And Not lr_Item(ln_C).Family = RpItemFamily.QTD And Not lr_Item(ln_C).Family = RpItemFamily.Employee_Custom Then
          ls_Abb = ""
        Else
          ' Two-line abbreviations are joined with one space. When the second line is (Filled-In)
          ' it is dropped but the space remains, so Rate, CRLF, (Filled-In) becomes "Rate ".
          ln_Pos = lr_Item(ln_C).Abbreviation.IndexOf(vbCrLf)
          If ln_Pos > 0 Then
            Dim ls_Tab As String = lr_Item(ln_C).Abbreviation.Substring(ln_Pos + 2)
            If ls_Tab = "(Filled-In)" Then ls_Tab = ""
            ls_Abb = lr_Item(ln_C).Abbreviation.Substring(0, ln_Pos) & " " & ls_Tab
          Else
            ls_Abb = lr_Item(ln_C).Abbreviation
          End If
        End If
        If lr_Item(ln_C).Family = RpItemFamily.Closing_Accounts And lr_Item(ln_C).IdItem = 103 Then ls_Abb = ""
        sw.Write(lr_QuotesSt) : sw.Write(ls_Abb) : sw.Write(lr_QuotesSt)
      Next
      sw.WriteLine("")
    End If

    Dim lr_RpData As RpData
    Dim lr_Employee As clsEm
    ' Resets the controller's shared print cursor; the export counts its rows with ln_Column
    ' instead.
    go_RpController.PrintIndex = 0
    Dim ls_Amount As String
    ' Each row is the quoted name followed, for every item, by a delimiter and a quoted value, so
    ' data rows have the same field count as the header.
    For ln_Column = 0 To mo_RpDataAL.Count - 1
      lr_RpData = CType(mo_RpDataAL.Item(ln_Column), RpData)
      lr_Employee = New clsEm(lr_RpData.IdEm, True) : lr_Employee.GetCustom()
      sw.Write(lr_QuotesSt) : sw.Write(lr_Employee.Name.FormattedAs(go_Company.NameFormat)) : sw.Write(lr_QuotesSt)
      For ln_C = 0 To ln_Columns - 1
        ls_Amount = ""
        ' Cell values follow the same rules as PrintPage, including first-match income and
        ' deduction and last-match leave, so changes must be made in both places.
        Select Case lr_Item(ln_C).Family
          Case RpItemFamily.Income
            For Each lo_Inc As clsEmInc In lr_Employee.IncAL
              If lo_Inc.IdCoInc = lr_Item(ln_C).IdItem Then
                Select Case lo_Inc.Calculation
                  Case 1, 2, 6, 7 : ls_Amount = Format(lo_Inc.Rate, "0.00####")
                  Case 3 : ls_Amount = Format(cGen.Round(lo_Inc.Basis / lr_Employee.Frequency, 1), "0.00")
                  Case Else : ls_Amount = Format(lo_Inc.Basis, "0.00")
                End Select
                Exit For
              End If
            Next

          Case RpItemFamily.Deduction
            For Each lr_Ded As clsEmDed In lr_Employee.DedAL
              If lr_Ded.IdCoDed = lr_Item(ln_C).IdItem Then
                Select Case lr_Ded.Calculation
                  Case 3, 8, 14, 16, 17 : ls_Amount = Format(lr_Ded.Rate, "0.00####")
                  Case 5, 6 : ls_Amount = Format(lr_Ded.Basis, "0.00")
                  Case Else : ls_Amount = ""
                End Select
                Exit For
              End If
            Next

          Case RpItemFamily.Leave
            For Each lo_Lv As clsEmLv In lr_Employee.LvAL
              If lo_Lv.IdCoLv = lr_Item(ln_C).IdItem Then ls_Amount = Format(lo_Lv.Rate, "0.00####")
            Next

          Case RpItemFamily.Employee
            Select Case lr_Item(ln_C).IdItem
              Case RpItemEmployee.SSN : ls_Amount = lr_Employee.SSAN
              Case RpItemEmployee.EMCode : ls_Amount = lr_Employee.EmNumber
              Case RpItemEmployee.Badge : ls_Amount = lr_Employee.Badge
              Case RpItemEmployee.PayFrequency : ls_Amount = FrequencyAsString(lr_Employee.Frequency)
              Case RpItemEmployee.DateHired : If lr_Employee.DateHired = #1/1/1753# Then ls_Amount = "" Else ls_Amount = Format(lr_Employee.DateHired, go_Company.DateFormat)
              Case RpItemEmployee.JobDepartment
                Dim lr_Job As New clsCoJob(lr_Employee.IdDp, JobType.Department)
                ls_Amount = lr_Job.Abbreviation
              Case RpItemEmployee.Job1
                Dim lr_Job As New clsCoJob(lr_Employee.IdJ1, JobType.Job1)
                ls_Amount = lr_Job.Abbreviation
              Case RpItemEmployee.Job2
                Dim lr_Job As New clsCoJob(lr_Employee.IdJ2, JobType.Job2)
                ls_Amount = lr_Job.Abbreviation
              Case RpItemEmployee.Job3
                Dim lr_Job As New clsCoJob(lr_Employee.IdJ3, JobType.Job3)
                ls_Amount = lr_Job.Abbreviation
            End Select
          Case RpItemFamily.Employee_Custom
            Select Case lr_Item(ln_C).IdItem
              Case RpItemEmployee.Custom0 : ls_Amount = lr_Employee.Custom0
              Case RpItemEmployee.Custom1 : ls_Amount = lr_Employee.Custom1
              Case RpItemEmployee.Custom2 : ls_Amount = lr_Employee.Custom2
              Case RpItemEmployee.Custom3 : ls_Amount = lr_Employee.Custom3
              Case RpItemEmployee.Custom4 : ls_Amount = lr_Employee.Custom4
              Case RpItemEmployee.Custom5 : ls_Amount = lr_Employee.Custom5
              Case RpItemEmployee.Custom6 : ls_Amount = lr_Employee.Custom6
              Case RpItemEmployee.Custom7 : ls_Amount = lr_Employee.Custom7
            End Select
        End Select
        sw.Write(lr_DelimSt) : sw.Write(lr_QuotesSt) : sw.Write(ls_Amount) : sw.Write(lr_QuotesSt)
      Next
      sw.WriteLine("")
    Next
    ' The success message appears only after the file is closed.
    sw.Close()
    ls_Amount = "The worksheet file has been created successfully."
    MessageBox.Show(ls_Amount, "Worksheet to File", MessageBoxButtons.OK, MessageBoxIcon.Information)
  End Sub

  '~~~~~~~~ PrintLines is a Local procedure that draws the lines around one report line =
  Private Shared Function PrintLines(ByVal PArgs As PrintPageEventArgs, ByVal ar_Col() As Single, _
                              ByVal ai_Columns As Int32, ByVal ar_Y As Single) As Single
    ' Rules one row band starting at ar_Y and returns its bottom, which callers use as the next
    ' row's top.
    Dim ln_C As Int32
    Dim lr_Font As Font = go_RpController.HeadingFont
    Dim lr_Pen As New Pen(Color.Black)
    ' The band is 2.5 heading-font heights tall, whatever the body font. For example, a height of
    ' 14 with ar_Y 100 draws lines from 100 to 135 and returns 135.
    Dim linestart As Single = ar_Y + CSng(lr_Font.GetHeight(PArgs.Graphics) * 2.5)
    Dim Rt As Single = go_RpController.PageLeft + go_RpController.PageWidth
    ' Verticals go at boundaries 0 to ai_Columns. The last item's right border is drawn at the
    ' page edge Rt rather than ar_Col(ai_Columns + 1), which can differ slightly because of the
    ' rounded column width.
    For ln_C = 0 To ai_Columns
      PArgs.Graphics.DrawLine(lr_Pen, ar_Col(ln_C), ar_Y, ar_Col(ln_C), linestart)
    Next
    PArgs.Graphics.DrawLine(lr_Pen, Rt, ar_Y, Rt, linestart)
    ' Only the bottom edge is drawn, so consecutive bands share one horizontal border.
    PArgs.Graphics.DrawLine(lr_Pen, go_RpController.PageLeft, linestart, Rt, linestart)
    lr_Pen.Dispose()
    Return linestart
  End Function

End Class
