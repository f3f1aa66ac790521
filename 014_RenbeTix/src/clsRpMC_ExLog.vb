' Prints a report that summarises one export run. Generate stores the run's ExLogType in a shared
' field, and PrintPage reads that field each time the print system asks for a page. PrintPage
' draws the heading, the date and account criteria, the exported, reversed and skipped counts for
' each item category, and the result message. It then lists missing accounts. Paging state is
' shared through go_RpController: PageNumber, TotalPages and PrintIndex. The missing-account list
' is the only part that continues onto later pages, so Generate must run before printing starts.
Imports RenbeTix.Support
Imports RenbeTix.Check

Public Class clsRpMC_ExLog

#Region " Private structures to hold report's data "

  ''' <summary>
  ''' Holds the figures for one export run. Each item category has an Is...Active flag plus counters
  ''' for exported, reversed and skipped items, and PrintPage decides per category which of these to
  ''' print.
  ''' </summary>
  Friend Structure ExLogType
    Dim Identifier As cEnumB.ExIdentifier
    Dim ExportName As String
    Dim DateStart As Date
    Dim DateEnd As Date
    Dim IdCkAct As Integer
    Dim Result As cEnumB.ExResult
    Dim Reason As String

    Dim IsPyActive As Boolean
    Dim PyCount As Integer
    Dim PyReversed As Integer
    Dim PySkipped As Integer

    Dim IsPmtTaxActive As Boolean
    Dim PmtTaxCount As Integer
    Dim PmtTaxReversed As Integer
    Dim PmtTaxSkipped As Integer

    Dim IsPmtDedActive As Boolean
    Dim PmtDedCount As Integer
    Dim PmtDedReversed As Integer
    Dim PmtDedSkipped As Integer

    Dim IsPaActive As Boolean
    Dim PaCount As Integer
    Dim PaReversed As Integer
    Dim PaSkipped As Integer

    ''' <summary>
    ''' Holds clsExMissingAccount objects, which PrintPage casts each item to. It must not be
    ''' Nothing, because PrintPage reads its Count without checking.
    ''' </summary>
    Dim MissingAL As ArrayList
  End Structure

#End Region

#Region " Private properties to hold report's instructions "

  ''' <summary>
  ''' One shared copy serves every page, so only one export log can be printed at a time.
  ''' </summary>
  Private Shared mu_ExLog As ExLogType

#End Region

#Region " Generate "

  ''' <summary>
  ''' Assigning the structure copies its value fields, but MissingAL still refers to the same
  ''' ArrayList as the caller's structure.
  ''' </summary>
  Friend Shared Sub Generate(ByVal au_ExLog As ExLogType)

    clsRpMC_ExLog.mu_ExLog = au_ExLog

  End Sub

#End Region

