' Shared helpers for printing reports and building report XML. The drawing routines place text at
' a fixed pitch, draw a boxed page heading and return its bottom edge, draw a page that ends the
' print job, and turn flag bits into rows of text. StackRun and StackRun_Final print a stack of
' reports one after another through the global go_RpController, creating a new controller for each
' report. StackRun_Final expects go_RpController to already hold the stack's date range and
' printer settings, and reads them before its first replacement. The XML_ functions each return a
' new element filled from company or program settings, which the caller then places into its own
' document.
Imports System.Data.OleDb
Imports System.Xml
Imports RenbeTix.Support

''' <summary>
''' Every member is Shared, and the class keeps no fields; state lives in the globals
''' go_RpController, go_Company and go_Program, which several methods read and StackRun replaces.
''' </summary>
Public Class clsRpSupport

  ''' <summary>
  ''' Draws each character of as_Data in its own cell ar_Pixels wide, starting at ar_X. Spacing
  ''' therefore depends only on the pitch, not on the font's glyph widths. Example: "123" at X=100
  ''' with pitch 12 puts the characters at 100, 112 and 124. An empty string draws nothing.
  ''' </summary>
  Public Shared Sub PrintOddSpacing _
      (ByVal PArgs As Printing.PrintPageEventArgs, _
      ByVal ao_Font As Font, _
      ByVal ao_Brush As Brush, _
      ByVal as_Data As String, _
      ByVal ar_X As Single, _
      ByVal ar_Y As Single, _
      ByVal ar_Pixels As Single)
    Dim I As Integer

    For I = 0 To as_Data.Length - 1
      ' Each character is drawn by itself; drawing the whole string in one call would let the
      ' font's own widths set the spacing and break the column alignment.
      PArgs.Graphics.DrawString _
          (as_Data.Substring(I, 1), _
          ao_Font, ao_Brush, _
          ar_X + (I * ar_Pixels), _
          ar_Y)
    Next I

  End Sub

  ''' <summary>
  ''' Same fixed-pitch drawing as PrintOddSpacing, but ar_X is the right edge of the run rather than
  ''' its start.
  ''' </summary>
  Public Shared Sub PrintOddSpacing_Right _
      (ByVal PArgs As Printing.PrintPageEventArgs, _
      ByVal ao_Font As Font, _
      ByVal ao_Brush As Brush, _
      ByVal as_Data As String, _
      ByVal ar_X As Single, _
      ByVal ar_Y As Single, _
      ByVal ar_Pixels As Single)
    Dim I As Integer
    Dim lr_X As Single

    ' The run starts one pitch per character to the left of ar_X. Example: "123", X=200, pitch 12
    ' gives a start of 164, so the characters go at 164, 176 and 188, and the last cell ends at
    ' 200.
    lr_X = ar_X - (as_Data.Length * ar_Pixels)

    For I = 0 To as_Data.Length - 1
      PArgs.Graphics.DrawString _
          (as_Data.Substring(I, 1), _
          ao_Font, ao_Brush, _
          lr_X + (I * ar_Pixels), _
          ar_Y)
    Next I

  End Sub

  ''' <summary>
  ''' Draws the page heading box across the page width, with three title lines on the left and an
  ''' optional page number, date and time stacked on the right. Returns the Y coordinate just below
  ''' the box, where the caller should start the report body. Example: a title line height of 20
  ''' gives a box 3*20+10 = 70 tall, title lines at PageTop+5, +25 and +45, and a return value of
  ''' PageTop+70.
  ''' </summary>
  Friend Shared Function Heading _
      (ByVal PArgs As Printing.PrintPageEventArgs, _
      ByVal ao_RpCtrl As clsRpController, _
      ByVal as_Line1 As String, _
      ByVal as_Line2 As String, _
      ByVal as_Line3 As String) As Single

    Dim lo_Font As Font
    Dim lo_Brush As Brush
    Dim lo_Pen As Pen
    Dim lo_Size As SizeF
    Dim ld_Now As Date
    Dim lr_Y As Single
    Dim lr_X As Single
    Dim lr_Height As Single
    Dim lr_Width As Single
    Dim lr_HeadHt As Single
    Dim ls_Closer As String

    lo_Font = ao_RpCtrl.TitleFont
    lo_Brush = New SolidBrush(Color.Black)
    lo_Pen = New Pen(Color.Black)

    lr_X = ao_RpCtrl.PageLeft
    lr_Y = ao_RpCtrl.PageTop
    lr_Width = ao_RpCtrl.PageWidth
    ' One measured height, taken from as_Line1, is used for the box size and for spacing all three
    ' lines, since they share the title font.
    lo_Size = PArgs.Graphics.MeasureString(as_Line1, lo_Font)
    lr_Height = lo_Size.Height
    lr_HeadHt = (lr_Height * 3) + 10
    PArgs.Graphics.DrawRectangle _
        (lo_Pen, _
        lr_X, lr_Y, lr_Width, lr_HeadHt)

    lr_X = ao_RpCtrl.PageLeft + 5
    lr_Y = ao_RpCtrl.PageTop + 5
    PArgs.Graphics.DrawString(as_Line1, lo_Font, lo_Brush, lr_X, lr_Y)
    lr_Y = lr_Y + lr_Height
    PArgs.Graphics.DrawString(as_Line2, lo_Font, lo_Brush, lr_X, lr_Y)
    lr_Y = lr_Y + lr_Height
    PArgs.Graphics.DrawString(as_Line3, lo_Font, lo_Brush, lr_X, lr_Y)

    ' The right-hand column uses the body font and a right margin 5 units inside PageRight. Each
    ' entry is measured and drawn at lr_X minus its width, so all right edges line up.
    lo_Font = ao_RpCtrl.BodyFont
    ' Now is read once, so the date and the time shown come from the same moment.
    ld_Now = Now

    lr_X = ao_RpCtrl.PageRight - 5
    lr_Y = ao_RpCtrl.PageTop + 5

    ' The page number, when enabled, takes the top row; otherwise the date moves up into that row.
    If ao_RpCtrl.PrintPageNumber Then
      ls_Closer = "Page: " & ao_RpCtrl.PageNumber
      lo_Size = PArgs.Graphics.MeasureString(ls_Closer, lo_Font)
      PArgs.Graphics.DrawString _
          (ls_Closer, lo_Font, lo_Brush, _
          lr_X - lo_Size.Width, lr_Y)
      lr_Y = lr_Y + lo_Size.Height
    End If

    If ao_RpCtrl.DateStamp Then
      ls_Closer = Format(ld_Now.Date, "MM/dd/yyyy")
      lo_Size = PArgs.Graphics.MeasureString(ls_Closer, lo_Font)
      PArgs.Graphics.DrawString _
          (ls_Closer, lo_Font, lo_Brush, _
          lr_X - lo_Size.Width, lr_Y)

      ' The time goes on the row below the date. The row is advanced by the time string's measured
      ' height.
      ls_Closer = ld_Now.ToShortTimeString
      lo_Size = PArgs.Graphics.MeasureString(ls_Closer, lo_Font)
      lr_Y = lr_Y + lo_Size.Height
      PArgs.Graphics.DrawString _
          (ls_Closer, lo_Font, lo_Brush, _
          lr_X - lo_Size.Width, lr_Y)
    End If

    ' Only the brush and pen made here are disposed. The fonts belong to the controller and are
    ' left alone.
    lo_Brush.Dispose()
    lo_Pen.Dispose()
    ' The result is measured from PageTop, not from the last drawn line, so it does not change
    ' with the number of right-hand entries.
    Heading = ao_RpCtrl.PageTop + lr_HeadHt

  End Function

  ''' <summary>
  ''' Renders bits 1 to 279 of as_Flags as "1" for set and "o" for clear. Each row holds 40 bits,
  ''' and a space follows every tenth bit. Because 40 is a multiple of 10, the groups stay aligned
  ''' with the rows. Rows 0 to 5 get 40 bits each and 4 spaces (44 characters). Row 6 gets bits 241
  ''' to 279, which is 39 bits and 3 spaces. That fills exactly the 7 slots of la_Data(6).
  ''' </summary>
  Public Shared Function FlagString(ByVal as_Flags As String) As String()
    Dim la_Data(6) As String
    Dim li_Row As Integer
    Dim li_Col As Integer
    Dim li_Line As Integer
    Dim li_Bit As Integer

    li_Row = 0
    li_Col = 1
    li_Line = 1
    For li_Bit = 1 To 279
      If cGen.BitCheck(as_Flags, li_Bit) Then
        ' Each row starts as Nothing. VB string concatenation treats Nothing as an empty string,
        ' so the first append needs no setup.
        la_Data(li_Row) += "1"
      Else
        la_Data(li_Row) += "o"
      End If
      li_Line += 1
      ' li_Line counts bits within a group of ten. After the tenth bit it appends the separator
      ' and starts over at 1.
      If li_Line > 10 Then
        la_Data(li_Row) += " "
        li_Line = 1
      End If
      li_Col += 1
      ' li_Col counts bits in the current row. After 40 bits it moves on to the next array slot.
      If li_Col > 40 Then
        li_Col = 1
        li_Row += 1
      End If
    Next li_Bit

    Return la_Data

  End Function

  Public Shared Sub NoPermission _
      (ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, _
      ByVal ar_Y As Single)
    Dim lo_Font As Font
    Dim lo_Brush As Brush
    Dim lr_Height As Integer
    Dim lr_X As Single
    Dim lr_Width As Single
    Dim ls_Text As String

    lo_Font = go_RpController.BodyFont
    lo_Brush = New SolidBrush(Color.Black)
    ' The body font's line height for this Graphics is rounded to a whole number. That number sets
    ' the gap before the first line and between the two lines.
    lr_Height = CInt(lo_Font.GetHeight(PArgs.Graphics))

    lr_X = go_RpController.PageLeft + _
        ((go_RpController.PageRight - go_RpController.PageLeft) / 2)
    ar_Y = ar_Y + (lr_Height * 5)

    ls_Text = "You do not have permission to view this report!"
    lr_Width = PArgs.Graphics.MeasureString(ls_Text, lo_Font).Width / 2
    PArgs.Graphics.DrawString(ls_Text, lo_Font, lo_Brush, lr_X - lr_Width, ar_Y)

    ar_Y = ar_Y + (lr_Height * 2)
    ls_Text = "Check with your system administrator."
    lr_Width = PArgs.Graphics.MeasureString(ls_Text, lo_Font).Width / 2
    PArgs.Graphics.DrawString(ls_Text, lo_Font, lo_Brush, lr_X - lr_Width, ar_Y)
    lo_Brush.Dispose()

    ' Setting the total to 1 and HasMorePages to False makes this the only page printed, whatever
    ' the report would otherwise have produced.
    go_RpController.TotalPages = 1
    PArgs.HasMorePages = False

  End Sub

  ''' <summary>
  ''' Looks up the Title column for the report identifier in aRpController, with the enum's numeric
  ''' value written into the SQL. ExecuteScalar returns Nothing when no row matches, so the function
  ''' returns Nothing in that case.
  ''' </summary>
  Friend Shared Function GetTitleText _
      (ByVal ae_RpIdentifier As cEnumR.RpIdentifier) As String

    Dim ls_Sql As String
    Dim lo_Command As OleDbCommand

    ls_Sql = "SELECT Title" & _
      " FROM aRpController" & _
      " WHERE Identifier = " & ae_RpIdentifier
    lo_Command = New OleDbCommand(ls_Sql, _
      go_Company.Connection)
    Return CType(lo_Command.ExecuteScalar, String)

  End Function

  ''' <summary>
  ''' Runs a check report first, as the existing comment says, and only then asks for dates and
  ''' prints the stack. It stops early on an empty stack, when the controller says printing is not
  ''' OK, or when the date dialog is not confirmed with OK. go_RpController is replaced before the
  ''' empty check, so even an empty stack leaves the global holding the stack-select controller.
  ''' </summary>
  Public Shared Sub StackRun(ByVal ao_RpStack As clsRpStack)

    'Initial report just to check for errors before asking
    'for report details and requiring printer stack to be
    'reentered
    go_RpController = _
        New clsRpController _
        (cEnumR.RpIdentifier.ReportStackSelect, "**", 0, Nothing)

    ' The stack's saved period becomes the default date range of the check-run controller.
    ' StackRun_Final later reads that controller's dates.
    go_RpController.DefaultDates = ao_RpStack.Period
    go_RpController.Title = "Report Stack: " & ao_RpStack.Name

    If ao_RpStack.ItemAL.Count = 0 Then
      MessageBox.Show("There are no reports in this stack.", "Empty Stack", _
        MessageBoxButtons.OK, MessageBoxIcon.Information)
      Exit Sub
    End If

    ' PrintOnPaper on this controller also records the printer settings (StackPrinterSettings)
    ' that StackRun_Final passes to every report in the stack.
    go_RpController.PrintAll = True
    go_RpController.PrintOnPaper()
    If go_RpController.IsOKtoPrint = False Then Exit Sub

    Dim loForm As New frmRpDates
    ' StackRun_Final takes its dates from go_RpController, not from this form. The range used is
    ' whatever the controller holds once the dialog closes with OK.
    If loForm.ShowDialog <> DialogResult.OK Then Exit Sub

    StackRun_Final(ao_RpStack)

  End Sub

  ''' <summary>
  ''' Prints the stack using the date range and printer settings held by the current
  ''' go_RpController. It first derives a check date, month bounds and quarter bounds from that
  ''' range. It then prints an optional cover and each item, each with its own new controller. Each
  ''' item's range is chosen by its AllowableDates and its list of rows by its Identifier.
  ''' </summary>
  Public Shared Sub StackRun_Final(ByVal ao_RpStack As clsRpStack)
    Dim lo_Command As OleDbCommand
    Dim lo_Reader As OleDbDataReader
    Dim ld_PeriodStart As Date
    Dim ld_Period As Date
    Dim ld_PeriodEnd As Date
    Dim ld_MonthStart As Date
    Dim ld_MonthEnd As Date
    Dim ld_QuarterStart As Date
    Dim ls_Month As String
    Dim ls_Quarter As String
    Dim ls_PayDate As String
    Dim ld_PayDate As Date
    Dim lo_CLI As cListItem
    Dim lo_Item As clsRpStackItem
    Dim lo_DefaultPrinter As Printing.PrinterSettings
    Dim ls_StackRangeOrig As String

    ' These values must be captured now. The first new controller, for the cover or the first
    ' item, replaces the global and the original range with it.
    ld_PeriodStart = go_RpController.DateStart
    ld_PeriodEnd = go_RpController.DateEnd
    ls_StackRangeOrig = go_RpController.DateString

    lo_Command = New OleDbCommand()
    lo_Command.Connection = go_Company.Connection
    ' Finds the latest closed paycheck date inside the range, for reports that want a single check
    ' date. Example: for a range Jan 1 to Mar 31 with closed checks on Mar 15 and Mar 29, the
    ' result is Mar 29. If there are no such checks, MAX returns NULL and the end of the range is
    ' used instead.
    lo_Command.CommandText = "SELECT MAX(PayDate) AS TheDate" & _
        " FROM aPy" & _
        " WHERE PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & _
        " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & _
        " AND Status = " & cEnumPr.PaycheckStatus.Closed
    If IsDBNull(lo_Command.ExecuteScalar) Then
      ld_PayDate = ld_PeriodEnd
    Else
      ld_PayDate = CType(lo_Command.ExecuteScalar, Date)
    End If
    ls_PayDate = Format(ld_PayDate, go_Company.DateFormat)

    ' Month and quarter bounds are all taken from the end of the range, not its start.
    ld_MonthStart = cGenB.FirstDateOfMonth(ld_PeriodEnd.Month)
    ld_MonthEnd = cGenB.LastDateOfMonth(ld_PeriodEnd.Month)
    ls_Month = cGenB.DateToMonthString(ld_Period)
    ld_QuarterStart = cGenB.FirstDateOfQuarter(cGen.Quarter(ld_PeriodEnd))
    ' ld_Period is reused here to hold the end of the end date's quarter. The Quarter cases below
    ' use it as DateEnd.
    ld_Period = cGenB.LastDateOfQuarter(cGen.Quarter(ld_PeriodEnd))
    ls_Quarter = cGenB.DateToQuarterString(ld_Period)

    ' The printer chosen during the check run is kept and handed to the cover and to every item,
    ' so the printer is picked only once for the whole stack.
    lo_DefaultPrinter = go_RpController.StackPrinterSettings

    ' The cover report gets the stack's Id as its item and the original range text.
    ' ShowDialog=False keeps it from prompting.
    If ao_RpStack.IncludeCover Then
      go_RpController = _
          New clsRpController _
          (cEnumR.RpIdentifier.ReportStackCover, "**", 0, Nothing)
      go_RpController.IdItem = ao_RpStack.Id
      go_RpController.DateString = ls_StackRangeOrig
      go_RpController.StackPrinterSettings = lo_DefaultPrinter
      go_RpController.PrintAll = True
      go_RpController.ShowDialog = False
      go_RpController.PrintOnPaper()
    End If

    ' Each item gets a new controller built from its stored identifier, state and reference id.
    ' Pausing and dialogs are turned off so the whole stack prints without interruption.
    For Each lo_Item In ao_RpStack.ItemAL
      go_RpController = _
          New clsRpController _
          (lo_Item.Identifier, lo_Item.State, lo_Item.IdRef, Nothing)
      go_RpController.IsStacked = True
      ' CompanySummary is always printed in its short form inside a stack. Every other report uses
      ' the option its own input sets.
      Select Case go_RpController.Identifier
        Case cEnumR.RpIdentifier.CompanySummary
          go_RpController.FormOption = cEnumB.RpFormOption.CoSummaryShort
        Case Else
          go_RpController.FormOption = cEnumB.RpFormOption.AsInput
      End Select
      go_RpController.PagePause = False
      go_RpController.StackPrinterSettings = lo_DefaultPrinter
      go_RpController.PrintAll = True
      go_RpController.ShowDialog = False
      ' Chooses the item's date range from the kinds of dates it accepts. CheckDate uses the
      ' single latest closed pay date. Month and Quarter use the bounds derived above. Period
      ' keeps the original range and its text. Anything else keeps the range but rebuilds the text
      ' from the company date format.
      Select Case go_RpController.AllowableDates
        Case cEnumB.RpAllowableDates.CheckDate
          go_RpController.DateStart = ld_PayDate
          go_RpController.DateEnd = ld_PayDate
          go_RpController.DateString = ls_PayDate
        Case cEnumB.RpAllowableDates.Month
          go_RpController.DateStart = ld_MonthStart
          go_RpController.DateEnd = ld_MonthEnd
          go_RpController.DateString = cGenB.DateToMonthString(ld_PeriodEnd)
        Case cEnumB.RpAllowableDates.Quarter, cEnumB.RpAllowableDates.Quarter2
          go_RpController.DateStart = ld_QuarterStart
          go_RpController.DateEnd = ld_Period
          go_RpController.DateString = ls_Quarter
        Case cEnumB.RpAllowableDates.Monthly12
          ' For Monthly12, a range inside one quarter is used as entered. A range that crosses
          ' quarters is cut back to start at the first day of the end date's quarter. Example, if
          ' cGen.Quarter gives calendar quarters: Feb 1 to May 31 becomes Apr 1 to May 31, and the
          ' text is rebuilt from those two dates.
          If cGen.Quarter(ld_PeriodStart) = cGen.Quarter(ld_PeriodEnd) Then
            go_RpController.DateStart = ld_PeriodStart
            go_RpController.DateEnd = ld_PeriodEnd
            go_RpController.DateString = ls_StackRangeOrig
          Else
            go_RpController.DateStart = ld_QuarterStart
            go_RpController.DateEnd = ld_PeriodEnd
            go_RpController.DateString = _
                Format(go_RpController.DateStart, go_Company.DateFormat) & _
                " - " & Format(ld_PeriodEnd, go_Company.DateFormat)
          End If
        Case cEnumB.RpAllowableDates.Period
          go_RpController.DateStart = ld_PeriodStart
          go_RpController.DateEnd = ld_PeriodEnd
          go_RpController.DateString = ls_StackRangeOrig
        Case Else
          go_RpController.DateStart = ld_PeriodStart
          go_RpController.DateEnd = ld_PeriodEnd
          go_RpController.DateString = _
              Format(ld_PeriodStart, go_Company.DateFormat) & _
              " - " & Format(ld_PeriodEnd, go_Company.DateFormat)
      End Select

      ' Reports that run per row or over a list first reload Items from the database. Identifiers
      ' not named below are generated and printed once with their own settings.
      Select Case go_RpController.Identifier

        Case cEnumR.RpIdentifier.PaycheckRegister
          ' PaycheckRegister lists every closed paycheck in the item's range in employee list
          ' order. All of them go into one report, and nothing prints when the list is empty.
          go_RpController.Items.Clear()
          go_RpController.ItemIndex = 0
          lo_Command.CommandText = _
              "SELECT aPy.Id" & _
              " FROM aEm" & _
              " LEFT JOIN aPy ON aEm.Id = aPy.IdEm" & _
              " WHERE aPy.Status = " & cEnumPr.PaycheckStatus.Closed & _
              " AND PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & _
              " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & _
              " ORDER By aEm.ListPosition"
          ' The command object from the pay-date query is reused, on the same connection, for each
          ' list query.
          lo_Reader = lo_Command.ExecuteReader
          Do While lo_Reader.Read
            go_RpController.Items.Add(New cListItem _
                ("", True, 0, CInt(lo_Reader("Id"))))
          Loop
          ' The reader is closed before Generate runs. An open OleDbDataReader keeps its
          ' connection busy, and the report generation may need that connection.
          lo_Reader.Close()
          If go_RpController.Items.Count > 0 Then
            go_RpController.Generate()
            go_RpController.PrintAll = True
            go_RpController.MeasurePages = True
            go_RpController.PrintOnPaper()
          End If

        Case _
            cEnumR.RpIdentifier.EmployeeW2, _
            cEnumR.RpIdentifier.EmployeeW2c
          go_RpController.Items.Clear()
          go_RpController.ItemIndex = 0
          ' One row per employee with at least one closed paycheck in the range. ListPosition is
          ' selected with the Id so the DISTINCT query can still be ordered by it.
          lo_Command.CommandText = _
              "SELECT DISTINCT aEm.Id, aEm.ListPosition" & _
              " FROM aEm" & _
              " LEFT JOIN aPy ON aEm.Id = aPy.IdEm" & _
              " WHERE aPy.Status = " & cEnumPr.PaycheckStatus.Closed & _
              " AND PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & _
              " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & _
              " ORDER By aEm.ListPosition"
          lo_Reader = lo_Command.ExecuteReader
          Do While lo_Reader.Read
            go_RpController.Items.Add(New cListItem _
                ("", CInt(lo_Reader("Id"))))
          Loop
          lo_Reader.Close()
          ' These reports print once per employee. Each pass sets IdItem to the next Id and
          ' generates and prints again on the same controller.
          For Each lo_CLI In go_RpController.Items
            go_RpController.IdItem = lo_CLI.Id
            go_RpController.Generate()
            go_RpController.PrintAll = True
            go_RpController.MeasurePages = True
            go_RpController.PrintOnPaper()
          Next lo_CLI

        Case _
            cEnumR.RpIdentifier.PaycheckPa80, _
            cEnumR.RpIdentifier.PaycheckPa39, _
            cEnumR.RpIdentifier.EmployeeDetail, _
            cEnumR.RpIdentifier.EmployeeList
          go_RpController.Items.Clear()
          go_RpController.ItemIndex = 0
          ' This group lists active employees only, with no date filter. EmployeeList prints once
          ' over the whole list, even when the list is empty. The others print once per employee,
          ' so an empty list prints nothing.
          lo_Command.CommandText = _
              "SELECT Id" & _
              " FROM aEm" & _
              " WHERE Status = " & cEnumPr.EmployeeStatus.Active & _
              " ORDER By aEm.ListPosition"
          lo_Reader = lo_Command.ExecuteReader
          Do While lo_Reader.Read
            go_RpController.Items.Add(New cListItem _
                ("", CInt(lo_Reader("Id"))))
          Loop
          lo_Reader.Close()
          Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.EmployeeList
              go_RpController.Generate()
              go_RpController.PrintAll = True
              go_RpController.MeasurePages = True
              go_RpController.PrintOnPaper()
            Case Else
              For Each lo_CLI In go_RpController.Items
                go_RpController.IdItem = lo_CLI.Id
                go_RpController.Generate()
                go_RpController.PrintAll = True
                go_RpController.MeasurePages = True
                go_RpController.PrintOnPaper()
              Next lo_CLI
          End Select

        Case cEnumR.RpIdentifier.ReceiptRegister
          go_RpController.Items.Clear()
          go_RpController.ItemIndex = 0
          ' The same pattern as PaycheckRegister, but for aPa rows tied to aRc. The status filter
          ' uses the paycheck Closed value.
          lo_Command.CommandText = _
              "SELECT aPa.Id" & _
              " FROM aRc" & _
              " LEFT JOIN aPa ON aRc.Id = aPa.IdRc" & _
              " WHERE aPa.Status = " & cEnumPr.PaycheckStatus.Closed & _
              " AND PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & _
              " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & _
              " ORDER By aRc.ListPosition"
          lo_Reader = lo_Command.ExecuteReader
          Do While lo_Reader.Read
            go_RpController.Items.Add(New cListItem _
                ("", True, 0, CInt(lo_Reader("Id"))))
          Loop
          lo_Reader.Close()
          If go_RpController.Items.Count > 0 Then
            go_RpController.Generate()
            go_RpController.PrintAll = True
            go_RpController.MeasurePages = True
            go_RpController.PrintOnPaper()
          End If

        Case cEnumR.RpIdentifier.VendorW2, _
            cEnumR.RpIdentifier.VendorW2c
          go_RpController.Items.Clear()
          go_RpController.ItemIndex = 0
          ' One row per aRc record with at least one closed aPa row in the range, printed once
          ' each by IdItem.
          lo_Command.CommandText = _
              "SELECT DISTINCT aRc.Id, aRc.ListPosition" & _
              " FROM aRc" & _
              " LEFT JOIN aPa ON aRc.Id = aPa.IdRc" & _
              " WHERE aPa.Status = " & cEnumPr.PaycheckStatus.Closed & _
              " AND PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & _
              " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & _
              " ORDER By aRc.ListPosition"
          lo_Reader = lo_Command.ExecuteReader
          Do While lo_Reader.Read
            go_RpController.Items.Add(New cListItem _
                ("", CInt(lo_Reader("Id"))))
          Loop
          lo_Reader.Close()
          For Each lo_CLI In go_RpController.Items
            go_RpController.IdItem = lo_CLI.Id
            go_RpController.Generate()
            go_RpController.PrintAll = True
            go_RpController.MeasurePages = True
            go_RpController.PrintOnPaper()
          Next lo_CLI

        Case _
            cEnumR.RpIdentifier.EmployerPa80, _
            cEnumR.RpIdentifier.EmployerPa39, _
            cEnumR.RpIdentifier.ReceiptList
          go_RpController.Items.Clear()
          go_RpController.ItemIndex = 0
          ' Active aRc rows, filtered on the ReceiptStatus Active value. ReceiptList prints once
          ' over the list; the other two print once per row.
          lo_Command.CommandText = _
              "SELECT Id" & _
              " FROM aRc" & _
              " WHERE Status = " & cEnumPr.ReceiptStatus.Active & _
              " ORDER By aRc.ListPosition"
          lo_Reader = lo_Command.ExecuteReader
          Do While lo_Reader.Read
            go_RpController.Items.Add(New cListItem _
                ("", CInt(lo_Reader("Id"))))
          Loop
          lo_Reader.Close()
          Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ReceiptList
              go_RpController.Generate()
              go_RpController.PrintAll = True
              go_RpController.MeasurePages = True
              go_RpController.PrintOnPaper()
            Case Else
              For Each lo_CLI In go_RpController.Items
                go_RpController.IdItem = lo_CLI.Id
                go_RpController.Generate()
                go_RpController.PrintAll = True
                go_RpController.MeasurePages = True
                go_RpController.PrintOnPaper()
              Next lo_CLI
          End Select

        Case _
            cEnumR.RpIdentifier.PayrollJournalAnalysis, _
            cEnumR.RpIdentifier.PayrollJournalSummary, _
            cEnumR.RpIdentifier.PayrollJournalDetail
          ' These journals are generated with the item's State. PrintAll is not set again here, so
          ' the True set above still applies.
          go_RpController.Generate(go_RpController.State)
          go_RpController.MeasurePages = True
          go_RpController.PrintOnPaper()

        Case Else
          go_RpController.Generate()
          go_RpController.PrintAll = True
          go_RpController.MeasurePages = True
          go_RpController.PrintOnPaper()

      End Select

    Next lo_Item

  End Sub

  ''' <summary>
  ''' Builds a CompanyIdentification element from company settings and the state accounts for
  ''' as_State. The element is created from doc but not attached to it, so the caller must append
  ''' it. The company name setting is a string turned into a Boolean by CBool, so "0" gives False
  ''' and "1" gives True.
  ''' </summary>
  Friend Shared Function XML_CompanyID _
      (ByVal doc As XmlDocument, _
      ByVal as_State As String) As XmlElement
    Dim lo_Co As XmlElement
    Dim lo_Child As XmlElement
    Dim ls_Company As String
    Dim ls_Dba As String

    lo_Co = doc.CreateElement("CompanyIdentification")

    ' With Use Legal Name on, Company holds the legal name and DoingBusinessAs holds the company's
    ' everyday name. With it off, Company holds the everyday name and DoingBusinessAs is written
    ' empty.
    If CBool(go_Company.GetSetting("Identification", "Use Legal Name", "0")) Then
      ls_Company = go_Company.GetSetting("Identification", "Legal Name", "")
      ls_Dba = go_Company.Name
    Else
      ls_Company = go_Company.Name
      ls_Dba = ""
    End If

    lo_Child = doc.CreateElement("Company")
    lo_Child.InnerText = ls_Company
    lo_Co.AppendChild(lo_Child)
    lo_Child = doc.CreateElement("DoingBusinessAs")
    lo_Child.InnerText = ls_Dba
    lo_Co.AppendChild(lo_Child)
    lo_Child = doc.CreateElement("Street1")
    lo_Child.InnerText = go_Company.Address.Street1
    lo_Co.AppendChild(lo_Child)
    lo_Child = doc.CreateElement("Street2")
    lo_Child.InnerText = go_Company.Address.Street2
    lo_Co.AppendChild(lo_Child)
    lo_Child = doc.CreateElement("City")
    lo_Child.InnerText = go_Company.Address.City
    lo_Co.AppendChild(lo_Child)
    lo_Child = doc.CreateElement("State")
    lo_Child.InnerText = go_Company.Address.State
    lo_Co.AppendChild(lo_Child)
    lo_Child = doc.CreateElement("PostalCode")
    lo_Child.InnerText = go_Company.Address.PostalCode
    lo_Co.AppendChild(lo_Child)
    lo_Child = doc.CreateElement("FEIN")
    lo_Child.InnerText = go_Company.GetSetting("Federal", "EIN", "")
    lo_Co.AppendChild(lo_Child)
    lo_Child = doc.CreateElement("StateAccountUI")
    lo_Child.InnerText = clsCoState.GetAccountUI(as_State)
    lo_Co.AppendChild(lo_Child)
    lo_Child = doc.CreateElement("StateAccountWH")
    lo_Child.InnerText = clsCoState.GetAccountWH(as_State)
    lo_Co.AppendChild(lo_Child)

    ' Only "NJ" adds a SynCode child, defaulting to "000000" when the setting is absent. Other
    ' states get no extra element.
    Select Case as_State
      Case "NJ"
        lo_Child = doc.CreateElement("SynCode")
        lo_Child.InnerText = _
            go_Company.GetSetting("State Additional NJ", "Syn Code", "000000")
        lo_Co.AppendChild(lo_Child)
    End Select

    Return lo_Co

  End Function

  ''' <summary>
  ''' Builds a detached Contact element with five children from the company's Contact settings. A
  ''' missing setting is written as an empty element rather than left out.
  ''' </summary>
  Friend Shared Function XML_Contact(ByVal doc As XmlDocument) As XmlElement
    Dim lo_Co As XmlElement
    Dim lo_Child As XmlElement
    Dim ls_Name As String

    lo_Co = doc.CreateElement("Contact")

    ls_Name = go_Company.GetSetting("Contact", "Name", "")
    lo_Child = doc.CreateElement("Name")
    lo_Child.InnerText = ls_Name
    lo_Co.AppendChild(lo_Child)

    ls_Name = go_Company.GetSetting("Contact", "Telephone", "")
    lo_Child = doc.CreateElement("Telephone")
    lo_Child.InnerText = ls_Name
    lo_Co.AppendChild(lo_Child)

    ls_Name = go_Company.GetSetting("Contact", "Fax", "")
    lo_Child = doc.CreateElement("Fax")
    lo_Child.InnerText = ls_Name
    lo_Co.AppendChild(lo_Child)

    ls_Name = go_Company.GetSetting("Contact", "Mobile", "")
    lo_Child = doc.CreateElement("Mobile")
    lo_Child.InnerText = ls_Name
    lo_Co.AppendChild(lo_Child)

    ls_Name = go_Company.GetSetting("Contact", "Email", "")
    lo_Child = doc.CreateElement("Email")
    lo_Child.InnerText = ls_Name
    lo_Co.AppendChild(lo_Child)

    Return lo_Co

  End Function

  ''' <summary>
  ''' Builds a detached Signatory element from company settings. Its fax child is named "FAX", while
  ''' Contact uses "Fax", so readers must match each element's exact case.
  ''' </summary>
  Friend Shared Function XML_Signatory(ByVal doc As XmlDocument) As XmlElement
    Dim lo_Co As XmlElement
    Dim lo_Child As XmlElement
    Dim ls_Name As String

    lo_Co = doc.CreateElement("Signatory")

    ls_Name = go_Company.GetSetting("Signatory", "Name", "")
    lo_Child = doc.CreateElement("Name")
    lo_Child.InnerText = ls_Name
    lo_Co.AppendChild(lo_Child)

    ls_Name = go_Company.GetSetting("Signatory", "Title", "")
    lo_Child = doc.CreateElement("Title")
    lo_Child.InnerText = ls_Name
    lo_Co.AppendChild(lo_Child)

    ls_Name = go_Company.GetSetting("Signatory", "Telephone", "")
    lo_Child = doc.CreateElement("Telephone")
    lo_Child.InnerText = ls_Name
    lo_Co.AppendChild(lo_Child)

    ls_Name = go_Company.GetSetting("Signatory", "FAX", "")
    lo_Child = doc.CreateElement("FAX")
    lo_Child.InnerText = ls_Name
    lo_Co.AppendChild(lo_Child)

    ls_Name = go_Company.GetSetting("Signatory", "SSAN", "")
    lo_Child = doc.CreateElement("SSAN")
    lo_Child.InnerText = ls_Name
    lo_Co.AppendChild(lo_Child)

    Return lo_Co

  End Function

  ''' <summary>
  ''' Builds a detached Preparer element. Program-wide preparer settings are used only when the
  ''' MagneticMediaReporting feature is on and the company's Use Common setting is true; otherwise
  ''' the company's own preparer settings are used. The same choice applies to every child, so
  ''' values from the two sources are never mixed.
  ''' </summary>
  Friend Shared Function XML_Preparer(ByVal doc As XmlDocument) As XmlElement
    Dim lo_Co As XmlElement
    Dim lo_Child As XmlElement
    Dim lb_UseCommon As Boolean
    Dim ls_Item As String

    lo_Co = doc.CreateElement("Preparer")

    If go_Program.Feature(cEnumB.ProgramFeature.MagneticMediaReporting) Then
      If CBool(go_Company.GetSetting("Paid Preparer", "Use Common", "0")) Then
        lb_UseCommon = True
      Else
        lb_UseCommon = False
      End If
    Else
      lb_UseCommon = False
    End If

    If lb_UseCommon Then
      ls_Item = go_Program.GetSetting("Paid Preparer", "Name", "")
    Else
      ls_Item = go_Company.GetSetting("Paid Preparer", "Name", "")
    End If
    lo_Child = doc.CreateElement("Name")
    lo_Child.InnerText = ls_Item
    lo_Co.AppendChild(lo_Child)

    If lb_UseCommon Then
      ls_Item = go_Program.GetSetting("Paid Preparer", "Title", "")
    Else
      ls_Item = go_Company.GetSetting("Paid Preparer", "Title", "")
    End If
    lo_Child = doc.CreateElement("Title")
    lo_Child.InnerText = ls_Item
    lo_Co.AppendChild(lo_Child)

    If lb_UseCommon Then
      ls_Item = go_Program.GetSetting("Paid Preparer", "Firm", "")
    Else
      ls_Item = go_Company.GetSetting("Paid Preparer", "Firm", "")
    End If
    lo_Child = doc.CreateElement("Firm")
    lo_Child.InnerText = ls_Item
    lo_Co.AppendChild(lo_Child)

    If lb_UseCommon Then
      ls_Item = go_Program.GetSetting("Paid Preparer", "Street1", "")
    Else
      ls_Item = go_Company.GetSetting("Paid Preparer", "Street1", "")
    End If
    lo_Child = doc.CreateElement("Street1")
    lo_Child.InnerText = ls_Item
    lo_Co.AppendChild(lo_Child)

    If lb_UseCommon Then
      ls_Item = go_Program.GetSetting("Paid Preparer", "Street2", "")
    Else
      ls_Item = go_Company.GetSetting("Paid Preparer", "Street2", "")
    End If
    lo_Child = doc.CreateElement("Street2")
    lo_Child.InnerText = ls_Item
    lo_Co.AppendChild(lo_Child)

    If lb_UseCommon Then
      ls_Item = go_Program.GetSetting("Paid Preparer", "City", "")
    Else
      ls_Item = go_Company.GetSetting("Paid Preparer", "City", "")
    End If
    lo_Child = doc.CreateElement("City")
    lo_Child.InnerText = ls_Item
    lo_Co.AppendChild(lo_Child)

    If lb_UseCommon Then
      ls_Item = go_Program.GetSetting("Paid Preparer", "State", "")
    Else
      ls_Item = go_Company.GetSetting("Paid Preparer", "State", "")
    End If
    lo_Child = doc.CreateElement("State")
    lo_Child.InnerText = ls_Item
    lo_Co.AppendChild(lo_Child)

    If lb_UseCommon Then
      ls_Item = go_Program.GetSetting("Paid Preparer", "PostalCode", "")
    Else
      ls_Item = go_Company.GetSetting("Paid Preparer", "PostalCode", "")
    End If
    lo_Child = doc.CreateElement("PostalCode")
    lo_Child.InnerText = ls_Item
    lo_Co.AppendChild(lo_Child)

    If lb_UseCommon Then
      ls_Item = go_Program.GetSetting("Paid Preparer", "Telephone", "")
    Else
      ls_Item = go_Company.GetSetting("Paid Preparer", "Telephone", "")
    End If
    lo_Child = doc.CreateElement("Telephone")
    lo_Child.InnerText = ls_Item
    lo_Co.AppendChild(lo_Child)

    If lb_UseCommon Then
      ls_Item = go_Program.GetSetting("Paid Preparer", "Fax", "")
    Else
      ls_Item = go_Company.GetSetting("Paid Preparer", "Fax", "")
    End If
    lo_Child = doc.CreateElement("Fax")
    lo_Child.InnerText = ls_Item
    lo_Co.AppendChild(lo_Child)

    If lb_UseCommon Then
      ls_Item = go_Program.GetSetting("Paid Preparer", "Preparer EIN", "")
    Else
      ls_Item = go_Company.GetSetting("Paid Preparer", "Preparer EIN", "")
    End If
    ' The setting key differs from the element name here: "Preparer EIN" is written as FEIN, and
    ' "SSN" below is written as SSAN.
    lo_Child = doc.CreateElement("FEIN")
    lo_Child.InnerText = ls_Item
    lo_Co.AppendChild(lo_Child)

    If lb_UseCommon Then
      ls_Item = go_Program.GetSetting("Paid Preparer", "SSN", "")
    Else
      ls_Item = go_Company.GetSetting("Paid Preparer", "SSN", "")
    End If
    lo_Child = doc.CreateElement("SSAN")
    lo_Child.InnerText = ls_Item
    lo_Co.AppendChild(lo_Child)

    If lb_UseCommon Then
      ls_Item = go_Program.GetSetting("Paid Preparer", "Self Employed", "0")
    Else
      ls_Item = go_Company.GetSetting("Paid Preparer", "Self Employed", "0")
    End If
    lo_Child = doc.CreateElement("SelfEmployed")
    ' SelfEmployed is written as the stored text, defaulting to "0", not as a converted Boolean.
    lo_Child.InnerText = ls_Item
    lo_Co.AppendChild(lo_Child)

    Return lo_Co

  End Function

  ''' <summary>
  ''' Builds a detached Service element holding the payroll service name and EIN from program-level
  ''' Reports settings.
  ''' </summary>
  Friend Shared Function XML_Service(ByVal doc As XmlDocument) As XmlElement
    Dim lo_Ps As XmlElement
    Dim lo_Child As XmlElement
    Dim ls_Name As String

    lo_Ps = doc.CreateElement("Service")

    ls_Name = go_Program.GetSetting("Reports", "Payroll Service Name", "")
    lo_Child = doc.CreateElement("Name")
    lo_Child.InnerText = ls_Name
    lo_Ps.AppendChild(lo_Child)

    ls_Name = go_Program.GetSetting("Reports", "Payroll Service EIN", "")
    lo_Child = doc.CreateElement("FEIN")
    lo_Child.InnerText = ls_Name
    lo_Ps.AppendChild(lo_Child)

    Return lo_Ps

  End Function

  ''' <summary>
  ''' Builds a detached Submitter element from program-level settings. Contact and Telephone fall
  ''' back to the company's Contact values when the program has no submitter value of its own.
  ''' </summary>
  Friend Shared Function XML_Submitter(ByVal doc As XmlDocument) As XmlElement
    Dim lo_Su As XmlElement
    Dim lo_Child As XmlElement
    Dim ls_Item As String

    lo_Su = doc.CreateElement("Submitter")

    ls_Item = go_Program.GetSetting("Mag Media Submitter", "Name", "")
    lo_Child = doc.CreateElement("Name")
    lo_Child.InnerText = ls_Item
    lo_Su.AppendChild(lo_Child)

    ls_Item = go_Program.GetSetting("Mag Media Submitter", "FEIN", "")
    lo_Child = doc.CreateElement("FEIN")
    lo_Child.InnerText = ls_Item
    lo_Su.AppendChild(lo_Child)

    ls_Item = go_Program.GetSetting("Mag Media Submitter", "PIN", "")
    lo_Child = doc.CreateElement("PIN")
    lo_Child.InnerText = ls_Item
    lo_Su.AppendChild(lo_Child)

    ls_Item = go_Program.GetSetting("Mag Media Submitter", "Location", "")
    lo_Child = doc.CreateElement("Location")
    lo_Child.InnerText = ls_Item
    lo_Su.AppendChild(lo_Child)

    ls_Item = go_Program.GetSetting("Mag Media Submitter", "Delivery", "")
    lo_Child = doc.CreateElement("Delivery")
    lo_Child.InnerText = ls_Item
    lo_Su.AppendChild(lo_Child)

    ls_Item = go_Program.GetSetting("Mag Media Submitter", "City", "")
    lo_Child = doc.CreateElement("City")
    lo_Child.InnerText = ls_Item
    lo_Su.AppendChild(lo_Child)

    ls_Item = go_Program.GetSetting("Mag Media Submitter", "State", "")
    lo_Child = doc.CreateElement("State")
    lo_Child.InnerText = ls_Item
    lo_Su.AppendChild(lo_Child)

    ls_Item = go_Program.GetSetting("Mag Media Submitter", "Postal Code", "")
    lo_Child = doc.CreateElement("PostalCode")
    lo_Child.InnerText = ls_Item
    lo_Su.AppendChild(lo_Child)

    ls_Item = go_Company.GetSetting("Contact", "Name", "")
    ' The company contact name read just above is passed in as the default, so it is used only
    ' when the program setting is absent.
    ls_Item = go_Program.GetSetting("Mag Media Submitter", "Contact", ls_Item)
    lo_Child = doc.CreateElement("Contact")
    lo_Child.InnerText = ls_Item
    lo_Su.AppendChild(lo_Child)

    ls_Item = go_Company.GetSetting("Contact", "Telephone", "")
    ls_Item = go_Program.GetSetting("Mag Media Submitter", "Telephone", ls_Item)
    lo_Child = doc.CreateElement("Telephone")
    lo_Child.InnerText = ls_Item
    lo_Su.AppendChild(lo_Child)

    ls_Item = go_Program.GetSetting("Mag Media Submitter", "Extension", "")
    lo_Child = doc.CreateElement("Extension")
    lo_Child.InnerText = ls_Item
    lo_Su.AppendChild(lo_Child)

    ls_Item = go_Program.GetSetting("Mag Media Submitter", "Email", "")
    lo_Child = doc.CreateElement("Email")
    lo_Child.InnerText = ls_Item
    lo_Su.AppendChild(lo_Child)

    Return lo_Su

  End Function


  ''' <summary>
  ''' Sets the page up for a report: drawing in display units (hundredths of an inch on a printer),
  ''' the units the controller's page margins and sizes are given in.
  ''' </summary>
  Friend Shared Sub RptSetUp(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, ByVal ao_RpCtrl As clsRpController)
    PArgs.Graphics.PageUnit = GraphicsUnit.Display
  End Sub

End Class
