' Draws the tax and deduction area of a payroll check onto a print page, using the check-print
' font and three column positions taken from the area's right edge and width. PrintDedSection
' builds a summary block from the bottom of the area upward: the check amount, direct deposit and
' period dates. It then builds a deduction table from the top downward, and the table's row budget
' is the space left above that summary. Employee-paid items are printed in aCoDed list order,
' items that no longer fit are folded into an [Other] row, and company-paid deductions follow the
' totals only when everything fits and the company option allows it. PrintDedTest draws the same
' frame with fixed sample values and placeholder text, so it needs no payroll data or database
' access.
Imports System.Drawing.Printing

Partial Public Class clsRpCK_Check

#Region " Private Routines"

    ''' <summary>
    ''' Needs go_Company.Connection open, because it queries aCoDed. ao_Py supplies net pay, the
    ''' direct deposit amount, the period dates, DedAL (current amounts) and DedYTDAL (year-to-date
    ''' amounts). The code pairs those two lists with each other and with aCoDed rows by IdCoDed.
    ''' ar_X is the right edge of the area, ar_Y its top and ar_Height its height.
    ''' </summary>
    Private Shared Sub PrintDedSection(ByVal ao_Py As clsPy, _
            ByVal ar_X As Single, _
            ByVal ar_Y As Single, _
            ByVal ar_Width As Single, _
            ByVal ar_Height As Single, _
            ByVal PArgs As PrintPageEventArgs)

        Dim lao_Comd As OleDb.OleDbCommand
        Dim lao_Dr As OleDb.OleDbDataReader

        Dim lb_DedPriority As Boolean             'Deds currently doing priority and have not reached print ded row limit.
        Dim lb_LastPriorityDed As Boolean         'Last ded has been marked as priority based on last ded criteria. This is used to mark priority printing of any ded with a different Id_CoDed with a different id_pyded from a priority ded.
        Dim lb_PriorityDedOccured As Boolean      'Set to true if a row was used for a priority deduction
        Dim ld_DedTotal As Decimal                'Total of all deductions selected
        Dim ld_DedYTDTotal As Decimal             'Total of all deductions in the YTD deduction table
        Dim ld_OtherDedTotal As Decimal           'Accumulated Other deduction data
        Dim ld_OtherDedYTDTotal As Decimal        'Accumulated Other deduction data
        ' Three column positions: the left edge for labels, the right edge of the Amount column
        ' and the right edge of the Year column.
        Dim li_X() As Integer
        ' Rows drawn in the deduction table, counted from the same starting allowance of 2 that
        ' li_RowsUsed uses.
        Dim li_LinesUsed As Integer
        ' How many font-height lines fit between the table top and the top of the summary block,
        ' less one.
        Dim li_YAvailLines As Integer
        ' Number of nonzero company-paid deduction entries, which may print after the totals.
        Dim li_DedAvailLines As Integer
        ' Rows the employee-paid part of the table needs, compared against li_YAvailLines.
        Dim li_RowsUsed As Integer
        Dim lao_Font As Drawing.Font
        Dim lao_DedDes As clsPyDed
        Dim lao_PyDedYTDDes As clsPyDedYTD
        Dim lo_Brush As Brush
        Dim lao_Pen As Pen
        Dim ls_Data As String
        Dim ls_SQL As String
        Dim lf_Y As Single
        Dim lf_X As Single
        Dim lf_YTemp As Single
        Dim lf_YLine As Single

        ' Gives indices 0 to 2 for the three columns.
        ReDim li_X(2)

        'Set font for printing
        lao_Font = go_RpController.CkAct.PrintSetup.Font
        ' The brush and pen are created here and disposed at the end; the font belongs to the
        ' print setup and is not disposed.
        lo_Brush = New SolidBrush(Color.Black)
        lao_Pen = New Pen(Color.Black) '-----black line pen

        'Calculate FRont of Check X Values
        li_X(0) = CInt(ar_X) - CInt(ar_Width)
        ' Example: ar_X = 500 and ar_Width = 300 give columns at 200, 410 (500 - 90) and 500.
        li_X(1) = CInt(ar_X) - CInt(ar_Width * 0.3)
        li_X(2) = CInt(ar_X)

        'Print Right Side Table 
        lf_Y = (ar_Y + ar_Height) - lao_Font.GetHeight(PArgs.Graphics)
        ' The first summary line sits one font height above the bottom edge, and each optional
        ' line below moves lf_Y up one more line.
        ls_Data = "This Check:"
        PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
             li_X(0), lf_Y)

        ' The check amount is net pay less direct deposit, e.g. 1000.00 - 600.00 prints 400.00.
        ls_Data = Format(ao_Py.NetPay - ao_Py.DDAmount, "0.00")
        ' Right-aligns the value by starting it at its measured width left of the column edge.
        lf_X = li_X(2) - PArgs.Graphics.MeasureString(ls_Data, lao_Font).Width
        PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
             lf_X, lf_Y)

        'Draw Direct Deposit
        If ao_Py.DDAmount > 0 Then
            lf_Y -= lao_Font.GetHeight(PArgs.Graphics)
            ls_Data = "Direct Deposit:"
            PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
                 li_X(0), lf_Y)

            ls_Data = Format(ao_Py.DDAmount, "0.00")
            lf_X = li_X(2) - PArgs.Graphics.MeasureString(ls_Data, lao_Font).Width
            PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
                 lf_X, lf_Y)

        End If

        ' The setting string is tested as a Boolean, so the default "0" leaves the period ending
        ' line out.
        If go_Company.GetSetting("Check Options", "Payroll Include Ending", "0") Then
            lf_Y -= lao_Font.GetHeight(PArgs.Graphics)
            ls_Data = "Period Ending:"
            PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
                 li_X(0), lf_Y)

            ls_Data = Format(ao_Py.EndDate, go_Company.DateFormat)
            lf_X = li_X(2) - PArgs.Graphics.MeasureString(ls_Data, lao_Font).Width
            PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
                 lf_X, lf_Y)
        End If

        ' Drawn after the ending line, so with the upward growth it appears above it.
        If go_Company.GetSetting("Check Options", "Payroll Include Beginning", "0") Then
            lf_Y -= lao_Font.GetHeight(PArgs.Graphics)
            ls_Data = "Period Beginning:"
            PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
                 li_X(0), lf_Y)

            ls_Data = Format(ao_Py.BeginDate, go_Company.DateFormat)
            lf_X = li_X(2) - PArgs.Graphics.MeasureString(ls_Data, lao_Font).Width
            PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
                 lf_X, lf_Y)

        End If
        ' Keeps the top of the summary block so the deduction table can be limited to the space
        ' above it.
        lf_YTemp = lf_Y
        lf_Y = ar_Y
        'Draw Deductions Table On Left side
        lf_YLine = lf_Y + lao_Font.GetHeight(PArgs.Graphics)
        ls_Data = "Tax/Deduction"
        PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
             li_X(0), lf_Y)
        ' Underlines span 125 units under the label heading and 70 units under each amount
        ' heading, ending at the column's right edge.
        PArgs.Graphics.DrawLine(lao_Pen, li_X(0), lf_YLine, li_X(0) + 125, lf_YLine)
        ls_Data = "Amount"
        lf_X = li_X(1) - PArgs.Graphics.MeasureString(ls_Data, lao_Font).Width
        PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
             lf_X, lf_Y)
        PArgs.Graphics.DrawLine(lao_Pen, li_X(1) - 70, lf_YLine, li_X(1), lf_YLine)
        ls_Data = "Year"
        lf_X = li_X(2) - PArgs.Graphics.MeasureString(ls_Data, lao_Font).Width
        PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
             lf_X, lf_Y)
        PArgs.Graphics.DrawLine(lao_Pen, li_X(2) - 70, lf_YLine, li_X(2), lf_YLine)

        'Tax|Ded Rows Available
        li_YAvailLines = CInt((lf_YTemp - lf_Y) / lao_Font.GetHeight(PArgs.Graphics)) - 1
        ' li_YAvailLines divides the gap between table top and summary by the line height and
        ' drops one. For example, a gap of 150 with a 15-unit font gives 10 - 1 = 9 lines.
        li_RowsUsed = 2
        'Determine Priority Ded Print Status
        li_DedAvailLines = 0
        ' Only nonzero YTD entries are counted. Company-paid deductions go to li_DedAvailLines and
        ' employee-paid entries go to li_RowsUsed; any other combination is not counted.
        For Each lao_PyDedYTDDes In ao_Py.DedYTDAL
            'Count # of Deds
            If Not lao_PyDedYTDDes.Amount = 0 Then
                If lao_PyDedYTDDes.TaxDed = RenbeTix.Support.cEnum.TaxDed.Deduction And lao_PyDedYTDDes.Payer = Support.cEnum.DedPayer.Company Then
                    li_DedAvailLines += 1
                ElseIf lao_PyDedYTDDes.Payer = Support.cEnum.DedPayer.Employee Then
                    li_RowsUsed += 1
                End If
            End If
        Next
        ' Example: 9 available lines, 6 employee rows and 3 company deductions give 9 >= 9, so
        ' company rows may print if the option allows.
        If li_YAvailLines >= (li_RowsUsed + li_DedAvailLines) Then
            ' Defaults to "1", so company deductions are included unless the option is turned off.
            If go_Company.GetSetting("Check Options", "Payroll Include CoDed", "1") Then
                lb_DedPriority = True
            Else
                lb_DedPriority = False
            End If
        Else
            lb_DedPriority = False
        End If


        'Print Deductions On Left side
        ld_DedTotal = 0
        ld_DedYTDTotal = 0
        ld_OtherDedTotal = 0
        ld_OtherDedYTDTotal = 0
        li_LinesUsed = 2
        lb_LastPriorityDed = False
        ' ListPosition sets the print order of rows. The same command runs again later for the
        ' company-paid pass.
        ls_SQL = "SELECT Id, Abbreviation, TaxDed, Payer FROM aCoDed ORDER BY ListPosition"
        lao_Comd = New OleDb.OleDbCommand(ls_SQL, go_Company.Connection)
        lao_Dr = lao_Comd.ExecuteReader

        ' The outer loop walks aCoDed rows and the inner loop walks the YTD list, so rows follow
        ' ListPosition rather than the order of DedYTDAL.
        Do While lao_Dr.Read


            For Each lao_PyDedYTDDes In ao_Py.DedYTDAL
                ' Reset for each YTD entry so the YTD-only fallback below sees only this entry's
                ' result.
                lb_PriorityDedOccured = False
                ' The payer test uses the aCoDed row, while the count above used the YTD entry's
                ' own Payer.
                If lao_PyDedYTDDes.IdCoDed = CInt(lao_Dr("Id")) And CInt(lao_Dr("Payer")) = Support.cEnum.DedPayer.Employee Then
                    ' Once the table is full, remaining matches go to [Other]. Example: 9 lines
                    ' and 12 rows needed print 7 rows (li_LinesUsed 2 to 8) before overflowing.
                    ' When li_RowsUsed equals li_YAvailLines, this branch is skipped and every
                    ' match is printed.
                    If li_LinesUsed >= li_YAvailLines And Not li_RowsUsed = li_YAvailLines Then
                        ' Set by any overflowing match, even one with zero amounts, so the [Other]
                        ' row is then printed.
                        lb_LastPriorityDed = True
                        ' Adds every DedAL entry with this IdCoDed, unlike the print path below,
                        ' which stops at the first.
                        For Each lao_DedDes In ao_Py.DedAL
                            If lao_DedDes.IdCoDed = lao_PyDedYTDDes.IdCoDed Then
                                ld_OtherDedTotal = ld_OtherDedTotal + lao_DedDes.Amount
                                ld_DedTotal = ld_DedTotal + lao_DedDes.Amount
                            End If
                        Next
                        ld_OtherDedYTDTotal = ld_OtherDedYTDTotal + lao_PyDedYTDDes.Amount
                        ld_DedYTDTotal = ld_DedYTDTotal + lao_PyDedYTDDes.Amount
                    Else
                        ' Prints the first current entry with the same IdCoDed when either its
                        ' amount or the YTD amount is nonzero.
                        For Each lao_DedDes In ao_Py.DedAL
                            If lao_DedDes.IdCoDed = lao_PyDedYTDDes.IdCoDed AndAlso _
                                  (Not lao_PyDedYTDDes.Amount = 0 Or Not lao_DedDes.Amount = 0) Then
                                li_LinesUsed = li_LinesUsed + 1
                                lb_PriorityDedOccured = True

                                lf_Y += lao_Font.GetHeight(PArgs.Graphics)
                                ls_Data = lao_Dr("Abbreviation")
                                PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
                                     li_X(0), lf_Y)

                                ls_Data = Format(lao_DedDes.Amount, "0.00")
                                lf_X = li_X(1) - PArgs.Graphics.MeasureString(ls_Data, lao_Font).Width
                                PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
                                     lf_X, lf_Y)
                                ld_DedTotal = ld_DedTotal + lao_DedDes.Amount

                                ls_Data = Format(lao_PyDedYTDDes.Amount, "0.00")
                                lf_X = li_X(2) - PArgs.Graphics.MeasureString(ls_Data, lao_Font).Width
                                PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
                                     lf_X, lf_Y)
                                ld_DedYTDTotal = ld_DedYTDTotal + lao_PyDedYTDDes.Amount

                                ' Only one current entry is printed per YTD entry.
                                Exit For
                            End If
                        Next
                        ' With no usable current entry, a nonzero YTD amount is still printed. The
                        ' Amount column stays blank and ld_DedTotal is unchanged.
                        If lb_PriorityDedOccured = False Then
                            If Not lao_PyDedYTDDes.Amount = 0 Then
                                li_LinesUsed = li_LinesUsed + 1
                                lb_PriorityDedOccured = True
                                lf_Y += lao_Font.GetHeight(PArgs.Graphics)
                                ls_Data = lao_Dr("Abbreviation")
                                PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
                                     li_X(0), lf_Y)

                                ls_Data = Format(lao_PyDedYTDDes.Amount, "0.00")
                                lf_X = li_X(2) - PArgs.Graphics.MeasureString(ls_Data, lao_Font).Width
                                PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
                                     lf_X, lf_Y)
                                ld_DedYTDTotal = ld_DedYTDTotal + lao_PyDedYTDDes.Amount
                            End If
                        End If
                    End If
                End If
            Next
        Loop
        ' Closed before the command is executed again for the company-paid pass, since the same
        ' connection is reused.
        lao_Dr.Close()

        'Print OtherRow if necessary
        If lb_LastPriorityDed Then
            ' One line below the last printed row; it shows the summed current and YTD amounts of
            ' every overflowed entry.
            lf_Y += lao_Font.GetHeight(PArgs.Graphics)
            ls_Data = "[Other]"
            PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
             li_X(0), lf_Y)

            ls_Data = Format(ld_OtherDedTotal, "0.00")
            lf_X = li_X(1) - PArgs.Graphics.MeasureString(ls_Data, lao_Font).Width
            PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
                 lf_X, lf_Y)

            ls_Data = Format(ld_OtherDedYTDTotal, "0.00")
            lf_X = li_X(2) - PArgs.Graphics.MeasureString(ls_Data, lao_Font).Width
            PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
                 lf_X, lf_Y)

        End If

        'Print Totals
        lf_Y = lf_Y + lao_Font.GetHeight(PArgs.Graphics)
        ' Totals cover the printed employee rows plus [Other]. Company-paid rows drawn below are
        ' not included. The label is indented 10 units.
        ls_Data = "Totals:"
        PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
             li_X(0) + 10, lf_Y)

        ls_Data = Format(ld_DedTotal, "0.00")
        lf_X = li_X(1) - PArgs.Graphics.MeasureString(ls_Data, lao_Font).Width
        PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
             lf_X, lf_Y)

        ls_Data = Format(ld_DedYTDTotal, "0.00")
        lf_X = li_X(2) - PArgs.Graphics.MeasureString(ls_Data, lao_Font).Width
        PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
             lf_X, lf_Y)

        'Print Co Deds and Total 
        If lb_DedPriority Then
            ' Runs the same aCoDed query again, so company rows also follow ListPosition. The fit
            ' check before the loop already made sure they have room.
            lao_Dr = lao_Comd.ExecuteReader

            Do While lao_Dr.Read


                For Each lao_PyDedYTDDes In ao_Py.DedYTDAL
                    ' This pass filters on the YTD entry's own TaxDed and Payer, not on the aCoDed
                    ' row.
                    If lao_PyDedYTDDes.IdCoDed = CInt(lao_Dr("Id")) And _
                            lao_PyDedYTDDes.TaxDed = RenbeTix.Support.cEnum.TaxDed.Deduction And _
                            lao_PyDedYTDDes.Payer = Support.cEnum.DedPayer.Company Then
                        ' A company row prints only with a matching current entry; unlike the
                        ' employee pass, there is no YTD-only fallback.
                        For Each lao_DedDes In ao_Py.DedAL
                            If lao_DedDes.IdCoDed = lao_PyDedYTDDes.IdCoDed AndAlso _
                                (Not lao_PyDedYTDDes.Amount = 0 Or Not lao_DedDes.Amount = 0) Then
                                lf_Y += lao_Font.GetHeight(PArgs.Graphics)
                                ls_Data = lao_Dr("Abbreviation")
                                PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
                                     li_X(0), lf_Y)

                                ls_Data = Format(lao_DedDes.Amount, "0.00")
                                lf_X = li_X(1) - PArgs.Graphics.MeasureString(ls_Data, lao_Font).Width
                                PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
                                     lf_X, lf_Y)

                                ls_Data = Format(lao_PyDedYTDDes.Amount, "0.00")
                                lf_X = li_X(2) - PArgs.Graphics.MeasureString(ls_Data, lao_Font).Width
                                PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
                                     lf_X, lf_Y)

                                Exit For
                            End If
                        Next

                    End If
                Next
            Loop
            lao_Dr.Close()
        End If
        ' Releases the GDI objects created at the start.
        lo_Brush.Dispose()
        lao_Pen.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the same column frame and summary block as PrintDedSection, using fixed sample values
    ''' and no ao_Py or database, with placeholder text where the deduction table would go.
    ''' </summary>
    Private Shared Sub PrintDedTest(ByVal ar_X As Single, _
           ByVal ar_Y As Single, _
           ByVal ar_Width As Single, _
           ByVal ar_Height As Single, _
           ByVal PArgs As PrintPageEventArgs)

        Dim li_X() As Integer
        Dim lao_Font As Drawing.Font
        Dim lo_Brush As Brush
        Dim ls_Data As String
        Dim lf_Y As Single
        Dim lf_X As Single

        ReDim li_X(2)

        'Set font for printing
        lao_Font = go_RpController.CkAct.PrintSetup.Font
        lo_Brush = New SolidBrush(Color.Black)

        'Calculate FRont of Check X Values
        li_X(0) = CInt(ar_X) - CInt(ar_Width)
        li_X(1) = CInt(ar_X) - CInt(ar_Width * 0.3)
        li_X(2) = CInt(ar_X)

        'Print Net Pay Table
        lf_Y = (ar_Y + ar_Height) - lao_Font.GetHeight(PArgs.Graphics)
        ls_Data = "This Check:"
        PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
             li_X(0), lf_Y)

        ' A fixed sample amount stands in for the net-pay figure.
        ls_Data = Format(123.45, "0.00")
        lf_X = li_X(2) - PArgs.Graphics.MeasureString(ls_Data, lao_Font).Width
        PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
             lf_X, lf_Y)

        If go_Company.GetSetting("Check Options", "Payroll Include Ending", "0") Then
            lf_Y -= lao_Font.GetHeight(PArgs.Graphics)
            ls_Data = "Period Ending:"
            PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
                 li_X(0), lf_Y)

            ' The current date fills both period lines so the company date format can be seen.
            ls_Data = Format(Today, go_Company.DateFormat)
            lf_X = li_X(2) - PArgs.Graphics.MeasureString(ls_Data, lao_Font).Width
            PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
                 lf_X, lf_Y)
        End If

        If go_Company.GetSetting("Check Options", "Payroll Include Beginning", "0") Then
            lf_Y -= lao_Font.GetHeight(PArgs.Graphics)
            ls_Data = "Period Beginning:"
            PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
                 li_X(0), lf_Y)

            ls_Data = Format(Today, go_Company.DateFormat)
            lf_X = li_X(2) - PArgs.Graphics.MeasureString(ls_Data, lao_Font).Width
            PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
                 lf_X, lf_Y)
        End If

        'Draw Deductions Table On Left side
        lf_Y = ar_Y
        ' Two placeholder lines mark where the deduction table prints.
        ls_Data = ("Tax/Deduction Data Will")
        PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
             li_X(0), lf_Y)
        lf_Y += lao_Font.GetHeight(PArgs.Graphics)
        ls_Data = ("Be Printed Here")
        PArgs.Graphics.DrawString(ls_Data, lao_Font, lo_Brush, _
             li_X(0), lf_Y)
        ' Only a brush was created here, so no pen needs disposing.
        lo_Brush.Dispose()
    End Sub
#End Region

End Class
