''' <summary>
''' Prints a direct deposit log, held as a string array, across as many pages as it needs. Generate
''' only stores the array in a shared field. PrintPage runs once per page from the print event and
''' reads that array back. The shared go_RpController carries the position between calls: PrintIndex
''' is the next element to print, and PageNumber, TotalPages and FirstIndex track the pages.
''' Elements 0 and 1 fill the page heading, and the body lines start at element 2.
''' </summary>
Public Class clsRpMC_DDLog
  '================================================================================================================
  'Prints Direct deposit Log data
  '   originating account number and file creation date from clsDDOrg is on line 1 and 2
  '
  '===============================================================================
  Private Shared ms_RpData() As String


  ''' <summary>
  ''' Generate must run before the first PrintPage. A non-empty array needs both heading elements,
  ''' because the heading reads index 1.
  ''' </summary>
  Shared Sub Generate(ByVal as_Data() As String)
    ms_RpData = as_Data

  End Sub

  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
    Dim li_LineHFont As Integer, li_LineBFont As Integer
    Dim lf_Chars(8) As Single
    Dim lf_XScale As Single
    Dim lf_Top As Single
    Dim ls_Line As String
    Dim lo_HFont As Drawing.Font, lo_BFont As Drawing.Font
    Dim lo_BBrush As Drawing.Brush
    Dim lo_BPen As Pen

    If go_RpController.PermissionOK = False Then
      lf_Top = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
      Call clsRpSupport.NoPermission(PArgs, lf_Top)
      Exit Sub
    End If

    lo_HFont = go_RpController.HeadingFont
    lo_BFont = go_RpController.BodyFont
    lo_BBrush = New SolidBrush(Color.Black)
    lo_BPen = New Pen(Color.Black)
    li_LineHFont = CInt(lo_HFont.GetHeight(PArgs.Graphics))
    li_LineBFont = CInt(lo_BFont.GetHeight(PArgs.Graphics))
    'Get printing scale based on image size   Overall Page grew from 7.5 (750) to 8.5 (850)
    lf_XScale = go_RpController.PageWidth / 750
    If lf_XScale > 1 Then lf_XScale = 1

    'print the report headings starting in print units of 10ths of an inch
    lf_Chars(0) = go_RpController.PageLeft
    'line chars is starting positions of columns.
    lf_Chars(1) = lf_Chars(0) + (23.0F * 10 * lf_XScale)
    lf_Chars(2) = lf_Chars(1) + (8.0F * 10 * lf_XScale)
    lf_Chars(3) = lf_Chars(2) + (8.0F * 10 * lf_XScale)
    lf_Chars(4) = lf_Chars(3) + (11.0F * 10 * lf_XScale)
    lf_Chars(5) = lf_Chars(4) + (21.0F * 10 * lf_XScale)
    'ms_RpData is a string array holding the direct deposit Log

    If go_RpController.PrintIndex <= ms_RpData.GetUpperBound(0) Then
      go_RpController.PageNumber += 1
      ' During a measuring pass, the index that starts each page is recorded. The cut-off test
      ' below relies on these values.
      If go_RpController.MeasurePages Then
        go_RpController.TotalPages += 1
        go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
      End If

      lf_Top = clsRpSupport.Heading(PArgs, go_RpController, "Originator: " & ms_RpData(0), _
        go_RpController.Title, ms_RpData(1))
      lf_Top += 10

    End If

    PArgs.HasMorePages = False
    ' The first page begins with PrintIndex 0. Raising it to 2 keeps the originator and date,
    ' which the heading already shows, out of the body.
    If go_RpController.PrintIndex < 2 Then
      go_RpController.PrintIndex = 2
    End If
    Do While go_RpController.PrintIndex <= ms_RpData.GetUpperBound(0)
      ls_Line = ms_RpData(go_RpController.PrintIndex)
      PArgs.Graphics.DrawString(ls_Line, lo_BFont, lo_BBrush, lf_Chars(0), lf_Top)
      lf_Top += li_LineBFont
      go_RpController.PrintIndex += 1
      ' The 75 units left above PageBottom hold the page number. PrintIndex already points at the
      ' next line, so the next call resumes there.
      If lf_Top > go_RpController.PageBottom - 75 Then
        ' In a real pass, printing stops after page ToPage. For example, with FirstIndex(3) = 90
        ' and ToPage 3, page 2 ends at index 90 and printing continues, while page 3 ends past 90
        ' and printing stops.
        If Not go_RpController.MeasurePages AndAlso go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then
          PArgs.HasMorePages = False
        Else
          PArgs.HasMorePages = True
        End If
        Exit Do
      End If
    Loop
    lo_BBrush.Dispose()
    lo_BPen.Dispose()
  End Sub

End Class
