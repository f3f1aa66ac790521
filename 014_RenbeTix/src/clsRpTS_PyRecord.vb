' Draws the printed pages of one pay record in five sections: record summary, incomes, leave,
' taxes and deductions, and direct deposit payments. Generate stores the record in a shared field,
' and PrintPage takes the PrintPageEventArgs of each page and draws the next part of it. Progress
' carries between calls in the shared report controller. PrintFamilyA holds the current section (0
' to 4, then 5 once direct deposits finish), and PrintIndexA counts the items of that section
' already printed. A section skips the items already counted and draws until it passes its own
' bottom margin. It then sets HasMorePages and leaves the section open for the next call, so
' Generate must run before the first page.
#Region "Imports"

Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Check
Imports RenbeTix.Common

#End Region '###############################################################

''' <summary>
''' Has no instance members; all state is the shared record plus the controller's counters, so only
''' one pay record can be printed at a time.
''' </summary>
Public Class clsRpTS_PyRecord
#Region " Class Data "
    ''' <summary>
    ''' Read by every section of PrintPage; because it is shared, a later Generate call replaces the
    ''' record for any print job still drawing pages.
    ''' </summary>
    Private Shared mo_Py As clsPy
#End Region

    ''' <summary>
    ''' Only stores the record; it neither draws nor resets the controller's page or section
    ''' counters.
    ''' </summary>
    Friend Shared Sub Generate(ByVal ao_Py As clsPy)
        mo_Py = ao_Py
    End Sub


    ''' <summary>
    ''' Draws one page and reports through PArgs.HasMorePages whether another call is needed; it
    ''' returns False only after the direct deposit section has completed and PrintFamilyA has moved
    ''' past 4.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
        Dim LineOffset As Single
        Dim Index As Integer
        ' Reused by every section as its section-finished flag: set True before the loop, cleared
        ' when a page break interrupts the loop, and while still True it moves PrintFamilyA on to
        ' the next section.
        Dim IsTaxDedReady As Boolean
        ' One-based position of the current item in the section's list; an item whose position is
        ' not above PrintIndexA was drawn on an earlier page and is skipped.
        Dim ItemCount As Integer
        ' Integer, so the Single font heights are rounded when assigned; all row steps use these
        ' rounded values except the LineOffset taken after the record block.
        Dim BodyHeight As Integer
        Dim HeadingHeight As Integer
        Dim YPosition As Single
        Dim PPosition As Single
        Dim Line As String
        Dim BodyFont As Font
        Dim HeadingFont As Font
        ' Created per page and disposed at the end of this method; the fonts come from the
        ' controller and are not disposed here.
        Dim BodyBrush As New SolidBrush(Color.Black)
        ' Seven lines of flag text from clsRpSupport.FlagString, drawn down the X(10) column
        ' beside each income and each deduction item.
        Dim FlagString() As String

        Dim DDLine As clsPyDD
        Dim DedLine As clsPyDed
        Dim IncLine As clsPyInc
        Dim LvLine As clsPyLv


        HeadingFont = go_RpController.HeadingFont
        BodyFont = go_RpController.BodyFont
        HeadingHeight = HeadingFont.GetHeight(PArgs.Graphics())
        BodyHeight = BodyFont.GetHeight(PArgs.Graphics())

        '-- Set the Columns (Horizontal)
        Dim PixelRatio As Single = go_RpController.PageWidth / 750
        ' Column offsets are laid out for a 750-unit page width; narrower pages shrink them in
        ' proportion, but the ratio is capped at 1 so wider pages keep the 750 layout. For
        ' PageWidth 600 the ratio is 0.8 and X(1) sits 112 right of PageLeft.
        If PixelRatio > 1 Then
            PixelRatio = 1
        End If

        ' Fifteen positions: 0 to 3 for the record block's label and value pairs, 4 to 7 for
        ' indented item fields and leave details, 8 and 9 for the deduction right column, 10 for
        ' flags, 11 to 14 for direct deposit fields.
        Dim X As Single() = New Single(14) {}
        X(0) = go_RpController.PageLeft
        X(1) = X(0) + (140 * PixelRatio)
        X(2) = X(1) + (220 * PixelRatio)
        X(3) = X(2) + (140 * PixelRatio)
        X(4) = X(0) + (20 * PixelRatio)
        X(5) = X(4) + (100 * PixelRatio)
        X(6) = X(5) + (150 * PixelRatio)
        X(7) = X(6) + (100 * PixelRatio)
        ' Starts 100 units past X(5), so at ratio 1 the deduction labels are 220 and the values
        ' 320 from PageLeft, both left of the flag column at 400.
        X(8) = X(5) + (100 * PixelRatio)
        X(9) = X(8) + (100 * PixelRatio)
        ' The flag column is a fixed 400 scaled units from PageLeft, not chained to any other
        ' column.
        X(10) = X(0) + (400 * PixelRatio)
        X(11) = X(0) + (20 * PixelRatio)
        X(12) = X(11) + (100 * PixelRatio)
        X(13) = X(12) + (250 * PixelRatio)
        X(14) = X(13) + (100 * PixelRatio)

        '=====================================================================

        go_RpController.PageNumber = go_RpController.PageNumber + 1
        ' When MeasurePages is set, each drawn page also raises TotalPages and stores the
        ' controller's PrintIndex under that new page count through the controller's default
        ' indexed property.
        If go_RpController.MeasurePages Then
            go_RpController.TotalPages = go_RpController.TotalPages + 1
            go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
        End If
        ' Heading returns the Y just below the page heading; PPosition, one heading line lower, is
        ' where both columns of the record block begin.
        YPosition = clsRpSupport.Heading(PArgs, go_RpController, _
                        go_Company.Name, go_RpController.Title, "")
        PPosition = YPosition + HeadingHeight
        ' Cleared up front; only a section that breaks, or the taxes space check, sets it again,
        ' so a page that finishes every remaining section ends the print job.
        PArgs.HasMorePages = False

        '-- Person
        If go_RpController.PrintFamilyA = 0 Then
            ' The record block prints only when PrintFamilyA is 0 on entry, so it appears on the
            ' first page alone; both progress counters must start at 0 for a complete report.
            YPosition = PPosition
            Line = "Record"
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(0), YPosition)
            Line = CStr(mo_Py.Id) & " " & cGenB.StatusAsString(mo_Py.Status)
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(1), YPosition)
            '----------------------------------------------------------------
            YPosition += BodyHeight
            Line = "Employee:"
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(0), YPosition)
            Line = CStr(mo_Py.IdEm) & " " & _
                   clsEm.GetName(mo_Py.IdEm, cEnum.FormatName.eFirstLastM)
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(1), YPosition)
            '----------------------------------------------------------------
            YPosition += BodyHeight
            Line = "Department:"
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(0), YPosition)
            Line = CStr(mo_Py.IdDp) & " " & clsCoJob.GetTitle(mo_Py.IdDp, cEnum.JobType.eDepartment)
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(1), YPosition)
            '----------------------------------------------------------------
            YPosition += BodyHeight
            Line = "Checking Account:"
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(0), YPosition)
            ' The account title is read through the company connection, while the user record
            ' below is read through the program connection.
            Line = CStr(mo_Py.IdCkAct) & " " & cCkAct.GetTitle(go_Company.Connection, mo_Py.IdCkAct)
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(1), YPosition)
            '----------------------------------------------------------------
            YPosition += BodyHeight
            Line = "Pay by Job:"
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(0), YPosition)
            If mo_Py.PayByJob Then
                Line = "Yes"
            Else
                Line = "No"
            End If
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(1), YPosition)
            '----------------------------------------------------------------
            YPosition += BodyHeight
            Line = "Pay Date:"
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(0), YPosition)
            ' Pay, begin and end dates all use the company's date format string.
            Line = Format(mo_Py.PayDate, go_Company.DateFormat)
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(1), YPosition)
            '----------------------------------------------------------------
            YPosition += BodyHeight
            Line = "Begin Date:"
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(0), YPosition)
            Line = Format(mo_Py.BeginDate, go_Company.DateFormat)
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(1), YPosition)
            '----------------------------------------------------------------
            YPosition += BodyHeight
            Line = "End Date:"
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(0), YPosition)
            Line = Format(mo_Py.EndDate, go_Company.DateFormat)
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(1), YPosition)
            '----------------------------------------------------------------
            Dim o_User As New cUser(mo_Py.IdUser, go_Program.Connection)
            YPosition += BodyHeight
            Line = "User:"
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(0), YPosition)
            If o_User.Status = cEnum.Status.eIsBlue Then
                Line = CStr(mo_Py.IdUser)
            Else
                Line = o_User.Name.FormattedAs(cEnum.FormatName.eName)
            End If
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(1), YPosition)

            '------------------------------------------------------------------
            LineOffset = YPosition + (BodyFont.GetHeight(PArgs.Graphics) * 2)
            '------------------------------------------------------------------

            '-- Check Number
            YPosition = PPosition
            ' The right column restarts at PPosition so its nine rows sit beside the nine left
            ' rows; LineOffset, taken just before, is the last left row plus two unrounded body
            ' heights.
            Line = "Check Number"
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(2), YPosition)
            ' A negative check number is printed as None instead of a number.
            If mo_Py.CheckNumber < 0 Then
                Line = "None"
            Else
                Line = CStr(mo_Py.CheckNumber)
            End If
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(3), YPosition)

            '----------------------------------------------------------------
            YPosition += BodyHeight
            Line = "Check Printed:"
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(2), YPosition)
            ' Printed, direct deposit processed and exported states are bits of Switches tested
            ' with cGen.BitCheck, while Cleared is read from its own property.
            If cGen.BitCheck(mo_Py.Switches, cEnum.PySw.CheckPrinted) Then
                Line = "Yes"
            Else
                Line = "No"
            End If
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(3), YPosition)

            '----------------------------------------------------------------
            YPosition += BodyHeight
            Line = "Check Cleared:"
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(2), YPosition)
            If mo_Py.Cleared Then
                Line = "Yes"
            Else
                Line = "No"
            End If
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(3), YPosition)

            '----------------------------------------------------------------
            YPosition += BodyHeight
            Line = "Drct Dpst Prcssed:"
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(2), YPosition)
            If cGen.BitCheck(mo_Py.Switches, cEnum.PySw.DDProcessed) Then
                Line = "Yes"
            Else
                Line = "No"
            End If
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(3), YPosition)

            '----------------------------------------------------------------
            YPosition += BodyHeight
            Line = "Exported:"
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(2), YPosition)
            If cGen.BitCheck(mo_Py.Switches, cEnum.PySw.Exported) Then
                Line = "Yes"
            Else
                Line = "No"
            End If
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(3), YPosition)

            '----------------------------------------------------------------
            YPosition += BodyHeight
            Line = "Gross Pay:"
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(2), YPosition)
            ' Gross, net and weeks use a fixed two-decimal format.
            Line = Format(mo_Py.GrossPay, "0.00")
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(3), YPosition)

            '----------------------------------------------------------------
            YPosition += BodyHeight
            Line = "Net Pay:"
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(2), YPosition)
            Line = Format(mo_Py.NetPay, "0.00")
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(3), YPosition)

            '----------------------------------------------------------------
            YPosition += BodyHeight
            Line = "Frequency:"
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(2), YPosition)
            Line = cGenB.FrequencyAsString(mo_Py.Frequency)
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(3), YPosition)

            '----------------------------------------------------------------
            YPosition += BodyHeight
            Line = "Weeks:"
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(2), YPosition)
            Line = Format(mo_Py.Weeks, "0.00")
            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(3), YPosition)


            ' Both columns have equal height, so resuming at LineOffset leaves two blank rows
            ' under either before the incomes heading.
            YPosition = LineOffset

            ' Moving past 0 here means the record block is never drawn again on later pages.
            go_RpController.PrintFamilyA = go_RpController.PrintFamilyA + 1
        End If

        '-- Incomes
        If go_RpController.PrintFamilyA = 1 Then
            ' The heading is drawn on every page that works on this section; on a continuation
            ' page it sits directly under the page heading because the record block was skipped.
            PArgs.Graphics.DrawString("-- Incomes --", HeadingFont, BodyBrush, X(0), YPosition)
            YPosition += HeadingHeight
            ItemCount = 0
            IsTaxDedReady = True
            For Each IncLine In mo_Py.IncAL
                ItemCount += 1
                ' With PrintIndexA at 3, items 1 to 3 are passed over and drawing resumes at item
                ' 4.
                If go_RpController.PrintIndexA >= ItemCount Then Continue For
                ' One blank row before each item separates it from the previous one.
                YPosition += BodyHeight
                LineOffset = YPosition

                Line = CStr(IncLine.IdCoInc)
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(0), YPosition)
                Line = IncLine.Title
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(4), YPosition)
                '----------------------------------------------------------------
                YPosition += BodyHeight
                Line = "Calculation:"
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(4), YPosition)
                Line = cGenB.IncCalculationAsString(IncLine.Calculation)
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(5), YPosition)
                '----------------------------------------------------------------
                YPosition += BodyHeight
                Line = "Non-Monetary:"
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(4), YPosition)
                If IncLine.NonMonetary Then
                    Line = "Yes"
                Else
                    Line = "No"
                End If
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(5), YPosition)
                '----------------------------------------------------------------
                YPosition += BodyHeight
                Line = "Hours:"
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(4), YPosition)
                ' Hours and rate show at least two and up to six decimals; basis and amount are
                ' fixed at two.
                Line = Format(IncLine.Hours, "0.00####")
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(5), YPosition)
                '----------------------------------------------------------------
                YPosition += BodyHeight
                Line = "Rate:"
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(4), YPosition)
                Line = Format(IncLine.Rate, "0.00####")
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(5), YPosition)
                '----------------------------------------------------------------
                YPosition += BodyHeight
                Line = "Basis:"
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(4), YPosition)
                Line = Format(IncLine.Basis, "0.00")
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(5), YPosition)
                '----------------------------------------------------------------
                YPosition += BodyHeight
                Line = "Amount:"
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(4), YPosition)
                Line = Format(IncLine.Amount, "0.00")
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(5), YPosition)

                '-- for the Right side
                '----------------------------------------------------------------
                YPosition = LineOffset
                ' Flags start on the item's first row and run seven rows, matching the seven left
                ' rows (id and title plus six fields), so the item ends at LineOffset plus seven
                ' rows.
                FlagString = clsRpSupport.FlagString(IncLine.Flags)
                For Index = 0 To 6
                    PArgs.Graphics.DrawString(FlagString(Index), BodyFont, BodyBrush, X(10), YPosition)
                    YPosition += BodyHeight
                Next Index

                ' Counted before the space test, so the item just drawn is not repeated on the
                ' next page.
                go_RpController.PrintIndexA = go_RpController.PrintIndexA + 1
                ' With PageBottom 1000, any item ending below Y 880 ends the page.
                If YPosition > (go_RpController.PageBottom - 120) Then
                    PArgs.HasMorePages = True
                    IsTaxDedReady = False
                    Exit For
                End If
            Next
            ' Only a loop that ran out of items advances to leave, and PrintIndexA is reset so the
            ' next section counts from its first item; an empty income list advances at once after
            ' drawing only its heading.
            If IsTaxDedReady Then
                go_RpController.PrintFamilyA = go_RpController.PrintFamilyA + 1
                go_RpController.PrintIndexA = 0
            End If
        End If

        '-- Leaves
        If go_RpController.PrintFamilyA = 2 Then
            ' Unlike incomes, the leave section is omitted, heading included, when there are no
            ' leave lines; a heading-height gap comes before its heading.
            If mo_Py.LvAL.Count > 0 Then
                YPosition += HeadingHeight
                PArgs.Graphics.DrawString("-- Leave --", HeadingFont, BodyBrush, X(0), YPosition)
                YPosition += HeadingHeight
                ItemCount = 0
                IsTaxDedReady = True
                Dim l_S As String
                For Each LvLine In mo_Py.LvAL
                    ItemCount += 1
                    If go_RpController.PrintIndexA >= ItemCount Then Continue For
                    YPosition += BodyHeight

                    Line = CStr(LvLine.IdCoLv)
                    PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(0), YPosition)
                    Line = LvLine.Title
                    ' Earn or use decides the title suffix, which calculation enum the Calculation
                    ' value is cast to for its text, and which fields fill the right column.
                    If LvLine.UseEarn = cEnum.LvUseEarn.eEarn Then
                        Line = Line & " Earned"
                    Else
                        Line = Line & " Used"
                    End If
                    PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(4), YPosition)

                    '------------------------------------------------------------------
                    YPosition += BodyHeight
                    ' LineOffset marks the calculation row, so the right column starts one row
                    ' below the title rather than beside it.
                    LineOffset = YPosition
                    '------------------------------------------------------------------

                    Line = "Calculation:"
                    PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(4), YPosition)

                    If LvLine.UseEarn = cEnum.LvUseEarn.eEarn Then
                        '-- Earn
                        l_S = cGenB.LvEarnCalculationAsString(CType(LvLine.Calculation, LvEarnCalculation))
                    Else
                        '-- Use
                        l_S = cGenB.LvUseCalculationAsString(CType(LvLine.Calculation, LvUseCalculation))
                    End If
                    PArgs.Graphics.DrawString(l_S, BodyFont, BodyBrush, X(5), YPosition)

                    '----------------------------------------------------------------
                    YPosition += BodyHeight
                    Line = "Amount:"
                    PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(4), YPosition)
                    Line = Format(LvLine.Amount, "0.00####")
                    PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(5), YPosition)

                    '-- Right Side
                    '----------------------------------------------------------------
                    YPosition = LineOffset
                    ' Both right-column variants advance exactly two rows, so every leave item
                    ' ends at LineOffset plus two rows whatever its type.
                    If LvLine.UseEarn = cEnum.LvUseEarn.eEarn Then
                        Line = "Rate:"
                        PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(6), YPosition)
                        Line = Format(LvLine.Rate, "0.00####")
                        PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(7), YPosition)

                        YPosition += BodyHeight
                        '----------------------------------------------------------------
                        If LvLine.Calculation = cEnum.LvEarnCalculation.eAnnual Then
                            Line = "Flag:"
                            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(6), YPosition)
                            Line = CStr(LvLine.AnnualUpdate)
                            PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(7), YPosition)
                        End If
                        YPosition += BodyHeight

                    Else
                        '-- Use
                        Line = "Begin Date:"
                        PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(6), YPosition)
                        ' Begin and end dates equal to the fixed date literal in the comparison
                        ' are printed as No Date instead of a formatted date.
                        If LvLine.BeginDate = #1/1/1753# Then
                            Line = "No Date"
                        Else
                            Line = Format(LvLine.BeginDate, go_Company.DateFormat)
                        End If
                        PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(7), YPosition)
                        '----------------------------------------------------------------
                        YPosition += BodyHeight
                        Line = "End Date:"
                        PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(6), YPosition)
                        If LvLine.EndDate = #1/1/1753# Then
                            Line = "No Date"
                        Else
                            Line = Format(LvLine.EndDate, go_Company.DateFormat)
                        End If
                        PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(7), YPosition)
                        '----------------------------------------------------------------
                        YPosition += BodyHeight
                    End If

                    go_RpController.PrintIndexA = go_RpController.PrintIndexA + 1
                    ' Leave items are shorter, so the margin is 75 units above PageBottom rather
                    ' than the 120 used for incomes.
                    If YPosition > (go_RpController.PageBottom - 75) Then
                        PArgs.HasMorePages = True
                        IsTaxDedReady = False
                        Exit For
                    End If
                Next
            Else
                '-- There is no Leave data --
                IsTaxDedReady = True
            End If
            ' Reached with the flag True from an uninterrupted loop or from the empty-list branch,
            ' so an empty leave list moves straight on to taxes.
            If IsTaxDedReady Then
                go_RpController.PrintFamilyA = go_RpController.PrintFamilyA + 1
                go_RpController.PrintIndexA = 0
            End If
        End If

        '-- Taxes and Deductions
        ' Starts a new page when the heading and the first item would not fit below the
        ' sections already printed on this page.
        If go_RpController.PrintFamilyA = 3 AndAlso YPosition > PPosition AndAlso _
           YPosition + (2 * HeadingHeight) + (8 * BodyHeight) > go_RpController.PageBottom Then
            ' The YPosition > PPosition term keeps this from firing on a page with nothing below
            ' the page heading. Without it, a first block that never fits would request blank
            ' pages endlessly. The reserve is the gap and heading (two heading heights) plus one
            ' item's blank row and seven rows (eight body heights).
            PArgs.HasMorePages = True
        ElseIf go_RpController.PrintFamilyA = 3 Then
            ' Reached when the space test passed, or when nothing else has been drawn on this
            ' page.
            YPosition += HeadingHeight
            PArgs.Graphics.DrawString("-- Taxes and Deductions --", HeadingFont, BodyBrush, X(0), YPosition)
            YPosition += HeadingHeight
            ItemCount = 0
            IsTaxDedReady = True
            For Each DedLine In mo_Py.DedAL
                ItemCount += 1
                If go_RpController.PrintIndexA >= ItemCount Then Continue For
                YPosition += BodyHeight
                LineOffset = YPosition

                Line = CStr(DedLine.IdCoDed)
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(0), YPosition)
                Line = DedLine.Title
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(4), YPosition)
                '----------------------------------------------------------------
                YPosition += BodyHeight
                Line = "Calculation:"
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(4), YPosition)
                Line = cGenB.DedCalculationAsString(DedLine.Calculation)
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(5), YPosition)
                '----------------------------------------------------------------
                YPosition += BodyHeight
                Line = "Pot:"
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(4), YPosition)
                Line = Format(DedLine.Pot, "0.00")
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(5), YPosition)
                '----------------------------------------------------------------
                YPosition += BodyHeight
                ' Tax lines label the limit Wagebase and other lines label it Cutoff; a negative
                ' value in either case prints as None.
                If DedLine.TaxDed = cEnum.TaxDed.eTax Then
                    Line = "Wagebase:"
                Else
                    Line = "Cutoff:"
                End If
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(4), YPosition)
                If DedLine.Wagebase < 0 Then
                    Line = "None"
                Else
                    Line = Format(DedLine.Wagebase, "0.00")
                End If
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(5), YPosition)
                '----------------------------------------------------------------
                YPosition += BodyHeight
                Line = "Basis:"
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(4), YPosition)
                Line = Format(DedLine.Basis, "0.00")
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(5), YPosition)
                '----------------------------------------------------------------
                YPosition += BodyHeight
                Line = "Rate:"
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(4), YPosition)
                ' Rates smaller in magnitude than 0.000001 are written back to the item as exactly
                ' 0 before formatting, so the change stays on the deduction object after printing.
                If Math.Abs(DedLine.Rate) < 0.000001D Then
                    DedLine.Rate = 0
                End If
                Line = Format(DedLine.Rate, "0.00####")
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(5), YPosition)
                '----------------------------------------------------------------
                YPosition += BodyHeight
                Line = "Amount:"
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(4), YPosition)
                Line = Format(DedLine.Amount, "0.00")
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(5), YPosition)

                '-- Right Side
                '----------------------------------------------------------------
                YPosition = LineOffset
                ' The right column starts two rows down, so Marital through Withhold line up with
                ' Pot through Amount on the left.
                YPosition += BodyHeight * 2
                Line = "Marital:"
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(8), YPosition)
                Line = CStr(DedLine.MaritalStatus)
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(9), YPosition)
                '----------------------------------------------------------------
                YPosition += BodyHeight
                Line = "ExemptA:"
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(8), YPosition)
                Line = CStr(DedLine.ExemptionsA)
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(9), YPosition)
                '----------------------------------------------------------------
                YPosition += BodyHeight
                Line = "ExemptB:"
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(8), YPosition)
                Line = CStr(DedLine.ExemptionsB)
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(9), YPosition)
                '----------------------------------------------------------------
                YPosition += BodyHeight
                Line = "Round:"
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(8), YPosition)
                If DedLine.Round Then
                    Line = "Yes"
                Else
                    Line = "No"
                End If
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(9), YPosition)
                '----------------------------------------------------------------
                YPosition += BodyHeight
                Line = "Withhold:"
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(8), YPosition)
                If DedLine.Withhold Then
                    Line = "Yes"
                Else
                    Line = "No"
                End If
                PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(9), YPosition)
                '----------------------------------------------------------------
                YPosition = LineOffset
                ' Flags restart at LineOffset and run seven rows, matching the seven left rows, so
                ' the item ends at LineOffset plus seven rows.
                FlagString = clsRpSupport.FlagString(DedLine.Flags)
                For Index = 0 To 6
                    PArgs.Graphics.DrawString(FlagString(Index), BodyFont, BodyBrush, X(10), YPosition)
                    YPosition += BodyHeight
                Next Index
                go_RpController.PrintIndexA = go_RpController.PrintIndexA + 1
                ' This margin scales with the font: twelve body heights above PageBottom, which is
                ' 180 units for a 15-unit body height.
                If YPosition > go_RpController.PageBottom - (12 * BodyHeight) Then
                    PArgs.HasMorePages = True
                    IsTaxDedReady = False
                    Exit For
                End If
            Next DedLine
            ' ItemCount reaches the list size when every item was visited or when the break
            ' came on the last item. In both cases the section counts as done, and a further
            ' page is kept only when a break leaves direct deposit lines to print. An empty
            ' list also passes, since 0 >= 0.
            If ItemCount >= mo_Py.DedAL.Count Then
                IsTaxDedReady = True
                PArgs.HasMorePages = PArgs.HasMorePages AndAlso mo_Py.DDAL.Count > 0
            End If

            ' If the break came on the last item with deposits pending, HasMorePages stays True,
            ' so the Not HasMorePages test below holds the deposit section back for a fresh page.
            If IsTaxDedReady Then
                go_RpController.PrintFamilyA = go_RpController.PrintFamilyA + 1
                go_RpController.PrintIndexA = 0
            End If
        End If

        '-- Direct Deposit Payments
        If go_RpController.PrintFamilyA = 4 AndAlso Not PArgs.HasMorePages Then
            ' Runs only when no earlier section asked for another page; an empty list skips both
            ' heading and loop and finishes the section.
            If mo_Py.DDAL.Count > 0 Then
                YPosition += HeadingHeight
                PArgs.Graphics.DrawString("-- Direct Deposit Payments --", HeadingFont, BodyBrush, X(0), YPosition)
                YPosition += HeadingHeight
                ItemCount = 0
                IsTaxDedReady = True
                For Each DDLine In mo_Py.DDAL
                    ItemCount += 1
                    If go_RpController.PrintIndexA >= ItemCount Then Continue For
                    YPosition += BodyHeight

                    Line = "Amount:"
                    PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(11), YPosition)
                    Line = Format(DDLine.Amount, "0.00")
                    PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(12), YPosition)

                    '----------------------------------------------------------------
                    YPosition += BodyHeight
                    ' LineOffset is the routing-number row; the calculation, rate and processed
                    ' column starts there, one row below the amount.
                    LineOffset = YPosition
                    '----------------------------------------------------------------
                    Line = "Routing No."
                    PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(11), YPosition)
                    Line = DDLine.BankACH
                    PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(12), YPosition)

                    '----------------------------------------------------------------
                    YPosition += BodyHeight
                    Line = "Account:"
                    PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(11), YPosition)
                    Line = DDLine.Account
                    PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(12), YPosition)

                    '----------------------------------------------------------------
                    YPosition += BodyHeight
                    Line = "Trans Code:"
                    PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(11), YPosition)
                    Line = cGenB.DDTrasactionCodeAsString(DDLine.TransactionCode)
                    PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(12), YPosition)

                    '----------------------------------------------------------------
                    YPosition = LineOffset
                    Line = "Calculation:"
                    PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(13), YPosition)
                    ' The calculation is shown as Amount or Percent from the matching
                    ' DDCalculation case.
                    Select Case DDLine.Calculation
                        Case cEnum.DDCalculation.Amount : Line = "Amount"
                        Case cEnum.DDCalculation.Percent : Line = "Percent"
                    End Select
                    PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(14), YPosition)

                    '----------------------------------------------------------------
                    YPosition += BodyHeight
                    Line = "Rate:"
                    PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(13), YPosition)
                    ' A rate of -1 is printed as BALANCE rather than as a number.
                    If DDLine.Rate = -1 Then
                        Line = "BALANCE"
                    Else
                        Line = Format(DDLine.Rate, "0.00####")
                    End If
                    PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(14), YPosition)

                    '----------------------------------------------------------------
                    YPosition += BodyHeight
                    Line = "Processed:"
                    PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(13), YPosition)
                    If DDLine.IsProcessed Then
                        Line = "Yes"
                    Else
                        Line = "No"
                    End If
                    PArgs.Graphics.DrawString(Line, BodyFont, BodyBrush, X(14), YPosition)

                    ' A heading-height gap follows each deposit before the space test, so each
                    ' item ends at LineOffset plus two body rows and one heading height.
                    YPosition += HeadingHeight
                    go_RpController.PrintIndexA = go_RpController.PrintIndexA + 1
                    ' The margin here is five body heights above PageBottom.
                    If YPosition > go_RpController.PageBottom - (5 * BodyHeight) Then
                        PArgs.HasMorePages = True
                        IsTaxDedReady = False
                        Exit For
                    End If
                Next DDLine
            Else
                '-- There is no Direct Deposit data --
                IsTaxDedReady = True
            End If
            ' ItemCount at the list size means the last deposit was drawn, so HasMorePages is
            ' forced False even if that item triggered a break; an empty list passes too, since
            ' ItemCount is never negative.
            If ItemCount >= mo_Py.DDAL.Count Then
                IsTaxDedReady = True
                PArgs.HasMorePages = False
            End If
            ' PrintFamilyA moves to 5, which no section handles, and PrintIndexA is not reset
            ' here.
            If IsTaxDedReady Then
                go_RpController.PrintFamilyA = go_RpController.PrintFamilyA + 1
            End If
        End If

        ' Only the brush created by this method is disposed.
        BodyBrush.Dispose()
    End Sub
End Class
