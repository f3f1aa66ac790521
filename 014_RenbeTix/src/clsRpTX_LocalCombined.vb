' Two local-tax reports follow the same three-step pattern: Generate checks the local-tax report
' permission, queries printed paychecks in the controller's date range and caches the rows in a
' shared ArrayList; PrintPage draws those cached rows one page per call; SendToFile_Text writes
' the same rows to a delimited text file. The first class sums amounts per local-tax deduction.
' The second lists each employee with an address for the single deduction given by
' go_RpController.IdRef, and appends a totals row. PrintPage and SendToFile_Text only read the
' list, so Generate must run first. Printing is resumable because go_RpController.PrintIndex is
' the row cursor and survives between page calls.
Imports RenbeTix.Support
Imports System.IO
Imports System.Drawing.Printing

Public Class clsRpTX_LocalCombined

    ''' <summary>
    ''' One aggregated report row: the deduction title, its summed subject wages (Pot) and its
    ''' summed tax (Amount). It is stored boxed in the ArrayList.
    ''' </summary>
    Private Structure RpDataType
        Public Title As String
        Public Subject As Decimal
        Public Tax As Decimal
    End Structure

    ''' <summary>
    ''' Row cache shared by Generate, PrintPage and SendToFile_Text. Being Shared, it keeps its
    ''' contents between the separate print-page calls.
    ''' </summary>
    Private Shared mo_RowDataAL As ArrayList

    Public Shared Sub Generate()

        ' On failure the flags are set and the query is skipped. PermissionOK later makes
        ' PrintPage print the no-permission notice instead of the data.
        If Not go_Permissions.Checked(RenbeTix.Support.cEnumB.UserPermission.RpTxLoc) Then
            go_RpController.EnableFileButton = False
            go_RpController.PermissionOK = False
            GoTo Exit_Generate
        Else
            go_RpController.PermissionOK = True
        End If

        ' A fresh list each run, so rows from an earlier run never carry over.
        mo_RowDataAL = New ArrayList

        Dim oCmd As New OleDb.OleDbCommand
        oCmd.Connection = go_Company.Connection
        With oCmd
            ' Keeps only local-tax deductions (IsLocalTax nonzero) on paychecks with Printed
            ' status that fall in the date range, and sums Pot and Amount per deduction in
            ' ListPosition order. The status value is concatenated into the text, while the dates
            ' are bound as parameters.
            .CommandText = _
                "SELECT Title, SUM(Pot) AS TotalPot, SUM(Amount) AS TotalAmount " & _
                "FROM aCoDed INNER JOIN (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) " & _
                "ON aCoDed.Id = aPyDed.IdCoDed " & _
                "WHERE aCoDed.IsLocalTax <> 0 AND aPy.Status = " & _
                cEnum.PaycheckStatus.Printed & _
                " AND aPy.PayDate BETWEEN ? AND ?" & _
                " GROUP BY aCoDed.Title, aCoDed.Id, aCoDed.ListPosition " & _
                "ORDER BY aCoDed.ListPosition"
            ' OleDb binds ? placeholders by position, not by name, so the start date must be added
            ' before the end date.
            .Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = go_RpController.DateStart
            .Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = go_RpController.DateEnd
        End With

        Dim oReader As OleDb.OleDbDataReader = oCmd.ExecuteReader()

        ' Each grouped result row becomes one list entry. No matching paychecks leaves the list
        ' empty.
        While oReader.Read()
            Dim oData As New RpDataType
            ' oRD is a structure copy; its fields are filled and then it is boxed into the list.
            Dim oRD As RpDataType = oData

            With oRD
                .Title = CStr(oReader.Item("Title"))
                .Subject = CDec(oReader.Item("TotalPot"))
                .Tax = CDec(oReader.Item("TotalAmount"))
            End With

            mo_RowDataAL.Add(oRD)

        End While

        ' Only the reader is closed; the connection belongs to go_Company and stays open.
        oReader.Close()

