' Prints a Tennessee premium report page onto the drawing surface held by a FormControlType, while
' Description supplies the form's fixed identifying fields (its Approval text is also drawn on the
' page). Print makes three separate Select Case passes on PrintOption. The first draws the blank
' form's text, rules and seal. The second draws the employer name and address label and the header
' row of account, period, dates, FEIN and rate. The third draws the employee counts, the money
' items and the signatory fields. Artwork is placed from FormOffset and data from DataOffset, so
' each layer can be shifted on its own. Every value is read by XPath from the XmlDocument, so each
' node looked up must exist.
Imports System.Drawing
Imports System.Xml

Imports RenbeTix.FormSupport
Imports RenbeTix.Support

Public Class TN_LB0456
    ''' <summary>
    ''' Inside the With block, Description is the function's implicit return variable, so each field
    ''' is set on the value that is returned. Every call returns the same constants, and Print calls
    ''' it again to fetch Approval.
    ''' </summary>
    Public Shared Function Description() As FormInfoType

        ' Define the property settings for this form.
        ' See the comments in the FormInfoType class for a discription.
        With Description
            .Government = "Tennessee"
            .Abbreviation = "TN"
            .Agency = ""
            .Number = "LB-0456"
            .Title = "Develpment Premium Report"
            .Revision = "REV.12/98"
            ' RevisionAlt is given the same text as Revision, so both report the same revision.
            .RevisionAlt = .Revision
            .Approval = "XXXXXXXXX"
        End With

    End Function

    ''' <summary>
    ''' Draws onto ao_Control.Surface only and returns nothing. ao_BodyFont is used for the label,
    ''' the header values and the signatory text, while the boxed numbers use their own fixed-pitch
    ''' font.
    ''' </summary>
    Public Shared Sub Print( _
        ByVal ao_Control As FormControlType, _
        ByVal ao_Data As XmlDocument, _
        ByVal ao_BodyFont As Font _
        )
        ' X and Y are the artwork origin. With a FormOffset of (0,0) they are (-3,-15), so the
        ' first agency line at X+66, Y+42 lands at (63,27).
        Dim X As Single = 0 + ao_Control.FormOffset.X - 3
        Dim Y As Single = 0 + ao_Control.FormOffset.Y - 15
        ' W and H are the origin for the data layer, built from DataOffset with the same -3/-15
        ' shift, so data can be moved without moving the artwork.
        Dim W As Single = 0 + ao_Control.DataOffset.X - 3
        Dim H As Single = 0 + ao_Control.DataOffset.Y - 15

        Const cl_OneChr As String = "X"

        ' The thin pen draws the grids and signature rules, and the 3-unit pen draws the heavy
        ' marks. One solid black brush is shared by all text.
        Dim l_Black As New Pen(Color.Black)
        Dim l_Thick As New Pen(Color.Black, 3)
        Dim l_FontSolidBrush As Brush = New SolidBrush(Color.Black)
        Dim lo_Font As Font
        Dim ls_LineOne As String

        With ao_Control.Surface
            ' Line pitch is 80% of the measured height of one character in the body font. A
            ' 15-unit height gives 12, the spacing used between address lines under the company
            ' name.
            Dim l_PitchLine As Single = .MeasureString(cl_OneChr, ao_BodyFont).Height * 0.8F

            ' Only FormOnly and FormAndData draw the artwork, and every other option leaves this
            ' pass empty.
            Select Case ao_Control.PrintOption
                Case PrintOption.FormOnly, PrintOption.FormAndData
                    ' Print the form
                    lo_Font = New Font("Arial", 7, FontStyle.Bold)
                    ' The agency block sits at X+66 and steps down 12 units per line, with the
                    ' first two lines in bold.
                    .DrawString("TN DEPT OF LABOR AND WORKFORCE DEVELOPMENT", lo_Font, l_FontSolidBrush, X + 66, Y + 42)
                    .DrawString("EMPLOYMENT SECURITY DIVISION", lo_Font, l_FontSolidBrush, X + 66, Y + 54)
                    lo_Font = New Font("Arial", 7, FontStyle.Regular)
                    .DrawString("EMPLOYER ACCOUNTS OPERATIONS", lo_Font, l_FontSolidBrush, X + 66, Y + 66)
                    .DrawString("P.O. BOX 101", lo_Font, l_FontSolidBrush, X + 66, Y + 78)
                    .DrawString("NASHVILLE TN 37202-0101", lo_Font, l_FontSolidBrush, X + 66, Y + 90)
                    .DrawString("(615) 741-2486", lo_Font, l_FontSolidBrush, X + 66, Y + 102)

                    ' Load the stae seal and draw it
                    Dim lo_Form As New frmImages
                    ' The picture box image is copied into a new Bitmap so that MakeTransparent
                    ' changes the copy and not the image kept on the form. White pixels become
                    ' transparent, so the seal does not paint a white square over the page, and
                    ' the seal is scaled to 56 by 56 whatever its source size.
                    Dim l_SealBitMap As Bitmap = New Bitmap(lo_Form.pic_TN_Seal.Image)
                    l_SealBitMap.MakeTransparent(Color.White)
                    .DrawImage(l_SealBitMap, X + 231, Y + 69, 56, 56)

                    lo_Font = New Font("Arial", 8, FontStyle.Regular)
                    .DrawString(Description.Approval, lo_Font, l_FontSolidBrush, X + 500, Y + 30)

                    lo_Font = New Font("Arial", 18, FontStyle.Bold)
                    .DrawString("T", lo_Font, l_FontSolidBrush, X + 720, Y + 25)

                    .DrawLine(l_Thick, X + 18, Y + 236, X + 18 + 50, Y + 236)
                    .DrawLine(l_Thick, X + 18, Y + 252, X + 18 + 50, Y + 252)

                    lo_Font = New Font("Arial", 8, FontStyle.Bold)

                    .DrawString("EMPLOYER", lo_Font, l_FontSolidBrush, X + 126, Y + 200)
                    .DrawString("NAME AND", lo_Font, l_FontSolidBrush, X + 126, Y + 216)
                    .DrawString("ADDRESS", lo_Font, l_FontSolidBrush, X + 126, Y + 232)

                    ' These lines and the set at X+705/725 draw four L-shaped corners spanning X
                    ' 213 to 725 and Y 151 to 314. The data pass places the company name at W+270,
                    ' H+180, inside these corners.
                    .DrawLine(l_Thick, X + 213, Y + 152, X + 213 + 20, Y + 152)
                    .DrawLine(l_Thick, X + 213, Y + 151, X + 213, Y + 151 + 21)
                    .DrawLine(l_Thick, X + 213, Y + 293, X + 213, Y + 293 + 21)
                    .DrawLine(l_Thick, X + 213, Y + 313, X + 213 + 20, Y + 313)

                    .DrawLine(l_Thick, X + 705, Y + 152, X + 705 + 20, Y + 152)
                    .DrawLine(l_Thick, X + 725, Y + 151, X + 725, Y + 151 + 21)
                    .DrawLine(l_Thick, X + 725, Y + 293, X + 725, Y + 293 + 21)
                    .DrawLine(l_Thick, X + 705, Y + 313, X + 705 + 20, Y + 313)

                    lo_Font = New Font("Arial", 6, FontStyle.Italic)
                    .DrawString("See Reverse Side for Instructions", lo_Font, l_FontSolidBrush, X + 358, Y + 350)

                    lo_Font = New Font("Arial", 8, FontStyle.Bold)
                    .DrawString("TENNESSEE DEPARTMENT OF LABOR AND WORKFORCE DEVELOPMENT PREMIUM REPORT", lo_Font, l_FontSolidBrush, X + 158, Y + 362)

                    lo_Font = New Font("Arial", 8, FontStyle.Regular)
                    .DrawString("EMPLOYMENT SECURITY DIVISION / BUREAU OF UNEMPLOYMENT INSURANCE", lo_Font, l_FontSolidBrush, X + 200, Y + 378)

                    ' Draw the main part of the form
                    .DrawRectangle(l_Black, X + 90, Y + 400, 735, 50)
                    .DrawLine(l_Black, X + 90, Y + 412, X + 90 + 735, Y + 412)

                    lo_Font = New Font("Arial", 6.8, FontStyle.Regular)

                    .DrawLine(l_Black, X + 241, Y + 400, X + 241, Y + 400 + 50)
                    .DrawString("STATE ACCOUNT NUMBER", lo_Font, l_FontSolidBrush, X + 102, Y + 401)

                    .DrawLine(l_Black, X + 340, Y + 400, X + 340, Y + 400 + 50)
                    .DrawString("QTR/YEAR", lo_Font, l_FontSolidBrush, X + 267, Y + 401)

                    .DrawLine(l_Black, X + 440, Y + 400, X + 440, Y + 400 + 50)
                    .DrawString("QTR END DATE", lo_Font, l_FontSolidBrush, X + 355, Y + 401)

                    .DrawLine(l_Black, X + 540, Y + 400, X + 540, Y + 400 + 50)
                    .DrawString("DATE DUE", lo_Font, l_FontSolidBrush, X + 465, Y + 401)

                    .DrawLine(l_Black, X + 692, Y + 400, X + 692, Y + 400 + 50)
                    .DrawString("FEDERAL ID NUMBER", lo_Font, l_FontSolidBrush, X + 564, Y + 401)

                    .DrawLine(l_Black, X + 765, Y + 400, X + 765, Y + 400 + 50)
                    .DrawString("RATE", lo_Font, l_FontSolidBrush, X + 715, Y + 401)

                    .DrawString("AREA", lo_Font, l_FontSolidBrush, X + 780, Y + 401)

                    ' Draw the next line  1st month  2nd office use only
                    lo_Font = New Font("Arial", 8, FontStyle.Regular)
                    ' The caption is split over two strings, with the second indented to X+140 so
                    ' it reads as a continuation of the first.
                    .DrawString("Number of covered workers who worked during or received pay for the", _
                        lo_Font, l_FontSolidBrush, X + 91, Y + 452)
                    .DrawString("payroll period which includes the 12th of the month", _
                        lo_Font, l_FontSolidBrush, X + 140, Y + 462)

                    .DrawString("1st month", lo_Font, l_FontSolidBrush, X + 130, Y + 479)
                    .DrawString("2nd month", lo_Font, l_FontSolidBrush, X + 280, Y + 479)
                    .DrawString("3rd month", lo_Font, l_FontSolidBrush, X + 435, Y + 479)

                    ' The office-use box spans X+590 to X+825, matching the header grid's right
                    ' edge. Its two rules at 12 and 24 units make two caption rows.
                    .DrawRectangle(l_Black, X + 590, Y + 455, 235, 108)
                    .DrawLine(l_Black, X + 590, Y + 455 + 12, X + 590 + 235, Y + 455 + 12)
                    .DrawLine(l_Black, X + 590, Y + 455 + 24, X + 590 + 235, Y + 455 + 24)

                    lo_Font = New Font("Arial", 6.8, FontStyle.Bold)
                    .DrawString("FOR OFFICE USE ONLY", lo_Font, l_FontSolidBrush, X + 658, Y + 456)

                    lo_Font = New Font("Arial", 6.8, FontStyle.Regular)
                    .DrawString("DR", lo_Font, l_FontSolidBrush, X + 706, Y + 468)
                    ' This box starts at Y+563, which is 455+108, so it sits directly under the
                    ' first office box and shares its right edge at X+825 (680+145).
                    .DrawRectangle(l_Black, X + 680, Y + 563, 145, 92)
                    .DrawLine(l_Black, X + 680, Y + 563 + 12, X + 680 + 145, Y + 563 + 12)

                    lo_Font = New Font("Arial", 6.8, FontStyle.Regular)
                    .DrawString("TC", lo_Font, l_FontSolidBrush, X + 746, Y + 564)

                    lo_Font = New Font("Arial", 6, FontStyle.Bold)
                    .DrawString("DOLLARS", lo_Font, l_FontSolidBrush, X + 260, Y + 665)
                    .DrawString("CENTS", lo_Font, l_FontSolidBrush, X + 426, Y + 665)

                    lo_Font = New Font("Arial", 6, FontStyle.Bold)
                    ' Item captions step down about 30 units each. The third data pass draws each
                    ' amount at nearly the same Y, for example item 1 at 707 and item 3 at 767
                    ' against a caption at 769.
                    .DrawString("1.  TOTAL WAGES", lo_Font, l_FontSolidBrush, X + 50, Y + 707)
                    .DrawString("2.  LESS EXCESS WAGES", lo_Font, l_FontSolidBrush, X + 50, Y + 740)
                    .DrawString("3.  NET TAXABLE WAGES", lo_Font, l_FontSolidBrush, X + 50, Y + 769)
                    ' The parenthetical under item 3 is three strings, so that "minus" alone can
                    ' be italic while both sides stay bold.
                    .DrawString("(ITEM 1", lo_Font, l_FontSolidBrush, X + 61, Y + 780)
                    lo_Font = New Font("Arial", 6, FontStyle.Bold Or FontStyle.Italic)
                    .DrawString("minus", lo_Font, l_FontSolidBrush, X + 95, Y + 780)
                    lo_Font = New Font("Arial", 6, FontStyle.Bold)
                    .DrawString("ITEM 2)", lo_Font, l_FontSolidBrush, X + 125, Y + 780)

                    .DrawString("4.  PREMIUM DUE", lo_Font, l_FontSolidBrush, X + 50, Y + 807)
                    .DrawString("5.  INTEREST DUE", lo_Font, l_FontSolidBrush, X + 50, Y + 837)
                    .DrawString("6.  JOB SKILLS FEE DUE", lo_Font, l_FontSolidBrush, X + 50, Y + 869)

                    .DrawString("7.  JOB SKILLS FEE", lo_Font, l_FontSolidBrush, X + 50, Y + 905)
                    .DrawString("INTEREST DUE", lo_Font, l_FontSolidBrush, X + 61, Y + 915)
                    .DrawString("8.  PENALTY DUE", lo_Font, l_FontSolidBrush, X + 50, Y + 940)
                    .DrawString("9.  OUTSTANDING DEBIT", lo_Font, l_FontSolidBrush, X + 50, Y + 970)
                    .DrawString("OR CREDIT", lo_Font, l_FontSolidBrush, X + 61, Y + 980)
                    .DrawString("10. TOTAL DUE", lo_Font, l_FontSolidBrush, X + 50, Y + 1010)

                    lo_Font = New Font("Arial", 8, FontStyle.Bold)

                    .DrawString("FOR OFFICE", lo_Font, l_FontSolidBrush, X + 117, Y + 1055)
                    .DrawString("USE ONLY", lo_Font, l_FontSolidBrush, X + 117, Y + 1067)

                    lo_Font = New Font("Arial", 6, FontStyle.Bold)

                    .DrawString("LB-0456 (REV. 12/98)", lo_Font, l_FontSolidBrush, X + 26, Y + 1070)

                    .DrawLine(l_Thick, X + 812, Y + 743, X + 812, Y + 743 + 30)
                    .DrawLine(l_Thick, X + 782, Y + 772, X + 782 + 31, Y + 772)

                    ' If this font family is not installed, System.Drawing substitutes a default
                    ' family instead of failing, so the text still prints but not in that face.
                    lo_Font = New Font("RenbeTix OCR", 12, FontStyle.Bold)
                    .DrawString("1000", lo_Font, l_FontSolidBrush, X + 698, Y + 760)

                    lo_Font = New Font("Arial", 10, FontStyle.Regular)

                    ' The certification block is laid out in 10pt at X+495, with continuation
                    ' lines indented.
                    .DrawString("11. I certify that the information on this", _
                        lo_Font, l_FontSolidBrush, X + 495, Y + 822)

                    .DrawString("report is true and correct.", lo_Font, _
                        l_FontSolidBrush, X + 519, Y + 835)

                    lo_Font = New Font("Arial", 10, FontStyle.Regular)
                    .DrawString("Signature", lo_Font, l_FontSolidBrush, X + 495, Y + 867)
                    ' Each rule starts just right of its caption and sits 14 units below the
                    ' caption's top. All five end at X+840 (560+280, 530+310, 570+270).
                    .DrawLine(l_Black, X + 560, Y + 867 + 14, X + 560 + 280, Y + 867 + 14)
                    .DrawString("Title", lo_Font, l_FontSolidBrush, X + 495, Y + 896)
                    .DrawLine(l_Black, X + 530, Y + 896 + 14, X + 530 + 310, Y + 896 + 14)
                    .DrawString("Date", lo_Font, l_FontSolidBrush, X + 495, Y + 924)
                    .DrawLine(l_Black, X + 530, Y + 924 + 14, X + 530 + 310, Y + 924 + 14)
                    .DrawString("Phone No.", lo_Font, l_FontSolidBrush, X + 495, Y + 954)
                    .DrawLine(l_Black, X + 570, Y + 954 + 14, X + 570 + 270, Y + 954 + 14)
                    .DrawString("FAX No.", lo_Font, l_FontSolidBrush, X + 495, Y + 985)
                    .DrawLine(l_Black, X + 560, Y + 985 + 14, X + 560 + 280, Y + 985 + 14)

                    lo_Font = New Font("Arial", 10, FontStyle.Regular)
                    ' The mailing note is assembled from separate strings at hand-set X positions,
                    ' so style can switch between phrases. Changing the font size or any text
                    ' means moving the following pieces as well.
                    .DrawString("Make check payable to:", lo_Font, _
                        l_FontSolidBrush, X + 495, Y + 1020)
                    lo_Font = New Font("Arial", 10, FontStyle.Italic)
                    .DrawString("Tennessee Department of", lo_Font, _
                        l_FontSolidBrush, X + 650, Y + 1020)

                    .DrawString("Labor and Workforce Development", lo_Font, _
                        l_FontSolidBrush, X + 495, Y + 1035)
                    lo_Font = New Font("Arial", 10, FontStyle.Regular)
                    .DrawString("and mail", lo_Font, _
                        l_FontSolidBrush, X + 718, Y + 1035)
                    .DrawString("original reports", lo_Font, _
                        l_FontSolidBrush, X + 495, Y + 1050)

                    lo_Font = New Font("Arial", 10, FontStyle.Bold Or FontStyle.Italic)
                    .DrawString("(NO PHOTOCOPIES)", lo_Font, _
                        l_FontSolidBrush, X + 595, Y + 1050)

                    lo_Font = New Font("Arial", 10, FontStyle.Regular)
                    .DrawString("to the", lo_Font, _
                        l_FontSolidBrush, X + 735, Y + 1050)
                    .DrawString("return address above.", lo_Font, _
                        l_FontSolidBrush, X + 495, Y + 1065)

                    lo_Font = New Font("Arial", 6, FontStyle.Bold)
                    .DrawString("RDA 2438", lo_Font, l_FontSolidBrush, X + 790, Y + 1070)

                ' DataOnly and DataWithLabel leave the page blank here.
                Case Else
                    ' do nothing

            End Select

            ' print the data
            Select Case ao_Control.PrintOption
                ' The label and header row print only for DataWithLabel and FormAndData. DataOnly
                ' skips straight to the boxed values.
                Case PrintOption.DataWithLabel, PrintOption.FormAndData
                    ' Print the label
                    .DrawString(ao_Data.SelectSingleNode( _
                        "//CompanyIdentification/Company").InnerText.ToUpper, _
                            ao_BodyFont, l_FontSolidBrush, W + 270, H + 180)

                    ' cAddress is filled from the five address parts and its Lines array is drawn.
                    ' Only Lines is read back here.
                    Dim lo_Address As New cAddress
                    lo_Address.Street1 = ao_Data.SelectSingleNode( _
                        "//CompanyIdentification/Street1").InnerText.ToUpper
                    lo_Address.Street2 = ao_Data.SelectSingleNode( _
                        "//CompanyIdentification/Street2").InnerText.ToUpper
                    lo_Address.City = ao_Data.SelectSingleNode( _
                        "//CompanyIdentification/City").InnerText.ToUpper
                    lo_Address.State = ao_Data.SelectSingleNode( _
                        "//CompanyIdentification/State").InnerText.ToUpper
                    lo_Address.PostalCode = ao_Data.SelectSingleNode( _
                        "//CompanyIdentification/PostalCode").InnerText.ToUpper

                    ' Address line n is drawn (n+1) pitches below the company name. With a pitch
                    ' of 12, lines fall at H+192, H+204 and so on. An empty Lines array has an
                    ' upper bound of -1, so the loop does not run.
                    For X1 As Integer = 0 To lo_Address.Lines.GetUpperBound(0)
                        .DrawString(lo_Address.Lines(X1), ao_BodyFont, l_FontSolidBrush, W + 270, H + 180 + l_PitchLine + (X1 * l_PitchLine))
                    Next X1

                    ' All header values share H+425, which is below the caption row ending at 412
                    ' and above the grid bottom at 450. Each X falls just inside its column.
                    .DrawString(ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText.ToUpper, _
                        ao_BodyFont, l_FontSolidBrush, W + 120, H + 425)
                    ' Quarter and year are joined with a hyphen, so "3" and "10" print as "3-10".
                    ls_LineOne = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText.ToUpper
                    ls_LineOne &= "-"
                    ls_LineOne &= ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText.ToUpper
                    .DrawString(ls_LineOne, _
                        ao_BodyFont, l_FontSolidBrush, W + 265, H + 425)
                    ' CDate parses the text using the current culture, and Format rewrites the
                    ' result as MM-dd-yyyy. Text that cannot be parsed throws
                    ' InvalidCastException.
                    .DrawString(Format(CDate((ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText)), "MM-dd-yyyy"), _
                        ao_BodyFont, l_FontSolidBrush, W + 351, H + 425)
                    .DrawString(Format(CDate((ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText)), "MM-dd-yyyy"), _
                        ao_BodyFont, l_FontSolidBrush, W + 453, H + 425)
                    .DrawString(ao_Data.SelectSingleNode("//CompanyIdentification/FEIN").InnerText, _
                        ao_BodyFont, l_FontSolidBrush, W + 578, H + 425)
                    ' The rate is shown as stored, with no scaling. The backslash makes "%" a
                    ' literal rather than a multiply-by-100 percent, and the pattern keeps two to
                    ' six decimals. "2.7" prints as "2.70%", "0.0315" as "0.0315%", and
                    ' "3.1234567" rounds to "3.123457%".
                    .DrawString(Format(CDec((ao_Data.SelectSingleNode("//UIData/Rate").InnerText)), "#0.00####\%"), _
                        ao_BodyFont, l_FontSolidBrush, W + 710, H + 425)

                Case Else
                    ' skip it
            End Select

            ' Every option that includes data reaches this pass, and FormOnly does not.
            Select Case ao_Control.PrintOption
                Case PrintOption.DataOnly, PrintOption.DataWithLabel, PrintOption.FormAndData
                    ' We only print the boxed data
                    Dim lo_NumberFont As New Font("Courier New", 12, FontStyle.Bold)
                    ' The three monthly counts share H+525, below the month captions at Y+479,
                    ' each starting a little left of its caption's X.
                    .DrawString(ao_Data.SelectSingleNode("//NumberOfEmployees/Month1").InnerText, _
                        lo_NumberFont, l_FontSolidBrush, W + 110, H + 525)
                    .DrawString(ao_Data.SelectSingleNode("//NumberOfEmployees/Month2").InnerText, _
                        lo_NumberFont, l_FontSolidBrush, W + 260, H + 525)
                    .DrawString(ao_Data.SelectSingleNode("//NumberOfEmployees/Month3").InnerText, _
                        lo_NumberFont, l_FontSolidBrush, W + 410, H + 525)

                    ' Amounts are drawn left-aligned from a fixed X, either 180, 205 or 230
                    ' depending on the item, so their digits line up only as far as the supplied
                    ' text's width allows.
                    .DrawString(ao_Data.SelectSingleNode("//UIData/SubjectWages").InnerText, _
                        lo_NumberFont, l_FontSolidBrush, W + 180, H + 707)
                    .DrawString(ao_Data.SelectSingleNode("//UIData/ExcessWages").InnerText, _
                        lo_NumberFont, l_FontSolidBrush, W + 180, H + 737)
                    .DrawString(ao_Data.SelectSingleNode("//UIData/TaxableWages").InnerText, _
                        lo_NumberFont, l_FontSolidBrush, W + 180, H + 767)

                    .DrawString(ao_Data.SelectSingleNode("//UIData/TaxDue").InnerText, _
                        lo_NumberFont, l_FontSolidBrush, W + 205, H + 807)
                    .DrawString(ao_Data.SelectSingleNode("//UIData/Interest").InnerText, _
                        lo_NumberFont, l_FontSolidBrush, W + 230, H + 837)
                    .DrawString(ao_Data.SelectSingleNode("//UIData/JobSkillsFeeTaxDue").InnerText, _
                        lo_NumberFont, l_FontSolidBrush, W + 205, H + 867)

                    .DrawString(ao_Data.SelectSingleNode("//UIData/JSFInterest").InnerText, _
                        lo_NumberFont, l_FontSolidBrush, W + 230, H + 907)
                    .DrawString(ao_Data.SelectSingleNode("//UIData/Penalty").InnerText, _
                        lo_NumberFont, l_FontSolidBrush, W + 230, H + 937)
                    .DrawString(ao_Data.SelectSingleNode("//UIData/DebitOrCredit").InnerText, _
                        lo_NumberFont, l_FontSolidBrush, W + 230, H + 967)
                    .DrawString(ao_Data.SelectSingleNode("//UIData/TotalDue").InnerText, _
                        lo_NumberFont, l_FontSolidBrush, W + 205, H + 1007)

                    ' Title and the two phone numbers are written just above the rules drawn in
                    ' the artwork, starting right of each caption: Title at W+540 beside the rule
                    ' from X+530, the numbers at W+580. Signature and date are left for hand
                    ' entry.
                    .DrawString(ao_Data.SelectSingleNode("//Signatory/Title").InnerText, _
                        ao_BodyFont, l_FontSolidBrush, W + 540, H + 893)
                    .DrawString(ao_Data.SelectSingleNode("//Signatory/Telephone").InnerText, _
                        ao_BodyFont, l_FontSolidBrush, W + 580, H + 951)
                    .DrawString(ao_Data.SelectSingleNode("//Signatory/FAX").InnerText, _
                        ao_BodyFont, l_FontSolidBrush, W + 580, H + 981)

            End Select

        End With

    End Sub

End Class
