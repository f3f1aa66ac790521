' Builds and prints a report with one block per selected pay record. Each block shows the
' employee's name, optional identifiers, compensation lines with hour totals, taxes and
' deductions, and net pay. Generate must run first: it loads one clsPa per controller item into
' the shared list and reads four column toggles from company settings. PrintPage is then called
' once per page and resumes at go_RpController.PrintIndex, advancing it past each record it draws.
' The controller's index, its page counters and the shared list therefore carry state from one
' call to the next.
Option Strict On
Option Explicit On

Imports RenbeTix.Support

Public Class clsRpPD_Details_1099


  ''' <summary>
  ''' Holds the clsPa records in the same order as go_RpController.Items; PrintIndex indexes into
  ''' it, so Generate must fill it before any page prints.
  ''' </summary>
  Private Shared mo_RpDataAL As ArrayList

  ''' <summary>
  ''' Column toggles set by Generate; it passes "1" as the fallback for SSAN and "0" for the other
  ''' three.
  ''' </summary>
  Private Shared mb_SSAN As Boolean
  Private Shared mb_FederalEIN As Boolean
  Private Shared mb_Date As Boolean
  Private Shared mb_Check As Boolean


  ''' <summary>
  ''' Creates a new list on each call, so calling it again rebuilds the data rather than appending;
  ''' the progress bar takes one step per controller item.
  ''' </summary>
  Public Shared Sub Generate()

    mo_RpDataAL = New ArrayList

    'Progress Bar
    Dim l_Loop As Integer = 0
    fMain.ProgressStart("Form 1099 Details Report", go_RpController.Items.Count)

    Dim o_RCItem As cListItem
    Dim lo_Pa As clsPa

    For Each o_RCItem In go_RpController.Items
      l_Loop += 1
      fMain.ProgressUpdate(l_Loop, "")

      ' Each record is built from the item's IdAux, with False passed as the second argument.
      lo_Pa = New clsPa(o_RCItem.IdAux, False)

      mo_RpDataAL.Add(lo_Pa)
    Next o_RCItem

    fMain.ProgressEnd()


    mb_SSAN = CBool(go_Company.GetSetting("Report:PD_Details_1099", "SSAN", "1"))
    mb_FederalEIN = CBool(go_Company.GetSetting("Report:PD_Details_1099", "FederalEIN", "0"))
    mb_Date = CBool(go_Company.GetSetting("Report:PD_Details_1099", "Date", "0"))
    mb_Check = CBool(go_Company.GetSetting("Report:PD_Details_1099", "Check", "0"))

  End Sub

  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
    Dim lo_Cmd As OleDb.OleDbCommand
    Dim lo_Dr As OleDb.OleDbDataReader
    Dim lb_Ok As Boolean
    Dim lb_Customer As Boolean

    Dim lb_Permissions(7) As Boolean

    Dim ldec_TwoHours_Reg As Decimal
    Dim ldec_TwoHours_OT As Decimal
    Dim ldec_TwoHours_OTH As Decimal
    Dim ldec_Total As Decimal

    Dim li_RowCount As Integer
    Dim li_RowCount2 As Integer

    Dim li_Loop As Integer
    Dim li_Count As Integer

    Dim lo_FontHeading As Font = go_RpController.HeadingFont
    Dim lo_FontBody As Font = go_RpController.BodyFont
    Dim lo_BrushBlack As New SolidBrush(Color.Black)
    Dim lo_PenBlack As New Pen(Color.Black)

    Dim ll_Height As Integer = CInt(lo_FontHeading.GetHeight(PArgs.Graphics))
    Dim ll_LineHeight As Integer = CInt(lo_FontBody.GetHeight(PArgs.Graphics))

    ' Scales the fixed column widths to the page but never widens them, e.g. a page width of 600
    ' gives 0.8, so column 1 sits 12 units right of the margin and column 2 200 units beyond that.
    Dim lf_Factor As Single = go_RpController.PageWidth / 750
    If lf_Factor > 1 Then lf_Factor = 1

    Dim lf_ColsX(9) As Single
    lf_ColsX(0) = go_RpController.PageLeft
    lf_ColsX(1) = lf_ColsX(0) + 15 * lf_Factor
    lf_ColsX(2) = lf_ColsX(1) + 250 * lf_Factor
    lf_ColsX(3) = lf_ColsX(2) + 100 * lf_Factor
    lf_ColsX(4) = lf_ColsX(3) + 100 * lf_Factor
    lf_ColsX(7) = lf_ColsX(4) + 20 * lf_Factor
    lf_ColsX(8) = lf_ColsX(7) + 250 * lf_Factor

    Dim lf_X As Single
    Dim lf_Y As Single
    Dim lf_YMin As Single
    Dim lf_YR As Single

    Dim lo_PaCmp As clsPaCmp
    Dim lo_PaTax As clsPaTax

    Dim ls_Sql As String
    Dim ls_Temp As String

    'First Page
    If go_RpController.PrintIndex <= mo_RpDataAL.Count - 1 Then

      'Increment Page Number
      go_RpController.PageNumber += 1

      'If Measuring Pages
      If go_RpController.MeasurePages Then
        ' While pages are only being measured, FirstIndex maps each page number to the index of
        ' the record that starts it.
        go_RpController.TotalPages += 1
        go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
      End If

      ' Heading returns the Y position below the page heading; the first record starts 10 units
      ' lower.
      lf_YMin = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
      lf_YMin += 10
    End If

    ' Starts from no further pages, so the job ends when the loop runs out of records without
    ' reaching the page bottom.
    PArgs.HasMorePages = False

    Dim lo_Pa As clsPa

    Do While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1

      lo_Pa = CType(mo_RpDataAL.Item(go_RpController.PrintIndex), clsPa)

      'Check Height
      lb_Customer = False
      ' Estimates the record's height in body lines before drawing anything: 3 plus one line per
      ' compensation item, while also building a bitmask of which hour-bearing calculation types
      ' occur.
      li_RowCount = 3
      li_Count = 0
      For Each lo_PaCmp In lo_Pa.CmpAL
        Select Case lo_PaCmp.Calculation
          Case cEnum.CmpCalculation.Time
            ' Bit 1 marks Time, bit 2 Quantity and bit 4 TimeCard; the mask later picks the hours
            ' heading and the form of the hours total.
            li_Count = li_Count Or 1

          Case cEnum.CmpCalculation.Quantity
            li_Count = li_Count Or 2

          Case cEnum.CmpCalculation.TimeCard
            li_Count = li_Count Or 4

        End Select

        li_RowCount += 1
      Next lo_PaCmp
      If lb_Customer Then
        li_RowCount += 1
      End If

      li_RowCount2 = 3
      lb_Customer = False
      For Each lo_PaTax In lo_Pa.TaxAL
        li_RowCount2 += 1
      Next lo_PaTax
      If lb_Customer Then
        li_RowCount2 += 1
      End If

      ' The tax column needs 3 lines, one per tax and 2 more for the net pay gap, and the taller
      ' column wins. For example, 4 compensation items give 7, and 2 taxes give 3+2+2=7, so 7
      ' lines are reserved.
      li_RowCount2 += 2
      If li_RowCount2 > li_RowCount Then li_RowCount = li_RowCount2

      ' If the record would cross the page bottom, stop here. More pages are requested while
      ' measuring, or while printing until PageNumber reaches ToPage.
      If lf_YMin + (li_RowCount * ll_LineHeight) > go_RpController.PageBottom Then
        If go_RpController.MeasurePages Then
          PArgs.HasMorePages = True
        Else
          If go_RpController.PageNumber >= go_RpController.ToPage Then
            PArgs.HasMorePages = False
          Else
            PArgs.HasMorePages = True
          End If
        End If
        ' PrintIndex is not advanced, so this record heads the next page instead of being split.
        Exit Do
      End If



      'Draw Proper
      ls_Sql = "SELECT Prefix, FirstName, MiddleName, LastName, Suffix, SSAN, FederalEIN, Groups "
      ' The key is the record's IdRc converted to an integer before being joined into the SQL
      ' text.
      ls_Sql &= "FROM aRc WHERE Id = " & CInt(lo_Pa.IdRc)

      lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
      lo_Dr = lo_Cmd.ExecuteReader

      lo_Dr.Read()


      'Col 1 - Employee Name
      ls_Temp = cGen.FormatName(go_Company.NameFormat, _
                                  CStr(lo_Dr.Item("FirstName")), _
                                  CStr(lo_Dr.Item("MiddleName")), _
                                  CStr(lo_Dr.Item("LastName")), _
                                  CStr(lo_Dr.Item("Prefix")), _
                                  CStr(lo_Dr.Item("Suffix")))
      PArgs.Graphics.DrawString(ls_Temp, lo_FontHeading, lo_BrushBlack, lf_ColsX(0), lf_YMin)


      ' Bits 0 to 7 of the Groups field become the eight flags checked against go_Permissions.
      ls_Temp = CStr(lo_Dr.Item("Groups"))
      For li_Loop = 0 To 7
        lb_Permissions(li_Loop) = cGen.BitCheck(ls_Temp, li_Loop)
      Next li_Loop

      ' Without the employee permission only the name and a "No Permission" line are drawn, and
      ' compensation, taxes and net pay are skipped.
      If Not clsCMain.IsPermissionGranted(go_Permissions, lb_Permissions, cEnumB.UserPermission.P_01_3_Employees) Then
        lf_YMin += ll_LineHeight

        'Col 0 - Edit Link Text
        PArgs.Graphics.DrawString("No Permission", lo_FontBody, lo_BrushBlack, lf_ColsX(1), lf_YMin)

        'BR
        lf_YMin += ll_LineHeight

        ' The reader is closed on both branches so the shared connection is free for the next
        ' record's query.
        lo_Dr.Close()
      Else

        'SSAN
        If mb_SSAN Then
          ls_Temp = CStr(lo_Dr.Item("SSAN"))
          ' Right-aligns the value so it ends at column 3 by subtracting its measured width; the
          ' same pattern is used for every numeric column.
          lf_X = CSng(lf_ColsX(3) - PArgs.Graphics.MeasureString(ls_Temp, lo_FontBody).Width)
          PArgs.Graphics.DrawString(ls_Temp, lo_FontBody, lo_BrushBlack, lf_X, lf_YMin)
        End If

        'FederalEIN
        If mb_FederalEIN Then
          ls_Temp = CStr(lo_Dr.Item("FederalEIN"))
          lf_X = CSng(lf_ColsX(4) - PArgs.Graphics.MeasureString(ls_Temp, lo_FontBody).Width)
          PArgs.Graphics.DrawString(ls_Temp, lo_FontBody, lo_BrushBlack, lf_X, lf_YMin)
        End If

        'Date
        If mb_Date Then
          ls_Temp = Format(lo_Pa.PayDate, go_Company.DateFormat)
          PArgs.Graphics.DrawString(ls_Temp, lo_FontBody, lo_BrushBlack, lf_ColsX(7), lf_YMin)
        End If

        'Check
        If mb_Check Then
          ls_Temp = "Check: "
          ' A check number of -1 is printed as None.
          If lo_Pa.CheckNumber = -1 Then
            ls_Temp &= "None"
          Else
            ls_Temp &= CStr(lo_Pa.CheckNumber)
          End If
          lf_X = CSng(lf_ColsX(8) - PArgs.Graphics.MeasureString(ls_Temp, lo_FontBody).Width)
          PArgs.Graphics.DrawString(ls_Temp, lo_FontBody, lo_BrushBlack, lf_X, lf_YMin)
        End If

        lo_Dr.Close()

        lf_YMin += ll_LineHeight

        ' Keeps the top of the two side-by-side blocks so the tax block can restart at this height
        ' after the compensation block has moved lf_YMin down.
        lf_YR = lf_YMin


        'Compensation Block
        If lo_Pa.CmpAL.Count > 0 Then
          PArgs.Graphics.DrawString("Compensation", lo_FontBody, lo_BrushBlack, lf_ColsX(1), lf_YMin)

          'Headings
          If li_Count > 0 Then
            ' The hours heading text comes from the type bitmask; Rate appears only when at least
            ' one hour-bearing type is present.
            ls_Temp = cGen.HoursAsString(li_Count)
            lf_X = CSng(lf_ColsX(2) - PArgs.Graphics.MeasureString(ls_Temp, lo_FontBody).Width)
            PArgs.Graphics.DrawString(ls_Temp, lo_FontBody, lo_BrushBlack, lf_X, lf_YMin)

            ls_Temp = "Rate"
            lf_X = CSng(lf_ColsX(3) - PArgs.Graphics.MeasureString(ls_Temp, lo_FontBody).Width)
            PArgs.Graphics.DrawString(ls_Temp, lo_FontBody, lo_BrushBlack, lf_X, lf_YMin)
          End If

          ls_Temp = "Amount"
          lf_X = CSng(lf_ColsX(4) - PArgs.Graphics.MeasureString(ls_Temp, lo_FontBody).Width)
          PArgs.Graphics.DrawString(ls_Temp, lo_FontBody, lo_BrushBlack, lf_X, lf_YMin)


          'Items
          ldec_Total = 0

          ldec_TwoHours_Reg = 0D
          ldec_TwoHours_OT = 0D
          ldec_TwoHours_OTH = 0
          ' Hours are summed into one bucket per calculation type so the total row can report each
          ' type separately.
          For Each lo_PaCmp In lo_Pa.CmpAL

            'New Row
            lf_YMin += ll_LineHeight

            'Title
            PArgs.Graphics.DrawString(lo_PaCmp.Title, lo_FontBody, lo_BrushBlack, lf_ColsX(1), lf_YMin)

            Select Case lo_PaCmp.Calculation
              Case cEnum.CmpCalculation.Time
                'Hours
                ldec_TwoHours_Reg += lo_PaCmp.Hours
                lb_Ok = True

              Case cEnum.CmpCalculation.Quantity
                'Quantity
                ldec_TwoHours_OT += lo_PaCmp.Hours
                lb_Ok = True

              Case cEnum.CmpCalculation.TimeCard
                'Quantity
                ldec_TwoHours_OTH += lo_PaCmp.Hours
                lb_Ok = True

              Case Else
                lb_Ok = False

            End Select

            ' Items of any other calculation type show only an amount, with the hours and rate
            ' columns left blank.
            If lb_Ok Then
              'Hours
              ls_Temp = Format(lo_PaCmp.Hours, "0.00####")
              lf_X = CSng(lf_ColsX(2) - PArgs.Graphics.MeasureString(ls_Temp, lo_FontBody).Width)
              PArgs.Graphics.DrawString(ls_Temp, lo_FontBody, lo_BrushBlack, lf_X, lf_YMin)

              'Rate
              ls_Temp = Format(lo_PaCmp.Rate, "0.00####")
              lf_X = CSng(lf_ColsX(3) - PArgs.Graphics.MeasureString(ls_Temp, lo_FontBody).Width)
              PArgs.Graphics.DrawString(ls_Temp, lo_FontBody, lo_BrushBlack, lf_X, lf_YMin)
            End If

            'Amount
            ls_Temp = Format(lo_PaCmp.Amount, "0.00")
            lf_X = CSng(lf_ColsX(4) - PArgs.Graphics.MeasureString(ls_Temp, lo_FontBody).Width)
            PArgs.Graphics.DrawString(ls_Temp, lo_FontBody, lo_BrushBlack, lf_X, lf_YMin)

            'Total
            ldec_Total += lo_PaCmp.Amount

          Next lo_PaCmp

          'New Row
          lf_YMin += ll_LineHeight

          'Total
          PArgs.Graphics.DrawString("Total", lo_FontBody, lo_BrushBlack, lf_ColsX(1) + 20, lf_YMin)

          'Totals
          Select Case li_Count
            ' Joins the bucket totals present in the mask with "/", e.g. mask 5 with Time items of
            ' 8 and 2 hours and a TimeCard item of 4 hours prints "10.00/4.00".
            Case 0
              ls_Temp = ""

            Case 1
              ls_Temp = Format(ldec_TwoHours_Reg, "0.00")

            Case 2
              ls_Temp = Format(ldec_TwoHours_OT, "0.00")

            Case 3
              ls_Temp = Format(ldec_TwoHours_Reg, "0.00") & "/" & Format(ldec_TwoHours_OT, "0.00")

            Case 4
              ls_Temp = Format(ldec_TwoHours_OTH, "0.00")

            Case 5
              ls_Temp = Format(ldec_TwoHours_Reg, "0.00") & "/" & Format(ldec_TwoHours_OTH, "0.00")

            Case 6
              ls_Temp = Format(ldec_TwoHours_OT, "0.00") & "/" & Format(ldec_TwoHours_OTH, "0.00")

            Case 7
              ls_Temp = Format(ldec_TwoHours_Reg, "0.00") & "/" & Format(ldec_TwoHours_OT, "0.00") & "/" & Format(ldec_TwoHours_OTH, "0.00")

          End Select

          lf_X = CSng(lf_ColsX(2) - PArgs.Graphics.MeasureString(ls_Temp, lo_FontBody).Width)
          PArgs.Graphics.DrawString(ls_Temp, lo_FontBody, lo_BrushBlack, lf_X, lf_YMin)

          ls_Temp = Format(ldec_Total, "0.00")
          lf_X = CSng(lf_ColsX(4) - PArgs.Graphics.MeasureString(ls_Temp, lo_FontBody).Width)
          PArgs.Graphics.DrawString(ls_Temp, lo_FontBody, lo_BrushBlack, lf_X, lf_YMin)
        End If

        ' lf_Y keeps the bottom of the compensation column; when there are no compensation items
        ' it equals lf_YR.
        lf_Y = lf_YMin

        lf_YMin = lf_YR

        ' The total is reused for the tax column, so it must be cleared before taxes are added.
        ldec_Total = 0D

        'Taxes / Deductions Block
        If lo_Pa.TaxAL.Count > 0 Then
          ' Taxes are drawn in the right-hand columns 7 and 8, beside the compensation block
          ' rather than below it.
          PArgs.Graphics.DrawString("Tax / Deduction", lo_FontBody, lo_BrushBlack, lf_ColsX(7), lf_YMin)

          ls_Temp = "Amount"
          lf_X = CSng(lf_ColsX(8) - PArgs.Graphics.MeasureString(ls_Temp, lo_FontBody).Width)
          PArgs.Graphics.DrawString(ls_Temp, lo_FontBody, lo_BrushBlack, lf_X, lf_YMin)

          'Tax Points
          For Each lo_PaTax In lo_Pa.TaxAL

            'New Row
            lf_YMin += ll_LineHeight

            'Title
            PArgs.Graphics.DrawString(lo_PaTax.Title, lo_FontBody, lo_BrushBlack, lf_ColsX(7), lf_YMin)

            'Amount
            ls_Temp = Format(lo_PaTax.Amount, "0.00")
            lf_X = CSng(lf_ColsX(8) - PArgs.Graphics.MeasureString(ls_Temp, lo_FontBody).Width)
            PArgs.Graphics.DrawString(ls_Temp, lo_FontBody, lo_BrushBlack, lf_X, lf_YMin)

            'Total
            ldec_Total += lo_PaTax.Amount
          Next lo_PaTax

          'New Row
          lf_YMin += ll_LineHeight

          'Total
          PArgs.Graphics.DrawString("Total", lo_FontBody, lo_BrushBlack, lf_ColsX(7) + 20, lf_YMin)

          'Totals
          ls_Temp = Format(ldec_Total, "0.00")
          lf_X = CSng(lf_ColsX(8) - PArgs.Graphics.MeasureString(ls_Temp, lo_FontBody).Width)
          PArgs.Graphics.DrawString(ls_Temp, lo_FontBody, lo_BrushBlack, lf_X, lf_YMin)

        End If

        'BR
        lf_YMin += ll_LineHeight * 2

        'Select Highest Row
        If lf_Y > lf_YMin Then lf_YMin = lf_Y

        'Set Y to highest value
        If lf_YMin > lf_Y Then lf_Y = lf_YMin

        'Net Pay
        PArgs.Graphics.DrawString("Net Pay", lo_FontBody, lo_BrushBlack, lf_ColsX(7), lf_YMin)

        ' After the two column bottoms are merged to the lower one, Net Pay lands at least two
        ' lines under the tax total and no higher than the compensation total row.
        ls_Temp = Format(lo_Pa.NetPay, "0.00")
        lf_X = CSng(lf_ColsX(8) - PArgs.Graphics.MeasureString(ls_Temp, lo_FontBody).Width)
        PArgs.Graphics.DrawString(ls_Temp, lo_FontBody, lo_BrushBlack, lf_X, lf_YMin)
      End If

      'Select Highest Row
      If lf_YMin > lf_Y Then lf_Y = lf_YMin

      'Line
      lf_Y += ll_LineHeight * 1.33F
      ' The divider is placed a third of a line below the record's lowest text and spans from the
      ' left margin to column 8.
      PArgs.Graphics.DrawLine(lo_PenBlack, lf_ColsX(0), lf_Y, lf_ColsX(8), lf_Y)

      'BR
      lf_YMin = lf_Y + ll_LineHeight * 0.7F

      ' Advancing only after the record is fully drawn lets the next call, or the next loop pass,
      ' resume at the following record.
      go_RpController.PrintIndex += 1
    Loop

    ' Only the brush and pen are created here; the fonts come from the controller and are left to
    ' it.
    lo_BrushBlack.Dispose()
    lo_PenBlack.Dispose()
  End Sub
End Class