#Region " Print Page "

  ' -----------------------------------------------------------------------------
  ' Print Page
  ' -----------------------------------------------------------------------------
  '
  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    Dim lx(8) As Single
    Dim ly As Single
    Dim lb_FirstLine As Boolean

    ' Without permission, the page shows only the heading and the no-permission notice, and no
    ' report data is drawn.
    If Not go_RpController.PermissionOK Then
      ly = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
      clsRpSupport.NoPermission(PArgs, ly)
      Exit Sub
    End If

    Dim l_HFont As Font = go_RpController.HeadingFont
    Dim l_BFont As Font = go_RpController.BodyFont
    Dim l_Brush As New SolidBrush(Color.Black)
    Dim l_Pen As New Pen(Color.Black)

    Dim l_HeadH As Integer = CInt(l_HFont.GetHeight(PArgs.Graphics))
    Dim l_BodyH As Integer = CInt(l_BFont.GetHeight(PArgs.Graphics))

    ' Column offsets are designed for a width of 750 and scale down on narrower pages but never
    ' stretch on wider ones. For example, with PageWidth 600 the factor is 0.8, so lx(3) =
    ' PageLeft + 224.
    Dim l_sx As Single = go_RpController.PageWidth / 750
    If l_sx > 1 Then l_sx = 1

    ' lx(0) holds labels, lx(1) and lx(2) hold indented criteria and their values, lx(3) is the
    ' right edge for right-aligned numbers, and lx(4) holds notes just past the numbers.
    lx(0) = go_RpController.PageLeft
    lx(1) = lx(0) + 15 * l_sx
    lx(2) = lx(1) + 130 * l_sx
    lx(3) = lx(0) + 280 * l_sx
    lx(4) = lx(3) + 20 * l_sx

    ' In a measuring pass, each page adds one to TotalPages and records the PrintIndex it starts
    ' at, keyed by page number.
    go_RpController.PageNumber += 1
    If go_RpController.MeasurePages Then
      go_RpController.TotalPages += 1
      go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
    End If

    ly = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
    ly += 10

    ' Stays False unless the missing-account loop below runs out of room with rows still left.
    PArgs.HasMorePages = False

    With PArgs.Graphics

      .DrawString(mu_ExLog.ExportName, l_HFont, l_Brush, lx(0), ly)

      ly += l_HeadH * 2
      .DrawString("Include:", l_BFont, l_Brush, lx(0), ly)
      ly += l_BodyH

      .DrawString("Items dated from:", l_BFont, l_Brush, lx(1), ly)
      .DrawString(Format(mu_ExLog.DateStart, go_Company.DateFormat), l_BFont, l_Brush, lx(2), ly)
      ly += l_BodyH
      .DrawString("Items dated to:", l_BFont, l_Brush, lx(1), ly)
      .DrawString(Format(mu_ExLog.DateEnd, go_Company.DateFormat), l_BFont, l_Brush, lx(2), ly)
      ' An IdCkAct of 0 means no paying account was chosen, so that criteria line is left out.
      If mu_ExLog.IdCkAct <> 0 Then
        ly += l_BodyH
        .DrawString("Items paid from:", l_BFont, l_Brush, lx(1), ly)
        .DrawString(cCkAct.GetTitle(go_Company.Connection, mu_ExLog.IdCkAct), l_BFont, l_Brush, lx(2), ly)
      End If

      ' A Failure3 result skips every count section, though the failure message and reason below
      ' are still printed.
      If mu_ExLog.Result <> cEnumB.ExResult.Failure3 Then

        Dim l_S As String
        Dim l_L As Single
        Dim l_Sz As SizeF

        ly += l_BodyH * 2
        .DrawString("Payroll items exported:", l_BFont, l_Brush, lx(0), ly)
        ' Right-aligns the number against lx(3) by subtracting its measured width. For example,
        ' "125" measuring 18 units wide is drawn at lx(3) - 18.
        l_S = CStr(mu_ExLog.PyCount)
        l_L = lx(3)
        l_Sz = .MeasureString(l_S, l_BFont)
        l_L = l_L - l_Sz.Width
        .DrawString(l_S, l_BFont, l_Brush, l_L, ly)
        ' An inactive category still prints its count, with a note that it was not selected in
        ' setup.
        If Not mu_ExLog.IsPyActive Then
          .DrawString("(Not selected in setup)", l_BFont, l_Brush, lx(4), ly)
        End If

        ' Reversed and skipped lines appear only when their counters are above zero.
        If mu_ExLog.PyReversed > 0 Then
          ly += l_BodyH
          .DrawString("Payroll items reversed:", l_BFont, l_Brush, lx(0), ly)
          l_S = CStr(mu_ExLog.PyReversed)
          l_L = lx(3)
          l_Sz = .MeasureString(l_S, l_BFont)
          l_L = l_L - l_Sz.Width
          .DrawString(l_S, l_BFont, l_Brush, l_L, ly)
        End If

        If mu_ExLog.PySkipped > 0 Then
          ly += l_BodyH
          .DrawString("Payroll items skipped:", l_BFont, l_Brush, lx(0), ly)
          l_S = CStr(mu_ExLog.PySkipped)
          l_L = lx(3)
          l_Sz = .MeasureString(l_S, l_BFont)
          l_L = l_L - l_Sz.Width
          .DrawString(l_S, l_BFont, l_Brush, l_L, ly)
          .DrawString("(Previously exported)", l_BFont, l_Brush, lx(4), ly)
        End If

        ' Tax deposit items are left out for the OpenPayroll and OpenProduction identifiers.
        If mu_ExLog.Identifier <> cEnumB.ExIdentifier.OpenPayroll And
           mu_ExLog.Identifier <> cEnumB.ExIdentifier.OpenProduction Then

          ly += l_BodyH * 2
          .DrawString("Tax deposit items exported:", l_BFont, l_Brush, lx(0), ly)
          l_S = CStr(mu_ExLog.PmtTaxCount)
          l_L = lx(3)
          l_Sz = .MeasureString(l_S, l_BFont)
          l_L = l_L - l_Sz.Width
          .DrawString(l_S, l_BFont, l_Brush, l_L, ly)
          If Not mu_ExLog.IsPmtTaxActive Then
            .DrawString("(Not selected in setup)", l_BFont, l_Brush, lx(4), ly)
          End If

          If mu_ExLog.PmtTaxReversed > 0 Then
            ly += l_BodyH
            .DrawString("Tax deposit items reversed:", l_BFont, l_Brush, lx(0), ly)
            l_S = CStr(mu_ExLog.PmtTaxReversed)
            l_L = lx(3)
            l_Sz = .MeasureString(l_S, l_BFont)
            l_L = l_L - l_Sz.Width
            .DrawString(l_S, l_BFont, l_Brush, l_L, ly)
          End If

          If mu_ExLog.PmtTaxSkipped > 0 Then
            ly += l_BodyH
            .DrawString("Tax deposit items skipped:", l_BFont, l_Brush, lx(0), ly)
            l_S = CStr(mu_ExLog.PmtTaxSkipped)
            l_L = lx(3)
            l_Sz = .MeasureString(l_S, l_BFont)
            l_L = l_L - l_Sz.Width
            .DrawString(l_S, l_BFont, l_Brush, l_L, ly)
            .DrawString("(Previously exported)", l_BFont, l_Brush, lx(4), ly)
          End If

        End If

        ' Deduction payment items follow the same identifier rule as the tax deposit section.
        If mu_ExLog.Identifier <> cEnumB.ExIdentifier.OpenPayroll And
           mu_ExLog.Identifier <> cEnumB.ExIdentifier.OpenProduction Then

          ly += l_BodyH * 2
          .DrawString("Deduction payment items exported:", l_BFont, l_Brush, lx(0), ly)
          l_S = CStr(mu_ExLog.PmtDedCount)
          l_L = lx(3)
          l_Sz = .MeasureString(l_S, l_BFont)
          l_L = l_L - l_Sz.Width
          .DrawString(l_S, l_BFont, l_Brush, l_L, ly)
          If Not mu_ExLog.IsPmtDedActive Then
            .DrawString("(Not selected in setup)", l_BFont, l_Brush, lx(4), ly)
          End If

          If mu_ExLog.PmtDedReversed > 0 Then
            ly += l_BodyH
            .DrawString("Deduction payment items reversed:", l_BFont, l_Brush, lx(0), ly)
            l_S = CStr(mu_ExLog.PmtDedReversed)
            l_L = lx(3)
            l_Sz = .MeasureString(l_S, l_BFont)
            l_L = l_L - l_Sz.Width
            .DrawString(l_S, l_BFont, l_Brush, l_L, ly)
          End If

          If mu_ExLog.PmtDedSkipped > 0 Then
            ly += l_BodyH
            .DrawString("Deduction payment items skipped:", l_BFont, l_Brush, lx(0), ly)
            l_S = CStr(mu_ExLog.PmtDedSkipped)
            l_L = lx(3)
            l_Sz = .MeasureString(l_S, l_BFont)
            l_L = l_L - l_Sz.Width
            .DrawString(l_S, l_BFont, l_Brush, l_L, ly)
            .DrawString("(Previously exported)", l_BFont, l_Brush, lx(4), ly)
          End If

        End If

        ' Form 1099 items are shown for OpenProduction but not for OpenPayroll, and only when the
        ' Bookkeeping feature is enabled.
        If mu_ExLog.Identifier <> cEnumB.ExIdentifier.OpenPayroll AndAlso go_Program.Feature(cEnumB.ProgramFeature.Bookkeeping) Then

          ly += l_BodyH * 2
          .DrawString("Form 1099 items exported:", l_BFont, l_Brush, lx(0), ly)
          l_S = CStr(mu_ExLog.PaCount)
          l_L = lx(3)
          l_Sz = .MeasureString(l_S, l_BFont)
          l_L = l_L - l_Sz.Width
          .DrawString(l_S, l_BFont, l_Brush, l_L, ly)
          If Not mu_ExLog.IsPaActive Then
            .DrawString("(Not selected in setup)", l_BFont, l_Brush, lx(4), ly)
          End If

          If mu_ExLog.PaReversed > 0 Then
            ly += l_BodyH
            .DrawString("Form 1099 items reversed:", l_BFont, l_Brush, lx(0), ly)
            l_S = CStr(mu_ExLog.PaReversed)
            l_L = lx(3)
            l_Sz = .MeasureString(l_S, l_BFont)
            l_L = l_L - l_Sz.Width
            .DrawString(l_S, l_BFont, l_Brush, l_L, ly)
          End If

          If mu_ExLog.PaSkipped > 0 Then
            ly += l_BodyH
            .DrawString("Form 1099 items skipped:", l_BFont, l_Brush, lx(0), ly)
            l_S = CStr(mu_ExLog.PaSkipped)
            l_L = lx(3)
            l_Sz = .MeasureString(l_S, l_BFont)
            l_L = l_L - l_Sz.Width
            .DrawString(l_S, l_BFont, l_Brush, l_L, ly)
            .DrawString("(Previously exported)", l_BFont, l_Brush, lx(4), ly)
          End If

        End If

      End If

      ly += l_BodyH * 2
      ' Failure1 and Failure3 print the reason one heading line below the failure message.
      ' SuccessAndFailure prints the success message with the reason two heading lines below. Any
      ' other result prints no message.
      Select Case mu_ExLog.Result
        Case cEnumB.ExResult.Success
          .DrawString("The export was successful.", l_HFont, l_Brush, lx(0), ly)
        Case cEnumB.ExResult.Failure1, cEnumB.ExResult.Failure3
          .DrawString("The export failed!", l_HFont, l_Brush, lx(0), ly)
          ly += l_HeadH
          .DrawString(mu_ExLog.Reason, l_BFont, l_Brush, lx(1), ly)
        Case cEnumB.ExResult.SuccessAndFailure
          .DrawString("The export was successful.", l_HFont, l_Brush, lx(0), ly)
          ly += l_HeadH * 2
          .DrawString(mu_ExLog.Reason, l_BFont, l_Brush, lx(1), ly)
      End Select

      If mu_ExLog.MissingAL.Count > 0 Then
        ly += l_BodyH * 2
        lb_FirstLine = True
        ' Starts from the shared PrintIndex rather than from zero, so each page continues the list
        ' where the previous page stopped. Each page still redraws the header and counts first.
        While go_RpController.PrintIndex <= mu_ExLog.MissingAL.Count - 1
          Dim l_ExObj As clsExMissingAccount = CType(mu_ExLog.MissingAL.Item(go_RpController.PrintIndex), clsExMissingAccount)
          .DrawString(l_ExObj.Description, l_BFont, l_Brush, lx(1), ly)
          .DrawString(l_ExObj.Type, l_BFont, l_Brush, lx(3), ly)
          ly += l_BodyH
          go_RpController.PrintIndex += 1
          ' After each row, the loop stops once the next row would start within 75 units of
          ' PageBottom. Another page is requested only if rows remain. For example, with 10
          ' entries, stopping after index 6 leaves PrintIndex 7, which is at most 9, so
          ' HasMorePages becomes True.
          If ly > go_RpController.PageBottom - 75 Then
            PArgs.HasMorePages = go_RpController.PrintIndex <= mu_ExLog.MissingAL.Count - 1
            lb_FirstLine = False
            Exit While
          End If
        End While

      End If

    End With

    ' Only the brush and pen created in this method are disposed, since the fonts come from
    ' go_RpController.
    l_Brush.Dispose()
    l_Pen.Dispose()

  End Sub

#End Region

End Class
