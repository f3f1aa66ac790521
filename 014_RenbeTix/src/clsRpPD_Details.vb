''' <summary>
''' Builds and prints a payroll details report with one block per pay record, laid out in two
''' columns. Generate must run first: it loads a clsPy for each controller item into the shared
''' list, reads the report's display settings and resets the page number. PrintPage is then called
''' once per printed page. It resumes at the controller's shared PrintIndex and draws whole records
''' until the next one would pass the page bottom. Within a record, income, check lines and leave go
''' down the left column, and taxes and deductions go down the right, starting at the same height.
''' The Net Pay row and a separator line are placed below whichever column ends lower.
''' </summary>
Public Class clsRpPD_Details
    Private Shared mo_RpDataAL As ArrayList
    Private Shared mb_SSAN As Boolean
    Private Shared mb_EmNumber As Boolean
    Private Shared mb_Leave As Boolean
    Private Shared mb_CoPaid_Tax As Boolean
    Private Shared mb_CoPaid_Ded As Boolean
    Private Shared mb_Date As Boolean
    Private Shared mb_Check As Boolean

    Private Structure LvLine
        Public Id As Integer
        Public Title As String
        Public Use As Decimal
        Public Earn As Decimal
    End Structure

    Public Shared Sub Generate()
        ' A new list is created on each run, so records from an earlier report never carry over.
        ' PrintPage indexes this list by PrintIndex, so the order here is the print order.
        mo_RpDataAL = New ArrayList

        Dim liX As Integer = 0
        fMain.ProgressStart("Details Report", go_RpController.Items.Count)
        For Each loRpItem As cListItem In go_RpController.Items
            liX = liX + 1
            fMain.ProgressUpdate(liX, "")

            ' Each controller item's IdAux identifies the pay record to load. The progress bar
            ' counts items, so it ends when the last record has been loaded.
            Dim loPy As New clsPy(loRpItem.IdAux, False)
            mo_RpDataAL.Add(loPy)
        Next loRpItem
        fMain.ProgressEnd()

        ' Each display switch falls back to its default when the company has no saved value. SSAN,
        ' Leave and company-paid deductions default to shown. Employee number, company-paid taxes,
        ' pay date and check number default to hidden.
        mb_SSAN = CBool(go_Company.GetSetting("Report:PD_Details", "SSAN", CStr(1)))
        mb_EmNumber = CBool(go_Company.GetSetting("Report:PD_Details", "Number", CStr(0)))
        mb_Leave = CBool(go_Company.GetSetting("Report:PD_Details", "Leave", CStr(1)))
        mb_CoPaid_Tax = CBool(go_Company.GetSetting("Report:PD_Details", "Company Paid Tax", CStr(0)))
        mb_CoPaid_Ded = CBool(go_Company.GetSetting("Report:PD_Details", "Company Paid Ded", CStr(1)))
        mb_Date = CBool(go_Company.GetSetting("Report:PD_Details", "Date", CStr(0)))
        mb_Check = CBool(go_Company.GetSetting("Report:PD_Details", "Check", CStr(0)))

        ' PrintPage increments the page number before drawing each page, so starting at 0 makes
        ' the first page number 1.
        go_RpController.PageNumber = 0
    End Sub

    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        Dim loCmd As OleDb.OleDbCommand
        Dim loRd As OleDb.OleDbDataReader

        'Printing variables
        Dim lbAccess(7) As Boolean
        Dim lbFound, lbFound2 As Boolean
        Dim lcIndent As Decimal
        Dim lcIncHours, lcIncome, lcDedHours, lcIncLvMgmt As Decimal
        Dim lx, lnQ, lnR, lnT, lnU As Integer
        Dim lcNewLine, lcLineH As Integer
        Dim lrLine As LvLine
        Dim loFont, loFont2 As Font
        Dim lo_FontBrush As Brush
        Dim loPen As Pen
        Dim lsText As String
        Dim loPy As clsPy
        Dim loDed As clsPyDed
        Dim loInc As clsPyInc
        Dim loLv As clsPyLv
        Dim loLineAL As ArrayList
        Dim laBoundary(9) As Single
        Dim lcY, lcY2, lcYDetail, lcX, lcPageLeft As Single
        Dim loSizeF As SizeF

        loFont = go_RpController.HeadingFont
        loFont2 = go_RpController.BodyFont
        lo_FontBrush = New SolidBrush(Color.Black)
        loPen = New Pen(Color.Black)
        ' Both heights are stored in Integer variables, so they are rounded to whole units. Every
        ' vertical step below is a multiple of the body-font height.
        lcLineH = loFont.GetHeight(PArgs.Graphics)
        lcNewLine = loFont2.GetHeight(PArgs.Graphics)

        ' The column widths add up to 750 units at scale 1. Narrower pages shrink every column in
        ' proportion. For example, PageWidth 600 gives a scale of 0.8, and the rightmost boundary
        ' lands 600 units from PageLeft. Wider pages are capped at 1 and keep the 750-unit layout.
        Dim lcScale As Single = go_RpController.PageWidth / 750
        If lcScale > 1 Then
            lcScale = 1
        End If
        ' Boundaries 1 to 4 belong to the left column: the label start, then the right edges of
        ' hours, rate and amount. Boundaries 7 and 8 are the start and right edge of the right
        ' column. Numbers are right-aligned by subtracting their measured width from a boundary.
        laBoundary(0) = go_RpController.PageLeft
        laBoundary(1) = laBoundary(0) + 15 * lcScale
        laBoundary(2) = laBoundary(1) + 250 * lcScale
        laBoundary(3) = laBoundary(2) + 100 * lcScale
        laBoundary(4) = laBoundary(3) + 100 * lcScale
        laBoundary(7) = laBoundary(4) + 20 * lcScale
        laBoundary(8) = laBoundary(7) + 265 * lcScale

        '*****************************
        '*****************************
        '******  Start printing  *****
        '*****************************
        '*****************************

        '*** Heading
        If go_RpController.PrintIndex <= mo_RpDataAL.Count - 1 Then
            ' The page heading is drawn only while records remain. When the controller is only
            ' measuring pages, the page count grows and the controller stores the PrintIndex each
            ' page starts at, under that page number.
            go_RpController.PageNumber += 1
            If go_RpController.MeasurePages Then
                go_RpController.TotalPages += 1
                go_RpController( _
                go_RpController.TotalPages) _
                = go_RpController.PrintIndex
            End If

            lcY = clsRpSupport.Heading(PArgs, go_RpController, _
            go_Company.Name, go_RpController.Title, go_RpController.DateString)
            lcY += 10 'Double line spacing
        End If
        ' Defaults to ending the print job. It is set to True only when the loop below stops
        ' because a record does not fit.
        PArgs.HasMorePages = False

        Do While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
            ' Works out how many body rows this record needs, so the record is never split across
            ' pages. lnQ estimates the left column and lnR the right. lnT collects a bitmask of
            ' hour-based income kinds: 1 for rate, salary or gross-up, 2 for fixed hours, and 4
            ' for leave management.
            loPy = mo_RpDataAL(go_RpController.PrintIndex)

            'Calc Inc Lines
            lbFound = False
            lnQ = 3
            lnT = 0
            For Each loInc In loPy.IncAL
                Select Case loInc.Calculation
                    Case Support.cEnum.IncCalculation.Rate, _
                        Support.cEnum.IncCalculation.Salary, _
                        Support.cEnum.IncCalculation.GrossUp
                        lnT = lnT Or 1
                    Case Support.cEnum.IncCalculation.FixedHr
                        lnT = lnT Or 2
                    Case Support.cEnum.IncCalculation.LvMgmt
                        lnT = lnT Or 4
                End Select
                ' Income items with ReportCode bit 2 set are check lines. They are printed in a
                ' separate block, which needs one extra blank row.
                If (loInc.ReportCode And 2) = 2 Then lbFound = True
                lnQ = lnQ + 1
            Next loInc
            If lbFound Then lnQ += 1
            ' Reserves one row per distinct leave type plus the blank row and the heading.
            If mb_Leave And loPy.LvAL.Count > 0 Then lnQ += LeaveTypeCount(loPy) + 2

            'Calc Ded lines
            lnR = 3
            lnU = 0
            ' lnU counts the company-paid rows that the current settings will show.
            For Each loDed In loPy.DedAL
                If loDed.Payer = Support.cEnum.DedPayer.Employee Then lnR = lnR + 1
                If mb_CoPaid_Tax AndAlso _
                (loDed.Payer = Support.cEnum.DedPayer.Company And _
                loDed.TaxDed = Support.cEnum.TaxDed.Tax) Then
                    lnR = lnR + 1
                    lnU = lnU + 1
                End If
                If mb_CoPaid_Ded AndAlso _
                (loDed.Payer = Support.cEnum.DedPayer.Company And _
                loDed.TaxDed = Support.cEnum.TaxDed.Ded) Then
                    lnR = lnR + 1
                    lnU = lnU + 1
                End If
            Next loDed
            ' Adds one row for the blank line before the company-paid block, and one more for its
            ' Total row when more than one item is shown. The final two rows cover the gap before
            ' Net Pay. Example: 3 employee deductions and 2 company taxes shown gives 3+3+2, then
            ' +1, +1 and +2, which is 12.
            If lnU > 0 Then lnR = lnR + 1
            If lnU > 1 Then lnR = lnR + 1
            lnR = lnR + 2

            ' The two columns print side by side, so the record's height is the larger of the two
            ' estimates.
            If lnR > lnQ Then lnQ = lnR

            ' If the record would cross PageBottom, nothing of it is drawn on this page.
            ' PrintIndex is left unchanged, so the next page call starts with this record. Outside
            ' measuring mode, printing stops once the page number reaches ToPage.
            If lcY + lnQ * lcNewLine > go_RpController.PageBottom Then
                If go_RpController.MeasurePages Then
                    PArgs.HasMorePages = True
                Else
                    If go_RpController.PageNumber >= go_RpController.ToPage Then
                        PArgs.HasMorePages = False
                    Else
                        PArgs.HasMorePages = True
                    End If
                End If
                Exit Do
            End If

            lsText = "SELECT Prefix, FirstName, MiddleName, LastName, Suffix, SSAN, EmNumber, Groups "
            lsText = lsText & "FROM aEm WHERE Id = ?"
            loCmd = New OleDb.OleDbCommand(lsText, go_Company.Connection)
            ' OleDb binds parameters by position, so this single value fills the one "?" in the
            ' query.
            loCmd.Parameters.AddWithValue("@Id", loPy.IdEm)
            loRd = loCmd.ExecuteReader
            loRd.Read()

            '** EMPLOYEE LINE
            lsText = Support.cGen.FormatName(go_Company.NameFormat, CStr(loRd("FirstName")), CStr(loRd("MiddleName")), CStr(loRd("LastName")), CStr(loRd("Prefix")), CStr(loRd("Suffix")))
            PArgs.Graphics.DrawString(lsText, loFont, lo_FontBrush, laBoundary(0), lcY)

            '** Check for permissions
            lsText = CStr(loRd("Groups"))
            ' Bits 0 to 7 of the employee's Groups value become the group flags checked against
            ' the current user's permissions. Without ReadPayroll, the record shows only the name
            ' and "No Permission", and all pay figures are skipped.
            For lx = 0 To 7
                lbAccess(lx) = Support.cGen.BitCheck(lsText, lx)
            Next lx
            If Not clsCMain.IsPermissionGranted(go_Permissions, lbAccess, Support.cEnumB.UserPermission.ReadPayroll) Then
                lcY += lcNewLine
                PArgs.Graphics.DrawString("No Permission", loFont2, lo_FontBrush, laBoundary(1), lcY)
                lcY += lcNewLine
                loRd.Close()
            Else
                ' SSAN and employee number are right-aligned at the rate and amount edges on the
                ' name row. The pay date starts the right column, and the check text is
                ' right-aligned at its edge. A check number of -1 prints as "None".
                If mb_SSAN Then
                    lsText = CStr(loRd("SSAN"))
                    lcX = laBoundary(3)
                    loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                    lcPageLeft = lcX - loSizeF.Width
                    PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)
                End If
                If mb_EmNumber Then
                    lsText = CStr(loRd("EmNumber"))
                    lcX = laBoundary(4)
                    loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                    lcPageLeft = lcX - loSizeF.Width
                    PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)
                End If
                If mb_Date Then
                    lsText = Format(loPy.PayDate, go_Company.DateFormat)
                    PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, laBoundary(7), lcY)
                End If
                If mb_Check Then
                    lsText = "Check: "
                    If loPy.CheckNumber = -1 Then
                        lsText = lsText & "None"
                    Else
                        lsText = lsText + CStr(loPy.CheckNumber)
                    End If
                    lcX = laBoundary(8)
                    loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                    lcPageLeft = lcX - loSizeF.Width
                    PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)
                End If
                loRd.Close()

                lcY += lcNewLine
                ' Remembers the row under the name, so the right column can start at the same
                ' height after the left column is drawn.
                lcY2 = lcY

                'Print Headings
                If loPy.IncAL.Count > 0 Then
                    PArgs.Graphics.DrawString("Income", loFont2, lo_FontBrush, laBoundary(1), lcY)

                    ' The hours and rate headings appear only if some income kind reports hours.
                    ' Support.cGen.HoursAsString builds the hours heading from the lnT bitmask.
                    If lnT > 0 Then
                        lsText = Support.cGen.HoursAsString(lnT)
                        lcX = laBoundary(2)
                        loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                        lcPageLeft = lcX - loSizeF.Width
                        PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)

                        lsText = "Rate"
                        lcX = laBoundary(3)
                        loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                        lcPageLeft = lcX - loSizeF.Width
                        PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)
                    End If

                    lsText = "Amount"
                    lcX = laBoundary(4)
                    loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                    lcPageLeft = lcX - loSizeF.Width
                    PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)

                    '*** Income lines
                    lcIncome = 0D
                    ' Running totals for the income Total row. Hours are summed separately for
                    ' rate and gross-up, fixed-hour and leave-management items. Salary items show
                    ' hours but add none.
                    lcIncHours = 0D
                    lcDedHours = 0D
                    lcIncLvMgmt = 0D
                    For Each loInc In loPy.IncAL
                        ' Items with zero amount and zero hours are not printed. Check lines are
                        ' skipped here, so they stay out of this Total.
                        If loInc.Amount <> 0 Or loInc.Hours <> 0 Then
                            If (loInc.ReportCode And 2) <> 2 Then
                                lcY += lcNewLine
                                PArgs.Graphics.DrawString(loInc.Title, loFont2, lo_FontBrush, laBoundary(1), lcY)

                                ' Magnitudes below 0.000001 are written back as exact zero on the
                                ' income object itself, so they print as zero.
                                If Math.Abs(loInc.Hours) < 0.000001D Then loInc.Hours = 0D
                                If Math.Abs(loInc.Rate) < 0.000001D Then loInc.Rate = 0D

                                ' Here lbFound means whether to fill the hours and rate columns.
                                ' Kinds not listed show only their amount.
                                Select Case loInc.Calculation
                                    Case Support.cEnum.IncCalculation.Rate, Support.cEnum.IncCalculation.GrossUp
                                        lcIncHours += loInc.Hours
                                        lbFound = True
                                    Case Support.cEnum.IncCalculation.Salary
                                        lbFound = True
                                    Case Support.cEnum.IncCalculation.FixedHr
                                        lcDedHours += loInc.Hours
                                        lbFound = True
                                    Case Support.cEnum.IncCalculation.LvMgmt
                                        lcIncLvMgmt += loInc.Hours
                                        lbFound = True
                                    Case Else
                                        lbFound = False
                                End Select

                                If lbFound Then
                                    lsText = Format(loInc.Hours, "0.00####")
                                    lcX = laBoundary(2)
                                    loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                                    lcPageLeft = lcX - loSizeF.Width
                                    PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)

                                    ' A rate of -9999 prints as the text "Job Rates" instead of a
                                    ' number.
                                    If loInc.Rate = -9999D Then
                                        lsText = "Job Rates"
                                    Else
                                        lsText = Format(loInc.Rate, "0.00####")
                                    End If
                                    lcX = laBoundary(3)
                                    loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                                    lcPageLeft = lcX - loSizeF.Width
                                    PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)
                                End If

                                lsText = Format(loInc.Amount, "0.00")
                                lcX = laBoundary(4)
                                loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                                lcPageLeft = lcX - loSizeF.Width
                                PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)

                                lcIncome += loInc.Amount
                            End If
                        End If
                    Next loInc
                    ' The Total label is indented 20 units past the income labels. That offset is
                    ' not scaled.
                    lcY += lcNewLine
                    PArgs.Graphics.DrawString("Total", loFont2, lo_FontBrush, laBoundary(1) + 20, lcY)

                    'Data
                    Select Case lnT
                        ' Hour sums joined by "/". Example: lnT 3 with 40 rate hours and 8
                        ' fixed hours prints "40.00/8.00".
                        Case 0 : lsText = ""
                        Case 1 : lsText = Format(lcIncHours, "0.00")
                        Case 2 : lsText = Format(lcDedHours, "0.00")
                        Case 3 : lsText = Format(lcIncHours, "0.00") & "/" & Format(lcDedHours, "0.00")
                        Case 4 : lsText = Format(lcIncLvMgmt, "0.00")
                        Case 5 : lsText = Format(lcIncHours, "0.00") & "/" & Format(lcIncLvMgmt, "0.00")
                        Case 6 : lsText = Format(lcDedHours, "0.00") & "/" & Format(lcIncLvMgmt, "0.00")
                        Case 7 : lsText = Format(lcIncHours, "0.00") & "/" & Format(lcDedHours, "0.00") & "/" & Format(lcIncLvMgmt, "0.00")
                    End Select
                    ' The combined hours text is right-aligned under the hours column, and the
                    ' income sum under the amount column.
                    lcX = laBoundary(2)
                    loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                    lcPageLeft = lcX - loSizeF.Width
                    PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)

                    lsText = Format(lcIncome, "0.00")
                    lcX = laBoundary(4)
                    loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                    lcPageLeft = lcX - loSizeF.Width
                    PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)
                End If

                '*** Print line for Checklines
                lbFound2 = True
                ' Check lines are listed after the income Total, each with its own hours, rate and
                ' amount. lbFound2 adds one blank row before the first of them only.
                For Each loInc In loPy.IncAL
                    If (loInc.ReportCode And 2) = 2 Then
                        lcY += lcNewLine
                        If lbFound2 Then
                            lcY += lcNewLine
                            lbFound2 = False
                        End If
                        PArgs.Graphics.DrawString(loInc.Title, loFont2, lo_FontBrush, laBoundary(1), lcY)
                        ' Unpaid leave, Rate_FHr and any unlisted kind print only the amount.
                        Select Case loInc.Calculation
                            Case Support.cEnum.IncCalculation.FixedHr, Support.cEnum.IncCalculation.Rate, _
                                Support.cEnum.IncCalculation.Salary, Support.cEnum.IncCalculation.GrossUp, _
                                Support.cEnum.IncCalculation.LvMgmt

                                lbFound = True
                            Case Support.cEnum.IncCalculation.UnpdLv, Support.cEnum.IncCalculation.Rate_FHr
                                lbFound = False
                            Case Else
                                lbFound = False
                        End Select
                        If lbFound Then
                            lsText = Format(loInc.Hours, "0.00####")
                            lcX = laBoundary(2)
                            loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                            lcPageLeft = lcX - loSizeF.Width
                            PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)

                            lsText = Format(loInc.Rate, "0.00####")
                            lcX = laBoundary(3)
                            loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                            lcPageLeft = lcX - loSizeF.Width
                            PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)
                        End If

                        lsText = Format(loInc.Amount, "0.00")
                        lcX = laBoundary(4)
                        loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                        lcPageLeft = lcX - loSizeF.Width
                        PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)

                        lcIncome += loInc.Amount
                    End If
                Next loInc

                If mb_Leave Then
                    lcIncome = 0D
                    If loPy.LvAL.Count > 0 Then
                        lcY += lcNewLine * 2
                        PArgs.Graphics.DrawString("Leave", loFont2, lo_FontBrush, laBoundary(1), lcY)
                        lsText = "Used"
                        lcX = laBoundary(3)
                        loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                        lcPageLeft = lcX - loSizeF.Width
                        PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)

                        lsText = "Earned"
                        lcX = laBoundary(4)
                        loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                        lcPageLeft = lcX - loSizeF.Width
                        PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)

                        ' Leave records with the same IdCoLv merge into one line, with Earn
                        ' amounts summed separately from Use amounts. Lines keep the order in
                        ' which each leave type first appears. LvLine is a structure, so the
                        ' edited copy must be stored back into the list, or the sums would be
                        ' lost. Example: Earn 4 and Use 8 for one type print as Used 8.00, Earned
                        ' 4.00.
                        loLineAL = New ArrayList
                        For Each loLv In loPy.LvAL
                            lbFound = True
                            For lx = 0 To loLineAL.Count - 1
                                lrLine = loLineAL(lx)
                                If lrLine.Id = loLv.IdCoLv Then
                                    If loLv.UseEarn = Support.cEnum.LvUseEarn.Earn Then
                                        lrLine.Earn += loLv.Amount
                                    Else
                                        lrLine.Use += loLv.Amount
                                    End If
                                    loLineAL(lx) = lrLine
                                    lbFound = False
                                End If
                            Next lx
                            If lbFound Then
                                lrLine = New LvLine()
                                With lrLine
                                    .Id = loLv.IdCoLv
                                    .Title = loLv.Title
                                    If loLv.UseEarn = Support.cEnum.LvUseEarn.Earn Then
                                        .Earn += loLv.Amount
                                    Else
                                        .Use += loLv.Amount
                                    End If
                                End With
                                loLineAL.Add(lrLine)
                            End If
                        Next loLv

                        For lx = 0 To loLineAL.Count - 1
                            lrLine = loLineAL(lx)
                            lcY += lcNewLine
                            PArgs.Graphics.DrawString(lrLine.Title, loFont2, lo_FontBrush, laBoundary(1), lcY)
                            lsText = Format(lrLine.Use, "0.00")
                            lcX = laBoundary(3)
                            loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                            lcPageLeft = lcX - loSizeF.Width
                            PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)

                            lsText = Format(lrLine.Earn, "0.00")
                            lcX = laBoundary(4)
                            loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                            lcPageLeft = lcX - loSizeF.Width
                            PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)

                            lcIncome += loLv.Amount
                        Next lx
                    End If
                End If
                ' Saves where the left column ended, then moves back up to the name row to draw
                ' the right column.
                lcYDetail = lcY
                lcY = lcY2

                lcIncome = 0D
                ' Only employee-paid items are listed and totalled here. The Total row is printed
                ' even when none of the items are employee-paid.
                If loPy.DedAL.Count > 0 Then
                    PArgs.Graphics.DrawString("Tax / Deduction", loFont2, lo_FontBrush, laBoundary(7), lcY)
                    lsText = "Amount"
                    lcX = laBoundary(8)
                    loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                    lcPageLeft = lcX - loSizeF.Width
                    PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)

                    For Each loDed In loPy.DedAL
                        If loDed.Payer = Support.cEnum.DedPayer.Employee Then
                            lcY += lcNewLine
                            PArgs.Graphics.DrawString(loDed.Title, loFont2, lo_FontBrush, laBoundary(7), lcY)
                            lsText = Format(loDed.Amount, "0.00")
                            lcX = laBoundary(8)
                            loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                            lcPageLeft = lcX - loSizeF.Width
                            PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)

                            lcIncome += loDed.Amount
                        End If
                    Next loDed
                    lcY += lcNewLine
                    PArgs.Graphics.DrawString("Total", loFont2, lo_FontBrush, laBoundary(7) + 20, lcY)
                    lsText = Format(lcIncome, "0.00")
                    lcX = laBoundary(8)
                    loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                    lcPageLeft = lcX - loSizeF.Width
                    PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)
                End If

                lbFound2 = True
                lcIncome = 0D
                lnU = 0
                ' Company-paid taxes and deductions follow only if their settings allow them,
                ' after one blank row. A Total row is added only when more than one item was
                ' shown, matching the row estimate made earlier.
                If (mb_CoPaid_Tax Or mb_CoPaid_Ded) And loPy.DedAL.Count > 0 Then
                    For Each loDed In loPy.DedAL
                        If loDed.Payer = Support.cEnum.DedPayer.Company Then
                            If mb_CoPaid_Tax And loDed.TaxDed = Support.cEnum.TaxDed.Tax Then
                                lcY += lcNewLine
                                If lbFound2 Then
                                    lcY += lcNewLine
                                    lbFound2 = False
                                End If

                                PArgs.Graphics.DrawString(loDed.Title, loFont2, lo_FontBrush, laBoundary(7), lcY)

                                ' Company-paid taxes with Calculation 15 show the value from
                                ' clsPy.CalculateCoDed for this pay date, not the stored Amount.
                                ' That value is also what the block total adds up.
                                If loDed.Calculation = 15 Then
                                    lcIndent = clsPy.CalculateCoDed(loDed, loPy.PayDate)
                                Else
                                    lcIndent = loDed.Amount
                                End If
                                lsText = Format(lcIndent, "0.00")
                                lcX = laBoundary(8)
                                loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                                lcPageLeft = lcX - loSizeF.Width
                                PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)
                                lnU += 1

                                lcIncome += lcIndent
                            End If
                            If mb_CoPaid_Ded And loDed.TaxDed = Support.cEnum.TaxDed.Ded Then
                                lcY += lcNewLine
                                If lbFound2 Then
                                    lcY += lcNewLine
                                    lbFound2 = False
                                End If

                                PArgs.Graphics.DrawString(loDed.Title, loFont2, lo_FontBrush, laBoundary(7), lcY)
                                lsText = Format(loDed.Amount, "0.00")
                                lcX = laBoundary(8)
                                loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                                lcPageLeft = lcX - loSizeF.Width
                                PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)

                                lnU = lnU + 1
                                lcIncome = lcIncome + loDed.Amount
                            End If
                        End If
                    Next loDed
                    If lnU > 1 Then
                        lcY += lcNewLine
                        PArgs.Graphics.DrawString("Total", loFont2, lo_FontBrush, laBoundary(7) + 20, lcY)
                        lsText = Format(lcIncome, "0.00")
                        lcX = laBoundary(8)
                        loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                        lcPageLeft = lcX - loSizeF.Width
                        PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)
                    End If
                End If

                '*** Net Line
                lcY += lcNewLine * 2
                ' After a two-row gap, Net Pay goes below whichever column ended lower, and both
                ' markers are set to that row.
                If lcYDetail > lcY Then lcY = lcYDetail
                If lcY > lcYDetail Then lcYDetail = lcY

                PArgs.Graphics.DrawString("Net Pay", loFont2, lo_FontBrush, laBoundary(7), lcY)
                lsText = Format(loPy.NetPay, "0.00")
                lcX = laBoundary(8)
                loSizeF = PArgs.Graphics.MeasureString(lsText, loFont2)
                lcPageLeft = lcX - loSizeF.Width
                PArgs.Graphics.DrawString(lsText, loFont2, lo_FontBrush, lcPageLeft, lcY)
            End If

            ' Also covers the "No Permission" path, where only the name rows were drawn. The
            ' separator goes 1.33 rows below the lowest text, and the next record starts 0.7 rows
            ' below the separator.
            If lcY > lcYDetail Then lcYDetail = lcY
            lcYDetail += lcNewLine * 1.33F
            PArgs.Graphics.DrawLine(loPen, laBoundary(0), lcYDetail, laBoundary(8), lcYDetail)
            lcY = lcYDetail + (lcNewLine * 0.7F)

            ' The shared index moves on only after a record is fully drawn, so a record that did
            ' not fit is retried on the next page.
            go_RpController.PrintIndex += 1
        Loop
        ' The brush and pen were created in this call, so they are disposed here. The fonts come
        ' from the controller and are left as they are.
        lo_FontBrush.Dispose()
        loPen.Dispose()
    End Sub

    ''' <summary>
    ''' Counts the distinct IdCoLv values, which equals the number of merged leave rows PrintPage
    ''' prints. For example, leave records with Ids 5, 5 and 7 give 2.
    ''' </summary>
    Private Shared Function LeaveTypeCount(ByVal loPy As clsPy) As Integer
        Dim loIds As New ArrayList
        For Each loLv As clsPyLv In loPy.LvAL
            If Not loIds.Contains(loLv.IdCoLv) Then loIds.Add(loLv.IdCoLv)
        Next loLv
        Return loIds.Count
    End Function
End Class
