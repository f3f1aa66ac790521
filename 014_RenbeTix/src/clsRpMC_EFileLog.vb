''' <summary>
''' Prints a prepared log. Element 0 is the heading name, element 1 the heading date, and elements
''' from 2 on are the body lines.
''' </summary>
Public Class clsRpMC_EFileLog
  '================================================================================================================
  'Prints E-File Transmission Log data
  '  ms_RpData(0) is the heading name and ms_RpData(1) the heading date, the log lines follow
  '===============================================================================
  Private Shared ms_RpData() As String
  Private Shared mo_RpCtrl As clsRpController

  Friend Shared Sub Generate(ByVal ao_RpCtrl As clsRpController, ByVal as_Data As String())
    mo_RpCtrl = ao_RpCtrl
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

    If mo_RpCtrl.PermissionOK = False Then
      lf_Top = clsRpSupport.Heading(PArgs, mo_RpCtrl, go_Company.Name, mo_RpCtrl.Title, mo_RpCtrl.DateString)
      Call clsRpSupport.NoPermission(PArgs, lf_Top)
      Exit Sub
    End If

    lo_HFont = mo_RpCtrl.HeadingFont
    lo_BFont = mo_RpCtrl.BodyFont
    lo_BBrush = New SolidBrush(Color.Black)
    lo_BPen = New Pen(Color.Black)
    li_LineHFont = CInt(lo_HFont.GetHeight(PArgs.Graphics))
    li_LineBFont = CInt(lo_BFont.GetHeight(PArgs.Graphics))
    'Get printing scale based on image size   Overall Page grew from 7.5 (750) to 8.5 (850)
    lf_XScale = mo_RpCtrl.PageWidth / 750
    ' Positions shrink on a page narrower than 750 but never widen. A PageWidth of 600 gives 0.8.
    If lf_XScale > 1 Then lf_XScale = 1

    'print the report headings starting in print units of 10ths of an inch
    lf_Chars(0) = mo_RpCtrl.PageLeft
    'ms_RpData is a string array holding the completed E-File Transmission Log

    If mo_RpCtrl.PrintIndex <= ms_RpData.GetUpperBound(0) Then
      ' The page count and heading advance only while lines remain.
      mo_RpCtrl.PageNumber += 1
      If mo_RpCtrl.MeasurePages Then
        mo_RpCtrl.TotalPages += 1
        mo_RpCtrl.FirstIndex(mo_RpCtrl.TotalPages) = mo_RpCtrl.PrintIndex
      End If
      lf_Top = clsRpSupport.Heading(PArgs, mo_RpCtrl, ms_RpData(0), _
        mo_RpCtrl.Title, ms_RpData(1))
      lf_Top += 10

    End If

    PArgs.HasMorePages = False
    ' The body starts at index 2 because the first two elements belong to the heading.
    If mo_RpCtrl.PrintIndex < 2 Then
      mo_RpCtrl.PrintIndex = 2
    End If
    Do While mo_RpCtrl.PrintIndex <= ms_RpData.GetUpperBound(0)
      ls_Line = ms_RpData(mo_RpCtrl.PrintIndex)
      PArgs.Graphics.DrawString(ls_Line, lo_BFont, lo_BBrush, lf_Chars(0), lf_Top)
      lf_Top += li_LineBFont
      mo_RpCtrl.PrintIndex += 1
      If lf_Top > mo_RpCtrl.PageBottom - 75 Then
        ' Outside a measuring pass, printing stops after page ToPage, whose starting index was
        ' stored in Page while measuring.
        If Not mo_RpCtrl.MeasurePages AndAlso mo_RpCtrl.PrintIndex > mo_RpCtrl.FirstIndex(mo_RpCtrl.ToPage) Then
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
