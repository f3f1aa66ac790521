' Builds and prints a payment list report. Generate clears the shared row list and records the
' payroll permission result in go_RpController.PermissionOK, stopping early when it is denied.
' Otherwise it reads payment rows from SQL made by clsPmt.GenerateSQL from stored company
' settings, then appends a Total row whose other columns hold sentinel values. PrintPage is called
' once per page, resumes at go_RpController.PrintIndex and blanks any column that holds a
' sentinel. Generate must run before printing because PrintPage reads both the list and
' PermissionOK.
Option Strict On
Imports RenbeTix.Support
Imports RenbeTix.Support.cGenB
#Region ""
Public Class clsRpMC_PmtList

  ''' <summary>
  ''' One printed row, also used for the closing Total row, which marks columns to leave blank with
  ''' -1000 and #1/1/1753#.
  ''' </summary>
  Private Structure RpData
    Dim Id As Integer
    Dim Title As String
    Dim Quarter As Integer
    Dim Month As Integer
    Dim DateOfPayment As Date
    Dim CheckNumber As Integer
    Dim EFTPSNumber As String
    Dim Amount As Decimal
  End Structure

  ''' <summary>
  ''' Filled by Generate and read by PrintPage, so any number of rows printed depends on the last
  ''' Generate call.
  ''' </summary>
  Private Shared mo_RpDataAL As New ArrayList

  Public Shared Sub Generate()
    ' Cleared before the permission check, so a denied run leaves an empty list rather than rows
    ' from an earlier run.
    mo_RpDataAL.Clear()
    If go_Permissions.Checked(cEnumB.UserPermission.Payroll) Then
      go_RpController.PermissionOK = True
    Else
      go_RpController.PermissionOK = False
      Exit Sub
    End If
    Cursor.Current = Cursors.WaitCursor

    Dim oCommand As OleDb.OleDbCommand
    Dim oReader As OleDb.OleDbDataReader
    Dim RpData, u_RpData As RpData
    Dim Total As Decimal
    ' Each setting is read as a string with a default and converted by CInt, so a stored value
    ' that is not numeric throws here before any query runs.
    Dim IncludeId As Integer = CInt(go_Company.GetSetting("Payment", "Include Id", "-1"))
    Dim PeriodIndex As Integer = CInt(go_Company.GetSetting("Payment", "Period Index", "0"))
    Dim SortByIndex As Integer = CInt(go_Company.GetSetting("Payment", "Sort By Index", "3"))
    Dim SortOrderIndex As Integer = CInt(go_Company.GetSetting("Payment", "Sort Order Index", "1"))
    Total = 0D

    Dim s_SQL As String = clsPmt.GenerateSQL(IncludeId, PeriodIndex, SortByIndex, SortOrderIndex)

    oCommand = New OleDb.OleDbCommand(s_SQL, go_Company.Connection)
    ' Every column is converted with CStr, CInt, CDate or CDec, so a null value in any of them
    ' throws inside the loop.
    oReader = oCommand.ExecuteReader()

    Do While oReader.Read()
      ' Assigning a fresh structure resets every field, and Add boxes a copy, so each list entry
      ' is independent of later changes to RpData.
      u_RpData = New RpData
      RpData = u_RpData
      RpData.Title = CStr(oReader.Item("Title"))
      RpData.Quarter = CInt(oReader.Item("QuarterApply"))
      RpData.Month = CInt(oReader.Item("MonthApply"))
      RpData.DateOfPayment = CDate(oReader.Item("DateOfPayment"))
      RpData.CheckNumber = CInt(oReader.Item("CheckNumber"))
      RpData.EFTPSNumber = CStr(oReader.Item("EFTPSNumber"))
      RpData.Amount = CDec(oReader.Item("PaymentAmount"))
      ' With no rows read, Total stays 0 and the report still ends with a Total row of 0.00.
      Total += RpData.Amount
      mo_RpDataAL.Add(RpData)
    Loop
    oReader.Close()

    ' PrintPage tests these exact sentinel values to print blanks, so changing one here means
    ' changing its matching test there.
    u_RpData = New RpData
    RpData = u_RpData
    RpData.Title = "Total"
    RpData.Quarter = -1000
    RpData.Month = -1000
    RpData.DateOfPayment = #1/1/1753#
    RpData.CheckNumber = -1000
    RpData.EFTPSNumber = ""
    RpData.Amount = Total
    mo_RpDataAL.Add(RpData)
    Cursor.Current = Cursors.Default
  End Sub

  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
    Dim Amount As Single
    Dim RowHeight, LineHeight As Integer
    Dim X(8) As Single
    Dim x1, y1 As Single
    Dim HeadingFont, BodyFont As Drawing.Font
    Dim HeadingBrush As Drawing.Brush
    Dim LinePen As Drawing.Pen
    Dim RpData As RpData
    Dim sOut As String
    Dim SizeF As System.Drawing.SizeF

    ' When permission is denied, only the heading and the no-permission notice are drawn.
    If go_RpController.PermissionOK = False Then
      y1 = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
      clsRpSupport.NoPermission(PArgs, y1)
    Else

      HeadingFont = go_RpController.HeadingFont
      BodyFont = go_RpController.BodyFont
      HeadingBrush = New SolidBrush(Color.Black)
      LinePen = New Pen(Color.Black)
      Try
      RowHeight = CInt(HeadingFont.GetHeight(PArgs.Graphics))
      LineHeight = CInt(BodyFont.GetHeight(PArgs.Graphics))
      ' Column widths are laid out for a width of 750 and shrink in proportion on narrower pages,
      ' but they never grow, for example PageWidth 600 gives 0.8.
      Amount = go_RpController.PageWidth / 750
      If Amount > 1.0 Then Amount = 1.0

      ' Left edges of the columns, with X(5) used as the right edge for the amount column; at
      ' scale 1 the offsets from PageLeft are 0, 230, 310, 390, 500 and 710.
      X(0) = go_RpController.PageLeft
      X(1) = X(0) + 230 * Amount
      X(2) = X(1) + 80 * Amount
      X(3) = X(2) + 80 * Amount
      X(4) = X(3) + 110 * Amount
      X(5) = X(4) + 210 * Amount

      ' Headings are drawn only while rows remain, so a call made after the last row draws
      ' nothing.
      If go_RpController.PrintIndex <= mo_RpDataAL.Count - 1 Then
        go_RpController.PageNumber += 1

        ' During the measuring pass, the row each page starts on is stored, indexed from 1 because
        ' TotalPages is raised first.
        If go_RpController.MeasurePages Then
          go_RpController.TotalPages += 1
          go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
        End If

        y1 = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
        y1 += 10

        sOut = "Type"
        PArgs.Graphics.DrawString(sOut, HeadingFont, HeadingBrush, X(0), y1)
        sOut = "Quarter"
        PArgs.Graphics.DrawString(sOut, HeadingFont, HeadingBrush, X(1), y1)
        sOut = "Month"
        PArgs.Graphics.DrawString(sOut, HeadingFont, HeadingBrush, X(2), y1)
        sOut = "Date"
        PArgs.Graphics.DrawString(sOut, HeadingFont, HeadingBrush, X(3), y1)
        sOut = "Check No."
        PArgs.Graphics.DrawString(sOut, HeadingFont, HeadingBrush, X(4), y1)
        sOut = "Amount"
        x1 = X(5)
        ' Right-aligns the heading on X(5) by subtracting its measured width.
        SizeF = PArgs.Graphics.MeasureString(sOut, HeadingFont)
        x1 = x1 - SizeF.Width
        PArgs.Graphics.DrawString(sOut, HeadingFont, HeadingBrush, x1, y1)

        y1 += RowHeight
        ' Underline lengths are fixed values and are not scaled by Amount.
        PArgs.Graphics.DrawLine(LinePen, X(0), y1, X(0) + 200, y1)
        PArgs.Graphics.DrawLine(LinePen, X(1), y1, X(1) + 50, y1)
        PArgs.Graphics.DrawLine(LinePen, X(2), y1, X(2) + 50, y1)
        PArgs.Graphics.DrawLine(LinePen, X(3), y1, X(3) + 80, y1)
        PArgs.Graphics.DrawLine(LinePen, X(4), y1, X(4) + 80, y1)
        PArgs.Graphics.DrawLine(LinePen, X(5) - 80, y1, X(5), y1)
        y1 += LineHeight / 3.0F

      End If

      ' Stays False unless a page fills, so running out of rows ends the job.
      PArgs.HasMorePages = False
      Do While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
        RpData = CType(mo_RpDataAL.Item(go_RpController.PrintIndex), RpData)
        sOut = RpData.Title
        PArgs.Graphics.DrawString(sOut, BodyFont, HeadingBrush, X(0), y1)
        If RpData.Quarter = -1000 Then
          sOut = ""
        Else
          sOut = QuarterAsString3(RpData.Quarter)
        End If
        PArgs.Graphics.DrawString(sOut, BodyFont, HeadingBrush, X(1), y1)
        If RpData.Month = -1000 Then
          sOut = ""
        Else
          sOut = MonthsAsString3(RpData.Month)
        End If
        PArgs.Graphics.DrawString(sOut, BodyFont, HeadingBrush, X(2), y1)
        If RpData.DateOfPayment = #1/1/1753# Then
          sOut = ""
        Else
          sOut = Format(RpData.DateOfPayment, go_Company.DateFormat)
        End If
        PArgs.Graphics.DrawString(sOut, BodyFont, HeadingBrush, X(3), y1)
        ' -1000 marks the Total row, -1 prints None, -2 prints the EFTPS number instead of a check
        ' number, and anything else prints the number.
        Select Case RpData.CheckNumber
          Case -1000
            sOut = ""
          Case -1
            sOut = "None"
          Case -2
            sOut = RpData.EFTPSNumber
          Case Else
            sOut = CStr(RpData.CheckNumber)
        End Select
        PArgs.Graphics.DrawString(sOut, BodyFont, HeadingBrush, X(4), y1)
        sOut = Format(RpData.Amount, "0.00")
        x1 = X(5)
        SizeF = PArgs.Graphics.MeasureString(sOut, BodyFont)
        x1 = x1 - SizeF.Width
        PArgs.Graphics.DrawString(sOut, BodyFont, HeadingBrush, x1, y1)

        y1 += LineHeight
        ' Advanced before the page test, so the next call starts at the row after the last one
        ' drawn.
        go_RpController.PrintIndex += 1
        ' The row is already drawn before this test, so the last row on a page may reach into the
        ' 75-unit bottom margin.
        If y1 > go_RpController.PageBottom - 75 Then
          If go_RpController.MeasurePages = False Then
            ' For example, with ToPage 3 the end of page 2 leaves PrintIndex equal to
            ' FirstIndex(3), so printing continues; after page 3 it is larger, so printing stops.
            If go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then
              PArgs.HasMorePages = False
              Exit Sub
            Else
              PArgs.HasMorePages = True
              Exit Sub
            End If
          Else
            ' The measuring pass keeps going until rows run out, so every page is counted.
            PArgs.HasMorePages = True
            Exit Sub
          End If
        End If
      Loop
      Finally
        ' The brush and pen are created on every call and released here, while the fonts belong to
        ' the controller.
        HeadingBrush.Dispose()
        LinePen.Dispose()
      End Try

    End If

  End Sub

End Class
#End Region