Exit_Generate:

    End Sub

    ''' <summary>
    ''' Called once per printed page. It draws the heading and column titles, then rows from
    ''' PrintIndex onward until the page fills, and sets HasMorePages so the print loop calls again.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)

        Dim fontHdr As Font
        Dim fontBody As Font
        Dim HeadingHght As Integer
        Dim BodyHght As Integer
        ' Only elements 0 to 2 are used: the title column's left edge, then the right edges of the
        ' two numeric columns.
        Dim ColsRTEdge(8) As Single
        Dim x, Y As Single
        Dim sData As String
        Dim szData As SizeF
        Dim RightEdge As Single

        If Not go_RpController.PermissionOK Then
            Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
            clsRpSupport.NoPermission(PArgs, Y)
        Else

            fontHdr = go_RpController.HeadingFont
            fontBody = go_RpController.BodyFont

            Dim mainbrush As Brush = Brushes.Black
            Dim pen As Pen = Pens.Black

            HeadingHght = CInt(fontHdr.GetHeight(PArgs.Graphics))
            BodyHght = CInt(fontBody.GetHeight(PArgs.Graphics))

            ' Narrow pages shrink the column widths proportionally, capped at 1 so wide pages keep
            ' the base widths. For example, PageWidth 600 gives 0.8, so the wages edge is
            ' PageLeft+150+240 and the tax edge is 96 further right.
            Dim wfactor As Single = go_RpController.PageWidth / 750
            If wfactor > 1 Then wfactor = 1
            ColsRTEdge(0) = go_RpController.PageLeft + 150
            ColsRTEdge(1) = ColsRTEdge(0) + (300 * wfactor)
            ColsRTEdge(2) = ColsRTEdge(1) + (120 * wfactor)

            With PArgs.Graphics

                ' With an empty list and PrintIndex 0 this still holds, so a page with headings
                ' and no rows is printed.
                If go_RpController.PrintIndex <= mo_RowDataAL.Count Then

                    go_RpController.PageNumber += 1
                    ' During the measuring pass each page is counted and its first row index is
                    ' recorded. The real pass uses FirstIndex to know where to stop.
                    If go_RpController.MeasurePages Then
                        go_RpController.TotalPages += 1
                        go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
                    End If

                    Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
                    Y += 10

                    'Write the column headings.
                    sData = "Local Tax"
                    .DrawString(sData, fontHdr, mainbrush, ColsRTEdge(0), Y)

                    sData = "Subject Wages"
                    RightEdge = ColsRTEdge(1)
                    szData = PArgs.Graphics.MeasureString(sData, fontHdr)
                    ' Numeric columns are right-aligned: the text's measured width is subtracted
                    ' from the column's right edge.
                    x = RightEdge - szData.Width
                    .DrawString(sData, fontHdr, mainbrush, x, Y)

                    sData = "Tax Withheld"
                    RightEdge = ColsRTEdge(2)
                    szData = PArgs.Graphics.MeasureString(sData, fontHdr)
                    x = RightEdge - szData.Width
                    .DrawString(sData, fontHdr, mainbrush, x, Y)

                    'Draw separator line
                    Y += HeadingHght
                    ' The underline segments use fixed lengths (130 and 100) that are not scaled
                    ' by wfactor.
                    .DrawLine(pen, ColsRTEdge(0), Y, ColsRTEdge(0) + 130, Y)
                    .DrawLine(pen, ColsRTEdge(1) - 100, Y, ColsRTEdge(1), Y)
                    .DrawLine(pen, ColsRTEdge(2) - 100, Y, ColsRTEdge(2), Y)

                    'Determine the next vertical position.
                    Y += BodyHght / 3.0F

                End If

                ' Defaults to false, so the page that prints the last row ends the job; only the
                ' overflow test below sets true.
                PArgs.HasMorePages = False

                ' Runs while PrintIndex is a valid list index, resuming at whatever row the
                ' previous page stopped on.
                While go_RpController.PrintIndex <= mo_RowDataAL.Count - 1

                    'Get the current data.
                    Dim oData As RpDataType
                    oData = CType(mo_RowDataAL.Item(go_RpController.PrintIndex), RpDataType)

                    sData = oData.Title
                    .DrawString(sData, fontBody, mainbrush, ColsRTEdge(0), Y)

                    ' "0.00" gives two decimals with no grouping, for example 1234.5 becomes
                    ' "1234.50".
                    sData = Format(oData.Subject, "0.00")
                    RightEdge = ColsRTEdge(1)
                    szData = PArgs.Graphics.MeasureString(sData, fontBody)
                    x = RightEdge - szData.Width
                    .DrawString(sData, fontBody, mainbrush, x, Y)

                    sData = Format(oData.Tax, "0.00")
                    RightEdge = ColsRTEdge(2)
                    szData = PArgs.Graphics.MeasureString(sData, fontBody)
                    x = RightEdge - szData.Width
                    .DrawString(sData, fontBody, mainbrush, x, Y)

                    'Determine the next vertical print position.
                    Y += BodyHght
                    ' The cursor advances after drawing, so the next page call starts at the
                    ' following row.
                    go_RpController.PrintIndex += 1

                    'Determine whether we need to print another page or
                    '  we've reached the bottom of the body.
                    If Y > go_RpController.PageBottom - 75 Then
                        ' While measuring, every page is reported so that all pages get counted.
                        If go_RpController.MeasurePages Then
                            PArgs.HasMorePages = True
                        Else
                            ' Stops after the page range's last page. For example, with ToPage 2
                            ' and FirstIndex(2)=40, page 1 ends with PrintIndex 40 (not above 40),
                            ' so printing continues; page 2 ends above 40 and stops.
                            If go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then

                                PArgs.HasMorePages = False

                            Else

                                PArgs.HasMorePages = True
                            End If
                        End If

                        ' The rows left over stay in the list for the next PrintPage call.
                        Exit While
                    End If

                End While

            End With

        End If

    End Sub

    ''' <summary>
    ''' Shows the report-to-file dialog modally and returns once it closes.
    ''' </summary>
    Public Shared Sub SendToFile()
        Dim oDR As New frmRpToFile
        oDR.ShowDialog()
    End Sub

    ''' <summary>
    ''' Reads the export options stored for this report's Identifier, then writes an optional
    ''' heading line and one line per cached row.
    ''' </summary>
    Public Shared Sub SendToFile_Text()

        Dim oFile As New clsRpFile(go_RpController.Identifier)

        Dim sFldSep As String
        Dim sTxtQual As String
        ' When OptionQuotes is set, every field, numbers included, is wrapped in a double-quote
        ' character; otherwise fields are written bare.
        If oFile.OptionQuotes Then
            sTxtQual = """"
        Else
            sTxtQual = ""
        End If
        Select Case oFile.Delimiter
            Case cEnumB.RpDelimiter.Tab
                sFldSep = vbTab
            Case cEnumB.RpDelimiter.Comma
                sFldSep = ","
            Case cEnumB.RpDelimiter.Semicolon
                sFldSep = ";"
            Case cEnumB.RpDelimiter.Space
                sFldSep = " "
            ' An unrecognised delimiter gives an empty separator, so fields run together on the
            ' line.
            Case Else
                sFldSep = ""
        End Select

        ' StreamWriter on a path creates the file or overwrites an existing one.
        Dim oSW As New StreamWriter(oFile.FileSpec)

        'Write the column headings to file.
        If oFile.OptionHeading Then

            oSW.Write(sTxtQual)
            oSW.Write("Local Tax")
            oSW.Write(sTxtQual)
            ' A separator follows every field except the last, so lines carry no trailing
            ' delimiter.
            oSW.Write(sFldSep)

            oSW.Write(sTxtQual)
            oSW.Write("Subject Wages")
            oSW.Write(sTxtQual)
            oSW.Write(sFldSep)

            oSW.Write(sTxtQual)
            oSW.Write("Tax Withheld")
            oSW.Write(sTxtQual)

            oSW.WriteLine("")

        End If

        'Write the detail lines to the file.
        For N As Integer = 0 To mo_RowDataAL.Count - 1

            'Get the data.
            Dim oData As RpDataType
            oData = CType(mo_RowDataAL.Item(N), RpDataType)

            oSW.Write(sTxtQual)
            oSW.Write(oData.Title)
            oSW.Write(sTxtQual)
            oSW.Write(sFldSep)

            oSW.Write(sTxtQual)
            oSW.Write(Format(oData.Subject, "0.00"))
            oSW.Write(sTxtQual)
            oSW.Write(sFldSep)

            oSW.Write(sTxtQual)
            oSW.Write(Format(oData.Tax, "0.00"))
            oSW.Write(sTxtQual)

            oSW.WriteLine("")

        Next

        ' Close flushes the buffered text, so the success message only appears after the file is
        ' complete.
        oSW.Close()
        Dim sMsg As String = "The report file has been created successfully."

        MessageBox.Show(sMsg, "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

End Class

Public Class clsRpTX_LocalByEmployeeWithAddress

    ''' <summary>
    ''' One employee row, with the summed subject wages (Pot) and tax (Amount) for the chosen
    ''' deduction. The list's last entry reuses this layout for the totals.
    ''' </summary>
    Private Structure RpDataType
        Public Name As String
        Public SSAN As String
        Public Address As cAddress
        Public Pot As Decimal
        Public Amount As Decimal
    End Structure

    Private Shared mo_RowDataAL As ArrayList

    Public Shared Sub Generate()

        If Not go_Permissions.Checked(RenbeTix.Support.cEnumB.UserPermission.RpTxLoc) Then
            go_RpController.EnableFileButton = False
            go_RpController.PermissionOK = False
            GoTo Exit_Generate
        Else
            go_RpController.PermissionOK = True
        End If

        mo_RowDataAL = New ArrayList

        ' The totals row is built with blank identity and address fields so that printing and
        ' export can treat it exactly like an employee row.
        Dim oTotalData As New RpDataType
        With oTotalData
            .Name = "Totals:"
            .SSAN = ""
            .Address = New cAddress
            .Address.Street1 = ""
            .Address.Street1 = ""
            .Address.City = ""
            .Address.State = ""
            .Address.PostalCode = ""
            .Address.IncludeCountry = False
            .Address.Country = ""
            .Pot = 0
            .Amount = 0
        End With

        Dim oCmd As New OleDb.OleDbCommand
        oCmd.Connection = go_Company.Connection
        With oCmd
            ' Returns one row per employee for the single deduction IdRef, limited to printed
            ' paychecks in the date range, in ListPosition order. Grouping on aEm.Id keeps
            ' employees with identical names apart.
            .CommandText = "SELECT aEm.Prefix, aEm.FirstName, aEm.MiddleName, aEm.LastName, aEm.Suffix, aEm.Street1, aEm.Street2, aEm.City, aEm.State, aEm.PostalCode, aEm.IncludeCountry, aEm.Country, aEm.SSAN, SUM(Pot) AS TotalPot, SUM(Amount) AS TotalAmount " & _
                 "FROM (aEm INNER JOIN aPy ON aEm.Id=aPy.IdEm) INNER JOIN aPyDed ON aPy.Id=aPyDed.IdPy " & _
                 "WHERE aPyDed.IdCoDed = ?" & _
                 " AND aPy.Status = " & cEnumB.PaycheckStatus.Printed & _
                 " AND aPy.PayDate BETWEEN ? AND ?" & _
                 " GROUP BY aEm.Id, aEm.Prefix, aEm.FirstName, aEm.MiddleName, aEm.LastName, aEm.Suffix, aEm.Street1, aEm.Street2, aEm.City, aEm.State, aEm.PostalCode, aEm.IncludeCountry, aEm.Country, aEm.SSAN, aEm.ListPosition " & _
                 "ORDER BY aEm.ListPosition"
            ' The parameters are added in the order of the ? marks: the deduction id first, then
            ' the two dates.
            .Parameters.Add("@IdRef", OleDb.OleDbType.Integer).Value = go_RpController.IdRef
            .Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = go_RpController.DateStart
            .Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = go_RpController.DateEnd
        End With

        Dim oReader As OleDb.OleDbDataReader = oCmd.ExecuteReader()

        While oReader.Read()
            Dim oData As New RpDataType
            Dim oRD As RpDataType = oData

            With oRD
                ' The display name is built from the five name parts in the order given by the
                ' company's NameFormat.
                .Name = cGen.FormatName(go_Company.NameFormat, CStr(oReader.Item("FirstName")), CStr(oReader.Item("MiddleName")), CStr(oReader.Item("LastName")), CStr(oReader.Item("Prefix")), CStr(oReader.Item("Suffix")))
                .SSAN = CStr(oReader.Item("SSAN"))
                .Address = New cAddress
                .Address.Street1 = CStr(oReader.Item("Street1"))
                .Address.Street2 = CStr(oReader.Item("Street2"))
                .Address.City = CStr(oReader.Item("City"))
                .Address.State = CStr(oReader.Item("State"))
                .Address.PostalCode = CStr(oReader.Item("PostalCode"))
                .Address.IncludeCountry = CBool(oReader.Item("IncludeCountry"))
                .Address.Country = CStr(oReader.Item("Country"))
                .Pot = CDec(oReader.Item("TotalPot"))
                .Amount = CDec(oReader.Item("TotalAmount"))
            End With

            mo_RowDataAL.Add(oRD)
            ' The running totals add the same values stored in the row, so the totals row equals
            ' the sum of the employee rows.
            oTotalData.Pot += CDec(oReader.Item("TotalPot"))
            oTotalData.Amount += CDec(oReader.Item("TotalAmount"))

        End While

        oReader.Close()

        ' The totals row is appended last, so after a permitted run the list holds at least one
        ' entry; a count of 1 means no employees matched.
        mo_RowDataAL.Add(oTotalData)

Exit_Generate:

    End Sub

    Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)

        Dim fontHdr As Font
        Dim fontBody As Font
        Dim BodyHght As Integer
        Dim HeadingHght As Integer
        Dim ColReDge(8) As Single
        Dim x, Y As Single
        Dim sData As String
        Dim szData As SizeF
        Dim RightEdge As Single

        If Not go_RpController.PermissionOK Then
            Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
            clsRpSupport.NoPermission(PArgs, Y)
        Else

            fontHdr = go_RpController.HeadingFont
            fontBody = go_RpController.BodyFont

            Dim mainbrush As Brush = Brushes.Black
            Dim pen As Pen = Pens.Black

            HeadingHght = CInt(fontHdr.GetHeight(PArgs.Graphics))
            BodyHght = CInt(fontBody.GetHeight(PArgs.Graphics))

            Dim wfactor As Single = go_RpController.PageWidth / 750

            If wfactor > 1 Then wfactor = 1

            ' Element 1 indents the SSAN 20 units under the name, 2 is the address's left edge,
            ' and 3 and 4 are the numeric right edges. At wfactor 1 these are PageLeft+20, +220,
            ' +620 and +740.
            ColReDge(0) = go_RpController.PageLeft
            ColReDge(1) = ColReDge(0) + 20 * wfactor
            ColReDge(2) = ColReDge(1) + 200 * wfactor
            ColReDge(3) = ColReDge(2) + 400 * wfactor
            ColReDge(4) = ColReDge(3) + 120 * wfactor

            With PArgs.Graphics

                ' The totals row keeps the list non-empty, so a heading page is printed even when
                ' no employees matched.
                If go_RpController.PrintIndex <= mo_RowDataAL.Count Then

                    go_RpController.PageNumber += 1
                    If go_RpController.MeasurePages Then
                        go_RpController.TotalPages += 1
                        go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
                    End If

                    Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
                    Y += 10

                    ' The company name and address block appears only when the page counter reads
                    ' 1.
                    If go_RpController.PageNumber = 1 Then
                        .DrawString(go_Company.Name, fontBody, mainbrush, ColReDge(0), Y)
                        Y += BodyHght

                        For i As Integer = 0 To go_Company.Address.Lines.GetUpperBound(0)
                            .DrawString(go_Company.Address.Lines(i), fontBody, mainbrush, ColReDge(0), Y)
                            Y += BodyHght
                        Next
                    End If

                    ' Leaves a gap of 1.2 body lines before the column titles.
                    Y += CSng(BodyHght * 1.2)

                    'Write the column headings.

                    sData = "Employee"
                    .DrawString(sData, fontHdr, mainbrush, ColReDge(0), Y)

                    sData = "Address"
                    .DrawString(sData, fontHdr, mainbrush, ColReDge(2), Y)

                    sData = "Subject Wages"
                    RightEdge = ColReDge(3)
                    szData = PArgs.Graphics.MeasureString(sData, fontHdr)
                    x = RightEdge - szData.Width
                    .DrawString(sData, fontHdr, mainbrush, x, Y)

                    sData = "Tax Withheld"
                    RightEdge = ColReDge(4)
                    szData = PArgs.Graphics.MeasureString(sData, fontHdr)
                    x = RightEdge - szData.Width
                    .DrawString(sData, fontHdr, mainbrush, x, Y)

                    'Draw separator lines
                    Y += HeadingHght
                    .DrawLine(pen, ColReDge(0), Y, ColReDge(0) + 130, Y)
                    .DrawLine(pen, ColReDge(2), Y, ColReDge(2) + 130, Y)
                    .DrawLine(pen, ColReDge(3) - 100, Y, ColReDge(3), Y)
                    .DrawLine(pen, ColReDge(4) - 100, Y, ColReDge(4), Y)

                    'Determine the next vertical position.
                    Y += BodyHght / 3.0F

                End If

                PArgs.HasMorePages = False

                While go_RpController.PrintIndex <= mo_RowDataAL.Count - 1

                    'Get the current data.
                    Dim oData As RpDataType
                    ' The totals row passes through here too, showing "Totals:" with a blank SSAN
                    ' and address.
                    oData = CType(mo_RowDataAL.Item(go_RpController.PrintIndex), RpDataType)

                    sData = oData.Name
                    .DrawString(sData, fontBody, mainbrush, ColReDge(0), Y)
                    sData = oData.SSAN
                    ' The SSAN goes on the second line, below the name and indented by
                    ' ColReDge(1).
                    .DrawString(sData, fontBody, mainbrush, ColReDge(1), Y + BodyHght)

                    ' Only the first two entries of Lines2 are printed, on the row's first and
                    ' second lines.
                    sData = oData.Address.Lines2(0)
                    .DrawString(sData, fontBody, mainbrush, ColReDge(2), Y)
                    sData = oData.Address.Lines2(1)
                    .DrawString(sData, fontBody, mainbrush, ColReDge(2), Y + BodyHght)

                    sData = Format(oData.Pot, "0.00")
                    RightEdge = ColReDge(3)
                    szData = PArgs.Graphics.MeasureString(sData, fontBody)
                    x = RightEdge - szData.Width
                    .DrawString(sData, fontBody, mainbrush, x, Y)

                    sData = Format(oData.Amount, "0.00")
                    RightEdge = ColReDge(4)
                    szData = PArgs.Graphics.MeasureString(sData, fontBody)
                    x = RightEdge - szData.Width
                    .DrawString(sData, fontBody, mainbrush, x, Y)

                    'Determine the next vertical print position.
                    Y += BodyHght * 3
                    go_RpController.PrintIndex += 1

                    'Determine whether we need to print another page or
                    '  we've reached the bottom of the body.
                    If Y > go_RpController.PageBottom - 75 Then
                        If go_RpController.MeasurePages Then
                            PArgs.HasMorePages = True
                        Else
                            If go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then

                                PArgs.HasMorePages = False

                            Else

                                PArgs.HasMorePages = True
                            End If
                        End If

                        Exit While
                    End If

                End While

            End With

        End If

    End Sub

    ''' <summary>
    ''' Shows the report-to-file dialog modally and returns once it closes.
    ''' </summary>
    Public Shared Sub SendToFile()
        Dim oDR As New frmRpToFile
        oDR.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same export scheme as the combined report, with the address split into separate fields and
    ''' an option to include the totals row.
    ''' </summary>
    Public Shared Sub SendToFile_Text()

        Dim oFile As New clsRpFile(go_RpController.Identifier)

        Dim sFldSep As String
        Dim sTxtQual As String
        If oFile.OptionQuotes Then
            sTxtQual = """"
        Else
            sTxtQual = ""
        End If
        Select Case oFile.Delimiter
            Case cEnumB.RpDelimiter.Tab
                sFldSep = vbTab
            Case cEnumB.RpDelimiter.Comma
                sFldSep = ","
            Case cEnumB.RpDelimiter.Semicolon
                sFldSep = ";"
            Case cEnumB.RpDelimiter.Space
                sFldSep = " "
            Case Else
                sFldSep = ""
        End Select

        Dim oSW As New StreamWriter(oFile.FileSpec)

        'Write the column headings to file.
        If oFile.OptionHeading Then

            oSW.Write(sTxtQual)
            oSW.Write("Employee")
            oSW.Write(sTxtQual)
            oSW.Write(sFldSep)

            oSW.Write(sTxtQual)
            oSW.Write("SSAN")
            oSW.Write(sTxtQual)
            oSW.Write(sFldSep)

            oSW.Write(sTxtQual)
            oSW.Write("Street1")
            oSW.Write(sTxtQual)
            oSW.Write(sFldSep)

            oSW.Write(sTxtQual)
            oSW.Write("Street2")
            oSW.Write(sTxtQual)
            oSW.Write(sFldSep)

            oSW.Write(sTxtQual)
            oSW.Write("City")
            oSW.Write(sTxtQual)
            oSW.Write(sFldSep)

            oSW.Write(sTxtQual)
            oSW.Write("State")
            oSW.Write(sTxtQual)
            oSW.Write(sFldSep)

            oSW.Write(sTxtQual)
            oSW.Write("Postal Code")
            oSW.Write(sTxtQual)
            oSW.Write(sFldSep)

            oSW.Write(sTxtQual)
            oSW.Write("Subject Wages")
            oSW.Write(sTxtQual)
            oSW.Write(sFldSep)

            oSW.Write(sTxtQual)
            oSW.Write("Tax Withheld")
            oSW.Write(sTxtQual)

            oSW.WriteLine("")

        End If

        'Write the detail lines to the file.

        Dim iEnd As Integer
        ' OptionTotals decides whether the final totals entry is exported. For example, 5
        ' employees give Count 6: with totals iEnd is 5 and six lines are written; without, iEnd
        ' is 4 and five are written.
        If oFile.OptionTotals Then
            If mo_RowDataAL.Count = 0 Then
                iEnd = 0
            Else
                iEnd = mo_RowDataAL.Count - 1
            End If
        Else
            ' When only the totals row exists and totals are off, there is nothing to write, so
            ' the loop is skipped and the file holds at most the heading.
            If mo_RowDataAL.Count = 1 Then
                GoTo Write_File
            Else
                iEnd = mo_RowDataAL.Count - 2
            End If
        End If

        For N As Integer = 0 To iEnd

            'Get the data.
            Dim oData As RpDataType
            oData = CType(mo_RowDataAL.Item(N), RpDataType)

            oSW.Write(sTxtQual)
            oSW.Write(oData.Name)
            oSW.Write(sTxtQual)
            oSW.Write(sFldSep)

            oSW.Write(sTxtQual)
            oSW.Write(oData.SSAN)
            oSW.Write(sTxtQual)
            oSW.Write(sFldSep)

            oSW.Write(sTxtQual)
            oSW.Write(oData.Address.Street1)
            oSW.Write(sTxtQual)
            oSW.Write(sFldSep)

            oSW.Write(sTxtQual)
            oSW.Write(oData.Address.Street2)
            oSW.Write(sTxtQual)
            oSW.Write(sFldSep)

            oSW.Write(sTxtQual)
            oSW.Write(oData.Address.City)
            oSW.Write(sTxtQual)
            oSW.Write(sFldSep)

            oSW.Write(sTxtQual)
            oSW.Write(oData.Address.State)
            oSW.Write(sTxtQual)
            oSW.Write(sFldSep)

            oSW.Write(sTxtQual)
            oSW.Write(oData.Address.PostalCode)
            oSW.Write(sTxtQual)
            oSW.Write(sFldSep)

            oSW.Write(sTxtQual)
            oSW.Write(Format(oData.Pot, "0.00"))
            oSW.Write(sTxtQual)
            oSW.Write(sFldSep)

            oSW.Write(sTxtQual)
            oSW.Write(Format(oData.Amount, "0.00"))
            oSW.Write(sTxtQual)

            oSW.WriteLine("")

        Next

' Both paths meet here so the file is always closed and the message shown.
Write_File:

        oSW.Close()
        Dim sMsg As String = "The report file has been created successfully."

        MessageBox.Show(sMsg, "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

End Class
