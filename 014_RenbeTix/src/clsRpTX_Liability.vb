' Builds a liability report that lists each active account with the amount it accrued over the
' date range set in go_RpController, followed by a total row. Generate checks the tax-report
' permission, loads account rows from aCoDed, aCoDpo or aCoTax depending on the report identifier,
' and adds up per-quarter amounts from clsRpTax for each quarter that overlaps the range. It keeps
' the rows in the shared array mu_RpData, which PrintPage and SendToFile_Text then read, so
' Generate must run first. PrintPage draws the rows page by page using go_RpController.PrintIndex
' as the cursor, and SendToFile_Text writes them as delimited text.
#Region " Imports "

Imports System.Drawing.Printing
Imports RenbeTix.Support


#End Region

Public Class clsRpTX_Liability

#Region " Private Structures "
    ''' <summary>
    ''' One report row: the account key (Anchor or Id, depending on the source table), its tax
    ''' state, its display title and the accumulated amount.
    ''' </summary>
    Private Structure LiabilityType
        Dim Rec As Integer
        Dim TaxState As String
        Dim Title As String
        Dim Amount As Decimal
    End Structure
#End Region

#Region " Private Variables "
    ''' <summary>
    ''' Rows from index 0 up to the next-to-last are accounts, and the last element is always the
    ''' total row added by Generate.
    ''' </summary>
    Private Shared mu_RpData() As LiabilityType
