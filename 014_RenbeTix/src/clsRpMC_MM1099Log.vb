Imports System.Drawing.Printing
Imports N06_FORM.clsUtil
Imports RenbeTix.ModuleGL
Imports RenbeTix.ModuleMC

Public Class clsRpMC_MM1099Log
  Private Shared ms_RpData() As String
  Private Shared mo_RpCtrl As clsRpController

  ''' <summary>
  ''' PrintPage reads this shared state, so this must run first.
  ''' </summary>
  Friend Shared Sub Generate(ByVal ao_RpCtrl As clsRpController, ByVal as_Data() As String)
    mo_RpCtrl = ao_RpCtrl
    ms_RpData = as_Data
  End Sub

  Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
    Dim x, y As Single
    Dim Table(8) As Single
    Dim Scale As Single
    Dim numDateLineHt, numStringLineHt As Integer    ' Heights for text, etc.
    Dim monHeadFont As Font                    ' Save passed rpt head font
    Dim monStringFont As Font                ' Save passed rpt body font
    Dim monBlackBrush As Brush                ' Brush for printing in black
    Dim mo_BlackPen As Pen                ' Pen for printing borders

    '--- Permission ?
    If Not mo_RpCtrl.PermissionOK Then
      y = clsRpSupport.Heading(PArgs, mo_RpCtrl, go_Company.Name, mo_RpCtrl.Title, mo_RpCtrl.DateString)
      clsRpSupport.NoPermission(PArgs, y)
      Exit Sub
    End If

    '--- Setup
    monHeadFont = mo_RpCtrl.HeadingFont
    monStringFont = mo_RpCtrl.BodyFont
    monBlackBrush = New SolidBrush(Color.Black)
    mo_BlackPen = New Pen(Color.Black)

    '--- Calculate values Based on the current page size
    numDateLineHt = CInt(monHeadFont.GetHeight(PArgs.Graphics))      ' Line height for dates
    numStringLineHt = CInt(monStringFont.GetHeight(PArgs.Graphics))     ' Line height

    clsRpSupport.RptSetUp(PArgs, mo_RpCtrl)

    '--- Determine the current scale for the page
    Scale = mo_RpCtrl.PageWidth / 750.0F
    ' Capped at 1 so columns never widen beyond the 750-unit layout; a 600-wide page gives 0.8,
    ' putting Table(1) at PageLeft + 184.
    If Scale > 1 Then Scale = 1
    '--- Create the horizontal table cell locations
    Table(0) = mo_RpCtrl.PageLeft
    Table(1) = Table(0) + 230 * Scale
    Table(2) = Table(1) + 80 * Scale
    Table(3) = Table(2) + 80 * Scale
    Table(4) = Table(3) + 110 * Scale
    Table(5) = Table(4) + 210 * Scale
    
    '--- Print header
    If mo_RpCtrl.PrintIndex <= ms_RpData.GetUpperBound(0) Then
      mo_RpCtrl.PageNumber += 1
      If mo_RpCtrl.MeasurePages Then
        mo_RpCtrl.TotalPages += 1
        ' While measuring, store the first row index of each page so a page range can find where
        ' ToPage begins.
        mo_RpCtrl(mo_RpCtrl.TotalPages) = mo_RpCtrl.PrintIndex
      End If
      y = clsRpSupport.Heading(PArgs, mo_RpCtrl, ms_RpData(0), ms_RpData(1), "")
      y = y + 10
    End If
    
    PArgs.HasMorePages = False

    ' Entries 0 and 1 hold the heading text, so body lines start at index 2.
    If mo_RpCtrl.PrintIndex < 2 Then mo_RpCtrl.PrintIndex = 2
    Do While mo_RpCtrl.PrintIndex <= ms_RpData.GetUpperBound(0)
      '--- Report body
      Dim as_Line As String
      as_Line = ms_RpData(mo_RpCtrl.PrintIndex)
      PArgs.Graphics.DrawString(as_Line, monStringFont, monBlackBrush, Table(0), y)
      y = y + numStringLineHt
      mo_RpCtrl.PrintIndex += 1

      '--- Test to see if we have space to print another record
      If y > mo_RpCtrl.PageBottom - 75 Then
        ' When printing a range, stop once PrintIndex has passed the row index stored for ToPage.
        If Not mo_RpCtrl.MeasurePages AndAlso mo_RpCtrl.PrintIndex > mo_RpCtrl(mo_RpCtrl.ToPage) Then
          PArgs.HasMorePages = False
        Else
          PArgs.HasMorePages = True
        End If
        Exit Do
      End If
    Loop

    monBlackBrush.Dispose()
    mo_BlackPen.Dispose()
  End Sub

End Class
