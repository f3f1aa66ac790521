' Draws three blocks of a printed pay check onto the page Graphics, each inside a rectangle the
' caller gives: a compensation table, a tax and deduction table with the check's net amount and
' period footer, and a payment summary for a deposit with its memo line. All three take the shared
' font from go_RpController.CkAct.PrintSetup. They right-align numbers by measuring each string
' and subtracting its width from a column edge, and they step down one font height per row. The
' two table methods read the company's compensation or tax list from go_Company.Connection in
' ListPosition order and match each entry to the pay record's year-to-date collection. Entries
' that would not fit are folded into one "[Other]" row so the Totals row stays inside the section.
' Option Strict Off lets reader fields and setting strings convert implicitly to String and
' Boolean below.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.Drawing.Font
Imports System.Drawing
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System

Imports RenbeTix.modMain
Imports RenbeTix.clsRpCK
Imports RenbeTix.clsRpController
Imports RenbeTix.clsCkAct
Imports RenbeTix.Support

Partial Public Class clsRpCK_Check

#Region "Constants"


#End Region

#Region "API"


#End Region

#Region "Enumerations"

#End Region

#Region "Member Variables"
#End Region

#Region "Methods"

    ''' <summary>
    ''' Prints the compensation table for one pay record: a header row, one row per monetary
    ''' year-to-date compensation in company list order, an optional "[Other]" row and a Totals row.
    ''' Nonmonetary rows follow the totals, but only when everything fits. Hours, rate, current
    ''' amount and year amount are right-aligned in their columns. Besides drawing, the method
    ''' changes only the Hours of pay compensations whose magnitude is below 0.000001, which it sets
    ''' to 0.
    ''' </summary>
    Private Shared Sub PrintCmpSection(ByVal ao_Pa As clsPa, _
            ByVal ar_X As Single, ByVal ar_Y As Single, _
            ByVal ar_Width As Single, ByVal ar_Height As Single, _
            ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

        ' The font belongs to the shared print setup, so only the brush and pen created here are
        ' disposed at the end.
        Dim lo_Font As Font = go_RpController.CkAct.PrintSetup.Font
        Dim lo_FontBrush As Brush = New SolidBrush(Color.Black)
        Dim lo_Pen As New Pen(Color.Black)

        ' Column edges: slot 0 is the left edge for labels, and slots 1 to 4 are the right edges
        ' of the hours, rate, amount and year columns at 40, 60, 80 and 100 percent of the width.
        ' For ar_X = 50 and ar_Width = 500 they are 50, 250, 350, 450 and 550; the remaining slots
        ' are not set.
        Dim la_XPrt(0 To 10) As Integer
        With PArgs
            la_XPrt(0) = CInt(ar_X)
            la_XPrt(1) = CInt(ar_X) + CInt(ar_Width * 0.4)
            la_XPrt(2) = CInt(ar_X) + CInt(ar_Width * 0.6)
            la_XPrt(3) = CInt(ar_X) + CInt(ar_Width * 0.8)
            la_XPrt(4) = CInt(ar_X) + CInt(ar_Width)
        End With

        Dim lr_X As Single
        Dim lr_SectionBottom As Single = ar_Y + ar_Height
        Dim lr_YIn As Single = ar_Y
        ' Underlines sit one font height below the header text, which is the top of the first data
        ' row.
        Dim lr_YOut As Single = lr_YIn + lo_Font.GetHeight(PArgs.Graphics)


        Dim ls_Prt As String
        'Headers Compensations under "Compensations" 

        ls_Prt = "Compensation"
        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, la_XPrt(0), lr_YIn)
        ' The label underline runs 100 units right from the left edge; each numeric header is
        ' right-aligned to its column edge and underlined for the 70 units ending at that edge.
        PArgs.Graphics.DrawLine(lo_Pen, la_XPrt(0), lr_YOut, la_XPrt(0) + 100, lr_YOut)
        ' The hours header is whatever text the pay record supplies in HoursMap rather than a
        ' fixed label.
        ls_Prt = ao_Pa.HoursMap
        lr_X = la_XPrt(1) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
        PArgs.Graphics.DrawLine(lo_Pen, la_XPrt(1) - 70, lr_YOut, la_XPrt(1), lr_YOut)
        ls_Prt = "Rate"
        lr_X = la_XPrt(2) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
        PArgs.Graphics.DrawLine(lo_Pen, la_XPrt(2) - 70, lr_YOut, la_XPrt(2), lr_YOut)
        ls_Prt = "Amount"
        lr_X = la_XPrt(3) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
        PArgs.Graphics.DrawLine(lo_Pen, la_XPrt(3) - 70, lr_YOut, la_XPrt(3), lr_YOut)
        ls_Prt = "Year"
        lr_X = la_XPrt(4) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
        PArgs.Graphics.DrawLine(lo_Pen, la_XPrt(4) - 70, lr_YOut, la_XPrt(4), lr_YOut)

        ' Line capacity of the section in font-height rows, header included. The Single
        ' quotient is truncated to whole rows, so 7.6 rows count as 7.
        Dim li_MaxNumberLinesOnYear As Integer = CInt(Floor((lr_SectionBottom - lr_YIn) / lo_Font.GetHeight(PArgs.Graphics)))
        ' Starts at 2 to reserve the header row and the Totals row; each monetary year-to-date
        ' item then adds one row.
        Dim li_NumberCmpLinesCurrent As Integer = 2
        Dim li_NumberCmpLinesYtd As Integer = 0

        ' Monetary items are counted toward the main table, while nonmonetary ones are counted
        ' only for the rows that may follow the totals.
        Dim lo_CmpYtd As clsPaCmpYTD
        For Each lo_CmpYtd In ao_Pa.CmpYTDAL
            If lo_CmpYtd.NonMonetary = False Then
                li_NumberCmpLinesCurrent = li_NumberCmpLinesCurrent + 1
            Else
                li_NumberCmpLinesYtd = li_NumberCmpLinesYtd + 1
            End If
        Next

        ' Nonmonetary rows are drawn only when header, monetary rows, Totals and nonmonetary rows
        ' all fit. With a capacity of 8, four monetary and two nonmonetary items need 2 + 4 + 2 =
        ' 8 rows, so they print.
        Dim lb_PrintClassTotalX As Boolean
        If li_MaxNumberLinesOnYear >= _
                    li_NumberCmpLinesCurrent + li_NumberCmpLinesYtd Then
            lb_PrintClassTotalX = True
        Else
            lb_PrintClassTotalX = False
        End If

        Dim lo_Cmp As clsPaCmp
        Dim lb_PrintHoursRegular As Boolean = False
        Dim lb_PrintHoursOvertime As Boolean = False
        Dim lb_PrintHoursWAmount As Boolean = False

        ' Overall sums for the Totals row, fed by both printed rows and folded rows.
        Dim ldc_HoursRegularTotal As Decimal = 0.0
        Dim ldc_HoursOtTotal As Decimal = 0.0
        Dim ldc_HoursWAmountTotal As Decimal = 0.0
        Dim ldc_AmountCmpTotal As Decimal = 0.0
        Dim ldc_AmountCmpYTDTotal As Decimal = 0.0

        ' Separate sums for the "[Other]" row; the flags record which hours kinds were folded so
        ' its hours cell shows only those.
        Dim lb_PrintHoursRegularX As Boolean = False
        Dim lb_PrintHoursOvertimeX As Boolean = False
        Dim lb_PrintHoursWAmountX As Boolean = False
        Dim ldc_HoursRegularX As Decimal = 0.0
        Dim ldc_HoursOtX As Decimal = 0.0
        Dim ldc_HoursWAmountX As Decimal = 0.0
        Dim ldc_AmountCmpX As Decimal = 0.0
        Dim ldc_AmountCmpYTDX As Decimal = 0.0

        ' Rows used so far, starting with the header and the reserved Totals row; this count is
        ' compared against capacity to decide folding.
        Dim li_NumberCmpLinesCurrentPrinted As Integer = 2
        Dim lb_PrintOthersX As Boolean = False

        Dim ls_Sql As String
        ' The company list decides the row order; pay items whose IdCoCmp is not in aCoCmp are
        ' never printed or totaled.
        ls_Sql = "SELECT Id, Abbreviation " _
                    & "FROM aCoCmp " _
                    & "ORDER BY ListPosition"
        Dim lo_Cmd As New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
        Dim lo_Reader As OleDb.OleDbDataReader
        lo_Reader = lo_Cmd.ExecuteReader()

        While lo_Reader.Read()
            For Each lo_CmpYtd In ao_Pa.CmpYTDAL
                ' A year-to-date item matches a company row by id, and several items with the same
                ' id each get their own row.
                If lo_CmpYtd.IdCoCmp = CInt(lo_Reader("Id")) And Not lo_CmpYtd.NonMonetary Then

                    li_NumberCmpLinesCurrentPrinted = li_NumberCmpLinesCurrentPrinted + 1
                    ' Once the running count reaches capacity, the remaining items fold into
                    ' "[Other]", unless the monetary rows fill the section exactly. Capacity 6
                    ' with 5 items: items 1 to 3 print (count 3 to 5) and items 4 and 5 fold
                    ' (count 6 and 7), giving header, 3 rows, Other and Totals for 6 rows.
                    ' Capacity 6 with 4 items: 2 + 4 equals 6, so all 4 print.
                    If li_NumberCmpLinesCurrentPrinted >= li_MaxNumberLinesOnYear And _
                            Not (li_NumberCmpLinesCurrent = li_MaxNumberLinesOnYear) Then

                        lb_PrintOthersX = True

                        ' Unlike the printing branch, this loop does not stop at the first match,
                        ' so every pay compensation with the id is added to the Other sums.
                        For Each lo_Cmp In ao_Pa.CmpAL
                            If lo_Cmp.IdCoCmp = lo_CmpYtd.IdCoCmp Then
                                ' Hours go to the bucket for the compensation's calculation kind,
                                ' both for Other and for the overall totals; any other kind adds
                                ' only its amount.
                                Select Case lo_Cmp.Calculation
                                    Case cEnum.CmpCalculation.Hours
                                        ldc_HoursRegularX += lo_Cmp.Hours
                                        lb_PrintHoursRegularX = True
                                        ldc_HoursRegularTotal += lo_Cmp.Hours
                                        lb_PrintHoursRegular = True
                                    Case cEnum.CmpCalculation.OT
                                        ldc_HoursOtX += lo_Cmp.Hours
                                        lb_PrintHoursOvertimeX = True
                                        ldc_HoursOtTotal += lo_Cmp.Hours
                                        lb_PrintHoursOvertime = True
                                    Case cEnum.CmpCalculation.Amount
                                        ldc_HoursWAmountX += lo_Cmp.Hours
                                        lb_PrintHoursWAmountX = True
                                        ldc_HoursWAmountTotal += lo_Cmp.Hours
                                        lb_PrintHoursWAmount = True

                                    Case Else
                                        'Nonmonetary - do not print hours or rates
                                End Select

                                ldc_AmountCmpX += lo_Cmp.Amount
                                ldc_AmountCmpTotal += lo_Cmp.Amount
                            End If
                        Next
                        'end of summing for 'others
                        ldc_AmountCmpYTDX += lo_CmpYtd.Amount
                        ldc_AmountCmpYTDTotal += lo_CmpYtd.Amount

                    Else
                        'Printing some of line

                        lr_YIn = lr_YIn + lo_Font.GetHeight(PArgs.Graphics)
                        ' Each printed row first moves down one font height, so the header row is
                        ' never overdrawn; the label is the company's abbreviation.
                        ls_Prt = lo_Reader("Abbreviation")
                        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, la_XPrt(0), lr_YIn)

                        For Each lo_Cmp In ao_Pa.CmpAL
                            If lo_Cmp.IdCoCmp = lo_CmpYtd.IdCoCmp Then
                                Select Case lo_Cmp.Calculation
                                    Case cEnum.CmpCalculation.Hours
                                        ' Magnitudes below 0.000001 are written back as 0 on the
                                        ' pay compensation itself, so the row shows 0.00 rather
                                        ' than a tiny residue, and later readers of that object
                                        ' also see 0.
                                        If Abs(lo_Cmp.Hours) < 0.000001D Then lo_Cmp.Hours = 0
                                        ' The format keeps two to six decimals: 7.5 prints "7.50"
                                        ' and 7.123456 prints "7.123456".
                                        ls_Prt = Format(lo_Cmp.Hours, "0.00####")
                                        lr_X = la_XPrt(1) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
                                        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
                                        ' A rate of -9999 prints the words "Job Rates" in the rate
                                        ' column instead of a number.
                                        If lo_Cmp.Rate = -9999 Then
                                            ls_Prt = "Job Rates"
                                        Else
                                            ls_Prt = Format(lo_Cmp.Rate, "0.00####")
                                        End If
                                        lr_X = la_XPrt(2) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
                                        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
                                        ldc_HoursRegularTotal += lo_Cmp.Hours
                                        lb_PrintHoursRegular = True
                                    Case cEnum.CmpCalculation.OT
                                        If Abs(lo_Cmp.Hours) < 0.000001D Then lo_Cmp.Hours = 0
                                        ls_Prt = Format(lo_Cmp.Hours, "0.00####")
                                        lr_X = la_XPrt(1) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
                                        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
                                        If lo_Cmp.Rate = -9999 Then
                                            ls_Prt = "Job Rates"
                                        Else
                                            ls_Prt = Format(lo_Cmp.Rate, "0.00####")
                                        End If
                                        lr_X = la_XPrt(2) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
                                        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
                                        ldc_HoursOtTotal += lo_Cmp.Hours
                                        lb_PrintHoursOvertime = True

                                    Case cEnum.CmpCalculation.Amount
                                        If Abs(lo_Cmp.Hours) < 0.000001D Then lo_Cmp.Hours = 0
                                        ls_Prt = Format(lo_Cmp.Hours, "0.00####")
                                        lr_X = la_XPrt(1) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
                                        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
                                        If lo_Cmp.Rate = -9999 Then
                                            ls_Prt = "Job Rates"
                                        Else
                                            ls_Prt = Format(lo_Cmp.Rate, "0.00####")
                                        End If
                                        lr_X = la_XPrt(2) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
                                        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
                                        ldc_HoursWAmountTotal += lo_Cmp.Hours
                                        lb_PrintHoursWAmount = True

                                    Case Else
                                        'Nonmonetary - do not print hours or rates
                                End Select

                                ' The current amount prints for every matching kind, including the
                                ' kinds that show no hours or rate.
                                ls_Prt = Format(lo_Cmp.Amount, "0.00")
                                lr_X = la_XPrt(3) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
                                PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
                                ldc_AmountCmpTotal += lo_Cmp.Amount

                                Exit For 'Hope there is only one
                            End If
                        Next

                        ' The year amount prints for every matched year-to-date item, even when no
                        ' current pay compensation exists for it and the hours, rate and amount
                        ' cells stay blank.
                        ls_Prt = Format(lo_CmpYtd.Amount, "0.00")
                        lr_X = la_XPrt(4) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
                        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
                        ldc_AmountCmpYTDTotal += lo_CmpYtd.Amount
                    End If
                End If
            Next
        End While

        ' The first reader is closed here, before the Other and Totals rows and before the same
        ' command is executed again for the nonmonetary pass.
        lo_Reader.Close()

        ' The Other row is drawn one row below the last printed row, and its rate column stays
        ' empty.
        If lb_PrintOthersX Then

            lr_YIn = lr_YIn + lo_Font.GetHeight(PArgs.Graphics)
            ls_Prt = "[Other]"
            PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, la_XPrt(0), lr_YIn)

            ' The hours cell is built by a cascade in which each later test overrides the earlier
            ' ones. One kind shows alone, two kinds join with "/", and all three show as
            ' regular/overtime/amount-hours. Regular 40 with overtime 5 gives "40.00/5.00".
            ' Amount-based hours use "0.00", while the other kinds keep up to six decimals.
            If lb_PrintHoursRegularX Then ls_Prt = Format(ldc_HoursRegularX, "0.00####")
            If lb_PrintHoursOvertimeX Then ls_Prt = Format(ldc_HoursOtX, "0.00####")
            If lb_PrintHoursWAmountX Then ls_Prt = Format(ldc_HoursWAmountX, "0.00")

            If lb_PrintHoursRegularX And lb_PrintHoursOvertimeX Then _
                                ls_Prt = Format(ldc_HoursRegularX, "0.00####") _
                                & "/" & Format(ldc_HoursOtX, "0.00####")
            If lb_PrintHoursRegularX And lb_PrintHoursWAmountX Then _
                                ls_Prt = Format(ldc_HoursRegularX, "0.00####") _
                                & "/" & Format(ldc_HoursWAmountX, "0.00")
            If lb_PrintHoursOvertimeX And lb_PrintHoursWAmountX Then _
                                ls_Prt = Format(ldc_HoursOtX, "0.00####") _
                                & "/" & Format(ldc_HoursWAmountX, "0.00")
            If lb_PrintHoursRegularX And lb_PrintHoursOvertimeX _
                                    And lb_PrintHoursWAmountX Then _
                                ls_Prt = Format(ldc_HoursRegularX, "0.00####") _
                                & "/" & Format(ldc_HoursOtX, "0.00####") _
                                & "/" & Format(ldc_HoursWAmountX, "0.00")
            lr_X = la_XPrt(1) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
            PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)

            ls_Prt = Format(ldc_AmountCmpX, "0.00")
            lr_X = la_XPrt(3) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
            PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)

            ls_Prt = Format(ldc_AmountCmpYTDX, "0.00")
            lr_X = la_XPrt(4) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
            PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
        End If

        ' The Totals label is indented 10 units from the left edge.
        lr_YIn = lr_YIn + lo_Font.GetHeight(PArgs.Graphics)
        ls_Prt = "Totals:"
        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, la_XPrt(0) + 10, lr_YIn)

        ' Same override cascade as the Other row, now using the flags set by printed and folded
        ' rows alike.
        If lb_PrintHoursRegular Then ls_Prt = Format(ldc_HoursRegularTotal, "0.00####")
        If lb_PrintHoursOvertime Then ls_Prt = Format(ldc_HoursOtTotal, "0.00####")
        If lb_PrintHoursWAmount Then ls_Prt = Format(ldc_HoursWAmountTotal, "0.00")

        If lb_PrintHoursRegular And lb_PrintHoursOvertime Then _
                        ls_Prt = Format(ldc_HoursRegularTotal, "0.00####") _
                & "/" & Format(ldc_HoursOtTotal, "0.00####")
        If lb_PrintHoursRegular And lb_PrintHoursWAmount Then _
                        ls_Prt = Format(ldc_HoursRegularTotal, "0.00####") _
                & "/" & Format(ldc_HoursWAmountTotal, "0.00")
        If lb_PrintHoursOvertime And lb_PrintHoursWAmount Then _
                        ls_Prt = Format(ldc_HoursOtTotal, "0.00####") _
                & "/" & Format(ldc_HoursWAmountTotal, "0.00")
        If lb_PrintHoursRegular And lb_PrintHoursOvertime And _
                    lb_PrintHoursWAmount Then _
                        ls_Prt = Format(ldc_HoursRegularTotal, "0.00####") _
                & "/" & Format(ldc_HoursOtTotal, "0.00####") _
                & "/" & Format(ldc_HoursWAmountTotal, "0.00")
        lr_X = la_XPrt(1) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)

        ' Amount and year totals include both printed and folded rows.
        ls_Prt = Format(ldc_AmountCmpTotal, "0.00")
        lr_X = la_XPrt(3) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)

        ls_Prt = Format(ldc_AmountCmpYTDTotal, "0.00")
        lr_X = la_XPrt(4) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)

        If lb_PrintClassTotalX Then
            ' Re-running the same command returns the company list again in ListPosition order, so
            ' nonmonetary rows follow the same ordering as the main table.
            lo_Reader = lo_Cmd.ExecuteReader

            While lo_Reader.Read()

                For Each lo_CmpYtd In ao_Pa.CmpYTDAL

                    ' Only nonmonetary items print here, each on its own row below Totals.
                    If lo_CmpYtd.IdCoCmp = CInt(lo_Reader("Id")) And lo_CmpYtd.NonMonetary Then

                        lr_YIn = lr_YIn + lo_Font.GetHeight(PArgs.Graphics)
                        ls_Prt = lo_Reader("Abbreviation")
                        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, la_XPrt(0), lr_YIn)

                        For Each lo_Cmp In ao_Pa.CmpAL
                            If lo_Cmp.IdCoCmp = lo_CmpYtd.IdCoCmp Then
                                Select Case lo_Cmp.Calculation
                                    Case cEnum.CmpCalculation.Hours, _
                                            cEnum.CmpCalculation.OT, _
                                            cEnum.CmpCalculation.Amount
                                        ' Here hours and rate print as stored, without snapping
                                        ' tiny hours to zero or replacing -9999 with "Job Rates".
                                        ls_Prt = Format(lo_Cmp.Hours, "0.00####")
                                        lr_X = la_XPrt(1) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
                                        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)

                                        ls_Prt = Format(lo_Cmp.Rate, "0.00####")
                                        lr_X = la_XPrt(2) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
                                        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
                                    Case Else
                                        'Nonmonetary - do not print hours or rates
                                End Select

                                ls_Prt = Format(lo_Cmp.Amount, "0.00")
                                lr_X = la_XPrt(3) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
                                PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)

                                Exit For            'ok to quit searching (assume no duplicates)
                            End If
                        Next

                        ls_Prt = Format(lo_CmpYtd.Amount, "0.00")
                        lr_X = la_XPrt(4) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
                        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
                        ldc_AmountCmpYTDTotal += lo_CmpYtd.Amount

                    End If
                Next
            End While
            ' The second reader is closed once the nonmonetary pass has read every company row.
            lo_Reader.Close()
        End If
        ' Releases the brush and pen created at the start; the shared font is left alone.
        lo_FontBrush.Dispose()
        lo_Pen.Dispose()
    End Sub

    ''' <summary>
    ''' Prints the tax and deduction table, whose right edge is ar_X, with a footer stacked upward
    ''' from the section bottom. The footer shows this check's amount, any direct deposit, and
    ''' optionally the period end and start dates. Table rows follow company tax order and fold into
    ''' "[Other]" by the same rule as the compensation table, using only the space left above the
    ''' footer.
    ''' </summary>
    Private Shared Sub PrintTaxSection(ByVal ao_Pa As clsPa, ByVal ar_X As Single, _
               ByVal ar_Y As Single, ByVal ar_Width As Single, ByVal ar_Height As Single, _
               ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)


        Dim lo_Font As Font = go_RpController.CkAct.PrintSetup.Font
        Dim lo_FontBrush As Brush = New SolidBrush(Color.Black)
        Dim lo_Pen As New Pen(Color.Black)

        ' Columns are anchored on the right. Slot 0 is the left edge at ar_X minus the width, slot
        ' 1 is the amount edge 30 percent of the width in from the right, and slot 2 is the year
        ' edge at ar_X. For ar_X = 700 and ar_Width = 300 they are 400, 610 and 700.
        Dim la_XPrt(0 To 2) As Integer
        With PArgs
            la_XPrt(0) = CInt(ar_X) - CInt(ar_Width)
            la_XPrt(1) = CInt(ar_X) - CInt(ar_Width * 0.3)
            la_XPrt(2) = CInt(ar_X)
        End With

        Dim lr_X As Single
        ' Top of the lowest row in the section; footer rows are drawn here first and then one font
        ' height higher each.
        Dim lr_Show As Single = ar_Y + ar_Height - lo_Font.GetHeight(PArgs.Graphics)
        Dim lr_YIn As Single = ar_Y
        Dim lr_YOut As Single = lr_YIn + lo_Font.GetHeight(PArgs.Graphics)

        Dim ls_Prt As String
        ls_Prt = "This Check:"
        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, la_XPrt(0), lr_Show)
        ' This check is net pay less the direct-deposit part, so net pay of 1000 with 600
        ' deposited prints 400.00.
        ls_Prt = Format(ao_Pa.NetPay - ao_Pa.DDAmount, "0.00")
        lr_X = la_XPrt(2) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_Show)

        ' The deposit row appears only for a positive amount and sits directly above the This
        ' Check row.
        If ao_Pa.DDAmount > 0 Then
            lr_Show = lr_Show - lo_Font.GetHeight(PArgs.Graphics)
            ls_Prt = "Direct Deposit:"
            PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, la_XPrt(0), lr_Show)
            ls_Prt = Format(ao_Pa.DDAmount, "0.00")
            lr_X = la_XPrt(2) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
            PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_Show)
        End If

        ' The setting string converts to Boolean, so the default "0" leaves the row out.
        If go_Company.GetSetting("Check Options", "Payroll Include Ending", "0") Then
            lr_Show = lr_Show - lo_Font.GetHeight(PArgs.Graphics)
            ls_Prt = "Period Ending:"
            PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, la_XPrt(0), lr_Show)
            ls_Prt = Format(ao_Pa.EndDate, go_Company.DateFormat)
            lr_X = la_XPrt(2) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
            PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_Show)
        End If

        ' Drawn after the ending date, and therefore one row above it.
        If go_Company.GetSetting("Check Options", "Payroll Include Beginning", "0") Then
            lr_Show = lr_Show - lo_Font.GetHeight(PArgs.Graphics)
            ls_Prt = "Period Beginning:"
            PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, la_XPrt(0), lr_Show)
            ls_Prt = Format(ao_Pa.BeginDate, go_Company.DateFormat)
            lr_X = la_XPrt(2) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
            PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_Show)
        End If

        ' The table may use only the space above the highest footer row. For a section 10 rows
        ' tall with a deposit and both dates, the footer takes 4 rows and the capacity becomes 6.
        Dim lr_SectionBottom As Single = lr_Show
        lr_YIn = ar_Y
        lr_YOut = lr_YIn + lo_Font.GetHeight(PArgs.Graphics)

        ls_Prt = "Tax/Deduction"
        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, la_XPrt(0), lr_YIn)
        ' The label underline is 125 units wide, and each numeric header gets a 70-unit underline
        ' ending at its column edge.
        PArgs.Graphics.DrawLine(lo_Pen, la_XPrt(0), lr_YOut, la_XPrt(0) + 125, lr_YOut)
        ls_Prt = "Amount"
        lr_X = la_XPrt(1) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
        PArgs.Graphics.DrawLine(lo_Pen, la_XPrt(1) - 70, lr_YOut, la_XPrt(1), lr_YOut)
        ls_Prt = "Year"
        lr_X = la_XPrt(2) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
        PArgs.Graphics.DrawLine(lo_Pen, la_XPrt(2) - 70, lr_YOut, la_XPrt(2), lr_YOut)

        ' Same rounding as the compensation section: the Single quotient is truncated to
        ' whole rows.
        Dim li_MaxNumberLinesOnYear As Integer = CInt(Floor((lr_SectionBottom - lr_YIn) / lo_Font.GetHeight(PArgs.Graphics)))


        'find total for 'others
        'count lines - only one cursor
        Dim li_NumberTaxDedLinesCurrent As Integer = 2
        Dim li_NumberTaxDedLinesYtd As Integer = 0
        Dim lo_TaxYtd As clsPaTaxYTD
        ' Capacity counting starts at 2 for the header and Totals rows and adds one row per
        ' year-to-date tax item; there is no monetary split here.
        For Each lo_TaxYtd In ao_Pa.TaxYTDAL
            li_NumberTaxDedLinesCurrent = li_NumberTaxDedLinesCurrent + 1
        Next

        Dim ldc_TaxesTotal As Decimal = 0.0
        Dim ldc_YtdTotal As Decimal = 0.0
        Dim ldc_TaxesX As Decimal = 0.0
        Dim ldc_YtdX As Decimal = 0.0

        ' Rows used so far, compared against capacity as in the compensation table.
        Dim li_NumberTaxDedLinesCurrentPrinted As Integer = 2
        Dim lb_PrintOthersX As Boolean = False

        Dim ls_Sql As String
        ' Rows follow the company tax list's ListPosition; year-to-date items whose IdCoTax is not
        ' listed are skipped.
        ls_Sql = "SELECT Id, Abbreviation, TaxDed " _
                    & "FROM aCoTax " _
                    & "ORDER BY ListPosition"
        Dim lo_Cmd As New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
        Dim lo_Reader As OleDb.OleDbDataReader
        lo_Reader = lo_Cmd.ExecuteReader()

        While lo_Reader.Read()
            For Each lo_TaxYtd In ao_Pa.TaxYTDAL
                If lo_TaxYtd.IdCoTax = CInt(lo_Reader("Id")) Then

                    li_NumberTaxDedLinesCurrentPrinted = li_NumberTaxDedLinesCurrentPrinted + 1
                    ' Same fold rule as the compensation table: items fold once the count reaches
                    ' capacity, unless the year-to-date items fill the section exactly.
                    If li_NumberTaxDedLinesCurrentPrinted >= li_MaxNumberLinesOnYear And _
                            Not (li_NumberTaxDedLinesCurrent = li_MaxNumberLinesOnYear) Then
                        'if it's 'others' then lb_PrintOthersX
                        lb_PrintOthersX = True

                        'add to others
                        'add up total for 'others
                        For Each lo_Tax As clsPaTax In ao_Pa.TaxAL
                            ' Every pay tax with the id is summed into Other, while the printing
                            ' branch below stops at the first match.
                            If lo_Tax.IdCoTax = lo_TaxYtd.IdCoTax Then
                                ldc_TaxesX = ldc_TaxesX + lo_Tax.Amount
                                ldc_TaxesTotal = ldc_TaxesTotal + lo_Tax.Amount
                            End If
                        Next
                        'end of summing for 'others
                        ldc_YtdX = ldc_YtdX + lo_TaxYtd.Amount
                        ldc_YtdTotal = ldc_YtdTotal + lo_TaxYtd.Amount
                    Else
                        'Print some of line
                        lr_YIn = lr_YIn + lo_Font.GetHeight(PArgs.Graphics)
                        ' The row moves down one font height and is labelled with the company's
                        ' tax abbreviation.
                        ls_Prt = lo_Reader("Abbreviation")
                        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, la_XPrt(0), lr_YIn)

                        For Each lo_Tax As clsPaTax In ao_Pa.TaxAL
                            If lo_Tax.IdCoTax = lo_TaxYtd.IdCoTax Then
                                ' The current tax amount is right-aligned to the amount column
                                ' edge and added to the Totals sum.
                                ls_Prt = Format(lo_Tax.Amount, "0.00")
                                lr_X = la_XPrt(1) - _
                                            PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
                                PArgs.Graphics.DrawString( _
                                            ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
                                ldc_TaxesTotal = ldc_TaxesTotal + lo_Tax.Amount
                                Exit For            'quit after found the FIRST
                            End If
                        Next

                        ' The year amount prints even when no current pay tax matches, and that
                        ' row's amount cell stays blank.
                        ls_Prt = Format(lo_TaxYtd.Amount, "0.00")
                        lr_X = la_XPrt(2) - _
                                    PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
                        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
                        ldc_YtdTotal += lo_TaxYtd.Amount

                    End If
                End If
            Next
        End While

        ' The reader is closed before the Other and Totals rows are drawn.
        lo_Reader.Close()

        ' The Other row carries the folded current and year sums in the same two columns.
        If lb_PrintOthersX Then
            lr_YIn = lr_YIn + lo_Font.GetHeight(PArgs.Graphics)
            ls_Prt = "[Other]"
            PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, la_XPrt(0), lr_YIn)
            ls_Prt = Format(ldc_TaxesX, "0.00")
            lr_X = la_XPrt(1) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
            PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
            ls_Prt = Format(ldc_YtdX, "0.00")
            lr_X = la_XPrt(2) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
            PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
        End If
        ' The Totals row includes both printed and folded amounts, with its label indented 10
        ' units.
        lr_YIn = lr_YIn + lo_Font.GetHeight(PArgs.Graphics)
        ls_Prt = "Totals:"
        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, la_XPrt(0) + 10, lr_YIn)
        ls_Prt = Format(ldc_TaxesTotal, "0.00")
        lr_X = la_XPrt(1) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
        ls_Prt = Format(ldc_YtdTotal, "0.00")
        lr_X = la_XPrt(2) - PArgs.Graphics.MeasureString(ls_Prt, lo_Font).Width
        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, lr_X, lr_YIn)
        ' Releases the brush and pen created here; the shared font is left alone.
        lo_FontBrush.Dispose()
        lo_Pen.Dispose()
    End Sub

    ''' <summary>
    ''' Prints a payment summary for a deposit: the deposit's address lines, the payment title and
    ''' its lines, the total, an optional direct-deposit row, this check's amount and a memo chosen
    ''' by the deposit's memo option. Rows advance one font height each, starting from ar_Y.
    ''' </summary>
    Private Shared Sub PrintPmtSection(ByVal ao_CoDpo As clsCoDpo, ByVal ao_Pmt As clsPmt, _
             ByVal ar_X As Single, ByVal ar_Y As Single, _
             ByVal ar_Width As Single, ByVal ar_Height As Single, _
            ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)


        Dim lo_Font As Font = go_RpController.CkAct.PrintSetup.Font
        Dim lo_FontBrush As Brush = New SolidBrush(Color.Black)

        ' Slot 0, 30 units in, holds the title and summary labels; slot 2, 45 units in, indents
        ' line titles; slot 3, the right edge, anchors every amount.
        Dim la_XPrt(0 To 3) As Single
        With PArgs
            la_XPrt(0) = CInt(ar_X) + 30
            la_XPrt(1) = CInt(ar_X) + CInt(ar_Width * 0.4)
            la_XPrt(2) = CInt(ar_X) + 45
            la_XPrt(3) = CInt(ar_X) + CInt(ar_Width)
        End With

        Dim lr_X As Single
        Dim lr_YIn As Single = ar_Y

        Dim li_Row As Integer
        ' Every element of the address array prints, from index 0 through its upper bound, flush
        ' with ar_X.
        For li_Row = 0 To ao_CoDpo.Address.Lines.GetUpperBound(0)
            PArgs.Graphics.DrawString(ao_CoDpo.Address.Lines(li_Row), lo_Font, lo_FontBrush, ar_X, lr_YIn)
            lr_YIn = lr_YIn + lo_Font.GetHeight(PArgs.Graphics)
        Next

        ' One blank row separates the address from the payment title.
        lr_YIn = lr_YIn + lo_Font.GetHeight(PArgs.Graphics)

        Dim ls_Prt As String
        PArgs.Graphics.DrawString(ao_Pmt.Title, lo_Font, lo_FontBrush, la_XPrt(0), lr_YIn)
        Dim lo_Line As clsPmtLine
        For Each lo_Line In ao_Pmt.LineAL
            ' Zero-amount lines are skipped unless the line asks to be reported anyway.
            If lo_Line.Amount <> 0 Or lo_Line.ReportIfZero Then
                lr_YIn = lr_YIn + lo_Font.GetHeight(PArgs.Graphics)
                PArgs.Graphics.DrawString(lo_Line.Title, lo_Font, lo_FontBrush, la_XPrt(2), lr_YIn)
                ls_Prt = Format(lo_Line.Amount, "0.00")
                Dim lo_Size As SizeF = PArgs.Graphics.MeasureString(ls_Prt, lo_Font)
                lr_X = lo_Size.Width
                PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, la_XPrt(3) - lr_X, lr_YIn)
                ' Refund lines get a note placed 10 units to the right of the amount edge, outside
                ' the section width.
                If lo_Line.IsRefund Then
                    PArgs.Graphics.DrawString("(Not in total)", lo_Font, lo_FontBrush, la_XPrt(3) + 10, lr_YIn)
                End If
            End If
        Next

        lr_YIn = lr_YIn + lo_Font.GetHeight(PArgs.Graphics)
        PArgs.Graphics.DrawString("Total Payment:", lo_Font, lo_FontBrush, la_XPrt(0), lr_YIn)

        ' The total is the payment's own PaymentAmount, not a sum of the lines drawn above.
        ls_Prt = Format(ao_Pmt.PaymentAmount, "0.00")
        Dim lr_TotalWidth As SizeF = PArgs.Graphics.MeasureString(ls_Prt, lo_Font)
        lr_X = lr_TotalWidth.Width
        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, la_XPrt(3) - lr_X, lr_YIn)

        ' One blank row follows the total before the deposit or This Check row.
        lr_YIn = lr_YIn + lo_Font.GetHeight(PArgs.Graphics)


        ' The direct-deposit row appears only when the payment marks direct deposit as active.
        If ao_Pmt.DDIsActive Then
            lr_YIn = lr_YIn + lo_Font.GetHeight(PArgs.Graphics)
            PArgs.Graphics.DrawString("Direct Deposit:", lo_Font, lo_FontBrush, la_XPrt(0), lr_YIn)
            ls_Prt = Format(ao_Pmt.DDAmount, "0.00")
            lr_TotalWidth = PArgs.Graphics.MeasureString(ls_Prt, lo_Font)
            lr_X = lr_TotalWidth.Width
            PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, la_XPrt(3) - lr_X, lr_YIn)
        End If

        lr_YIn = lr_YIn + lo_Font.GetHeight(PArgs.Graphics)
        PArgs.Graphics.DrawString("This Check:", lo_Font, lo_FontBrush, la_XPrt(0), lr_YIn)

        ' DDAmount is subtracted whether or not DDIsActive is set, so a payment of 500 with a
        ' deposit of 200 prints 300.00.
        ls_Prt = Format(ao_Pmt.PaymentAmount - ao_Pmt.DDAmount, "0.00")
        lr_TotalWidth = PArgs.Graphics.MeasureString(ls_Prt, lo_Font)
        lr_X = lr_TotalWidth.Width
        PArgs.Graphics.DrawString(ls_Prt, lo_Font, lo_FontBrush, la_XPrt(3) - lr_X, lr_YIn)


        ' A two-row gap separates the amounts from the memo line.
        lr_YIn = lr_YIn + lo_Font.GetHeight(PArgs.Graphics) * 2

        Dim lo_State As clsCoState

        ' Option 0 gives an empty memo, 1 the deposit's own memo text, 2 the company's federal EIN
        ' setting, and 3 and 4 a state account number from a clsCoState built from the stored
        ' state reference.
        Select Case ao_CoDpo.CheckMemoOption
            Case 0
                ls_Prt = ""
            Case 1
                ls_Prt = ao_CoDpo.CheckMemo
            Case 2
                ls_Prt = go_Company.GetSetting("Federal", "EIN", "")
            Case 3
                lo_State = New clsCoState(ao_CoDpo.CheckMemoUI)
                ls_Prt = lo_State.AccountUI
            Case 4
                lo_State = New clsCoState(ao_CoDpo.CheckMemoWH)
                ls_Prt = lo_State.AccountWH
        End Select
        ' The "Memo: " prefix prints even when the memo text is empty.
        PArgs.Graphics.DrawString("Memo: " & ls_Prt, lo_Font, lo_FontBrush, ar_X, lr_YIn)
        ' Only a brush was created in this method, so it is the only object released.
        lo_FontBrush.Dispose()
    End Sub

#End Region

End Class
