' Draws the two sides of a quarterly employer report onto a drawing surface supplied by the
' caller, reading every printed value from an XML document by XPath. Description returns a new
' FormInfoType that names the form, and Print sends a page number to Print_Front or Print_Back.
' Each side turns the form offset and data offset into two origins, then runs Select blocks on the
' control's PrintOption: one block draws fixed labels, lines and boxes, and the others draw values
' from the XML. The front also builds a scan line whose check digit comes from a weighted sum over
' the account, name prefix, period and form code. No state is kept between calls, because each
' call creates and disposes its own pens, brush and fonts.
Imports System.Xml
Imports RenbeTix.FormSupport
Imports RenbeTix.Support
''' <summary>
''' This class has only Shared members. Print chooses the side, and each side draws the layout, the
''' values, or both, depending on PrintOption.
''' </summary>
Public Class NJ_NJ927

    ''' <summary>
    ''' The function name also serves as the return variable. Each assignment below sets a field on
    ''' the object that is handed back when the function ends. A new FormInfoType is built on every
    ''' call, so a caller that changes the result does not change what later calls return.
    ''' </summary>
    Public Shared Function Description() As FormSupport.FormInfoType

        Description = New FormSupport.FormInfoType

        ' Neither Print nor either side reads these fields. They are plain text for the caller to
        ' show or match, and the side drawings hard-code their own heading text.
        Description.Government = "New Jersey"
        Description.Abbreviation = "NJ"
        Description.Agency = "EDD"
        Description.Number = "NJ-927"
        Description.Title = "Employer's Quarterly Report"
        Description.Revision = ""
        ' RevisionAlt copies Revision as it stands at this point, so Revision must be assigned
        ' first.
        Description.RevisionAlt = Description.Revision
        Description.Approval = ""

    End Function

    ''' <summary>
    ''' Print draws nothing itself and passes every argument through unchanged. ao_Control carries
    ''' the surface, the two offsets and the PrintOption that both sides read. ao_BodyFont is the
    ''' caller's font for most data values, and neither side disposes it.
    ''' </summary>
    Public Shared Sub Print(ByVal ao_Control As FormSupport.FormControlType, _
                            ByVal ao_Data As XmlDocument, _
                            ByVal ai_Page As Integer, _
                            ByVal ao_BodyFont As Font)

        ' Page 1 draws the front. Every other page number, not only 2, draws the back.
        If ai_Page = 1 Then
            Print_Front(ao_Control, ao_Data, ao_BodyFont)
        Else
            Print_Back(ao_Control, ao_Data, ao_BodyFont)
        End If

    End Sub