#End Region

    ''' <summary>
    ''' Fills mu_RpData for the current report identifier, or only clears the permission flags if
    ''' the user may not run tax reports.
    ''' </summary>
    Public Shared Sub Generate()

        'check permissions of the current user
        If go_Permissions.Checked(cEnumB.UserPermission.ReportTaxes) Then
            go_RpController.PermissionOK = True
        Else
            ' Returning here leaves mu_RpData untouched, and PrintPage relies on PermissionOK
            ' being False to draw only the no-permission notice.
            go_RpController.EnableFileButton = False
            go_RpController.PermissionOK = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        Dim l_Command As New OleDb.OleDbCommand
        l_Command.Connection = go_Company.Connection

        Dim l_Reader As OleDb.OleDbDataReader
        Dim l_Sql As String
        Dim lu_RecordCount As Integer
        Dim l_Deposit As Boolean
        Dim ldc_Total As Decimal
        Dim ldt_LastDate As Date
        Dim ldt_FirstDate As Date
        Dim ldt_Qtr1Date As Date
        Dim ldt_Qtr2Date As Date
        Dim li_Index As Integer
        Dim l_Count As Integer
        Dim li_QtrCount As Integer

        Dim PaAddup As clsRpTax.PaAddupType
        Dim PyAddup As clsRpTax.PyAddupType

        ' The identifier picks the source table and the matching mode. l_Deposit True means rows
        ' are later matched on Anchor plus TaxState, and False means they are matched on the
        ' aCoDpo Id alone. Identifiers not listed, such as DepositAccountsPs and TaxAccountsPs,
        ' fall to Case Else.
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.DepositAccountsAll
                l_Sql = "SELECT Anchor as Rec, TaxState, Title FROM aCoDed WHERE TaxDed = " _
                 & CType(1, String) & " AND Status = " + CType(1, String) _
                 & " ORDER BY ListPosition"
                l_Deposit = True
            Case cEnumR.RpIdentifier.DepositPays
                l_Sql = "SELECT  Id as Rec, TaxState, Title FROM aCoDpo WHERE TaxDed = " _
                 & CType(2, String) & " AND ProgramMode = " _
                 & CType(go_Program.ProgramMode, String) _
                 & " AND Status = " + CType(1, String) _
                 & " ORDER BY ListPosition"
                l_Deposit = False
            Case cEnumR.RpIdentifier.DeductionAccountsAll
                l_Sql = "SELECT Anchor as Rec, TaxState, Title FROM aCoDed WHERE TaxDed = " _
                 & CType(2, String) & " AND Status = " + CType(1, String) _
                 & " ORDER BY ListPosition"
                l_Deposit = True
            Case cEnumR.RpIdentifier.TaxAccountsAll
                l_Sql = "SELECT Anchor as Rec, TaxState, Title FROM aCoTax WHERE TaxDed = " _
                 & CType(1, String) & " AND Status = " + CType(1, String) _
                 & " ORDER BY ListPosition"
                l_Deposit = True
            Case Else
                l_Sql = "SELECT  Id as Rec, TaxState, Title FROM aCoDpo WHERE TaxDed = " _
                 & CType(1, String) & " AND ProgramMode = " _
                 & CType(go_Program.ProgramMode, String) _
                 & " AND Status = " + CType(1, String) _
                 & " ORDER BY ListPosition"
                l_Deposit = False
        End Select

        l_Command.CommandText = l_Sql
        l_Reader = l_Command.ExecuteReader

        ' Starts at -1 so that the first row read lands at index 0.
        lu_RecordCount = -1
        ' ReDim without Preserve allocates a fresh array, so amounts left from an earlier run
        ' start again at zero.
        ReDim mu_RpData(0)

        While l_Reader.Read
            lu_RecordCount += 1
            ReDim Preserve mu_RpData(lu_RecordCount)
            mu_RpData(lu_RecordCount).Rec = l_Reader("Rec")
            mu_RpData(lu_RecordCount).TaxState = l_Reader("TaxState")
            mu_RpData(lu_RecordCount).Title = l_Reader("Title")
        End While

        'close the datareader
        l_Reader.Close()

        ' Keeps the last account index, because lu_RecordCount is reused as a loop variable below.
        ' It is -1 when the query returns no rows.
        l_Count = lu_RecordCount

        ' The maximum is 3 + 1 to match the four quarter steps, numbered 0 to 3.
        fMain.ProgressStart("Generating Report:", (3 + 1))
        'loop thru the 4 quarters
        For li_QtrCount = 0 To 3

            'starting and ending dates of the quarter
            fMain.ProgressUpdate(li_QtrCount, "")
            ldt_Qtr1Date = cGenB.FirstDateOfQuarter(li_QtrCount)
            ldt_Qtr2Date = cGenB.LastDateOfQuarter(li_QtrCount)

            ' Skips any quarter that does not overlap the report range at all.
            If (go_RpController.DateEnd >= ldt_Qtr1Date) And _
             (go_RpController.DateStart <= ldt_Qtr2Date) Then

                ' Clips the quarter to the report range. For example, a quarter of 1 Apr–30 Jun
                ' with a range of 15 May–31 Dec is added up over 15 May–30 Jun only.
                If ldt_Qtr1Date < go_RpController.DateStart Then
                    ldt_FirstDate = go_RpController.DateStart
                Else
                    ldt_FirstDate = ldt_Qtr1Date
                End If

                If ldt_Qtr2Date > go_RpController.DateEnd Then
                    ldt_LastDate = go_RpController.DateEnd
                Else
                    ldt_LastDate = ldt_Qtr2Date
                End If

                Select Case go_RpController.Identifier

                    Case cEnumR.RpIdentifier.DepositAccountsPs, cEnumR.RpIdentifier.DepositAccountsAll _
                     , cEnumR.RpIdentifier.DepositPays, cEnumR.RpIdentifier.DeductionAccountsAll
                        PyAddup = clsRpTax.PyAddup(ldt_FirstDate, ldt_LastDate, True, True)
                        ' Every addup entry is compared against every report row, starting at
                        ' entry 1. An entry can add to more than one row if several rows share its
                        ' key.
                        For li_Index = 1 To PyAddup.DedData.GetUpperBound(0)
                            For lu_RecordCount = 0 To mu_RpData.GetUpperBound(0)
                                If l_Deposit Then
                                    If (mu_RpData(lu_RecordCount).Rec = PyAddup.DedData(li_Index).Anchor) _
                                     And (mu_RpData(lu_RecordCount).TaxState = _
                                     PyAddup.DedData(li_Index).State) Then
                                        With mu_RpData(lu_RecordCount)
                                            .Amount += PyAddup.DedData(li_Index).Amount
                                        End With
                                    End If
                                Else
                                    If mu_RpData(lu_RecordCount).Rec = _
                                    PyAddup.DedData(li_Index).IdCoDpo Then
                                        With mu_RpData(lu_RecordCount)
                                            .Amount += PyAddup.DedData(li_Index).Amount
                                        End With
                                    End If
                                End If
                            Next
                        Next

                    Case cEnumR.RpIdentifier.TaxAccountsPs, cEnumR.RpIdentifier.TaxAccountsAll
                        ' Tax reports take their amounts from the payroll tax addup, not the
                        ' deduction addup, but they use the same matching rules.
                        PaAddup = clsRpTax.PaAddup(ldt_FirstDate, ldt_LastDate, True)
                        For li_Index = 1 To PaAddup.TaxData.GetUpperBound(0)
                            For lu_RecordCount = 0 To mu_RpData.GetUpperBound(0)
                                If l_Deposit Then
                                    If (mu_RpData(lu_RecordCount).Rec = PaAddup.TaxData(li_Index).Anchor) _
                                     And (mu_RpData(lu_RecordCount).TaxState = _
                                     PaAddup.TaxData(li_Index).State) Then
                                        With mu_RpData(lu_RecordCount)
                                            .Amount += PaAddup.TaxData(li_Index).Amount
                                        End With
                                    End If
                                Else
                                    If mu_RpData(lu_RecordCount).Rec = _
                                    PaAddup.TaxData(li_Index).IdCoDpo Then
                                        With mu_RpData(lu_RecordCount)
                                            .Amount += PaAddup.TaxData(li_Index).Amount
                                        End With
                                    End If
                                End If
                            Next
                        Next
                End Select

            End If

        Next

        ' Sums only the account rows, 0 to l_Count. When there are no rows, l_Count is -1 and the
        ' total stays 0.
        ldc_Total = 0
        For lu_RecordCount = 0 To l_Count
            ldc_Total += mu_RpData(lu_RecordCount).Amount
        Next

        ' Appends the total row after the last account. With no rows it lands at index 0,
        ' overwriting the empty placeholder element.
        l_Count += 1
        ReDim Preserve mu_RpData(l_Count)
        mu_RpData(l_Count).Rec = 0
        mu_RpData(l_Count).TaxState = "**"
        mu_RpData(l_Count).Title = "Total:"
        mu_RpData(l_Count).Amount = ldc_Total

        fMain.ProgressEnd()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Draws one page per call. It resumes at go_RpController.PrintIndex and advances it, so the
    ''' caller must reset PrintIndex before the first page.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)

        Dim li_IndexData As Integer 'data array index
        Dim li_LineHeight As Integer 'height of the heading font
        Dim li_Height As Integer 'height of the body font
        Dim li_Zoom As Single
        Dim lf_ColLeft(1) As Single
        Dim lf_Fix As Single
        Dim ls_Item As String
        Dim lf_YPos As Single
        Dim lf_XPos As Single

        Dim lfont_Heading As Font
        Dim lfont_Body As Font
        Dim lbrush_Black As Brush
        Dim lpen_Black As Pen
        Dim lsize_String As SizeF

        If Not go_RpController.PermissionOK Then 'if has no valid permission
            lf_YPos = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, _
             go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, lf_YPos)
            Exit Sub
        End If

        lfont_Heading = go_RpController.HeadingFont
        lfont_Body = go_RpController.BodyFont
        lbrush_Black = New SolidBrush(Color.Black)
        lpen_Black = New Pen(Color.Black)

        ' GetHeight returns a Single, and assigning it to an Integer rounds it to whole units.
        li_LineHeight = lfont_Heading.GetHeight(PArgs.Graphics)
        li_Height = lfont_Body.GetHeight(PArgs.Graphics)

        ' Scales the column offsets for narrower pages, capped at 1. For example, a PageWidth of
        ' 600 gives 0.8, so the title column sits 144 from PageLeft and the amount column ends 280
        ' further right.
        li_Zoom = go_RpController.PageWidth / 750
        If li_Zoom > 1 Then
            li_Zoom = 1
        End If

        lf_ColLeft(0) = go_RpController.PageLeft + 180 * li_Zoom
        lf_ColLeft(1) = lf_ColLeft(0) + 350 * li_Zoom

        'page header line
        If go_RpController.PrintIndex <= mu_RpData.GetUpperBound(0) Then

            'update page number - first page will be page 1
            go_RpController.PageNumber += 1

            'if in MeasurePages section then
            ' update running total of number of pages
            ' set list to store page print information
            If go_RpController.MeasurePages Then

                ' During a measuring pass, it records the data index each page starts at, keyed by
                ' page number. The stop test below reads these recorded indexes back.
                go_RpController.TotalPages += 1
                go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex

            End If

            'print the heading
            lf_YPos = clsRpSupport.Heading(PArgs, go_RpController, _
             go_Company.Name, go_RpController.Title, go_RpController.DateString)
            ' Adds a small gap between the shared report heading and the column captions.
            lf_YPos = lf_YPos + 10

            Select Case go_RpController.Identifier
                Case cEnumR.RpIdentifier.DepositAccountsPs, cEnumR.RpIdentifier.DepositPays
                    ls_Item = "Deposit Type"
                Case cEnumR.RpIdentifier.DeductionAccountsAll
                    ls_Item = "Deduction"
                Case Else
                    ls_Item = "Tax"
            End Select
            PArgs.Graphics.DrawString(ls_Item, lfont_Heading, lbrush_Black, _
             lf_ColLeft(0), lf_YPos)
            ls_Item = "Liability"
            lf_Fix = lf_ColLeft(1)
            lsize_String = PArgs.Graphics.MeasureString(ls_Item, lfont_Heading)
            ' Right-aligns the caption against lf_ColLeft(1) by subtracting its measured width.
            lf_XPos = lf_Fix - lsize_String.Width
            PArgs.Graphics.DrawString(ls_Item, lfont_Heading, lbrush_Black, lf_XPos, lf_YPos)

            lf_YPos += li_LineHeight

            ' Underlines both captions. The 160 and 80 lengths are not scaled by li_Zoom.
            PArgs.Graphics.DrawLine(lpen_Black, lf_ColLeft(0), lf_YPos, _
             lf_ColLeft(0) + 160, lf_YPos)
            PArgs.Graphics.DrawLine(lpen_Black, lf_ColLeft(1) - 80, lf_YPos, _
             lf_ColLeft(1), lf_YPos)

            lf_YPos += li_Height / 3

        End If

        ' Defaults to no further pages, so a page that runs out of rows ends the print job.
        PArgs.HasMorePages = False

        While go_RpController.PrintIndex <= mu_RpData.GetUpperBound(0)

            li_IndexData = go_RpController.PrintIndex

            ls_Item = mu_RpData(li_IndexData).Title 'item name
            PArgs.Graphics.DrawString(ls_Item, lfont_Body, lbrush_Black, lf_ColLeft(0), lf_YPos)

            ' Amounts print with two decimals and no thousands separators. The total row prints
            ' here like any other row.
            ls_Item = Format(mu_RpData(li_IndexData).Amount, "0.00")
            lf_Fix = lf_ColLeft(1)
            lsize_String = PArgs.Graphics.MeasureString(ls_Item, lfont_Body)
            lf_XPos = lf_Fix - lsize_String.Width
            PArgs.Graphics.DrawString(ls_Item, lfont_Body, lbrush_Black, lf_XPos, lf_YPos)

            lf_YPos += li_Height

            go_RpController.PrintIndex += 1

            ' Breaks the page once the next line would fall within 75 units of PageBottom.
            If lf_YPos > go_RpController.PageBottom - 75 Then
                If Not go_RpController.MeasurePages Then
                    ' When printing for real, it stops after page ToPage. Once that page's lines
                    ' are drawn, PrintIndex has passed the starting index recorded for ToPage,
                    ' while on earlier pages it only reaches that index.
                    If go_RpController.PrintIndex > go_RpController(go_RpController.ToPage) Then
                        PArgs.HasMorePages = False
                        Exit While
                    End If
                End If
                PArgs.HasMorePages = True
                Exit While
            End If
        End While

        lbrush_Black.Dispose()
        lpen_Black.Dispose()

    End Sub

    ''' <summary>
    ''' Opens the report-to-file dialog modally and returns when it closes.
    ''' </summary>
    Public Shared Sub SendToFile()

        Dim lfrm_ToFile As New frmRpToFile

        lfrm_ToFile.ShowDialog()

    End Sub

    ''' <summary>
    ''' Writes the report as delimited text to the file chosen in the clsRpFile settings for this
    ''' identifier, replacing any existing file at that path.
    ''' </summary>
    Public Shared Sub SendToFile_Text()

        Dim lo_RpFile As New clsRpFile(go_RpController.Identifier)
        Dim li_IndexReport As Integer
        Dim ls_Delimiter As String
        Dim ls_Quote As String
        Dim lo_Write As IO.StreamWriter

        ' When OptionQuotes is set, each field is wrapped in double quotes. Quotes inside a title
        ' are not escaped.
        If lo_RpFile.OptionQuotes Then
            ls_Quote = """"
        Else
            ls_Quote = ""
        End If

        Select Case lo_RpFile.Delimiter
            Case cEnumB.RpDelimiter.Tab
                ls_Delimiter = vbTab
            Case cEnumB.RpDelimiter.Comma
                ls_Delimiter = ","
            Case cEnumB.RpDelimiter.Semicolon
                ls_Delimiter = ";"
            Case cEnumB.RpDelimiter.Space
                ls_Delimiter = " "
            ' An unrecognised delimiter setting runs the title and amount together with no
            ' separator.
            Case Else
                ls_Delimiter = ""
        End Select

        lo_Write = New IO.StreamWriter(lo_RpFile.FileSpec) 'open the report file
        If lo_RpFile.OptionHeading Then
            lo_Write.Write(ls_Quote)
            Select Case go_RpController.Identifier
                Case cEnumR.RpIdentifier.DepositAccountsPs, cEnumR.RpIdentifier.DepositPays
                    lo_Write.Write("Deposit Type")
                Case cEnumR.RpIdentifier.DeductionAccountsAll
                    lo_Write.Write("Deduction")
                Case Else
                    lo_Write.Write("Tax")
            End Select
            lo_Write.Write(ls_Quote)
            lo_Write.Write(ls_Delimiter)
            lo_Write.Write(ls_Quote)
            lo_Write.Write("Liability")
            lo_Write.Write(ls_Quote)
            lo_Write.WriteLine("")
        End If

        ' Stops one short of the upper bound, so the total row is written only through
        ' OptionTotals below.
        For li_IndexReport = 0 To mu_RpData.GetUpperBound(0) - 1

            lo_Write.Write(ls_Quote)
            lo_Write.Write(mu_RpData(li_IndexReport).Title)
            lo_Write.Write(ls_Quote)
            lo_Write.Write(ls_Delimiter)
            lo_Write.Write(ls_Quote)
            lo_Write.Write(Format(mu_RpData(li_IndexReport).Amount, "0.00"))
            lo_Write.Write(ls_Quote)
            lo_Write.WriteLine("")

        Next

        If lo_RpFile.OptionTotals Then
            ' The last element is the total row that Generate appended.
            li_IndexReport = mu_RpData.GetUpperBound(0)
            lo_Write.Write(ls_Quote)
            lo_Write.Write(mu_RpData(li_IndexReport).Title)
            lo_Write.Write(ls_Quote)
            lo_Write.Write(ls_Delimiter)
            lo_Write.Write(ls_Quote)
            lo_Write.Write(Format(mu_RpData(li_IndexReport).Amount, "0.00"))
            lo_Write.Write(ls_Quote)
            lo_Write.WriteLine("")
        End If

        ' Closing flushes the buffered text to disk before the success message is shown.
        lo_Write.Close()

        MessageBox.Show("The report file has been created successfully.", _
         "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

End Class
