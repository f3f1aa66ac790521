' Builds a recipient worksheet and sends it to the printer page by page or to a delimited text
' file. Generate must run first: it checks a permission, fills the shared list of recipient ids
' from the controller's items, may set heading text, and resets the page number. PrintPage is
' called once per page and draws a heading, a two-row column header and one boxed row per
' recipient. It resumes at the controller's PrintIndex and sets HasMorePages while rows remain,
' with PrintLines drawing each row's grid and returning the next Y. SendToFile_Text reads the same
' shared list and report items to write a header line and one delimited line per recipient.
Imports System.Drawing.Printing

Imports RenbeTix.Support

Public Class clsRpMC_RcWorksheet


    ''' <summary>
    ''' Holds only the recipient id; every value shown in a row is read through a new clsRc built
    ''' from this id when the row is output.
    ''' </summary>
    Private Structure RpData
        Dim IdRc As Integer
    End Structure


    ''' <summary>
    ''' Shared between calls: Generate fills it, and PrintPage and SendToFile_Text read it, so it
    ''' must be filled before either runs. Entries are boxed RpData values and are converted back on
    ''' each read.
    ''' </summary>
    Private Shared mo_RpDataAL As New ArrayList


    ''' <summary>
    ''' Prepares report state before printing or file output; PrintPage relies on the PermissionOK
    ''' flag and the shared list set here.
    ''' </summary>
    Public Shared Sub Generate()


        ' The flag is stored on the controller so PrintPage can print a no-permission page instead
        ' of data; on failure the list is left as it was.
        If go_Permissions.Checked(cEnumB.UserPermission.UpClientData) = True Then
            go_RpController.PermissionOK = True
        Else
            go_RpController.PermissionOK = False
            Exit Sub
        End If


        '----- BUILD MASTER ARRAYLIST
        mo_RpDataAL.Clear()
        Call go_RpController.FillRpItems(True)
        For Each o_Item As cListItem In go_RpController.Items
            ' VB keeps a local declared inside a loop across iterations when it has no
            ' initializer, so copying the never-assigned z_RpData resets every field to its
            ' default before the id is set.
            Dim o_RpData, z_RpData As RpData
            o_RpData = z_RpData
            o_RpData.IdRc = o_Item.Id
            mo_RpDataAL.Add(o_RpData)
        Next


        '----- BUILD A TEXT STRING FOR MISC TEXT
        If go_RpController.IsStacked = True Then
            ' Heading text is replaced only for stacked reports whose setting is 2; otherwise
            ' MiscText keeps whatever value it already had. CInt throws if the stored setting is
            ' not numeric.
            If CInt(go_Company.GetSetting("Recipient", "Worksheet Option", "0")) = 2 Then
                go_RpController.MiscText = go_Company.GetSetting("Recipient", "Worksheet Text", "")
            End If
        End If


        ' Reset to 0 so that the increment at the top of each PrintPage call numbers the first
        ' page 1.
        go_RpController.PageNumber = 0


    End Sub


    ''' <summary>
    ''' Draws one page; the print loop calls it again while HasMorePages is True. Progress between
    ''' calls lives in go_RpController.PrintIndex, so rows continue where the previous page stopped.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

        '----- PRINT DOCUMENT IN PAGE LIMITS


        Dim mo_HeadingFont As Font
        Dim mo_BodyFont As Font
        Dim mo_Brush As Brush
        Dim mo_Pen As Pen

        Dim mo_RpData As clsRpMC_RcWorksheet.RpData
        Dim mo_Rc As clsRc
        Dim mo_RcCmp As clsRcCmp
        Dim mo_RcTax As clsRcTax

        ' Sized for at most 12 report columns: ar_Col is indexed up to NumColumns + 1, and
        ' ao_RpItem up to NumColumns - 1.
        Dim ar_Col(13) As Single
        Dim ao_RpItem(12) As clsRpItem

        Dim ai_LineHeight As Integer

        Dim ai_Pos As Integer
        Dim ai_Column As Integer
        Dim as_Abv1, as_Abv2 As String
        Dim as_Value As String
        Dim ar_HalfWidth, ar_Y, ar_Width As Single
        Dim ao_SizeF As System.Drawing.SizeF
        Dim ao_CoJob As clsCoJob


        '----- ACCESS PAGE PARAMETERS
        If go_RpController.PermissionOK = False Then
            ' Without permission the page shows only the heading and a notice, and HasMorePages
            ' stays False, so printing ends after one page.
            ar_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
            Call clsRpSupport.NoPermission(PArgs, ar_Y)
            Exit Sub
        End If


        '----- PRE-PROCESSING
        mo_HeadingFont = go_RpController.HeadingFont

        mo_BodyFont = go_RpController.BodyFont
        mo_Brush = New SolidBrush(Color.Black)
        mo_Pen = New Pen(Color.Black)
        ' GetHeight returns a Single, and assigning it to an Integer rounds it to whole units.
        ai_LineHeight = mo_BodyFont.GetHeight(PArgs.Graphics)


        '----- CALCULATE COLUMN POSITIONS
        ar_Col(0) = go_RpController.PageLeft


        '----------------------------------------------------------------------
        '----- PROCESS THE REPORT
        '----------------------------------------------------------------------


        '----- PROCESS A PAGE
        go_RpController.PageNumber += 1
        go_RpController.TotalPages += 1


        '----- PRINT HEADING
        ar_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, _
                               go_RpController.MiscText)


        '----- PRINT COLUMN HEADINGS


        '----- CALCULATE COLUMN POSITIONS
        '----- THE NAME IS SEPERATE
        Dim ai_NumColumns As Integer
        ai_NumColumns = go_RpController.RpItemAL.Count
        ' The name column gets two widths and each report column one. Example: PageWidth 700 with
        ' 5 columns gives 700 / 7 = 100; with 4 columns, 700 / 6 rounds to 117.
        Dim fc_Width As Integer = CInt(go_RpController.PageWidth / (ai_NumColumns + 2))
        ar_Col(0) = go_RpController.PageLeft
        For ai_Column = 1 To ai_NumColumns + 1
            ' ar_Col(1) sits two widths in, closing the name column; ar_Col(k + 1) and ar_Col(k +
            ' 2) bound report column k. With width 100 and PageLeft 50, column 0 spans 250 to 350.
            ar_Col(ai_Column) = go_RpController.PageLeft + fc_Width * (ai_Column + 1)
        Next


        '----- PRINT NAME HEADING
        PArgs.Graphics.DrawString("Name", mo_HeadingFont, mo_Brush, _
                                  ar_Col(0) + 5, _
                                  ar_Y + mo_HeadingFont.GetHeight(PArgs.Graphics))


        '----- PRINT COLUMN HEADINGS, USING TWO ROWS
        For ai_Column = 0 To ai_NumColumns - 1
            ' Midpoint of the column, used to centre both header lines; in the example above it is
            ' 300.
            ar_HalfWidth = ar_Col(ai_Column + 1) + ((ar_Col(ai_Column + 2) - ar_Col(ai_Column + 1)) / 2)
            ao_RpItem(ai_Column) = go_RpController.RpItemAL.Item(ai_Column)
            ' A column heading is shown only when the item has a nonzero IdItem or belongs to one
            ' of the two questionnaire families; any other column gets a blank heading.
            If ao_RpItem(ai_Column).IdItem <> 0 _
            Or ao_RpItem(ai_Column).Family = cEnumB.RpItemFamily.FieldQuestionnaire _
            Or ao_RpItem(ai_Column).Family = cEnumB.RpItemFamily.CustomQuestionnaire Then
                ai_Pos = ao_RpItem(ai_Column).Abbreviation.IndexOf(vbCrLf)
                ' A break must come after the first character (ai_Pos > 0); a CRLF at position 0
                ' leaves the whole abbreviation on the first line. A second line reading
                ' "(Filled-In)" is dropped.
                If ai_Pos > 0 Then
                    as_Abv1 = ao_RpItem(ai_Column).Abbreviation.Substring(0, ai_Pos)
                    as_Abv2 = ao_RpItem(ai_Column).Abbreviation.Substring(ai_Pos + 2)
                    If as_Abv2 = "(Filled-In)" Then as_Abv2 = ""
                Else
                    as_Abv1 = ao_RpItem(ai_Column).Abbreviation
                    as_Abv2 = ""
                End If
            Else
                as_Abv1 = ""
                as_Abv2 = ""
            End If
            ' Items in the IdCodeOther family with IdItem 103 always get a blank heading, even if
            ' the test above gave them text.
            If ao_RpItem(ai_Column).Family = cEnumB.RpItemFamily.IdCodeOther _
              And ao_RpItem(ai_Column).IdItem = 103 Then
                as_Abv1 = ""
                as_Abv2 = ""
            End If
            ao_SizeF = PArgs.Graphics.MeasureString(as_Abv1, mo_HeadingFont)
            ar_Width = ao_SizeF.Width
            ' The two heading lines sit 0.3 and 1.3 body line heights below the row top, inside
            ' the 2.5 heading-font-height row that PrintLines closes.
            PArgs.Graphics.DrawString(as_Abv1, mo_HeadingFont, mo_Brush, _
                                      ar_HalfWidth - (ar_Width / 2), _
                                      ar_Y + (ai_LineHeight * 0.3))
            ao_SizeF = PArgs.Graphics.MeasureString(as_Abv2, mo_HeadingFont)
            ar_Width = ao_SizeF.Width
            PArgs.Graphics.DrawString(as_Abv2, mo_HeadingFont, mo_Brush, _
                                      ar_HalfWidth - (ar_Width / 2), _
                                      ar_Y + (ai_LineHeight * 1.3))
        Next ai_Column


        '----- PRINT HORIZONTAL AND VERTICAL LINES
        ar_Y = PrintLines(PArgs, ar_Col, ai_NumColumns, ar_Y)


        '----- PRINT DETAIL


        '----- PRINT ITEMS IN THE LIST
        While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1


            '----- ACCESS ITEM
            mo_RpData = mo_RpDataAL.Item(go_RpController.PrintIndex)
            ' A new clsRc is loaded for each row, and GetCustom is called before any Custom0 to
            ' Custom7 value is read.
            mo_Rc = New clsRc(mo_RpData.IdRc)
            mo_Rc.GetCustom()


            '----- PRINT OBJECT NAME
            PArgs.Graphics.DrawString(mo_Rc.Name.FormattedAs(go_Company.NameFormat), mo_BodyFont, mo_Brush, _
                                      ar_Col(0) + 5, ar_Y + ai_LineHeight)
            For ai_Column = 0 To ai_NumColumns - 1


                '----- PROCESS COLUMNS
                as_Value = ""
                ' Families not handled below leave the cell blank.
                Select Case ao_RpItem(ai_Column).Family


                    Case cEnumB.RpItemFamily.Compensation
                        For Each mo_RcCmp In mo_Rc.CmpAL
                            If mo_RcCmp.IdCoCmp = ao_RpItem(ai_Column).IdItem Then
                                ' Only the first compensation entry whose id matches is used.
                                ' Hours, Miles and PieceRate show Rate with 2 to 6 decimals, so
                                ' 12.5 prints "12.50" and 0.1234567 prints "0.123457"; every other
                                ' calculation shows Basis with 2 decimals.
                                Select Case mo_RcCmp.Calculation
                                    Case cEnum.CmpCalculation.Hours, cEnum.CmpCalculation.Miles, cEnum.CmpCalculation.PieceRate
                                        as_Value = Format(mo_RcCmp.Rate, "0.00####")
                                    Case Else
                                        as_Value = Format(mo_RcCmp.Basis, "0.00")
                                End Select
                                Exit For
                            End If
                        Next mo_RcCmp


                    Case cEnumB.RpItemFamily.Tax
                        For Each mo_RcTax In mo_Rc.TaxAL
                            If mo_RcTax.IdCoTax = ao_RpItem(ai_Column).IdItem Then
                                ' Fixed and PercentOfCalc show Rate; PercentOfAmount and
                                ' PercentOfWeek show Basis; any other calculation leaves the cell
                                ' blank.
                                Select Case mo_RcTax.Calculation
                                    Case cEnum.TaxCalculation.Fixed, cEnum.TaxCalculation.PercentOfCalc
                                        as_Value = Format(mo_RcTax.Rate, "0.00####")
                                    Case cEnum.TaxCalculation.PercentOfAmount, cEnum.TaxCalculation.PercentOfWeek
                                        as_Value = Format(mo_RcTax.Basis, "0.00")
                                    Case Else
                                        as_Value = ""
                                End Select
                                Exit For
                            End If
                        Next mo_RcTax


                    Case cEnumB.RpItemFamily.IdNumber


                        ' IdItem picks the field: 3 and 6 read identifiers directly, and 61 to 64
                        ' look up a job abbreviation. Any other id leaves the cell blank.
                        Select Case ao_RpItem(ai_Column).IdItem
                            Case 3 : as_Value = mo_Rc.SSAN
                            Case 6 : as_Value = mo_Rc.FederalEIN


                            Case 61
                                ' Each lookup constructs a clsCoJob from the recipient's id for
                                ' that job type and shows its Abbreviation.
                                ao_CoJob = New clsCoJob(mo_Rc.IdDp, cEnum.JobType.Dp)
                                as_Value = ao_CoJob.Abbreviation


                            Case 62
                                ao_CoJob = New clsCoJob(mo_Rc.IdJ1, cEnum.JobType.J1)
                                as_Value = ao_CoJob.Abbreviation


                            Case 63
                                ao_CoJob = New clsCoJob(mo_Rc.IdJ2, cEnum.JobType.J2)
                                as_Value = ao_CoJob.Abbreviation


                            Case 64
                                ao_CoJob = New clsCoJob(mo_Rc.IdJ3, cEnum.JobType.J3)
                                as_Value = ao_CoJob.Abbreviation


                        End Select


                    Case cEnumB.RpItemFamily.CustomQuestionnaire


                        ' Ids 0 to 7 map to the eight custom fields; any other id leaves the cell
                        ' blank.
                        Select Case ao_RpItem(ai_Column).IdItem
                            Case 0 : as_Value = mo_Rc.Custom0
                            Case 1 : as_Value = mo_Rc.Custom1
                            Case 2 : as_Value = mo_Rc.Custom2
                            Case 3 : as_Value = mo_Rc.Custom3
                            Case 4 : as_Value = mo_Rc.Custom4
                            Case 5 : as_Value = mo_Rc.Custom5
                            Case 6 : as_Value = mo_Rc.Custom6
                            Case 7 : as_Value = mo_Rc.Custom7
                        End Select


                End Select
                '----- PRINT COLUMNS
                ao_SizeF = PArgs.Graphics.MeasureString(as_Value, mo_BodyFont)
                ' Values are right-aligned against the column's right line, with a 3-unit gap so
                ' the text does not touch it.
                ar_Width = ao_SizeF.Width + 3
                PArgs.Graphics.DrawString(as_Value, mo_BodyFont, mo_Brush, _
                                          ar_Col(ai_Column + 2) - ar_Width, _
                                          ar_Y + ai_LineHeight)


            Next ai_Column


            '----- PRINT HORIZONTAL AND VERTICAL LINES
            ar_Y = PrintLines(PArgs, ar_Col, ai_NumColumns, ar_Y)


            '----- CHECK END OF PAGE
            go_RpController.PrintIndex += 1
            ' The page breaks once the row bottom passes 75 units above PageBottom and rows
            ' remain. Example: with PageBottom 1000, a row ending at 930 ends the page. If no rows
            ' remain, HasMorePages stays False and this is the last page.
            If ar_Y > go_RpController.PageBottom - 75 _
            And go_RpController.PrintIndex <= mo_RpDataAL.Count - 1 Then
                PArgs.HasMorePages = True


                Exit While
            End If


        End While


        '----- REPEAT PAGE TO FILL UNUSED ROWS
        Do While ar_Y < go_RpController.PageBottom - 75
            ' Pads the page with empty grid rows. This only happens when the list runs out,
            ' because a page break leaves ar_Y already past the limit. The last padded row may
            ' extend past the limit by up to one row height.
            ar_Y = PrintLines(PArgs, ar_Col, ai_NumColumns, ar_Y)
        Loop
        ' The brush and pen are created on every call, so they are disposed here; mo_Pen is not
        ' used for drawing, since PrintLines makes its own pen.
        mo_Brush.Dispose()
        mo_Pen.Dispose()


    End Sub


    ''' <summary>
    ''' Shows the modal parameter dialog and returns only after the dialog closes.
    ''' </summary>
    Public Shared Sub SendToFile()


        '----- OPEN USER DIALOG TO ACCEPT PARAMETERS
        Dim o_Popup As New frmRpToFile()
        o_Popup.ShowDialog()


    End Sub


    ''' <summary>
    ''' Writes the same worksheet as delimited text to the path held in the clsRpFile settings for
    ''' this report, then shows a confirmation message. It relies on Generate having filled the
    ''' shared list.
    ''' </summary>
    Public Shared Sub SendToFile_Text()


        '----- WRITE DATA TO TEXT FILE


        Dim as_Delimiter As String
        Dim as_Quote As String
        Dim ai_Column As Integer


        Dim mo_Report As clsRpFile
        Dim mo_RpData As clsRpMC_RcWorksheet.RpData


        Dim ao_StreamOut As System.IO.StreamWriter
        Dim mo_Rc As clsRc
        Dim mo_RcCmp As clsRcCmp
        Dim mo_RcTax As clsRcTax
        Dim ao_RpItem(12) As clsRpItem


        Dim ai_NumberColumns As Integer
        Dim as_Value As String
        Dim ai_Pos, ai_IdRc As Integer
        Dim ao_CoJob As clsCoJob


        '----- GET DELIMITERS
        mo_Report = New clsRpFile(go_RpController.Identifier)


        ' When quoting is on, each field is wrapped in double quotes exactly as written; the
        ' values themselves are not altered.
        If mo_Report.OptionQuotes = True Then
            as_Quote = Chr(34)
        Else
            as_Quote = ""
        End If


        ' Any delimiter setting other than the four listed gives an empty separator between
        ' fields.
        Select Case mo_Report.Delimiter
            Case cEnumB.RpDelimiter.Tab : as_Delimiter = Chr(9)
            Case cEnumB.RpDelimiter.Comma : as_Delimiter = ","
            Case cEnumB.RpDelimiter.Semicolon : as_Delimiter = ";"
            Case cEnumB.RpDelimiter.Space : as_Delimiter = " "
            Case Else : as_Delimiter = ""
        End Select


        '----- BUILD REPORT
        ao_StreamOut = New System.IO.StreamWriter(mo_Report.FileSpec)


        ' Up to 13 report columns fit in ao_RpItem.
        ai_NumberColumns = go_RpController.RpItemAL.Count


        '----- ACCESS DATA ARRAY
        For ai_Column = 0 To ai_NumberColumns - 1
            ao_RpItem(ai_Column) = go_RpController.RpItemAL.Item(ai_Column)
        Next ai_Column


        '----- PRINT COLUMN HEADING
        If mo_Report.OptionHeading = True Then
            ' The name field comes first with no leading delimiter; every later field is preceded
            ' by one, so each line holds NumberColumns + 1 fields.
            ao_StreamOut.Write(as_Quote)
            ao_StreamOut.Write("Name")
            ao_StreamOut.Write(as_Quote)
            For ai_Column = 0 To ai_NumberColumns - 1
                ao_StreamOut.Write(as_Delimiter)
                If ao_RpItem(ai_Column).IdItem <> 0 _
                Or ao_RpItem(ai_Column).Family = cEnumB.RpItemFamily.FieldQuestionnaire _
                Or ao_RpItem(ai_Column).Family = cEnumB.RpItemFamily.CustomQuestionnaire Then
                    ai_Pos = ao_RpItem(ai_Column).Abbreviation.IndexOf(vbCrLf)
                    ' The break rule matches the printed header: a break is used only after the
                    ' first character, and a second line of "(Filled-In)" is blanked.
                    If ai_Pos > 0 Then
                        as_Value = ao_RpItem(ai_Column).Abbreviation.Substring(ai_Pos + 2)
                        If as_Value = "(Filled-In)" Then as_Value = ""
                        ' The two lines are joined with a space, so "Fed" + CRLF + "Tax" becomes
                        ' "Fed Tax", while a blanked second line leaves a trailing space.
                        as_Value = ao_RpItem(ai_Column).Abbreviation.Substring(0, ai_Pos) + " " + as_Value
                    Else
                        as_Value = ao_RpItem(ai_Column).Abbreviation
                    End If
                Else
                    as_Value = ""
                End If
                If ao_RpItem(ai_Column).Family = cEnumB.RpItemFamily.IdCodeOther _
                  And ao_RpItem(ai_Column).IdItem = 103 Then
                    as_Value = ""
                End If
                ao_StreamOut.Write(as_Quote)
                ao_StreamOut.Write(as_Value)
                ao_StreamOut.Write(as_Quote)
            Next ai_Column
            ao_StreamOut.WriteLine("")
        End If


        '----- PRINT DETAIL
        go_RpController.PrintIndex = 0
        ' The loop uses its own counter, so every row is written regardless of where printing
        ' stopped.
        For ai_IdRc = 0 To mo_RpDataAL.Count - 1


            '----- ACCESS ARRAY ITEM
            mo_RpData = mo_RpDataAL.Item(ai_IdRc)
            mo_Rc = New clsRc(mo_RpData.IdRc)
            mo_Rc.GetCustom()


            ' Rows load each recipient the same way as the printed page and write the formatted
            ' name as the first field.
            ao_StreamOut.Write(as_Quote)
            ao_StreamOut.Write(mo_Rc.Name.FormattedAs(go_Company.NameFormat))
            ao_StreamOut.Write(as_Quote)
            For ai_Column = 0 To ai_NumberColumns - 1


                '----- PROCESS COLUMN
                as_Value = ""


                Select Case ao_RpItem(ai_Column).Family


                    ' Compensation values here come from the CompensationRate family and use the
                    ' same Rate and Basis formats as the printed page.
                    Case cEnumB.RpItemFamily.CompensationRate
                        For Each mo_RcCmp In mo_Rc.CmpAL
                            If mo_RcCmp.IdCoCmp = ao_RpItem(ai_Column).IdItem Then
                                Select Case mo_RcCmp.Calculation
                                    Case cEnum.CmpCalculation.Hours, cEnum.CmpCalculation.Miles, cEnum.CmpCalculation.PieceRate
                                        as_Value = Format(mo_RcCmp.Rate, "0.00####")
                                    Case Else
                                        as_Value = Format(mo_RcCmp.Basis, "0.00")
                                End Select
                                Exit For
                            End If
                        Next mo_RcCmp


                    Case cEnumB.RpItemFamily.Tax
                        For Each mo_RcTax In mo_Rc.TaxAL
                            If mo_RcTax.IdCoTax = ao_RpItem(ai_Column).IdItem Then
                                Select Case mo_RcTax.Calculation
                                    Case cEnum.TaxCalculation.Fixed, cEnum.TaxCalculation.PercentOfCalc
                                        as_Value = Format(mo_RcTax.Rate, "0.00####")
                                    ' Basis is shown for four calculations, including
                                    ' PercentOfGross and PercentOfNet.
                                    Case cEnum.TaxCalculation.PercentOfAmount, cEnum.TaxCalculation.PercentOfGross, _
                                         cEnum.TaxCalculation.PercentOfNet, cEnum.TaxCalculation.PercentOfWeek
                                        as_Value = Format(mo_RcTax.Basis, "0.00")
                                    Case Else
                                        as_Value = ""
                                End Select
                                Exit For
                            End If
                        Next mo_RcTax


                    Case cEnumB.RpItemFamily.IdNumber
                        Select Case ao_RpItem(ai_Column).IdItem
                            Case 3 : as_Value = mo_Rc.SSAN
                            Case 6 : as_Value = mo_Rc.FederalEIN
                            ' Id 60 writes the pay frequency as text; the other ids match the
                            ' printed page.
                            Case 60 : as_Value = cGenB.FrequencyAsString(mo_Rc.Frequency)
                            Case 61 : ao_CoJob = New clsCoJob(mo_Rc.IdDp, cEnum.JobType.Dp) : as_Value = ao_CoJob.Abbreviation
                            Case 62 : ao_CoJob = New clsCoJob(mo_Rc.IdJ1, cEnum.JobType.J1) : as_Value = ao_CoJob.Abbreviation
                            Case 63 : ao_CoJob = New clsCoJob(mo_Rc.IdJ2, cEnum.JobType.J2) : as_Value = ao_CoJob.Abbreviation
                            Case 64 : ao_CoJob = New clsCoJob(mo_Rc.IdJ3, cEnum.JobType.J3) : as_Value = ao_CoJob.Abbreviation
                        End Select


                    Case cEnumB.RpItemFamily.CustomQuestionnaire
                        Select Case ao_RpItem(ai_Column).IdItem
                            Case 0 : as_Value = mo_Rc.Custom0
                            Case 1 : as_Value = mo_Rc.Custom1
                            Case 2 : as_Value = mo_Rc.Custom2
                            Case 3 : as_Value = mo_Rc.Custom3
                            Case 4 : as_Value = mo_Rc.Custom4
                            Case 5 : as_Value = mo_Rc.Custom5
                            Case 6 : as_Value = mo_Rc.Custom6
                            Case 7 : as_Value = mo_Rc.Custom7
                        End Select


                End Select
                ' The delimiter and quotes are written even for blank values, so every line has
                ' the same number of fields.
                ao_StreamOut.Write(as_Delimiter)
                ao_StreamOut.Write(as_Quote)
                ao_StreamOut.Write(as_Value)
                ao_StreamOut.Write(as_Quote)


            Next ai_Column
            ao_StreamOut.WriteLine("")
        Next ai_IdRc


        '----- CLOSE FILE
        ao_StreamOut.Close()


        '----- INDICATE END OF PROCESS
        as_Value = "The worksheet file has been created successfully."
        ' Shown only after the stream is closed, once every line has been written.
        MessageBox.Show(as_Value, "Worksheet to File", MessageBoxButtons.OK, _
                        MessageBoxIcon.Information)


    End Sub


    ''' <summary>
    ''' Draws one row's grid from ar_Y downward and returns the row's bottom edge, which becomes the
    ''' next row's top. Only the bottom horizontal line is drawn, so each row's top border is the
    ''' previous row's bottom line.
    ''' </summary>
    Private Shared Function PrintLines(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, _
                                       ByVal ar_Col() As Single, ByVal ai_Columns As Integer, _
                                       ByVal ar_Y As Single) As Single


        '----- PRINT HORIZONTAL AND VERTICAL LINES


        Dim ai_Column As Integer
        Dim ao_HeadingFont As Font = go_RpController.HeadingFont
        Dim mo_Pen As New Pen(Color.Black)


        Dim ar_BottomY, ar_RightmostX As Single


        ' Row height is fixed at 2.5 heading-font heights whatever the body font. For example, a
        ' heading height of 16 gives rows of 40 units.
        ar_BottomY = ar_Y + (ao_HeadingFont.GetHeight(PArgs.Graphics) * 2.5)
        ar_RightmostX = go_RpController.PageLeft + go_RpController.PageWidth


        '----- PRINT VERTICAL LINES
        For ai_Column = 0 To ai_Columns
            ' Draws vertical lines at ar_Col(0) through ar_Col(ai_Columns): the left edge, the end
            ' of the name column and each inner column boundary. The right border is drawn
            ' separately at PageLeft + PageWidth.
            PArgs.Graphics.DrawLine(mo_Pen, ar_Col(ai_Column), ar_Y, ar_Col(ai_Column), ar_BottomY)
        Next ai_Column
        '----- RIGHTMOST VERTICAL LINE
        PArgs.Graphics.DrawLine(mo_Pen, ar_RightmostX, ar_Y, ar_RightmostX, ar_BottomY)


        '----- PRINT HORIZONTAL LINES
        PArgs.Graphics.DrawLine(mo_Pen, go_RpController.PageLeft, ar_BottomY, ar_RightmostX, ar_BottomY)


        '----- RETURN NEXT Y
        mo_Pen.Dispose()
        ' Callers assign this value back to their Y, so successive calls stack rows down the page.
        PrintLines = ar_BottomY


    End Function


End Class