#Region "     PRINT FRONT of Page                                        "
    '--------------------------------------------------------------------------------------------'
    '   PRINT FRONT of Page
    '--------------------------------------------------------------------------------------------'
    Public Shared Sub Print_Front(ByVal ao_Control As FormSupport.FormControlType, _
                                  ByVal ao_Data As XmlDocument, _
                                  ByVal ao_BodyFont As Font)

        ' Every XPath below must match a node. SelectSingleNode returns Nothing for a missing
        ' node, and reading InnerText then throws. The three Select blocks run in turn. The first
        ' draws the layout for FormOnly and FormAndData. The second draws dates, identity, scan
        ' line, wage base and rates for DataWithLabel and FormAndData. The third draws the
        ' amounts, and DataOnly prints those as well.
        Dim lf_Left As Single
        Dim lf_Top As Single
        Dim lf_DataLeft As Single
        Dim lf_DataTop As Single
        Dim lo_Date As Date
        Dim lo_Brush As Brush
        ' lo_Font starts as Nothing because DataOnly skips every block that creates a layout font.
        ' The check before the scan-line font is created and the check at the end of the method
        ' both rely on this starting value.
        Dim lo_Font As Font = Nothing
        Dim lo_Pen As Pen
        Dim lo_DashPen As Pen
        ' ls_BarCodeLine is built up in order: prefix, account, name prefix, period and form code.
        ' The check digit is put into it only after the weighted sum has run over that whole
        ' string, so the digit itself is never weighted.
        Dim ls_BarCodeLine As String
        Dim ls_LineText As String
        Dim lf_X As Single
        Dim lf_Y As Single
        ' ll_Weight only ever holds 1, 3 or 7. It moves to the next value once per character of
        ' the scan line.
        Dim ll_Weight As Integer
        ' The running sum is a Single, so Mod 10 below also gives a Single, and CStr turns a whole
        ' result such as 6 into "6".
        Dim lf_BarCodeChecksum As Single
        Dim ls_Character As String
        Dim ls_Value As String
        ' li_Width is used only as the character index in the checksum loop, not as a width.
        Dim li_Width As Integer
        Dim ls_State As String
        Dim ls_Number As String
        Dim lo_Address As cAddress
        Dim li_Entry As Integer
        Dim lo_TextSize As SizeF
        ' lf_Width is reused for different things. First it holds the body font's line height, and
        ' later it holds the right edge that each right-aligned value ends at.
        Dim lf_Width As Single
        Dim ldb_Wages As Decimal

        ' Form and data use separate offsets, so the printed values can be shifted against the
        ' layout. Both are raised 15 units, and every Y below is measured from that.
        lf_Left = ao_Control.FormOffset.X
        lf_Top = ao_Control.FormOffset.Y - 15
        lf_DataLeft = ao_Control.DataOffset.X
        lf_DataTop = ao_Control.DataOffset.Y - 15

        ' One solid pen, one dashed pen and one brush serve every drawing call in this method, and
        ' all three are disposed at the end. The dashed pen is used only for the cut line.
        lo_Pen = New Pen(Color.Black)
        lo_DashPen = New Pen(Color.Black)
        lo_DashPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        lo_Brush = New SolidBrush(Color.Black)

        ' Every call below that starts with a dot (DrawString, DrawLine, FillRectangle,
        ' DrawRectangle, MeasureString) goes to this surface. Text is therefore measured in the
        ' same units it is drawn in, which is what makes the right-alignment arithmetic work.
        With ao_Control.Surface

            ' This block draws only the layout and reads nothing from ao_Data, so FormOnly works
            ' without data.
            Select Case ao_Control.PrintOption


                Case FormSupport.PrintOption.FormOnly, _
                     FormSupport.PrintOption.FormAndData
                    '
                    ' Form Heading
                    '
                    lo_Font = New Font("Arial", 12, FontStyle.Bold)
                    lf_X = lf_Left + 50
                    lf_Y = lf_Top + 50
                    .DrawString("New Jersey Form NJ-927 (Front)", lo_Font, lo_Brush, lf_X, lf_Y)

                    ' From here on, each label group disposes the font it replaces before creating
                    ' the next one, so at most one layout font is alive at a time. The final check
                    ' at the end of the method releases only the last one. Any new label group
                    ' should keep the same Dispose-then-New pairing.
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 10, FontStyle.Regular)
                    lf_X = lf_Left + 100
                    ' The five instruction lines share one X and step down 15 units each, from Top
                    ' + 100 to Top + 160.
                    lf_Y = lf_Top + 100
                    .DrawString("This is a two page report. Page two must be", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_Left + 100
                    lf_Y = lf_Top + 115
                    .DrawString("printed on the back of page one. The form (in", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_Left + 100
                    lf_Y = lf_Top + 130
                    .DrawString("the bottom 1/3 of the page) must be separated", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_Left + 100
                    lf_Y = lf_Top + 145
                    .DrawString("from the rest of the page by cutting along", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_Left + 100
                    lf_Y = lf_Top + 160
                    .DrawString("the dotted line before mailing.", lo_Font, lo_Brush, lf_X, lf_Y)


                    ' The vertical line ends at Top + 400, where the triangle is drawn at the same
                    ' X area. Both sides draw this at identical positions.
                    lf_X = lf_Left + 406
                    lf_Y = lf_Top + 200
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 200)

                    lf_X = lf_Left + 400
                    lf_Y = lf_Top + 400
                    ' DrawTriangleDown is a shared FormSupport helper that draws on the surface
                    ' passed to it. Both sides call it with the same arguments, under the same
                    ' vertical line.
                    FormSupport.DrawTriangleDown(ao_Control.Surface, lf_X, lf_Y, 12, 0)
                    '-- Cut Line
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 10, FontStyle.Regular)
                    lf_X = lf_Left + 390
                    lf_Y = lf_Top + 680
                    ' The "Cut Here" label sits at Top + 680, 17 units above the dashed line, and
                    ' near the middle of the line's 850-unit span.
                    .DrawString("Cut Here", lo_Font, lo_Brush, lf_X, lf_Y)

                    ' The dashed cut line runs across the page at Top + 697. Every field of the
                    ' detachable form is drawn below it, as the instructions printed above
                    ' require.
                    lf_X = lf_Left + 0
                    lf_Y = lf_Top + 697
                    .DrawLine(lo_DashPen, lf_X, lf_Y, lf_X + 850, lf_Y)

                    '
                    ' Form Heading
                    '
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 20, FontStyle.Bold)
                    lf_X = lf_Left + 39
                    lf_Y = lf_Top + 721
                    ' The detachable part starts with its heading at Top + 721, 24 units below the
                    ' cut line. Every Y from here to the end of this block is 721 or greater.
                    .DrawString("State Of New Jersey", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 10, FontStyle.Bold)
                    lf_X = lf_Left + 80
                    lf_Y = lf_Top + 756
                    .DrawString("Employer's Quarterly Report", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 149
                    lf_Y = lf_Top + 775
                    .DrawString("NJ-927", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8, FontStyle.Bold)
                    lf_X = lf_Left + 42
                    lf_Y = lf_Top + 794
                    ' The Quarter Ending and Report Due labels share row Top + 794. The data block
                    ' prints the two dates 13 units lower, at DataTop + 807, at X offsets 47 and
                    ' 242, just under each label.
                    .DrawString("Quarter Ending:", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 247
                    lf_Y = lf_Top + 794
                    .DrawString("Report Due:", lo_Font, lo_Brush, lf_X, lf_Y)
                    '-- Make Check Payable To:

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8, FontStyle.Bold)
                    lf_X = lf_Left + 27
                    lf_Y = lf_Top + 944
                    ' The payee block sits at the left of the detachable part. It has two 8-point
                    ' label rows at 944 and 956, then three 6-point rows 10 units apart at 978,
                    ' 988 and 998, with the payee text in 11-point bold at X 123, rows 17 units
                    ' apart.
                    .DrawString("Make Check", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 34
                    lf_Y = lf_Top + 956
                    .DrawString("Payable to:", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 6, FontStyle.Bold)
                    lf_X = lf_Left + 27
                    lf_Y = lf_Top + 978
                    .DrawString("Display return", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 27
                    lf_Y = lf_Top + 988
                    .DrawString("address in en-", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 27
                    lf_Y = lf_Top + 998
                    .DrawString("velope window.", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 11, FontStyle.Bold)
                    lf_X = lf_Left + 123
                    lf_Y = lf_Top + 947
                    .DrawString("State of New Jersey NJ-927", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 123
                    lf_Y = lf_Top + 964
                    .DrawString("PO Box 632", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 123
                    lf_Y = lf_Top + 981
                    .DrawString("Trenton, NJ 08646-0632", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 50
                    lf_Y = lf_Top + 1041
                    ' Two solid 21 by 17 blocks are drawn, one near the lower left of the
                    ' detachable part and one near its upper right. The back draws a matching pair
                    ' a few units away from these positions.
                    .FillRectangle(lo_Brush, lf_X, lf_Y, 21, 17)

                    lf_X = lf_Left + 780
                    lf_Y = lf_Top + 722
                    .FillRectangle(lo_Brush, lf_X, lf_Y, 21, 17)

                    '-- Wages for the Quarter
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7, FontStyle.Regular)
                    lf_X = lf_Left + 352
                    lf_Y = lf_Top + 724
                    ' Items 1 to 11 each pair a 7-point number with a smaller label to its right.
                    ' Items 1 to 5 use X 352 and 363. Items 6 to 9 use 381 and 392. Item 10 moves
                    ' its label to 402, and item 11 sits further right at 469 and 491.
                    .DrawString("1.", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 363
                    lf_Y = lf_Top + 724
                    .DrawString("Total of All Wages Paid", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 363
                    lf_Y = lf_Top + 735
                    .DrawString("Subject to UI, DI, WF & HC", lo_Font, lo_Brush, lf_X, lf_Y)

                    '-- Excess Wages
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7, FontStyle.Regular)
                    lf_X = lf_Left + 352
                    lf_Y = lf_Top + 759
                    .DrawString("2.", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 6, FontStyle.Regular)
                    lf_X = lf_Left + 363
                    lf_Y = lf_Top + 759
                    .DrawString("Wages in", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 363
                    lf_Y = lf_Top + 770
                    .DrawString("Excess of First", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 430
                    lf_Y = lf_Top + 759
                    ' This 67 by 19 box, from X 430 to 497, frames the wage base. The data block
                    ' right-aligns that value at DataLeft + 490 on row DataTop + 763. With equal
                    ' offsets, the text ends 7 units inside the box's right edge and sits 4 units
                    ' below its top.
                    .DrawRectangle(lo_Pen, lf_X, lf_Y, 67, 19)

                    '-- Taxable Wages UI, WF & HC
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7, FontStyle.Regular)
                    lf_X = lf_Left + 352
                    lf_Y = lf_Top + 790
                    .DrawString("3.", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 6, FontStyle.Regular)
                    lf_X = lf_Left + 363
                    lf_Y = lf_Top + 790
                    .DrawString("Taxable Wages UI, WF &", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 363
                    lf_Y = lf_Top + 801
                    .DrawString("HC. Line 1 Minus Line 2", lo_Font, lo_Brush, lf_X, lf_Y)

                    '-- Taxable Wages Subject to DI
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7, FontStyle.Regular)
                    lf_X = lf_Left + 352
                    lf_Y = lf_Top + 816
                    .DrawString("4.", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 6, FontStyle.Regular)
                    lf_X = lf_Left + 363
                    lf_Y = lf_Top + 816
                    .DrawString("Taxable Wages", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 363
                    lf_Y = lf_Top + 827
                    .DrawString("Subject to DI", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 429
                    lf_Y = lf_Top + 816
                    ' This box, at Left + 429 on row 816, holds the disability plan text that the
                    ' data block prints left-aligned at DataLeft + 457, DataTop + 820.
                    .DrawRectangle(lo_Pen, lf_X, lf_Y, 67, 19)

                    '-- Total UI WF HC Contributions
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7, FontStyle.Regular)
                    lf_X = lf_Left + 352
                    lf_Y = lf_Top + 846
                    .DrawString("5.", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 6, FontStyle.Regular)
                    lf_X = lf_Left + 363
                    lf_Y = lf_Top + 846
                    .DrawString("Total UI, WF & HC Contributions", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 363
                    lf_Y = lf_Top + 857
                    .DrawString("Multiply Line 3 by Total UI, WF,", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 363
                    lf_Y = lf_Top + 868
                    .DrawString("& HC Rate", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 487
                    lf_Y = lf_Top + 847
                    ' The 49 by 19 boxes for items 5 and 6 span X 487 to 536 and hold the two
                    ' rates. The data block right-aligns the rates at DataLeft + 532, on rows 851
                    ' and 881, inside the boxes at 847 and 877.
                    .DrawRectangle(lo_Pen, lf_X, lf_Y, 49, 19)

                    '-- Total DI Contributions
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7, FontStyle.Regular)
                    lf_X = lf_Left + 381
                    lf_Y = lf_Top + 880
                    .DrawString("6.", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    ' Items 6 to 10 use a 5.9-point label font, a little smaller than the 6-point
                    ' labels of items 2 to 5. The item numbers stay at 7 points.
                    lo_Font = New Font("Arial", 5.9, FontStyle.Regular)
                    lf_X = lf_Left + 392
                    lf_Y = lf_Top + 880
                    .DrawString("Total DI Contributions", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 392
                    lf_Y = lf_Top + 891
                    .DrawString("Multiply Line 4 by DI Rate", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 487
                    lf_Y = lf_Top + 877
                    .DrawRectangle(lo_Pen, lf_X, lf_Y, 49, 19)

                    '-- Total GIT Withheld
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7, FontStyle.Regular)
                    lf_X = lf_Left + 381
                    lf_Y = lf_Top + 910
                    .DrawString("7.", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 5.9, FontStyle.Regular)
                    lf_X = lf_Left + 392
                    lf_Y = lf_Top + 910
                    .DrawString("Total GIT Withheld", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 392
                    lf_Y = lf_Top + 921
                    .DrawString("(From Line 4 on Back)", lo_Font, lo_Brush, lf_X, lf_Y)

                    '-- Total Liability
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7, FontStyle.Regular)
                    lf_X = lf_Left + 381
                    lf_Y = lf_Top + 940
                    .DrawString("8.", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 5.9, FontStyle.Regular)
                    lf_X = lf_Left + 392
                    lf_Y = lf_Top + 940
                    .DrawString("Total Liability", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7, FontStyle.Bold)
                    lf_X = lf_Left + 392
                    lf_Y = lf_Top + 950
                    .DrawString("(Add Lines 5, 6, & 7)", lo_Font, lo_Brush, lf_X, lf_Y)

                    '-- Total Payments & Credits
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7, FontStyle.Regular)
                    lf_X = lf_Left + 381
                    lf_Y = lf_Top + 975
                    .DrawString("9.", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 5.9, FontStyle.Regular)
                    lf_X = lf_Left + 392
                    lf_Y = lf_Top + 975
                    .DrawString("Total Payments & Credits", lo_Font, lo_Brush, lf_X, lf_Y)

                    '-- Overpayment
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7, FontStyle.Regular)
                    lf_X = lf_Left + 381
                    lf_Y = lf_Top + 993
                    .DrawString("10.", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 5.9, FontStyle.Regular)
                    lf_X = lf_Left + 402
                    lf_Y = lf_Top + 996
                    .DrawString("Overpayment Amount", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 402
                    lf_Y = lf_Top + 1012
                    .DrawString("Credit", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 462
                    lf_Y = lf_Top + 1012
                    .DrawString("Refund", lo_Font, lo_Brush, lf_X, lf_Y)

                    '-- Balanace Due
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7, FontStyle.Regular)
                    lf_X = lf_Left + 469
                    lf_Y = lf_Top + 1033
                    .DrawString("11.", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 5.9, FontStyle.Regular)
                    lf_X = lf_Left + 491
                    lf_Y = lf_Top + 1033
                    .DrawString("Balance", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 501
                    lf_Y = lf_Top + 1044
                    .DrawString("Due", lo_Font, lo_Brush, lf_X, lf_Y)


            End Select


            ' This block uses the body font and its family only for values, and it also measures
            ' the body font's line height to space the name and address rows.
            Select Case ao_Control.PrintOption

                Case FormSupport.PrintOption.DataWithLabel, _
                     FormSupport.PrintOption.FormAndData

                    ' Assigning InnerText to a Date uses implicit conversion. The text must parse
                    ' as a date under the current culture, or this throws.
                    lo_Date = ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText
                    ' The MM-dd-yyyy pattern always gives ten characters, with the month and day
                    ' padded to two digits, so both dates take a fixed width on their shared row.
                    ls_LineText = Format(lo_Date, "MM-dd-yyyy")
                    lf_X = lf_DataLeft + 47
                    lf_Y = lf_DataTop + 807
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    ' The due date is read only for display. The scan line uses the end date
                    ' alone, read again further down.
                    lo_Date = ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText
                    ls_LineText = Format(lo_Date, "MM-dd-yyyy")
                    lf_X = lf_DataLeft + 242
                    lf_Y = lf_DataTop + 807
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    ' lf_Width holds the body font's line height here, measured on "X". It spaces
                    ' the company name and address rows below the account row.
                    lo_TextSize = .MeasureString("X", ao_BodyFont)
                    lf_Width = lo_TextSize.Height
                    '-- State Account ID Number
                    ls_State = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText.ToUpper
                    ' The account prints with its punctuation intact. Its upper-cased text stays
                    ' in ls_State for the scan line built later, so nothing between here and there
                    ' may reassign ls_State.
                    lf_X = lf_DataLeft + 35
                    lf_Y = lf_DataTop + 832
                    .DrawString(ls_State, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                    '-- Account Number Also Appears in Bar Code ( See below ) --

                    '-- First four characters of the Company Name
                    ls_Number = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
                    ' Spaces are removed before the first four characters are taken, so "A B CDE"
                    ' gives "ABCD". The result is printed here and reused in the scan line below.
                    ls_Number = ls_Number.Replace(" ", "")
                    If ls_Number.Length > 4 Then
                        ls_Number = ls_Number.Substring(0, 4)
                    End If
                    lf_X = lf_DataLeft + 156
                    lf_Y = lf_DataTop + 832
                    ' The name prefix prints on the same row as the account, DataTop + 832, at
                    ' DataLeft + 156.
                    .DrawString(ls_Number, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                    '-- Company Name
                    ls_LineText = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
                    lf_X = lf_DataLeft + 35
                    lf_Y = lf_DataTop + 832 + lf_Width
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                    '-- Company Address
                    lo_Address = New cAddress
                    lo_Address.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper
                    lo_Address.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
                    lo_Address.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper
                    lo_Address.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
                    lo_Address.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper
                    ' GetUpperBound(0) gives the last index, so the loop covers every entry. An
                    ' array with no entries has an upper bound of -1, and then no address row is
                    ' printed.
                    For li_Entry = 0 To lo_Address.Lines.GetUpperBound(0)
                        lf_X = lf_DataLeft + 35
                        ' The account sits at 832, the company name one line below it, and the
                        ' address lines start two lines below, one line height apart.
                        lf_Y = lf_DataTop + 832 + lf_Width + lf_Width + (li_Entry * lf_Width)
                        .DrawString(lo_Address.Lines(li_Entry), ao_BodyFont, lo_Brush, lf_X, lf_Y)
                    Next
                    '-- Print the OCR Line
                    '-- 92700 EDD
                    '-- 12 characters State Account Number
                    '-- XXXX Company
                    '-- YYMM End of Quarter Date
                    '-- 08 NJ-927 Form Number

                    ls_BarCodeLine = "92700"
                    ' The account drawn above keeps its hyphens and slashes. They are removed only
                    ' here, after it has been printed, so only the scan line drops them. Shorter
                    ' results are padded on the right with zeros: "12-34" becomes "1234" and then
                    ' "123400000000".
                    ls_State = ls_State.Replace("-", "")
                    ls_State = ls_State.Replace("/", "")
                    ' Only shorter accounts are changed. An account that is 12 characters or
                    ' longer after stripping is appended unchanged, with no truncation. In that
                    ' case the check digit inserted at index 17 lands inside the account instead
                    ' of after it.
                    If ls_State.Length < 12 Then
                        ls_State = ls_State.PadRight(12, "0"c)
                    End If
                    ' Each piece is appended with &, so the order of these statements is the order
                    ' of the scan line. Moving one changes both the printed line and the weight
                    ' given to every character after it.
                    ls_BarCodeLine = ls_BarCodeLine & ls_State
                    ' ls_Number still holds the name prefix set above, so that block must run
                    ' before this one. Names with fewer than four non-space characters are not
                    ' padded. In that case the date and form code that follow move left and the
                    ' scan line is shorter.
                    ls_BarCodeLine = ls_BarCodeLine & ls_Number
                    lo_Date = ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText
                    ' The date is read again and written as four digits, two for the year and then
                    ' two for the month.
                    ls_BarCodeLine = ls_BarCodeLine & Format(lo_Date, "yyMM")
                    ' The form code is appended before the checksum loop, so it is weighted into
                    ' the check digit along with everything before it.
                    ls_BarCodeLine = ls_BarCodeLine & "08"
                    '
                    ' Calculate Check Sum
                    ' Assign the Weight of the position
                    ll_Weight = 1
                    ' The check digit is a weighted sum over every character of the line built so
                    ' far, with the weights cycling 1, 3, 7 by position. Digits count at face
                    ' value. Letters count 1 to 9 in three runs: A to I, J to R, and S to Z, where
                    ' S starts at 2. Any other character adds nothing. For example, "927" gives
                    ' 9*1 + 2*3 + 7*7 = 64.
                    lf_BarCodeChecksum = 0
                    ' Worked start: the prefix "92700" adds 9*1 + 2*3 + 7*7 + 0*1 + 0*3 = 64. The
                    ' account's first character then gets weight 7, because the cycle restarts
                    ' every three positions.
                    For li_Width = 0 To ls_BarCodeLine.Length - 1
                        ls_Character = ls_BarCodeLine.Substring(li_Width, 1)
                        ls_Value = ls_Character
                        ' The single-character string compare admits only the ten digits, so CInt
                        ' here never sees a letter.
                        If ls_Value >= "0" And ls_Value <= "9" Then
                            lf_BarCodeChecksum = lf_BarCodeChecksum + CInt(ls_Character) * ll_Weight
                        ElseIf ls_Value = "A" Or ls_Value = "J" Then
                            lf_BarCodeChecksum = lf_BarCodeChecksum + (1 * ll_Weight)
                        ElseIf ls_Value = "B" Or ls_Value = "K" Or ls_Value = "S" Then
                            lf_BarCodeChecksum = lf_BarCodeChecksum + (2 * ll_Weight)
                        ElseIf ls_Value = "C" Or ls_Value = "L" Or ls_Value = "T" Then
                            lf_BarCodeChecksum = lf_BarCodeChecksum + (3 * ll_Weight)
                        ElseIf ls_Value = "D" Or ls_Value = "M" Or ls_Value = "U" Then
                            lf_BarCodeChecksum = lf_BarCodeChecksum + (4 * ll_Weight)
                        ElseIf ls_Value = "E" Or ls_Value = "N" Or ls_Value = "V" Then
                            lf_BarCodeChecksum = lf_BarCodeChecksum + (5 * ll_Weight)
                        ElseIf ls_Value = "F" Or ls_Value = "O" Or ls_Value = "W" Then
                            lf_BarCodeChecksum = lf_BarCodeChecksum + (6 * ll_Weight)
                        ElseIf ls_Value = "G" Or ls_Value = "P" Or ls_Value = "X" Then
                            lf_BarCodeChecksum = lf_BarCodeChecksum + (7 * ll_Weight)
                        ElseIf ls_Value = "H" Or ls_Value = "Q" Or ls_Value = "Y" Then
                            lf_BarCodeChecksum = lf_BarCodeChecksum + (8 * ll_Weight)
                        ElseIf ls_Value = "I" Or ls_Value = "R" Or ls_Value = "Z" Then
                            lf_BarCodeChecksum = lf_BarCodeChecksum + (9 * ll_Weight)
                        End If

                        ' Adjust Weight
                        If ll_Weight = 1 Then
                            ' The weight advances for every character, matched or not, so adding
                            ' or removing a character in the line changes the weight of every
                            ' character after it.
                            ll_Weight = 3
                        ElseIf ll_Weight = 3 Then
                            ll_Weight = 7
                        Else
                            ll_Weight = 1
                        End If
                    Next
                    ' Calulate the remainder
                    ls_Character = CStr((10 - (lf_BarCodeChecksum Mod 10)) Mod 10)
                    ' Add checksum after the State Account Number
                    ls_BarCodeLine = ls_BarCodeLine.Substring(0, 17) & ls_Character & ls_BarCodeLine.Substring(17)
                    '
                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    ' The line drawn with this font already holds its check digit. That digit is
                    ' what lifts the weighted sum to the next multiple of ten: a sum of 64 gives
                    ' (10 - 4) Mod 10 = 6, and a sum of 70 gives (10 - 0) Mod 10 = 0, so the digit
                    ' is always 0 to 9. Inserting it at index 17 makes the line one character
                    ' longer.
                    lo_Font = New Font("OCRA", 10, FontStyle.Regular)
                    lf_X = lf_DataLeft + 112
                    lf_Y = lf_DataTop + 1045
                    .DrawString(ls_BarCodeLine, lo_Font, lo_Brush, lf_X, lf_Y)

                    '-- Wages
                    lo_Font.Dispose()
                    ' The values from here to the end of this block use a 7- or 6-point font built
                    ' from the body font's family name. They follow the caller's typeface, only
                    ' smaller.
                    lo_Font = New Font(ao_BodyFont.Name, 7, FontStyle.Regular)
                    ' The wage base is printed with a currency sign and grouping, so 12345 prints
                    ' as "$12,345.00". CDec throws on an empty or non-numeric value.
                    ls_LineText = Format(CDec(ao_Data.SelectSingleNode("//UIData/Wagebase").InnerText), "$#,##0.00")
                    ' lf_Width now holds a right edge, not a width. Subtracting the measured text
                    ' width from it right-aligns the value, so longer text grows to the left and
                    ' ends at the same X.
                    lf_Width = lf_DataLeft + 490
                    lo_TextSize = .MeasureString(ls_LineText, lo_Font)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 763
                    .DrawString(ls_LineText, lo_Font, lo_Brush, lf_X, lf_Y)
                    '-- Type of State Disibility Plan
                    lo_Font.Dispose()
                    lo_Font = New Font(ao_BodyFont.Name, 7, FontStyle.Regular)
                    ' The node name is spelled DisabiltyPlan, and the data must use that exact
                    ' spelling. The text is printed as supplied.
                    ls_LineText = ao_Data.SelectSingleNode("//UIAdjustments/DisabiltyPlan").InnerText
                    lf_X = lf_DataLeft + 457
                    lf_Y = lf_DataTop + 820
                    ' Unlike the numbers around it, this text is drawn left-aligned at a fixed X
                    ' without being measured, so longer text extends to the right.
                    .DrawString(ls_LineText, lo_Font, lo_Brush, lf_X, lf_Y)
                    '-- Combine Rate
                    lo_Font.Dispose()
                    lo_Font = New Font(ao_BodyFont.Name, 6, FontStyle.Regular)
                    ' The stored rate is divided by 100 and printed to six places, so 3.5 prints
                    ' as "0.035000". ldb_Wages holds a rate here, not wages.
                    ldb_Wages = CDec(ao_Data.SelectSingleNode("//UIData/CombinedRate").InnerText) / 100
                    ls_LineText = Format(ldb_Wages, "0.000000")
                    lf_Width = lf_DataLeft + 532
                    lo_TextSize = .MeasureString(ls_LineText, lo_Font)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 851
                    .DrawString(ls_LineText, lo_Font, lo_Brush, lf_X, lf_Y)
                    '-- DI Rate
                    lo_Font.Dispose()
                    lo_Font = New Font(ao_BodyFont.Name, 6, FontStyle.Regular)
                    ' This uses the same conversion as the combined rate: 1.25 prints as
                    ' "0.012500".
                    ldb_Wages = CDec(ao_Data.SelectSingleNode("//UIData/DIRate").InnerText) / 100
                    ls_LineText = Format(ldb_Wages, "0.000000")
                    lf_Width = lf_DataLeft + 532
                    lo_TextSize = .MeasureString(ls_LineText, lo_Font)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 881
                    .DrawString(ls_LineText, lo_Font, lo_Brush, lf_X, lf_Y)

            End Select

            ' This block runs for all three data options. It draws every value with ao_BodyFont
            ' and never touches lo_Font, so it draws the same way whether or not the earlier
            ' blocks ran.
            Select Case ao_Control.PrintOption
                Case FormSupport.PrintOption.DataOnly, _
                     FormSupport.PrintOption.DataWithLabel, _
                     FormSupport.PrintOption.FormAndData

                    '-- Total Wages
                    ls_LineText = ao_Data.SelectSingleNode("//UIData/SubjectWages").InnerText.Replace(".", "")
                    ' Front amounts are printed with the decimal point removed, so "1234.56"
                    ' prints as "123456". Digits line up only when every value has the same number
                    ' of decimals, because "1234.5" prints as "12345". Nothing else is removed, so
                    ' a comma or currency sign in the data is printed as well.
                    lf_Width = lf_DataLeft + 740
                    lo_TextSize = .MeasureString(ls_LineText, ao_BodyFont)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 727
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                    '-- Excess Wages
                    ls_LineText = ao_Data.SelectSingleNode("//UIData/ExcessWages").InnerText.Replace(".", "")
                    ' Every amount in this block right-aligns at DataLeft + 740. The rows run from
                    ' DataTop + 727 down to 1032, alternating steps of 31 and 30 units.
                    lf_Width = lf_DataLeft + 740
                    lo_TextSize = .MeasureString(ls_LineText, ao_BodyFont)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 758
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                    '-- Taxable UI HC
                    ls_LineText = ao_Data.SelectSingleNode("//UIData/TaxableWages").InnerText.Replace(".", "")
                    lf_Width = lf_DataLeft + 740
                    lo_TextSize = .MeasureString(ls_LineText, ao_BodyFont)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 788
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                    '-- Taxable Wages DI
                    ls_LineText = ao_Data.SelectSingleNode("//UIData/DITaxableWages").InnerText.Replace(".", "")
                    lf_Width = lf_DataLeft + 740
                    lo_TextSize = .MeasureString(ls_LineText, ao_BodyFont)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 819
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                    '-- UI HC Tax Due
                    ls_LineText = ao_Data.SelectSingleNode("//UIData/CombinedTaxDue").InnerText.Replace(".", "")
                    lf_Width = lf_DataLeft + 740
                    lo_TextSize = .MeasureString(ls_LineText, ao_BodyFont)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 849
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                    '-- DI Tax Due
                    ls_LineText = ao_Data.SelectSingleNode("//UIData/DITaxDue").InnerText.Replace(".", "")
                    lf_Width = lf_DataLeft + 740
                    lo_TextSize = .MeasureString(ls_LineText, ao_BodyFont)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 880
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                    '-- Total Withheld
                    ls_LineText = ao_Data.SelectSingleNode("//WHData/Total").InnerText.Replace(".", "")
                    lf_Width = lf_DataLeft + 740
                    lo_TextSize = .MeasureString(ls_LineText, ao_BodyFont)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 910
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                    '-- Total Liability
                    ls_LineText = ao_Data.SelectSingleNode("//NJ927/TotalLiability").InnerText.Replace(".", "")
                    lf_Width = lf_DataLeft + 740
                    lo_TextSize = .MeasureString(ls_LineText, ao_BodyFont)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 941
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                    '-- Total Deposits
                    ls_LineText = ao_Data.SelectSingleNode("//NJ927/TotalDeposits").InnerText.Replace(".", "")
                    lf_Width = lf_DataLeft + 740
                    lo_TextSize = .MeasureString(ls_LineText, ao_BodyFont)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 971
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                    '-- Over Payment
                    ls_LineText = ao_Data.SelectSingleNode("//NJ927/Overpayment").InnerText.Replace(".", "")
                    lf_Width = lf_DataLeft + 740
                    lo_TextSize = .MeasureString(ls_LineText, ao_BodyFont)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 1002
                    ' The stripped overpayment text is reused right after it is drawn. CDec parses
                    ' it without the decimal point, so "12.50" becomes 1250, which is still above
                    ' zero and gets a mark, while "0.00" becomes 0 and gets none. A negative value
                    ' also gets no mark, and an empty or non-numeric text makes CDec throw.
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                    '
                    ' Mark the Credit or Refund Option
                    '
                    If CDec(ls_LineText) > CDec(0) Then
                        ' The match on "Credit" is exact and case-sensitive. Any other value,
                        ' including an empty one, marks Refund.
                        If ao_Data.SelectSingleNode("//UIAdjustments/OverpaymentOption").InnerText = "Credit" Then
                            ' X 437 and 497 place the mark 35 units to the right of where the
                            ' layout draws the Credit and Refund labels, at 402 and 462. Row 1009
                            ' is 3 units above those labels.
                            lf_X = lf_DataLeft + 437
                        Else
                            lf_X = lf_DataLeft + 497
                        End If
                        lf_Y = lf_DataTop + 1009
                        .DrawString("X", ao_BodyFont, lo_Brush, lf_X, lf_Y)
                    End If

                    '-- Balance Due
                    ls_LineText = ao_Data.SelectSingleNode("//NJ927/Balance").InnerText.Replace(".", "")
                    ' Balance due is the last value row, DataTop + 1032, level with the Balance
                    ' label the layout draws at Top + 1033.
                    lf_Width = lf_DataLeft + 740
                    lo_TextSize = .MeasureString(ls_LineText, ao_BodyFont)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 1032
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)
            End Select

        End With

        ' Only the objects created in this method are disposed. ao_BodyFont belongs to the caller
        ' and stays open.
        lo_Pen.Dispose()
        lo_DashPen.Dispose()
        lo_Brush.Dispose()
        ' The check covers DataOnly, where no block creates lo_Font.
        If lo_Font IsNot Nothing Then lo_Font.Dispose()

    End Sub
    '-- End                                                            --'
#End Region

#Region "     PRINT BACK of Page                                         "
    '--------------------------------------------------------------------------------------------'
    '   PRINT BACK of Page
    '--------------------------------------------------------------------------------------------'
    Public Shared Sub Print_Back(ByVal ao_Control As FormSupport.FormControlType, _
                                 ByVal ao_Data As XmlDocument, _
                                 ByVal ao_BodyFont As Font)

        ' The same node rule applies here: each XPath must find a node, or reading InnerText
        ' throws. The layout block runs for FormOnly and FormAndData. The values block runs for
        ' DataOnly, DataWithLabel and FormAndData.
        Dim lf_Left As Single
        Dim lf_Top As Single
        Dim lf_DataLeft As Single
        Dim lf_DataTop As Single
        Dim lo_Brush As Brush
        ' lo_Font starts as Nothing for the same reason as on the front. The values block never
        ' creates a font, so DataOnly and DataWithLabel reach the end with it still unset.
        Dim lo_Font As Font = Nothing
        Dim lo_Pen As Pen
        Dim lo_DashPen As Pen
        Dim ls_LineText As String
        Dim lf_X As Single
        Dim lf_Y As Single
        ' On this side lf_Width only ever holds right edges for right-aligned values.
        Dim lf_Width As Single
        Dim lo_Address As cAddress
        Dim lo_TextSize As SizeF

        ' The offsets get the same 15-unit lift as on the front, so labels and values use the same
        ' coordinate scheme on both sides.
        lf_Left = ao_Control.FormOffset.X
        lf_Top = ao_Control.FormOffset.Y - 15
        lf_DataLeft = ao_Control.DataOffset.X
        lf_DataTop = ao_Control.DataOffset.Y - 15

        lo_Pen = New Pen(Color.Black)
        lo_DashPen = New Pen(Color.Black)
        lo_DashPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        lo_Brush = New SolidBrush(Color.Black)

        With ao_Control.Surface

            ' The back's layout block repeats the front's page heading position, vertical line,
            ' triangle and cut line at the same coordinates. It then draws the signature area on
            ' the left and the worker-count and withholding area on the right of the detachable
            ' part.
            Select Case ao_Control.PrintOption

                Case FormSupport.PrintOption.FormOnly, _
                     FormSupport.PrintOption.FormAndData
                    '
                    ' Form Heading
                    '
                    lo_Font = New Font("Arial", 12, FontStyle.Bold)
                    lf_X = lf_Left + 50
                    lf_Y = lf_Top + 50
                    .DrawString("New Jersey Form NJ-927 (Back)", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 406
                    lf_Y = lf_Top + 200
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 200)

                    lf_X = lf_Left + 400
                    lf_Y = lf_Top + 400
                    FormSupport.DrawTriangleDown(ao_Control.Surface, lf_X, lf_Y, 12, 0)
                    '-- Cut Line
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 10, FontStyle.Regular)
                    lf_X = lf_Left + 390
                    lf_Y = lf_Top + 680
                    .DrawString("Cut Here", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 0
                    lf_Y = lf_Top + 697
                    .DrawLine(lo_DashPen, lf_X, lf_Y, lf_X + 850, lf_Y)
                    '
                    ' Form Heading
                    '
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 9, FontStyle.Bold)
                    lf_X = lf_Left + 37
                    lf_Y = lf_Top + 725
                    ' The back's detachable part opens at Top + 725 with a single 9-point heading
                    ' line, instead of the front's three-line heading.
                    .DrawString("Employer's Quarterly Report - NJ-927", lo_Font, lo_Brush, lf_X, lf_Y)

                    '-- Cerify Signature Line

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7, FontStyle.Regular)
                    lf_X = lf_Left + 37
                    lf_Y = lf_Top + 760
                    .DrawString("Subject to the penalties of perjury, I hereby certify that this return,", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 37
                    lf_Y = lf_Top + 771
                    .DrawString("to the best of my knowledge and belief, is a true and correct statement.", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 37
                    lf_Y = lf_Top + 815
                    ' Five rule lines, each 323 units long from Left + 37, end at Left + 360. Each
                    ' has a pair of 6-point captions 2 or 3 units below it, one at the left and
                    ' one near the right end.
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 323, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 6, FontStyle.Regular)
                    lf_X = lf_Left + 41
                    lf_Y = lf_Top + 818
                    .DrawString("Taxpayer Signature", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 282
                    lf_Y = lf_Top + 818
                    .DrawString("Title", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 37
                    lf_Y = lf_Top + 874
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 323, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 6, FontStyle.Regular)
                    lf_X = lf_Left + 41
                    lf_Y = lf_Top + 877
                    .DrawString("Date", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 270
                    lf_Y = lf_Top + 877
                    .DrawString("Telephone", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 37
                    lf_Y = lf_Top + 910
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 323, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 6, FontStyle.Regular)
                    lf_X = lf_Left + 41
                    lf_Y = lf_Top + 913
                    .DrawString("Preparer Signature", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 284
                    lf_Y = lf_Top + 913
                    .DrawString("Date", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 37
                    lf_Y = lf_Top + 948
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 323, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 6, FontStyle.Regular)
                    lf_X = lf_Left + 41
                    lf_Y = lf_Top + 951
                    .DrawString("Firm Name (or yours if self employed)", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 261
                    lf_Y = lf_Top + 951
                    .DrawString("Preparer/Firm ID No.", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 37
                    lf_Y = lf_Top + 986
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 323, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 6, FontStyle.Regular)
                    lf_X = lf_Left + 41
                    lf_Y = lf_Top + 988
                    .DrawString("Firm Address", lo_Font, lo_Brush, lf_X, lf_Y)


                    lf_X = lf_Left + 50
                    lf_Y = lf_Top + 1036
                    ' As on the front, two solid 21 by 17 blocks sit near the lower left and upper
                    ' right. Here they are at Top + 1036 and at Left + 778, Top + 717, a few units
                    ' from the front's positions.
                    .FillRectangle(lo_Brush, lf_X, lf_Y, 21, 17)

                    lf_X = lf_Left + 778
                    lf_Y = lf_Top + 717
                    .FillRectangle(lo_Brush, lf_X, lf_Y, 21, 17)
                    '
                    ' Number of Employee's
                    '
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 6, FontStyle.Regular)
                    lf_X = lf_Left + 418
                    lf_Y = lf_Top + 750
                    ' The first worker-count caption takes four rows, 10 units apart, at Left +
                    ' 418. The monthly counts right-align further right, at DataLeft + 742.
                    .DrawString("The number of covered workers", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_Left + 418
                    lf_Y = lf_Top + 760
                    .DrawString("employed during pay period,", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_Left + 418
                    lf_Y = lf_Top + 770
                    .DrawString("which includes the 12th", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_Left + 418
                    lf_Y = lf_Top + 780
                    .DrawString("day of each month.", lo_Font, lo_Brush, lf_X, lf_Y)

                    ' A single large brace groups the three monthly labels that follow.
                    lo_Font.Dispose()
                    lo_Font = New Font("Times New Roman", 70, FontStyle.Bold)
                    lf_X = lf_Left + 542
                    lf_Y = lf_Top + 719
                    .DrawString("{", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 6, FontStyle.Regular)
                    lf_X = lf_Left + 593
                    lf_Y = lf_Top + 742
                    ' The month labels sit at 742, 777 and 812, 35 apart. The data block prints
                    ' the matching counts at DataTop + 740, 774 and 808.
                    .DrawString("1st", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 593
                    lf_Y = lf_Top + 742 + 35
                    .DrawString("2nd", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 593
                    lf_Y = lf_Top + 742 + 70
                    .DrawString("3rd", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 6, FontStyle.Regular)
                    lf_X = lf_Left + 450
                    lf_Y = lf_Top + 845
                    ' The private plan caption takes five rows at Left + 450. Its count prints at
                    ' DataTop + 858, roughly level with the caption's second row at 855.
                    .DrawString("The number of covered workers", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_Left + 450
                    lf_Y = lf_Top + 855
                    .DrawString("insured under ''Private Plan''", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_Left + 450
                    lf_Y = lf_Top + 865
                    .DrawString("during the pay period, which", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_Left + 450
                    lf_Y = lf_Top + 875
                    .DrawString("includes the 12th day of the", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_Left + 450
                    lf_Y = lf_Top + 885
                    .DrawString("3rd month.", lo_Font, lo_Brush, lf_X, lf_Y)


                    ' Gross Income Tax Withheld

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 10, FontStyle.Bold)
                    lf_X = lf_Left + 530
                    lf_Y = lf_Top + 895
                    .DrawString("GROSS INCOME TAX WITHHELD", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 9, FontStyle.Bold)
                    lf_X = lf_Left + 413
                    lf_Y = lf_Top + 928
                    .DrawString("1.", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 443
                    lf_Y = lf_Top + 928
                    .DrawString("Month 1.....$", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 413
                    lf_Y = lf_Top + 963
                    .DrawString("2.", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 443
                    lf_Y = lf_Top + 963
                    .DrawString("Month 2.....$", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 413
                    lf_Y = lf_Top + 998
                    .DrawString("3.", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 443
                    lf_Y = lf_Top + 998
                    .DrawString("Month 3.....$", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 413
                    lf_Y = lf_Top + 1033
                    .DrawString("4.", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 6, FontStyle.Regular)
                    lf_X = lf_Left + 443
                    lf_Y = lf_Top + 1028
                    .DrawString("GIT Withheld for", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 443
                    lf_Y = lf_Top + 1038
                    .DrawString("Quarter. (Carry to", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_Left + 443
                    lf_Y = lf_Top + 1048
                    .DrawString("Line 7 on Front.)", lo_Font, lo_Brush, lf_X, lf_Y)

            End Select


            ' On this side every InnerText is drawn as given, with no conversion or stripping.
            ' Only the preparer address parts are upper-cased.
            Select Case ao_Control.PrintOption
                Case FormSupport.PrintOption.DataOnly, _
                     FormSupport.PrintOption.DataWithLabel, _
                     FormSupport.PrintOption.FormAndData

                    '-- Signature Line
                    ls_LineText = ao_Data.SelectSingleNode("//Signatory/Title").InnerText
                    ' The right edge at 360 lines up with the end of the 323-long signature lines
                    ' drawn from Left + 37, as long as the form and data offsets are equal.
                    lf_Width = lf_DataLeft + 360
                    lo_TextSize = .MeasureString(ls_LineText, ao_BodyFont)
                    lf_X = lf_Width - lo_TextSize.Width
                    ' The title prints at DataTop + 799, above the rule at 815 and its Title
                    ' caption. The telephone prints at 857, above the rule at 874 and its
                    ' Telephone caption. No node is read for the signature or the date.
                    lf_Y = lf_DataTop + 799
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    ls_LineText = ao_Data.SelectSingleNode("//Signatory/Telephone").InnerText
                    lf_Width = lf_DataLeft + 360
                    lo_TextSize = .MeasureString(ls_LineText, ao_BodyFont)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 857
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    '-- Preparer   
                    ls_LineText = ao_Data.SelectSingleNode("//Preparer/Firm").InnerText
                    ' The firm name is left-aligned at the same row where the ID number is
                    ' right-aligned, so a long name can run into it.
                    lf_X = lf_DataLeft + 37
                    lf_Y = lf_DataTop + 931
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    ' The preparer ID right-aligns at DataLeft + 360 on the firm row. That is the
                    ' same right edge used for the title and the telephone.
                    ls_LineText = ao_Data.SelectSingleNode("//Preparer/FEIN").InnerText
                    lf_Width = lf_DataLeft + 360
                    lo_TextSize = .MeasureString(ls_LineText, ao_BodyFont)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 931
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    'Preparer Address
                    lo_Address = New cAddress
                    ' The ToUpper calls apply to the address parts only. The firm name, ID, title
                    ' and telephone above keep the case they have in the data.
                    lo_Address.Street1 = ao_Data.SelectSingleNode("//Preparer/Street1").InnerText.ToUpper
                    lo_Address.Street2 = ao_Data.SelectSingleNode("//Preparer/Street2").InnerText.ToUpper
                    lo_Address.City = ao_Data.SelectSingleNode("//Preparer/City").InnerText.ToUpper
                    lo_Address.State = ao_Data.SelectSingleNode("//Preparer/State").InnerText.ToUpper
                    lo_Address.PostalCode = ao_Data.SelectSingleNode("//Preparer/PostalCode").InnerText.ToUpper

                    ' The preparer address takes two rows below the firm row, 12 units apart. Only
                    ' the first two entries of Lines2 are printed.
                    lf_X = lf_DataLeft + 37
                    lf_Y = lf_DataTop + 931 + 28
                    .DrawString(lo_Address.Lines2(0), ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_DataLeft + 37
                    lf_Y = lf_DataTop + 931 + 28 + 12
                    .DrawString(lo_Address.Lines2(1), ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    '-- Employee's Month 1,2,3
                    ls_LineText = ao_Data.SelectSingleNode("//NumberOfEmployees/Month1").InnerText
                    ' Worker counts are printed as supplied and right-aligned at DataLeft + 742.
                    ' The monthly rows step 34 units apart.
                    lf_Width = lf_DataLeft + 742
                    lo_TextSize = .MeasureString(ls_LineText, ao_BodyFont)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 740
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    ls_LineText = ao_Data.SelectSingleNode("//NumberOfEmployees/Month2").InnerText
                    lf_Width = lf_DataLeft + 742
                    lo_TextSize = .MeasureString(ls_LineText, ao_BodyFont)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 740 + 34
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    ls_LineText = ao_Data.SelectSingleNode("//NumberOfEmployees/Month3").InnerText
                    lf_Width = lf_DataLeft + 742
                    lo_TextSize = .MeasureString(ls_LineText, ao_BodyFont)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 740 + 68
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    ' The private plan count uses the same right edge as the monthly counts, so
                    ' the columns line up.
                    ls_LineText = ao_Data.SelectSingleNode("//UIAdjustments/PrivatePlanWorkers").InnerText
                    lf_Width = lf_DataLeft + 742
                    lo_TextSize = .MeasureString(ls_LineText, ao_BodyFont)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 858
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)


                    '-- Withholding Month 1,2,3 and total
                    ls_LineText = ao_Data.SelectSingleNode("//WHData/Month1").InnerText
                    ' Back amounts keep their decimal point, unlike the front. They right-align at
                    ' DataLeft + 770 and step 34 units apart. The fourth row is the quarter total.
                    lf_Width = lf_DataLeft + 770
                    lo_TextSize = .MeasureString(ls_LineText, ao_BodyFont)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 927
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    ls_LineText = ao_Data.SelectSingleNode("//WHData/Month2").InnerText
                    lf_Width = lf_DataLeft + 770
                    lo_TextSize = .MeasureString(ls_LineText, ao_BodyFont)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 927 + 34
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    ls_LineText = ao_Data.SelectSingleNode("//WHData/Month3").InnerText
                    lf_Width = lf_DataLeft + 770
                    lo_TextSize = .MeasureString(ls_LineText, ao_BodyFont)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 927 + 68
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    ls_LineText = ao_Data.SelectSingleNode("//WHData/Total").InnerText
                    lf_Width = lf_DataLeft + 770
                    lo_TextSize = .MeasureString(ls_LineText, ao_BodyFont)
                    lf_X = lf_Width - lo_TextSize.Width
                    lf_Y = lf_DataTop + 927 + 102
                    .DrawString(ls_LineText, ao_BodyFont, lo_Brush, lf_X, lf_Y)


            End Select

        End With

        ' As on the front, only the pens, the brush and any layout font made here are disposed.
        ' The body font is left to the caller.
        lo_Pen.Dispose()
        lo_DashPen.Dispose()
        lo_Brush.Dispose()
        ' The check covers DataOnly and DataWithLabel, which never create lo_Font on this side.
        If lo_Font IsNot Nothing Then lo_Font.Dispose()

    End Sub
    '-- End                                                            --'
#End Region

End Class
