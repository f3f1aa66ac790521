Imports RenbeTix.Support

''' <summary>
''' Each file line is classified by its first character, and its fields are read at fixed zero-based
''' offsets. A line shorter than the offsets its type uses makes Substring throw.
''' </summary>
Public Class clsRpMC_DDJournal
  '================================================================================================================
  'Prints Direct Deposit Journal from the direct deposit text file
  '
  '     1       File Header Record
  '     5       Company/Batch Header Record
  '     6       Entry Details
  '     7       Related Information Record
  '     8       Company/Batch Control Record
  '     9       File Control Record
  '-----------------------------------------------------------------------------------
  '
  Private Shared mo_DDOrg As clsDDOrg
  Private Shared mo_RpDataAL As ArrayList

  Shared Sub Generate(ByVal ao_DDOrg As clsDDOrg)
    mo_DDOrg = ao_DDOrg
    ' Both Transactions and DirectDep are required. Without them the file is not read, and
    ' PrintPage prints only the no-permission notice.
    If go_Permissions.Checked(cEnumB.UserPermission.Transactions) And _
         go_Permissions.Checked(cEnumB.UserPermission.DirectDep) = True Then
      go_RpController.PermissionOK = True
    Else
      go_RpController.PermissionOK = False
      Exit Sub
    End If

    mo_RpDataAL = New ArrayList
    'fill rec data array from the direct deposit file
    Try
      ' Each file line becomes one entry. If reading fails, a single "0" line is added after any
      ' lines already read, and PrintPage reports it as an unopened file. An empty file leaves the
      ' list empty, so nothing is drawn.
      Using lo_SReader As New System.IO.StreamReader(mo_DDOrg.DDFileSpec)
        Do While lo_SReader.Peek() > -1
          'get the next line from the DDLog file
          mo_RpDataAL.Add(lo_SReader.ReadLine())
        Loop
      End Using
    Catch ex As Exception
      'DD File was not able to be opened.
      mo_RpDataAL.Add("0")
    End Try

  End Sub

  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
    Dim li_LineHFont As Integer, li_LineBFont As Integer
    Dim lf_Chars(11) As Single
    Dim lf_XScale As Single, lf_RightX As Single
    Dim lf_Top As Single
    Dim ls_CurrentLine As String
    Dim ldte_Date As DateTime
    Dim ls_Line As String
    Dim lo_HFont As Drawing.Font, lo_BFont As Drawing.Font
    Dim lo_BBrush As Drawing.Brush
    Dim lo_BPen As Pen

    If go_RpController.PermissionOK = False Then
      lf_Top = clsRpSupport.Heading(PArgs, go_RpController, mo_DDOrg.OriginatorName, go_RpController.Title, go_RpController.DateString)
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
    ' Column starts step by 230, 90, 180, 15 and 230 times the scale. With PageLeft 0 and scale 1
    ' they fall at 0, 230, 320, 500, 515 and 745. Code and Amount are right-aligned, so
    ' lf_Chars(3) and lf_Chars(5) are right edges.
    lf_Chars(2) = lf_Chars(1) + (9.0F * 10 * lf_XScale)
    lf_Chars(3) = lf_Chars(2) + (18.0F * 10 * lf_XScale)
    lf_Chars(4) = lf_Chars(3) + (1.5F * 10 * lf_XScale)
    lf_Chars(5) = lf_Chars(4) + (23.0F * 10 * lf_XScale)
    'print headings
    If go_RpController.PrintIndex <= mo_RpDataAL.Count - 1 Then
      go_RpController.PageNumber += 1
      If go_RpController.MeasurePages Then
        go_RpController.TotalPages += 1
        go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
      End If

      lf_Top = clsRpSupport.Heading(PArgs, go_RpController, mo_DDOrg.OriginatorName, go_RpController.Title, go_RpController.DateString)
      lf_Top += li_LineBFont
      PArgs.Graphics.DrawString("Payee", lo_HFont, lo_BBrush, lf_Chars(0), lf_Top)
      PArgs.Graphics.DrawString("Routing No.", lo_HFont, lo_BBrush, lf_Chars(1), lf_Top)
      PArgs.Graphics.DrawString("Account", lo_HFont, lo_BBrush, lf_Chars(2), lf_Top)
      ls_Line = "Code"
      lf_RightX = PArgs.Graphics.MeasureString(ls_Line, lo_HFont).Width  'compute line width
      PArgs.Graphics.DrawString(ls_Line, lo_HFont, lo_BBrush, lf_Chars(3) - lf_RightX, lf_Top)  'right align
      PArgs.Graphics.DrawString("Trace Number", lo_HFont, lo_BBrush, lf_Chars(4), lf_Top)
      ls_Line = "Amount"
      lf_RightX = PArgs.Graphics.MeasureString(ls_Line, lo_HFont).Width  'compute line width
      PArgs.Graphics.DrawString(ls_Line, lo_HFont, lo_BBrush, lf_Chars(5) - lf_RightX, lf_Top)  'right align

      lf_Top += li_LineHFont ' need a full line inbetween  
      'Draw underlines on the headings
      PArgs.Graphics.DrawLine(lo_BPen, lf_Chars(0), lf_Top, lf_Chars(1) - (2 * 10), lf_Top)
      PArgs.Graphics.DrawLine(lo_BPen, lf_Chars(1), lf_Top, lf_Chars(2) - (1.5F * 10), lf_Top)
      PArgs.Graphics.DrawLine(lo_BPen, lf_Chars(2), lf_Top, lf_Chars(3) - (6 * 10), lf_Top)
      PArgs.Graphics.DrawLine(lo_BPen, lf_Chars(3) - (3.5F * 10), lf_Top, lf_Chars(3), lf_Top)
      PArgs.Graphics.DrawLine(lo_BPen, lf_Chars(4), lf_Top, lf_Chars(4) + (11.5F * 10), lf_Top)
      PArgs.Graphics.DrawLine(lo_BPen, lf_Chars(5) - (8 * 10), lf_Top, lf_Chars(5), lf_Top)
    End If

    PArgs.HasMorePages = False
    Do While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
      'switch for each case of the line
      ls_CurrentLine = CStr(mo_RpDataAL(go_RpController.PrintIndex))
      ' An empty line makes Substring(0, 1) throw. Lines starting with any other character print
      ' nothing and do not move down the page.
      Select Case ls_CurrentLine.Substring(0, 1)
        Case "0" 'Could not open the direct Deposit file
          lf_Top += li_LineBFont
          ls_Line = "The direct deposit file could not be opened."
          PArgs.Graphics.DrawString(ls_Line, lo_BFont, lo_BBrush, lf_Chars(1), lf_Top)
        Case "1" 'header
          lf_Top += li_LineBFont
        Case "5" 'ID Loop Control Record  
          'company ID
          ls_Line = "--- " & ls_CurrentLine.Substring(4, 36).Trim & _
              " (" & ls_CurrentLine.Substring(50, 3) & " - " & ls_CurrentLine.Substring(53, 10).Trim & ")"
          ' Offsets 63-68 are read as YYMMDD with the century fixed at 2000. Non-numeric text or
          ' an impossible date throws.
          ldte_Date = New DateTime(2000 + CInt(ls_CurrentLine.Substring(63, 2)), CInt(ls_CurrentLine.Substring(65, 2)), CInt(ls_CurrentLine.Substring(67, 2)))
          PArgs.Graphics.DrawString(ls_Line, lo_BFont, lo_BBrush, lf_Chars(0), lf_Top)
          ls_Line = "Effective:  " & Format(ldte_Date, "MM/dd/yyyy").Trim
          lf_RightX = PArgs.Graphics.MeasureString(ls_Line, lo_BFont).Width  'compute line width
          PArgs.Graphics.DrawString(ls_Line, lo_BFont, lo_BBrush, lf_Chars(5) - lf_RightX, lf_Top) 'right justify date
          lf_Top += li_LineBFont
        ' Entry detail fields are read up to offset 93, so these lines must be at least 94
        ' characters. Name is 54-75, routing 3-11, account 12-28, code 1-2, trace 79-93 and amount
        ' 29-38.
        Case "6" 'Amount Record
          'Account Name & Type ( for the person not for the company )
          ls_Line = ls_CurrentLine.Substring(54, 22)
          PArgs.Graphics.DrawString(ls_Line, lo_BFont, lo_BBrush, lf_Chars(0), lf_Top)
          'Routing Number
          ls_Line = ls_CurrentLine.Substring(3, 9)
          PArgs.Graphics.DrawString(ls_Line, lo_BFont, lo_BBrush, lf_Chars(1), lf_Top)
          'account number
          ls_Line = ls_CurrentLine.Substring(12, 17)
          PArgs.Graphics.DrawString(ls_Line, lo_BFont, lo_BBrush, lf_Chars(2), lf_Top)
          'transaction code
          ls_Line = ls_CurrentLine.Substring(1, 2)
          lf_RightX = PArgs.Graphics.MeasureString(ls_Line, lo_BFont).Width  'compute line width
          PArgs.Graphics.DrawString(ls_Line, lo_BFont, lo_BBrush, lf_Chars(3) - lf_RightX, lf_Top) 'right align
          'trace number
          ls_Line = ls_CurrentLine.Substring(79, 15)
          PArgs.Graphics.DrawString(ls_Line, lo_BFont, lo_BBrush, lf_Chars(4), lf_Top)
          'amount
          ls_Line = ls_CurrentLine.Substring(29, 10)
          ' Amounts are whole cents, so "0000012345" prints as 123.45. Non-numeric text makes CDec
          ' throw.
          ls_Line = Format(CDec(ls_Line) / 100, "0.00")
          lf_RightX = PArgs.Graphics.MeasureString(ls_Line, lo_BFont).Width  'compute line width
          PArgs.Graphics.DrawString(ls_Line, lo_BFont, lo_BBrush, lf_Chars(5) - lf_RightX, lf_Top) 'right justify
          lf_Top += li_LineBFont
        Case "7" 'Related Information Record
          'base11       BASE 11 number of hours, pay period ending dates, or other information.
          ls_Line = "  Related Info: " & ls_CurrentLine.Substring(3, 80)
          PArgs.Graphics.DrawString(ls_Line, lo_BFont, lo_BBrush, lf_Chars(0), lf_Top)
          lf_Top += li_LineBFont
        Case "8" 'Company/Batch Control Record
          'Total DDDebits  (only on the header level)
          ls_Line = ls_CurrentLine.Substring(20, 12)
          ls_Line = "Debits: " & Format(CDec(ls_Line) / 100, "0.00")
          PArgs.Graphics.DrawString(ls_Line, lo_BFont, lo_BBrush, lf_Chars(0), lf_Top)
          'Total DDCredits (net pay) 
          ls_Line = ls_CurrentLine.Substring(32, 12)
          ls_Line = "Credits: " & Format(CDec(ls_Line) / 100, "0.00")
          PArgs.Graphics.DrawString(ls_Line, lo_BFont, lo_BBrush, lf_Chars(1), lf_Top)
          ' Batch totals are offsets 20-31 and 32-43. The second advance leaves a blank line after
          ' each batch.
          lf_Top += li_LineBFont
          lf_Top += li_LineBFont
        Case "9" 'File Control Record 
          ' A line of 94 nines is filler and prints nothing. Any other type 9 line prints file
          ' totals without moving down the page.
          If ls_CurrentLine <> New String("9"c, 94) Then

            'Total DDDebits  (only on the header level)
            ls_Line = ls_CurrentLine.Substring(31, 12)
            ls_Line = "Total Debits: " & Format(CDec(ls_Line) / 100, "0.00")
            PArgs.Graphics.DrawString(ls_Line, lo_BFont, lo_BBrush, lf_Chars(0), lf_Top)
            'Total DDCredits (net pay) 
            ls_Line = ls_CurrentLine.Substring(43, 12)
            ls_Line = "Total Credits: " & Format(CDec(ls_Line) / 100, "0.00")
            PArgs.Graphics.DrawString(ls_Line, lo_BFont, lo_BBrush, lf_Chars(1), lf_Top)

            'Total DDEntries (number of entry/detail records)
            ls_Line = ls_CurrentLine.Substring(13, 8)
            ' The entry count is offsets 13-20, so "00000042" prints as 42.
            ls_Line = "Total Entries: " & CStr(CInt(ls_Line))
            PArgs.Graphics.DrawString(ls_Line, lo_BFont, lo_BBrush, lf_Chars(4), lf_Top)
          End If
      End Select
      go_RpController.PrintIndex += 1
      'test for bottom of page
      If lf_Top > go_RpController.PageBottom - 75 Then  'allow for page nbr after PageBottom
        ' Outside a measuring pass, printing stops after page ToPage, using the start indexes
        ' stored in Page.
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
