' Builds an excess-tips report over paid pay records in the controller's date range. It can print
' the report page by page or export it to a delimited text file. Generate must run first: it fills
' the shared list mo_RpDataAL with one row per employee, followed by a single totals row.
' PrintPage reads that list through the shared print cursor in go_RpController, and
' SendToFile_Text reads it to write the file. Each row records what tips exceed the amount needed
' to bring hourly pay up to the minimum wage.
Option Explicit On
Option Strict On

Imports RenbeTix.Support

Public Class clsRpTX_ExcessTips
    ''' <summary>
    ''' Queries employees, then their paid pay records, then each record's income lines. Per-pay
    ''' results are summed into an employee row and a running totals row.
    ''' </summary>
    Public Shared Sub Generate()

        ' On failure the shared list is left as it was, and only the controller flags change.
        ' PrintPage checks PermissionOK before touching the list.
        If go_Permissions.Checked(cEnumB.UserPermission.RpTX_Maintenance) Then
            go_RpController.PermissionOK = True
        Else
            go_RpController.EnableFileButton = False
            go_RpController.PermissionOK = False
            Exit Sub
        End If

        Dim mo_ADCMD As OleDb.OleDbCommand
        Dim mo_ADDA As OleDb.OleDbDataAdapter
        Dim mo_ADDR As OleDb.OleDbDataReader

        Dim mc_RgAmount As Decimal
        Dim mc_RgHours As Decimal
        Dim mc_OtAmount As Decimal
        Dim mc_OtHours As Decimal
        Dim mc_RgMinAmount As Decimal
        Dim mc_OtMinAmount As Decimal
        Dim mc_TotalTips As Decimal
        Dim mc_ExcessTips As Decimal

        Dim mo_EmployeeDT As DataTable
        Dim mo_EmployeeDR As DataRow
        Dim mo_EmTipsDT As DataTable
        Dim mo_EmTipsDR As DataRow

        Dim mc_MinWage As Decimal


        'Structure RpDataType
        Dim ms_RpData As RpDataType
        Dim ms_RpTotal As RpDataType

        ' The stored setting text goes through CDec, so a non-numeric value raises a conversion
        ' error here, before any query runs.
        mc_MinWage = CDec(go_Company.GetSetting("Settings", "Min Wage", Format(5.15D, "0.00")))

        ' A fresh list per run, so rows from an earlier Generate never mix with this one.
        mo_RpDataAL = New ArrayList
        mo_ADCMD = New OleDb.OleDbCommand
        mo_ADCMD.Connection = go_Company.Connection

        ' DISTINCT collapses an employee with several paid pay records in the range to one row.
        ' ListPosition sets the order rows are printed and exported in.
        mo_ADCMD.CommandText = _
            "SELECT DISTINCT aEm.Id, FirstName, MiddleName, LastName, Prefix, Suffix, aEm.ListPosition" & _
            " FROM  aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm" & _
            " WHERE PayDate BETWEEN ? AND ?" & _
            " AND aPy.Status = " & CStr(cEnumB.PayStatus.Paid) & _
            " ORDER BY aEm.ListPosition"
        ' OleDb binds the ? markers by position, not by name, so the Add calls must follow the
        ' order of the markers in the SQL text.
        mo_ADCMD.Parameters.Clear()
        mo_ADCMD.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = go_RpController.DateStart
        mo_ADCMD.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = go_RpController.DateEnd

        mo_ADDA = New OleDb.OleDbDataAdapter
        mo_ADDA.SelectCommand = mo_ADCMD

        mo_EmployeeDT = New DataTable
        mo_ADDA.Fill(mo_EmployeeDT)

        ' Assigning Nothing to a structure zeroes every numeric field. The totals row therefore
        ' starts at 0 and only its Name is set.
        ms_RpTotal = Nothing
        ms_RpTotal.Name = "Totals:"

        For Each mo_EmployeeDR In mo_EmployeeDT.Rows
            ' Resets the per-employee accumulators. Without it, an employee's figures would start
            ' from the previous employee's sums.
            ms_RpData = Nothing
            ms_RpData.IdEm = CType(mo_EmployeeDR.Item("Id"), Integer)
            ms_RpData.Name = cGen.FormatName( _
                go_Company.NameFormat, _
                CStr(mo_EmployeeDR.Item("FirstName")), _
                CStr(mo_EmployeeDR.Item("MiddleName")), _
                CStr(mo_EmployeeDR.Item("LastName")), _
                CStr(mo_EmployeeDR.Item("Prefix")), _
                CStr(mo_EmployeeDR.Item("Suffix")))


            ' The same command and adapter are reused. CommandText and parameters are replaced
            ' each time, so the outer employee table, already filled, is unaffected.
            mo_ADCMD.CommandText = _
                "SELECT Id FROM aPy" & _
                " WHERE PayDate BETWEEN ? AND ?" & _
                " AND aPy.Status = " & CStr(cEnumB.PayStatus.Paid) & _
                " AND IdEm = ?"
            mo_ADCMD.Parameters.Clear()
            mo_ADCMD.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = go_RpController.DateStart
            mo_ADCMD.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = go_RpController.DateEnd
            mo_ADCMD.Parameters.Add("@IdEm", OleDb.OleDbType.Integer).Value = mo_EmployeeDR.Item("Id")

            mo_ADDA.SelectCommand = mo_ADCMD

            mo_EmTipsDT = New DataTable
            mo_ADDA.Fill(mo_EmTipsDT)

            ' The minimum-wage shortfall is worked out separately for each pay record. Surplus pay
            ' in one record therefore never offsets a shortfall in another.
            For Each mo_EmTipsDR In mo_EmTipsDT.Rows
                mo_ADCMD.CommandText = _
                    "SELECT aCoInc.Anchor, aCoInc.ReportCode, aPyInc.Calculation, aPyInc.Hours, aPyInc.Amount" & _
                    " FROM aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy" & _
                    " WHERE aPy.Id = ?"
                mo_ADCMD.Parameters.Clear()
                mo_ADCMD.Parameters.Add("@IdPy", OleDb.OleDbType.Integer).Value = mo_EmTipsDR.Item("Id")
                ' Only one reader may be open on the connection at a time, which is why it is
                ' closed before the next pay record or employee query runs.
                mo_ADDR = mo_ADCMD.ExecuteReader

                ' Clears the per-pay sums; the earnings and tips for one pay record are built from
                ' zero.
                mc_RgAmount = 0
                mc_RgHours = 0
                mc_OtAmount = 0
                mc_OtHours = 0
                mc_TotalTips = 0
                mc_ExcessTips = 0

                While mo_ADDR.Read
                    ' Only income lines whose calculation type is HoursAmountOrRate add to the
                    ' amount and hours sums. Other lines can still count as tips below.
                    If CType(mo_ADDR.Item("Calculation"), cEnumB.EarnDeductionCalc) _
                        = cEnumB.EarnDeductionCalc.HoursAmountOrRate Then
                        If (CInt(mo_ADDR.Item("ReportCode")) And cEnumB.ReportCode.RgEarning) <> _
                            cEnumB.ReportCode.RgEarning Then
                            mc_RgAmount = mc_RgAmount + CDec(mo_ADDR.Item("Amount"))
                            mc_RgHours = mc_RgHours + CDec(mo_ADDR.Item("Hours"))
                        Else
                            mc_OtAmount = mc_OtAmount + CDec(mo_ADDR.Item("Amount"))
                            mc_OtHours = mc_OtHours + CDec(mo_ADDR.Item("Hours"))
                        End If
                    End If
                    ' The tips test is independent of the calculation test, so one income line can
                    ' add to both the earnings sums and the tips sums.
                    If (CInt(mo_ADDR.Item("ReportCode")) And cEnumB.ReportCode.Tips) = _
                        cEnumB.ReportCode.Tips Then
                        mc_TotalTips = mc_TotalTips + CDec(mo_ADDR.Item("Amount"))
                        mc_ExcessTips = mc_ExcessTips + CDec(mo_ADDR.Item("Amount"))
                    End If
                End While
                ' Must close before the command is reused, or the next Fill or ExecuteReader on
                ' the same connection fails.
                mo_ADDR.Close()
                ' The shortfall is what must be added to reach the minimum wage. With a setting of
                ' 6.00, 40 regular hours and 100.00 paid, it is 6.00 × 40 − 100.00 = 140.00. Pay
                ' already above the minimum wage gives a negative value, which is clamped to 0.
                mc_RgMinAmount = (mc_MinWage * mc_RgHours) - mc_RgAmount
                If mc_RgMinAmount < 0 Then
                    mc_RgMinAmount = 0
                End If
                ' Overtime uses 1.5 times the minimum wage. Continuing the example, 5 overtime
                ' hours paid 30.00 gives 6.00 × 1.5 × 5 − 30.00 = 15.00.
                mc_OtMinAmount = (mc_MinWage * 1.5D * mc_OtHours) - mc_OtAmount
                If mc_OtMinAmount < 0 Then
                    mc_OtMinAmount = 0
                End If
                ' Excess is tips left over after covering both shortfalls. With 200.00 in tips:
                ' 200.00 − 140.00 − 15.00 = 45.00. With 100.00 in tips the result would be
                ' negative and is clamped to 0.
                mc_ExcessTips = mc_TotalTips - mc_RgMinAmount - mc_OtMinAmount
                If mc_ExcessTips < 0 Then
                    mc_ExcessTips = 0
                End If

                ' Each per-pay figure goes both into the employee row and into the totals row, so
                ' the totals equal the sum of all employee rows.
                ms_RpData.RgAmount = ms_RpData.RgAmount + mc_RgAmount
                ms_RpTotal.RgAmount = ms_RpTotal.RgAmount + mc_RgAmount
                ms_RpData.RgHours = ms_RpData.RgHours + mc_RgHours
                ms_RpTotal.RgHours = ms_RpTotal.RgHours + mc_RgHours
                ms_RpData.OtAmount = ms_RpData.OtAmount + mc_OtAmount
                ms_RpTotal.OtAmount = ms_RpTotal.OtAmount + mc_OtAmount
                ms_RpData.OtHours = ms_RpData.OtHours + mc_OtHours
                ms_RpTotal.OtHours = ms_RpTotal.OtHours + mc_OtHours
                ms_RpData.Tips = ms_RpData.Tips + mc_TotalTips
                ms_RpTotal.Tips = ms_RpTotal.Tips + mc_TotalTips
                ms_RpData.Excess = ms_RpData.Excess + mc_ExcessTips
                ms_RpTotal.Excess = ms_RpTotal.Excess + mc_ExcessTips
            Next mo_EmTipsDR

            ' The structure is a value type, so the list stores a boxed copy. Later changes to
            ' ms_RpData do not alter rows already added.
            mo_RpDataAL.Add(ms_RpData)


        Next mo_EmployeeDR


        ' The totals row is always the last element, even when no employee qualified.
        ' SendToFile_Text relies on this position to include or skip it.
        mo_RpDataAL.Add(ms_RpTotal)

    End Sub


    ''' <summary>
    ''' Draws one page per call. go_RpController.PrintIndex carries the next row between calls, so
    ''' printing resumes where the previous page stopped.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        Const mi_WIDTH As Integer = 95

        Dim mi_HeightBody As Integer
        Dim mi_HeightHeading As Integer
        Dim ms_Text As String
        Dim mr_Width() As Single
        Dim mf_XPos As Single
        Dim mf_XPosRight As Single
        Dim mf_YPos As Single
        Dim mr_RpData As RpDataType

        ReDim mr_Width(8)

        'Variables Designating Fonts, etc.
        Dim mo_FontHeading As Font
        Dim mo_FontBody As Font
        Dim mo_BrushBlack As Brush
        Dim mo_PenThin As Pen

        ' Without permission, the page shows only the standard heading and a no-permission notice.
        If Not go_RpController.PermissionOK Then
            mf_YPos = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, mf_YPos)
            Exit Sub
        End If

        'Set Reporting Tools
        'Fonts
        mo_FontHeading = go_RpController.HeadingFont
        mo_FontBody = go_RpController.BodyFont
        mo_BrushBlack = New SolidBrush(Color.Black)
        mo_PenThin = New Pen(Color.Black)

        'Get Report Line Height
        mi_HeightHeading = CInt(mo_FontHeading.GetHeight(PArgs.Graphics))
        mi_HeightBody = CInt(mo_FontBody.GetHeight(PArgs.Graphics))

        'Settings - Width Ratio
        Dim mf_WidthRatio As Single
        ' Column positions are laid out for a 750-unit width. The ratio shrinks them on narrower
        ' pages but is capped at 1, so wide pages never stretch them.
        mf_WidthRatio = go_RpController.PageWidth / 750
        If mf_WidthRatio > 1 Then mf_WidthRatio = 1

        'Settings - Column Widths
        mr_Width(0) = go_RpController.PageLeft

        ' Entries 1 to 6 are the right edges of the six numeric columns. The first spans 270
        ' units, which includes the name, and each later one spans 95. With a page width of 600
        ' the ratio is 0.8, so the edges fall 216, 292, 368, 444, 520 and 596 units from the left
        ' margin.
        mr_Width(1) = mr_Width(0) + (270 * mf_WidthRatio)
        mr_Width(2) = mr_Width(1) + (mi_WIDTH * mf_WidthRatio)
        mr_Width(3) = mr_Width(2) + (mi_WIDTH * mf_WidthRatio)
        mr_Width(4) = mr_Width(3) + (mi_WIDTH * mf_WidthRatio)
        mr_Width(5) = mr_Width(4) + (mi_WIDTH * mf_WidthRatio)
        mr_Width(6) = mr_Width(5) + (mi_WIDTH * mf_WidthRatio)

        With PArgs.Graphics

            'If PrintIndex is <= the Count of the ArrayList, print a Heading
            If go_RpController.PrintIndex <= mo_RpDataAL.Count Then
                go_RpController.PageNumber = go_RpController.PageNumber + 1
                If go_RpController.MeasurePages Then
                    go_RpController.TotalPages = go_RpController.TotalPages + 1
                    go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
                End If
                mf_YPos = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
                mf_YPos = mf_YPos + 10
                '*******************************************
                '*** Heading ***
                '*******************************************
                ms_Text = "Employee"
                .DrawString(ms_Text, mo_FontHeading, mo_BrushBlack, mr_Width(0), mf_YPos)
                ms_Text = "Regular"
                mf_XPosRight = mr_Width(1)
                ' Text is right-aligned by subtracting its measured width from the column's right
                ' edge. Headings and numbers therefore line up on the same edge.
                mf_XPos = mf_XPosRight - PArgs.Graphics.MeasureString(ms_Text, mo_FontHeading).Width
                .DrawString(ms_Text, mo_FontHeading, mo_BrushBlack, mf_XPos, mf_YPos)
                ms_Text = "Hours"
                mf_XPosRight = mr_Width(2)
                mf_XPos = mf_XPosRight - PArgs.Graphics.MeasureString(ms_Text, mo_FontHeading).Width
                .DrawString(ms_Text, mo_FontHeading, mo_BrushBlack, mf_XPos, mf_YPos)
                ms_Text = "Overtime"
                mf_XPosRight = mr_Width(3)
                mf_XPos = mf_XPosRight - PArgs.Graphics.MeasureString(ms_Text, mo_FontHeading).Width
                .DrawString(ms_Text, mo_FontHeading, mo_BrushBlack, mf_XPos, mf_YPos)
                ms_Text = "Hours"
                mf_XPosRight = mr_Width(4)
                mf_XPos = mf_XPosRight - PArgs.Graphics.MeasureString(ms_Text, mo_FontHeading).Width
                .DrawString(ms_Text, mo_FontHeading, mo_BrushBlack, mf_XPos, mf_YPos)
                ms_Text = "Tips"
                mf_XPosRight = mr_Width(5)
                mf_XPos = mf_XPosRight - PArgs.Graphics.MeasureString(ms_Text, mo_FontHeading).Width
                .DrawString(ms_Text, mo_FontHeading, mo_BrushBlack, mf_XPos, mf_YPos)
                ms_Text = "Excess"
                mf_XPosRight = mr_Width(6)
                mf_XPos = mf_XPosRight - PArgs.Graphics.MeasureString(ms_Text, mo_FontHeading).Width
                .DrawString(ms_Text, mo_FontHeading, mo_BrushBlack, mf_XPos, mf_YPos)

                mf_YPos = mf_YPos + mi_HeightHeading
                ' The underline lengths of 130 and 80 are fixed and not scaled by the width ratio,
                ' unlike the column edges.
                .DrawLine(mo_PenThin, mr_Width(0), mf_YPos, mr_Width(0) + 130, mf_YPos)
                .DrawLine(mo_PenThin, mr_Width(1) - 80, mf_YPos, mr_Width(1), mf_YPos)
                .DrawLine(mo_PenThin, mr_Width(2) - 80, mf_YPos, mr_Width(2), mf_YPos)
                .DrawLine(mo_PenThin, mr_Width(3) - 80, mf_YPos, mr_Width(3), mf_YPos)
                .DrawLine(mo_PenThin, mr_Width(4) - 80, mf_YPos, mr_Width(4), mf_YPos)
                .DrawLine(mo_PenThin, mr_Width(5) - 80, mf_YPos, mr_Width(5), mf_YPos)
                .DrawLine(mo_PenThin, mr_Width(6) - 80, mf_YPos, mr_Width(6), mf_YPos)
                mf_YPos = mf_YPos + (mi_HeightBody / 3.0F)
            End If

            'Description of Body
            PArgs.HasMorePages = False

            '*******************************************
            '*** Body ***
            '*******************************************
            While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
                ' Rows are taken from the current cursor position. The totals row prints last,
                ' like any other row.
                mr_RpData = CType(mo_RpDataAL.Item(go_RpController.PrintIndex), RpDataType)
                '==============================
                '=== Employee
                ms_Text = mr_RpData.Name
                .DrawString(ms_Text, mo_FontBody, mo_BrushBlack, mr_Width(0), mf_YPos)
                '=== Regular Amount
                ms_Text = Format(mr_RpData.RgAmount, "0.00")
                mf_XPosRight = mr_Width(1)
                mf_XPos = mf_XPosRight - PArgs.Graphics.MeasureString(ms_Text, mo_FontBody).Width
                .DrawString(ms_Text, mo_FontBody, mo_BrushBlack, mf_XPos, mf_YPos)
                '=== Regular Hours
                ms_Text = Format(mr_RpData.RgHours, "0.00")
                mf_XPosRight = mr_Width(2)
                mf_XPos = mf_XPosRight - PArgs.Graphics.MeasureString(ms_Text, mo_FontBody).Width
                .DrawString(ms_Text, mo_FontBody, mo_BrushBlack, mf_XPos, mf_YPos)
                '=== OT Amount
                ms_Text = Format(mr_RpData.OtAmount, "0.00")
                mf_XPosRight = mr_Width(3)
                mf_XPos = mf_XPosRight - PArgs.Graphics.MeasureString(ms_Text, mo_FontBody).Width
                .DrawString(ms_Text, mo_FontBody, mo_BrushBlack, mf_XPos, mf_YPos)
                '=== OT Hours
                ms_Text = Format(mr_RpData.OtHours, "0.00")
                mf_XPosRight = mr_Width(4)
                mf_XPos = mf_XPosRight - PArgs.Graphics.MeasureString(ms_Text, mo_FontBody).Width
                .DrawString(ms_Text, mo_FontBody, mo_BrushBlack, mf_XPos, mf_YPos)
                '=== Tips
                ms_Text = Format(mr_RpData.Tips, "0.00")
                mf_XPosRight = mr_Width(5)
                mf_XPos = mf_XPosRight - PArgs.Graphics.MeasureString(ms_Text, mo_FontBody).Width
                .DrawString(ms_Text, mo_FontBody, mo_BrushBlack, mf_XPos, mf_YPos)
                '=== Excess
                ms_Text = Format(mr_RpData.Excess, "0.00")
                mf_XPosRight = mr_Width(6)
                mf_XPos = mf_XPosRight - PArgs.Graphics.MeasureString(ms_Text, mo_FontBody).Width
                .DrawString(ms_Text, mo_FontBody, mo_BrushBlack, mf_XPos, mf_YPos)


                mf_YPos = mf_YPos + mi_HeightBody

                ' The cursor advances before the page-break test, so the next page starts with the
                ' row after the one just drawn.
                go_RpController.PrintIndex = go_RpController.PrintIndex + 1
                ' Breaks 75 units above the page bottom. When not measuring, stop entirely once
                ' the cursor has passed the first row of page ToPage. Otherwise ask for another
                ' page only while rows remain.
                If mf_YPos > go_RpController.PageBottom - 75 Then
                    '*******************************************
                    '***** CONTROL FOR LAST PAGE SELECTION *****
                    '*******************************************
                    If Not go_RpController.MeasurePages AndAlso go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then
                        PArgs.HasMorePages = False
                        Exit While
                    Else
                        PArgs.HasMorePages = go_RpController.PrintIndex < mo_RpDataAL.Count
                        Exit While
                    End If
                End If

            End While

        End With

    End Sub

    ''' <summary>
    ''' Opens the export options form modally; execution returns here once the form closes.
    ''' </summary>
    Public Shared Sub SendToFile()
        Dim mo_Form As frmRpToFile
        mo_Form = New frmRpToFile
        mo_Form.ShowDialog()
    End Sub

    ''' <summary>
    ''' Writes the report rows to a delimited text file using options stored under the report's
    ''' identifier.
    ''' </summary>
    Public Shared Sub SendToFile_Text()

        Dim mi_IndexLast As Integer
        Dim mi_Pointer As Integer
        Dim mo_Writer As System.IO.StreamWriter

        Dim ms_Quote As String
        Dim ms_Delimiter As String
        Dim mo_RpData As RpDataType

        Dim mo_RpFile As clsRpFile

        ' When the quote option is on, every field is wrapped in double quotes, numbers included.
        ' Otherwise fields are written bare.
        mo_RpFile = New clsRpFile(go_RpController.Identifier)

        'Set up quotes
        If mo_RpFile.OptionQuotes Then
            ms_Quote = """"
        Else
            ms_Quote = ""
        End If

        'Set up delimiters
        Select Case mo_RpFile.Delimiter
            Case cEnumB.RpDelimiter.Tab : ms_Delimiter = vbTab
            Case cEnumB.RpDelimiter.Comma : ms_Delimiter = ","
            Case cEnumB.RpDelimiter.SemiColon : ms_Delimiter = ";"
            Case cEnumB.RpDelimiter.Space : ms_Delimiter = " "
            ' An unrecognised delimiter setting yields an empty delimiter, so fields run together
            ' with nothing between them.
            Case Else : ms_Delimiter = ""
        End Select

        ' A StreamWriter opened on a path replaces any existing file at FileSpec.
        mo_Writer = New IO.StreamWriter(mo_RpFile.FileSpec)

        'Write the Heading
        If mo_RpFile.OptionHeading Then
            ' Every field but the last is followed by the delimiter, so no line ends with a
            ' trailing delimiter. The body rows follow the same pattern.
            mo_Writer.Write(ms_Quote)
            mo_Writer.Write("Name")
            mo_Writer.Write(ms_Quote)
            mo_Writer.Write(ms_Delimiter)

            mo_Writer.Write(ms_Quote)
            mo_Writer.Write("Regular")
            mo_Writer.Write(ms_Quote)
            mo_Writer.Write(ms_Delimiter)

            mo_Writer.Write(ms_Quote)
            mo_Writer.Write("Hours")
            mo_Writer.Write(ms_Quote)
            mo_Writer.Write(ms_Delimiter)

            mo_Writer.Write(ms_Quote)
            mo_Writer.Write("Overtime")
            mo_Writer.Write(ms_Quote)
            mo_Writer.Write(ms_Delimiter)

            mo_Writer.Write(ms_Quote)
            mo_Writer.Write("Hours")
            mo_Writer.Write(ms_Quote)
            mo_Writer.Write(ms_Delimiter)

            mo_Writer.Write(ms_Quote)
            mo_Writer.Write("Tips")
            mo_Writer.Write(ms_Quote)
            mo_Writer.Write(ms_Delimiter)

            mo_Writer.Write(ms_Quote)
            mo_Writer.Write("Excess")
            mo_Writer.Write(ms_Quote)

            mo_Writer.WriteLine("")

        End If
        'Write the Body
        If mo_RpFile.OptionTotals Then
            ' With totals wanted, the loop runs to the last element, which Generate always fills
            ' with the totals row.
            If mo_RpDataAL.Count = 0 Then
                mi_IndexLast = 0
            Else
                mi_IndexLast = mo_RpDataAL.Count - 1
            End If
        Else
            ' Without totals, the loop stops one short of the end, leaving out the totals row.
            ' When that row is the only element the end index is −1, and no body lines are
            ' written.
            If mo_RpDataAL.Count = 1 Then
                mi_IndexLast = -1
            Else
                mi_IndexLast = mo_RpDataAL.Count - 2
            End If
        End If


        ' Rows are written in list order, which is ListPosition order from Generate.
        For mi_Pointer = 0 To mi_IndexLast
            mo_RpData = CType(mo_RpDataAL.Item(mi_Pointer), RpDataType)

            mo_Writer.Write(ms_Quote)
            mo_Writer.Write(mo_RpData.Name)
            mo_Writer.Write(ms_Quote)
            mo_Writer.Write(ms_Delimiter)

            mo_Writer.Write(ms_Quote)
            mo_Writer.Write(Format(mo_RpData.RgAmount, "0.00"))
            mo_Writer.Write(ms_Quote)
            mo_Writer.Write(ms_Delimiter)

            mo_Writer.Write(ms_Quote)
            mo_Writer.Write(Format(mo_RpData.RgHours, "0.00"))
            mo_Writer.Write(ms_Quote)
            mo_Writer.Write(ms_Delimiter)

            mo_Writer.Write(ms_Quote)
            mo_Writer.Write(Format(mo_RpData.OtAmount, "0.00"))
            mo_Writer.Write(ms_Quote)
            mo_Writer.Write(ms_Delimiter)

            mo_Writer.Write(ms_Quote)
            mo_Writer.Write(Format(mo_RpData.OtHours, "0.00"))
            mo_Writer.Write(ms_Quote)
            mo_Writer.Write(ms_Delimiter)

            mo_Writer.Write(ms_Quote)
            mo_Writer.Write(Format(mo_RpData.Tips, "0.00"))
            mo_Writer.Write(ms_Quote)
            mo_Writer.Write(ms_Delimiter)

            mo_Writer.Write(ms_Quote)
            mo_Writer.Write(Format(mo_RpData.Excess, "0.00"))
            mo_Writer.Write(ms_Quote)

            mo_Writer.WriteLine("")

        Next mi_Pointer

        ' Closing flushes buffered text to disk before the success message appears.
        mo_Writer.Close()

        Dim ms_Msg As String
        ms_Msg = "The report file has been created successfully."
        MessageBox.Show(ms_Msg, "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    'The structure should be as simple as possible!
    Private Structure RpDataType
        'General Items
        'Row
        Public IdEm As Integer
        ''' <summary>
        ''' In the totals row this holds "Totals:", and IdEm stays 0 because that row is never given
        ''' an employee id.
        ''' </summary>
        Public Name As String

        'Regular
        Public RgAmount As Decimal
        Public RgHours As Decimal
        'Overtime
        Public OtAmount As Decimal
        Public OtHours As Decimal
        ''' <summary>
        ''' Tips is the sum of all tip lines. Excess is the sum of per-pay excess values, each
        ''' clamped at 0, so it can be less than Tips minus the summed shortfalls.
        ''' </summary>
        Public Tips As Decimal
        Public Excess As Decimal
    End Structure

    ''' <summary>
    ''' Shared state linking the three report steps. It holds Nothing until Generate first runs with
    ''' permission, and each later successful run replaces it.
    ''' </summary>
    Private Shared mo_RpDataAL As ArrayList

End Class
