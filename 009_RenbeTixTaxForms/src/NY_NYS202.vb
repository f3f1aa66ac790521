' Draws the New York NYS-202.4 magnetic media transmittal form onto the Graphics surface held by a
' FormSupport.FormControlType and fills it with values read from an XmlDocument. Print routes page
' 1 to Print_Page1 and every other page number to Print_Cont. Print_Page1 runs two separate passes
' chosen by PrintOption. The first draws the ruled layout and printed labels from FormOffset. The
' second draws the submitter, setup and company values from DataOffset, so both passes run for
' FormAndData and values overprint the layout. Print_Cont lists the company nodes stored under the
' matching //PageN element. Description supplies the form number and revision drawn in the
' headings.
Option Strict On
Option Explicit On 

Imports System
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Xml

''' <summary>
''' Has only Shared members and no fields, so each call works only from its parameters and the
''' surface inside ao_Control, and nothing carries over between pages.
''' </summary>
Public Class NY_NYS202

    ' -------------------------------------------------------------------------------
    ' Class identification
    ' -------------------------------------------------------------------------------
    Public Shared Function Description() As FormSupport.FormInfoType
        ' A new FormInfoType is built on every call. Print_Page1 and Print_Cont call Description
        ' each time they need Number or Revision, so any text changed here also changes the
        ' headings drawn on every page.
        Dim lth_Description As New FormSupport.FormInfoType

        lth_Description.Government = "New York"
        lth_Description.Abbreviation = "NY"
        lth_Description.Agency = "Department of Taxation and Finance"
        lth_Description.Number = "NYS-202.4"
        lth_Description.Title = "Magnetic Media - Transmittal Form"
        lth_Description.Revision = "5/02"
        ' RevisionAlt is given the same text as Revision, so both fields always match here.
        lth_Description.RevisionAlt = lth_Description.Revision
        lth_Description.Approval = ""

        Return lth_Description
    End Function

    ' -------------------------------------------------------------------------------
    ' Print form
    '   Page1 is always present and contains the bulk of the data.
    '   Later pages are continuations that list the remaining employers.
    ' -------------------------------------------------------------------------------
    Public Shared Sub Print(ByVal ao_Control As FormSupport.FormControlType,
                            ByVal ao_Data As XmlDocument,
                            ByVal ai_Page As Integer,
                            ByVal ao_BodyFont As Font)
        ' Only the exact value 1 selects the full first page. Any other integer, including 0 or a
        ' negative, goes to the continuation page, which builds its XPath from the number: page 2
        ' reads //Page2/Company. The caller decides how many pages to request.
        If ai_Page = 1 Then
            Print_Page1(ao_Control, ao_Data, ao_BodyFont)
        Else
            Print_Cont(ao_Control, ao_Data, ai_Page, ao_BodyFont)
        End If
    End Sub

    ''' <summary>
    ''' Draws page 1 in two independent Select Case passes over the same PrintOption. The layout
    ''' pass runs for FormOnly and FormAndData, and the value pass runs for DataOnly, DataWithLabel
    ''' and FormAndData. Local pens and a brush are created at the start and disposed at the end.
    ''' The body font is supplied by the caller and used only for data values.
    ''' </summary>
    Public Shared Sub Print_Page1(ByVal ao_Control As FormSupport.FormControlType,
                                  ByVal ao_Data As XmlDocument,
                                  ByVal ao_BodyFont As Font)
        Dim lf_XF, lf_YF, lf_XD, lf_YD As Single
        Dim lf_X, lf_Y As Single
        Dim i As Integer
        Dim lao_Brush As Brush
        Dim lao_Font As Font
        Dim lao_Pen, lao_Pen2 As Pen
        Dim lao_DrawString As Graphics
        Dim lo_Nodes As XmlNodeList
        Dim lo_Node As XmlNode
        Dim ls_Text As String

        ' Subtracted from the Y of most DrawString calls so the text sits 3 units above its
        ' nominal coordinate. The calls that leave it out are the file-name note, the company rows
        ' and the media X, and those are placed at their nominal Y.
        Dim lf_Fudge As Single = 3.0F
        ' Form and data origins are kept apart so the values can be shifted without moving the
        ' layout, and both Y origins are lowered by 10. For example, with FormOffset (0,0), lf_YF
        ' is -10, and the agency line at +62 minus the fudge is drawn at Y 49.
        lf_XF = CSng(0 + ao_Control.FormOffset.X)
        lf_YF = CSng(0 + ao_Control.FormOffset.Y - 10)
        lf_XD = CSng(0 + ao_Control.DataOffset.X)
        lf_YD = CSng(0 + ao_Control.DataOffset.Y - 10)

        ' lao_Pen draws every 1-unit rule and box, and lao_Pen2 is 2 units wide and is used only
        ' for the office-use box. The single black brush paints all text and the small filled
        ' ticks.
        lao_Pen = New Pen(Color.Black)
        lao_Pen2 = New Pen(Color.Black, 2)
        lao_Brush = New SolidBrush(Color.Black)

        With ao_Control
            ' The surface is fetched once, before the Select, so the later value pass can draw
            ' with it even when the layout pass is skipped.
            lao_DrawString = .Surface
            Select Case .PrintOption
                Case FormSupport.PrintOption.FormOnly, FormSupport.PrintOption.FormAndData
                    ' Each label style gets a new Font, and the previous one is disposed just
                    ' before, so only one local font is alive at a time. The last one is disposed
                    ' at the end of this Case. New labels should follow the same
                    ' dispose-then-create order so that every font created here is disposed.
                    lao_Font = New Font("Arial", 7, FontStyle.Bold)
                    lf_X = lf_XF + 335
                    lf_Y = lf_YF + 62
                    lao_DrawString.DrawString("New York State Department of Taxation and Finance",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 18, FontStyle.Bold)
                    lf_X = lf_XF + 690
                    lf_Y = lf_YF + 62
                    ' Calls the shared Description function, so the big form number at the top
                    ' right comes from Description, and the revision below it is wrapped in
                    ' parentheses.
                    lao_DrawString.DrawString(Description.Number,
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 9, FontStyle.Regular)
                    lf_X = lf_XF + 780
                    lf_Y = lf_YF + 90
                    lao_DrawString.DrawString("(" & Description.Revision & ")",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 14, FontStyle.Bold)
                    lf_X = lf_XF + 90
                    lf_Y = lf_YF + 92
                    lao_DrawString.DrawString("Transmittal for Magnetic Media Reporting in Federal Format",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge - 5)

                    lf_X = lf_XF + 34
                    lf_Y = lf_YF + 130
                    ' The outer box is a 783-unit square from (XF+34, YF+130) to (XF+817, YF+913).
                    ' Every full-width rule below ends at lf_X + 783 so it meets both sides, so
                    ' changing the box width means changing those lines too.
                    lao_DrawString.DrawRectangle(lao_Pen, lf_X, lf_Y, 783, 783)  ' Box around form
                    lf_X = lf_XF + 34
                    lf_Y = lf_YF + 146
                    ' Closes the 16-unit "Transmitter information" band. The transmitter rows
                    ' below are bands of about 33 to 34 units: 146 to 180, 180 to 213 and 213 to
                    ' 246.
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 783, lf_Y)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 9, FontStyle.Bold)
                    lf_X = lf_XF + 356
                    lf_Y = lf_YF + 134
                    lao_DrawString.DrawString("Transmitter information",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)

                    lf_X = lf_XF + 34
                    lf_Y = lf_YF + 180
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 783, lf_Y)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Bold)
                    lf_X = lf_XF + 43
                    lf_Y = lf_YF + 150
                    lao_DrawString.DrawString("1",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Regular)
                    lf_X = lf_XF + 57
                    lf_Y = lf_YF + 150
                    lao_DrawString.DrawString("Name of transmitter",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 485
                    lf_Y = lf_YF + 146
                    ' The divider is 34 units tall, exactly the 146 to 180 band, and separates
                    ' item 1 (name) from item 2 (EIN).
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X, lf_Y + 34)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Bold)
                    lf_X = lf_XF + 490
                    lf_Y = lf_YF + 150
                    lao_DrawString.DrawString("2",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Regular)
                    lf_X = lf_XF + 502
                    lf_Y = lf_YF + 150
                    lao_DrawString.DrawString("Transmitter's employer identification number (EIN)",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)

                    lf_X = lf_XF + 34
                    lf_Y = lf_YF + 213
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 783, lf_Y)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Bold)
                    lf_X = lf_XF + 43
                    lf_Y = lf_YF + 183
                    lao_DrawString.DrawString("3",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Regular)
                    lf_X = lf_XF + 57
                    lf_Y = lf_YF + 183
                    lao_DrawString.DrawString("Street address of transmitter",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 415
                    lf_Y = lf_YF + 180
                    ' The 180 to 213 band is split by 33-unit dividers at X 415, 647 and 722 into
                    ' the street, city, state and ZIP cells. The data pass prints into those cells
                    ' at XD+50, 430, 660 and 730.
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X, lf_Y + 33)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Regular)
                    lf_X = lf_XF + 420
                    lf_Y = lf_YF + 183
                    lao_DrawString.DrawString("City",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 647
                    lf_Y = lf_YF + 180
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X, lf_Y + 33)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Regular)
                    lf_X = lf_XF + 652
                    lf_Y = lf_YF + 183
                    lao_DrawString.DrawString("State",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 722
                    lf_Y = lf_YF + 180
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X, lf_Y + 33)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Regular)
                    lf_X = lf_XF + 727
                    lf_Y = lf_YF + 183
                    lao_DrawString.DrawString("ZIP Code",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)

                    lf_X = lf_XF + 34
                    lf_Y = lf_YF + 246
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 783, lf_Y)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Bold)
                    lf_X = lf_XF + 43
                    lf_Y = lf_YF + 216
                    lao_DrawString.DrawString("4",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Regular)
                    lf_X = lf_XF + 57
                    lf_Y = lf_YF + 216
                    lao_DrawString.DrawString("Name of technical person to contact about magnetic media",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 546
                    lf_Y = lf_YF + 213
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X, lf_Y + 33)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Regular)
                    lf_X = lf_XF + 551
                    lf_Y = lf_YF + 216
                    lao_DrawString.DrawString("Telephone number",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)

                    ' Drawn near the bottom right of the phone cell, below the "Telephone number"
                    ' caption. The extension value is printed to its right at XD+760.
                    lf_X = lf_XF + 710
                    lf_Y = lf_YF + 234
                    lao_DrawString.DrawString("ext.",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)

                    lf_X = lf_XF + 34
                    lf_Y = lf_YF + 263
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 783, lf_Y)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 9, FontStyle.Bold)
                    lf_X = lf_XF + 341
                    lf_Y = lf_YF + 250
                    lao_DrawString.DrawString("Tape/diskette/CD-ROM data",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 360
                    lf_Y = lf_YF + 263
                    ' This divider at XF+360, running from 263 to 513, splits the media section.
                    ' Items 5 to 10 sit on the left, with 326-unit rules ending at 360, and the
                    ' item 11 employer list sits on the right.
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X, lf_Y + 250)

                    lf_X = lf_XF + 34
                    lf_Y = lf_YF + 513
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 783, lf_Y)

                    lf_X = lf_XF + 34
                    lf_Y = lf_YF + 296
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 326, lf_Y)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Bold)
                    lf_X = lf_XF + 43
                    lf_Y = lf_YF + 267
                    lao_DrawString.DrawString("5",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Regular)
                    lf_X = lf_XF + 57
                    lf_Y = lf_YF + 267
                    lao_DrawString.DrawString("Check if this is a test tape/diskette/CD-ROM submission",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 331
                    lf_Y = lf_YF + 270
                    ' A 17-unit checkbox at (331, 270). The test-submission X is drawn at XD+333,
                    ' YD+274, which falls inside it when both offsets are equal.
                    lao_DrawString.DrawRectangle(lao_Pen, lf_X, lf_Y, 17, 17)

                    lf_X = lf_XF + 34
                    lf_Y = lf_YF + 330
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 326, lf_Y)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Bold)
                    lf_X = lf_XF + 43
                    lf_Y = lf_YF + 300
                    lao_DrawString.DrawString("6",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Regular)
                    lf_X = lf_XF + 57
                    lf_Y = lf_YF + 300
                    lao_DrawString.DrawString("Enter the total number of employer",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 57
                    lf_Y = lf_YF + 315
                    lao_DrawString.DrawString("records reported",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)

                    lf_X = lf_XF + 267
                    lf_Y = lf_YF + 309
                    ' The count boxes run from X 267 to 351. The value pass right-aligns the
                    ' counts on XD+345, 6 units inside the right edge.
                    lao_DrawString.DrawRectangle(lao_Pen, lf_X, lf_Y, 84, 16)

                    lf_X = lf_XF + 34
                    lf_Y = lf_YF + 363
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 326, lf_Y)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Bold)
                    lf_X = lf_XF + 43
                    lf_Y = lf_YF + 333
                    lao_DrawString.DrawString("7",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Regular)
                    lf_X = lf_XF + 57
                    lf_Y = lf_YF + 333
                    lao_DrawString.DrawString("Enter the total number of employee",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 57
                    lf_Y = lf_YF + 348
                    lao_DrawString.DrawString("records reported",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)

                    lf_X = lf_XF + 267
                    lf_Y = lf_YF + 342
                    lao_DrawString.DrawRectangle(lao_Pen, lf_X, lf_Y, 84, 16)

                    lf_X = lf_XF + 34
                    lf_Y = lf_YF + 396
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 326, lf_Y)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Bold)
                    lf_X = lf_XF + 43
                    lf_Y = lf_YF + 366
                    lao_DrawString.DrawString("8",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Regular)
                    lf_X = lf_XF + 57
                    lf_Y = lf_YF + 366
                    lao_DrawString.DrawString("Enter the quarter and year being reported",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)

                    lf_X = lf_XF + 34
                    lf_Y = lf_YF + 445
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 326, lf_Y)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Bold)
                    lf_X = lf_XF + 43
                    lf_Y = lf_YF + 399
                    lao_DrawString.DrawString("9",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Regular)
                    lf_X = lf_XF + 57
                    lf_Y = lf_YF + 399
                    lao_DrawString.DrawString("Identify this tape/diskette/CD-ROM for multiple filings",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)

                    lf_X = lf_XF + 99
                    lf_Y = lf_YF + 424
                    ' Two 32×16 boxes, with "of" drawn between them at X 140, make up the
                    ' multiple-filing identifier for item 9.
                    lao_DrawString.DrawRectangle(lao_Pen, lf_X, lf_Y, 32, 16)

                    lf_X = lf_XF + 140
                    lf_Y = lf_YF + 430
                    lao_DrawString.DrawString("of",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)

                    lf_X = lf_XF + 161
                    lf_Y = lf_YF + 424
                    lao_DrawString.DrawRectangle(lao_Pen, lf_X, lf_Y, 32, 16)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Bold)
                    lf_X = lf_XF + 39
                    lf_Y = lf_YF + 450
                    lao_DrawString.DrawString("10",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Regular)
                    lf_X = lf_XF + 57
                    lf_Y = lf_YF + 450
                    lao_DrawString.DrawString("Check box for return of media",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lao_Font.Dispose()
                    ' The italic note wraps over three lines at 450, 465 and 480. The second and
                    ' third lines are indented to X 67, under the item 10 caption, and the
                    ' return-of-media box sits at X 319 beside them.
                    lao_Font = New Font("Arial", 7, FontStyle.Italic)
                    lf_X = lf_XF + 205
                    lf_Y = lf_YF + 450
                    lao_DrawString.DrawString("(enclose self-addressed",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 67
                    lf_Y = lf_YF + 465
                    lao_DrawString.DrawString("mailing label and reusable container or media will not be",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 67
                    lf_Y = lf_YF + 480
                    lao_DrawString.DrawString("(returned)",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 319
                    lf_Y = lf_YF + 459
                    lao_DrawString.DrawRectangle(lao_Pen, lf_X, lf_Y, 33, 16)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Bold)
                    lf_X = lf_XF + 375
                    lf_Y = lf_YF + 267
                    lao_DrawString.DrawString("11",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Regular)
                    lf_X = lf_XF + 389
                    lf_Y = lf_YF + 267
                    lao_DrawString.DrawString("If the media contains more than one employer record, enter each employer's federal",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 389
                    lf_Y = lf_YF + 281
                    lao_DrawString.DrawString("identification number and name. List the employers in ascending identification",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 389
                    lf_Y = lf_YF + 295
                    lao_DrawString.DrawString("number order.",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Italic)
                    lf_X = lf_XF + 465
                    lf_Y = lf_YF + 295
                    lao_DrawString.DrawString("(Attach additional sheets if necessary.)",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Regular)
                    lf_X = lf_XF + 432
                    lf_Y = lf_YF + 333
                    lao_DrawString.DrawString("FEIN",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 631
                    lf_Y = lf_YF + 333
                    lao_DrawString.DrawString("Employer's name",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    ' Draws five writing rows for item 11, each split into an FEIN segment from
                    ' 375 to 515 and a name segment from 535 to 808, with a 20-unit gap. For
                    ' example, i = 0 to 4 places the rules at YF+363, 397, 431, 465 and 499, which
                    ' matches the 34-unit step used for the company values.
                    For i = 0 To 4
                        lf_X = lf_XF + 375
                        lf_Y = lf_YF + 363 + (i * 34)
                        lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 140, lf_Y)
                        lf_X = lf_XF + 535
                        lf_Y = lf_YF + 363 + (i * 34)
                        lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 273, lf_Y)
                    Next

                    lf_X = lf_XF + 34
                    lf_Y = lf_YF + 530
                    ' The rules at 513 and 530 enclose the 17-unit "Equipment" heading band. The
                    ' next rule at 563 closes the item 12/13 caption band.
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 783, lf_Y)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 9, FontStyle.Bold)
                    lf_X = lf_XF + 395
                    lf_Y = lf_YF + 517
                    lao_DrawString.DrawString("Equipment",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)

                    lf_X = lf_XF + 34
                    lf_Y = lf_YF + 563
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 783, lf_Y)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Bold)
                    lf_X = lf_XF + 43
                    lf_Y = lf_YF + 533
                    lao_DrawString.DrawString("12",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Regular)
                    lf_X = lf_XF + 57
                    lf_Y = lf_YF + 533
                    lao_DrawString.DrawString("Manufacturer/model",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 484
                    lf_Y = lf_YF + 530
                    ' A 216-unit divider at X 484 from 530 to 746 splits the equipment and media
                    ' area into a left column (items 12 and 14) and a right column (items 13 and
                    ' 15).
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X, lf_Y + 216)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Bold)
                    lf_X = lf_XF + 487
                    lf_Y = lf_YF + 533
                    lao_DrawString.DrawString("13",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 7.5, FontStyle.Regular)
                    lf_X = lf_XF + 507
                    lf_Y = lf_YF + 533
                    lao_DrawString.DrawString("Operating system/version",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)

                    lf_X = lf_XF + 34
                    lf_Y = lf_YF + 746
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 783, lf_Y)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 8, FontStyle.Bold)
                    lf_X = lf_XF + 43
                    lf_Y = lf_YF + 569
                    lao_DrawString.DrawString("14",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 57
                    lf_Y = lf_YF + 569
                    lao_DrawString.DrawString("Diskette or CD-ROM submission",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 8, FontStyle.Regular)
                    lf_X = lf_XF + 57
                    lf_Y = lf_YF + 582
                    lao_DrawString.DrawString("Formatted capacity",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)

                    lf_X = lf_XF + 58
                    lf_Y = lf_YF + 602
                    ' The diskette checkbox is 13 units square at (58, 602), and the CD-ROM box
                    ' below it is at (58, 636). The media X is drawn at XD+58 with Y 602 or 636 to
                    ' land in one of them.
                    lao_DrawString.DrawRectangle(lao_Pen, lf_X, lf_Y, 13, 13)
                    lf_X = lf_XF + 83
                    lf_Y = lf_YF + 606
                    lao_DrawString.DrawString("3 ½'' diskette *",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)

                    lf_X = lf_XF + 58
                    lf_Y = lf_YF + 636
                    lao_DrawString.DrawRectangle(lao_Pen, lf_X, lf_Y, 13, 13)
                    lf_X = lf_XF + 83
                    lf_Y = lf_YF + 640
                    lao_DrawString.DrawString("CD-ROM*",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)

                    lf_X = lf_XF + 57
                    lf_Y = lf_YF + 670
                    lao_DrawString.DrawString("* Must be recorded using ASCII format",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)

                    lf_X = lf_XF + 57
                    lf_Y = lf_YF + 725
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 150, lf_Y)

                    lf_X = lf_XF + 57
                    lf_Y = lf_YF + 727
                    ' Drawn without the fudge so the text sits 2 units below the 150-unit rule at
                    ' 725 instead of overlapping it.
                    lao_DrawString.DrawString("Diskette or CD-ROM file name = NYWRFED.RPT",
                        lao_Font, lao_Brush, lf_X, lf_Y)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 8, FontStyle.Bold)
                    lf_X = lf_XF + 487
                    lf_Y = lf_YF + 569
                    lao_DrawString.DrawString("15",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 507
                    lf_Y = lf_YF + 569
                    lao_DrawString.DrawString("Tape submission",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 8, FontStyle.Italic)
                    lf_X = lf_XF + 606
                    lf_Y = lf_YF + 569
                    lao_DrawString.DrawString("(you must provide the six-digit tape",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 520
                    lf_Y = lf_YF + 582
                    lao_DrawString.DrawString("number for all labeled tapes)",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 8, FontStyle.Regular)
                    lf_X = lf_XF + 507
                    lf_Y = lf_YF + 598
                    lao_DrawString.DrawString("Record length:",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 608
                    lf_Y = lf_YF + 604
                    ' Each tape field gets a 50-unit writing rule starting at X 608, placed 6
                    ' units below its caption's nominal Y. The recording-mode row adds the EBCDIC
                    ' and ASCII choices, each after its own rule.
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 50, lf_Y)
                    lf_X = lf_XF + 507
                    lf_Y = lf_YF + 615
                    lao_DrawString.DrawString("Recording mode:",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 608
                    lf_Y = lf_YF + 621
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 50, lf_Y)
                    lf_X = lf_XF + 666
                    lf_Y = lf_YF + 615
                    lao_DrawString.DrawString("EBCDIC",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 715
                    lf_Y = lf_YF + 621
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 50, lf_Y)
                    lf_X = lf_XF + 773
                    lf_Y = lf_YF + 615
                    lao_DrawString.DrawString("ASCII",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)

                    lf_X = lf_XF + 507
                    lf_Y = lf_YF + 631
                    lao_DrawString.DrawString("Physical block size:",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 608
                    lf_Y = lf_YF + 637
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 50, lf_Y)

                    lf_X = lf_XF + 507
                    lf_Y = lf_YF + 647
                    lao_DrawString.DrawString("Label information:",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 608
                    lf_Y = lf_YF + 653
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 50, lf_Y)

                    lf_X = lf_XF + 666
                    lf_Y = lf_YF + 647
                    lao_DrawString.DrawString("Nonlabel",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)

                    lf_X = lf_XF + 507
                    lf_Y = lf_YF + 662
                    ' Two 13-unit checkboxes at Y 662 and 694 mark the labeled-tape types. Each
                    ' caption is followed by a 176-unit rule for the tape number.
                    lao_DrawString.DrawRectangle(lao_Pen, lf_X, lf_Y, 13, 13)
                    lf_X = lf_XF + 529
                    lf_Y = lf_YF + 667
                    lao_DrawString.DrawString("IBM OS/VS standard internal",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 539
                    lf_Y = lf_YF + 681
                    lao_DrawString.DrawString("tape no. (vol. ser.)",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 633
                    lf_Y = lf_YF + 689
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 176, lf_Y)

                    lf_X = lf_XF + 507
                    lf_Y = lf_YF + 694
                    lao_DrawString.DrawRectangle(lao_Pen, lf_X, lf_Y, 13, 13)
                    lf_X = lf_XF + 529
                    lf_Y = lf_YF + 702
                    lao_DrawString.DrawString("Nonstandard internal",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 539
                    lf_Y = lf_YF + 716
                    lao_DrawString.DrawString("tape no. (vol. ser.)",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 631
                    lf_Y = lf_YF + 727
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 176, lf_Y)

                    lf_X = lf_XF + 34
                    lf_Y = lf_YF + 762
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 783, lf_Y)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 9, FontStyle.Bold)
                    lf_X = lf_XF + 395
                    lf_Y = lf_YF + 749
                    lao_DrawString.DrawString("Labels",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 9, FontStyle.Bold)
                    lf_X = lf_XF + 37
                    lf_Y = lf_YF + 770
                    lao_DrawString.DrawString("Each tape, diskette, or CD-ROM must be externally identified with a stick-on label.",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 9, FontStyle.Regular)
                    lf_X = lf_XF + 530
                    lf_Y = lf_YF + 770
                    lao_DrawString.DrawString("Each label must contain the following information:",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 293
                    lf_Y = lf_YF + 785
                    ' The sample label box is 308×115, from Y 785 to 900. Its lines of text step
                    ' by 16 from 791, and each writing rule sits 8 below its text's nominal Y so
                    ' it falls under the words.
                    lao_DrawString.DrawRectangle(lao_Pen, lf_X, lf_Y, 308, 115)

                    lf_X = lf_XF + 298
                    lf_Y = lf_YF + 791
                    lao_DrawString.DrawString("Transmitter name:",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 403
                    lf_Y = lf_YF + 799
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 190, lf_Y)

                    lf_X = lf_XF + 298
                    lf_Y = lf_YF + 807
                    lao_DrawString.DrawString("Quarter/year:",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 380
                    lf_Y = lf_YF + 815
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 212, lf_Y)

                    lf_X = lf_XF + 298
                    lf_Y = lf_YF + 823
                    lao_DrawString.DrawString("FEIN:",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 340
                    lf_Y = lf_YF + 831
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 253, lf_Y)

                    lf_X = lf_XF + 298
                    lf_Y = lf_YF + 839
                    lao_DrawString.DrawString("Submission number:",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 414
                    lf_Y = lf_YF + 847
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 91, lf_Y)
                    lf_X = lf_XF + 508
                    lf_Y = lf_YF + 839
                    lao_DrawString.DrawString("of",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 522
                    lf_Y = lf_YF + 847
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 73, lf_Y)

                    lf_X = lf_XF + 298
                    lf_Y = lf_YF + 855
                    lao_DrawString.DrawString("Computer type and operating system:",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 513
                    lf_Y = lf_YF + 863
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 80, lf_Y)

                    lf_X = lf_XF + 298
                    lf_Y = lf_YF + 871
                    lao_DrawString.DrawString("Formatted density:",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 405
                    lf_Y = lf_YF + 879
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 187, lf_Y)

                    lf_X = lf_XF + 298
                    lf_Y = lf_YF + 887
                    lao_DrawString.DrawString("Record length:",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 380
                    lf_Y = lf_YF + 895
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X + 211, lf_Y)

                    lf_X = lf_XF + 34
                    lf_Y = lf_YF + 930
                    ' The 2-unit pen sets the office-use strip apart. It is 524×32 at Y 930, so it
                    ' lies wholly below the outer box, which ends at 913.
                    lao_DrawString.DrawRectangle(lao_Pen2, lf_X, lf_Y, 524, 32)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 8, FontStyle.Bold Or FontStyle.Italic)
                    lf_X = lf_XF + 65
                    lf_Y = lf_YF + 940
                    lao_DrawString.DrawString("For office",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 65
                    lf_Y = lf_YF + 949
                    lao_DrawString.DrawString("use only",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)

                    lao_Font.Dispose()
                    lao_Font = New Font("Arial", 8, FontStyle.Regular)
                    lf_X = lf_XF + 150
                    lf_Y = lf_YF + 930
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X, lf_Y + 32)
                    lf_X = lf_XF + 157
                    lf_Y = lf_YF + 935
                    lao_DrawString.DrawString("Postmark",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 150
                    lf_Y = lf_YF + 950
                    ' At the bottom of each office-use divider (X 150, 289 and 421), a 5×12 filled
                    ' tab is drawn from Y 950 to the strip's lower edge at 962.
                    lao_DrawString.FillRectangle(lao_Brush, lf_X, lf_Y, 5, 12)

                    lf_X = lf_XF + 289
                    lf_Y = lf_YF + 930
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X, lf_Y + 32)
                    lf_X = lf_XF + 296
                    lf_Y = lf_YF + 935
                    lao_DrawString.DrawString("Date received",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 289
                    lf_Y = lf_YF + 950
                    lao_DrawString.FillRectangle(lao_Brush, lf_X, lf_Y, 5, 12)

                    lf_X = lf_XF + 421
                    lf_Y = lf_YF + 930
                    lao_DrawString.DrawLine(lao_Pen, lf_X, lf_Y, lf_X, lf_Y + 32)
                    lf_X = lf_XF + 428
                    lf_Y = lf_YF + 935
                    lao_DrawString.DrawString("Status indicator",
                        lao_Font, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    lf_X = lf_XF + 421
                    lf_Y = lf_YF + 950
                    lao_DrawString.FillRectangle(lao_Brush, lf_X, lf_Y, 5, 12)
                    ' Disposes the last font of the layout pass. In the DataOnly and DataWithLabel
                    ' cases lao_Font is never assigned and is not touched again.
                    lao_Font.Dispose()
            End Select
        End With

        ' The value pass runs for DataOnly, DataWithLabel and FormAndData. Because it comes after
        ' the layout pass, FormAndData prints values over the finished layout. Every position here
        ' starts from lf_XD and lf_YD, so DataOffset alone moves the values.
        With ao_Control
            Select Case .PrintOption
                Case FormSupport.PrintOption.DataOnly, FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData

                    ' Adding 0 and converting with CSng leaves the value unchanged. The data rows
                    ' at YD+165, 198 and 231 sit 15 units below the captions at 150, 183 and 216,
                    ' inside each transmitter band.
                    lf_X = CSng(0 + lf_XD + 50)
                    lf_Y = CSng(0 + lf_YD + 165)
                    ' Each path must match a node. If it doesn't, SelectSingleNode returns Nothing
                    ' and reading InnerText raises a NullReferenceException, which ends the page.
                    ' The "//" prefix searches the whole document and uses the first match.
                    ls_Text = ao_Data.SelectSingleNode("//Submitter/Name").InnerText
                    lao_DrawString.DrawString(ls_Text, ao_BodyFont, lao_Brush,
                        lf_X, lf_Y - lf_Fudge)
                    lf_X = CSng(0 + lf_XD + 500)
                    lf_Y = CSng(0 + lf_YD + 165)
                    ls_Text = ao_Data.SelectSingleNode("//Submitter/FEIN").InnerText
                    lao_DrawString.DrawString(ls_Text, ao_BodyFont, lao_Brush,
                        lf_X, lf_Y - lf_Fudge)
                    lf_X = CSng(0 + lf_XD + 50)
                    lf_Y = CSng(0 + lf_YD + 198)
                    ls_Text = ao_Data.SelectSingleNode("//Submitter/Delivery").InnerText
                    lao_DrawString.DrawString(ls_Text, ao_BodyFont, lao_Brush,
                        lf_X, lf_Y - lf_Fudge)
                    lf_X = CSng(0 + lf_XD + 430)
                    lf_Y = CSng(0 + lf_YD + 198)
                    ls_Text = ao_Data.SelectSingleNode("//Submitter/City").InnerText
                    lao_DrawString.DrawString(ls_Text, ao_BodyFont, lao_Brush,
                        lf_X, lf_Y - lf_Fudge)
                    lf_X = CSng(0 + lf_XD + 660)
                    lf_Y = CSng(0 + lf_YD + 198)
                    ls_Text = ao_Data.SelectSingleNode("//Submitter/State").InnerText
                    lao_DrawString.DrawString(ls_Text, ao_BodyFont, lao_Brush,
                        lf_X, lf_Y - lf_Fudge)
                    lf_X = CSng(0 + lf_XD + 730)
                    lf_Y = CSng(0 + lf_YD + 198)
                    ls_Text = ao_Data.SelectSingleNode("//Submitter/PostalCode").InnerText
                    lao_DrawString.DrawString(ls_Text, ao_BodyFont, lao_Brush,
                        lf_X, lf_Y - lf_Fudge)
                    lf_X = CSng(0 + lf_XD + 50)
                    lf_Y = CSng(0 + lf_YD + 231)
                    ls_Text = ao_Data.SelectSingleNode("//Submitter/Contact").InnerText
                    lao_DrawString.DrawString(ls_Text, ao_BodyFont, lao_Brush,
                        lf_X, lf_Y - lf_Fudge)
                    lf_X = CSng(0 + lf_XD + 560)
                    lf_Y = CSng(0 + lf_YD + 231)
                    ls_Text = ao_Data.SelectSingleNode("//Submitter/Telephone").InnerText
                    lao_DrawString.DrawString(ls_Text, ao_BodyFont, lao_Brush,
                        lf_X, lf_Y - lf_Fudge)
                    lf_X = CSng(0 + lf_XD + 760)
                    lf_Y = CSng(0 + lf_YD + 231)
                    ls_Text = ao_Data.SelectSingleNode("//Submitter/Extension").InnerText
                    lao_DrawString.DrawString(ls_Text, ao_BodyFont, lao_Brush,
                        lf_X, lf_Y - lf_Fudge)

                    ' Only the exact text "0" leaves the test box empty. The value is not trimmed,
                    ' so "1", or "0" with a surrounding space, puts an X in the box.
                    If ao_Data.SelectSingleNode("//Setup/Test").InnerText <> "0" Then
                        lf_X = CSng(0 + lf_XD + 333)
                        lf_Y = CSng(0 + lf_YD + 274)
                        lao_DrawString.DrawString("X",
                            ao_BodyFont, lao_Brush, lf_X, lf_Y - lf_Fudge)
                    End If

                    lf_X = CSng(0 + lf_XD + 345)
                    lf_Y = CSng(0 + lf_YD + 312)
                    ' Trimmed so padding in the XML does not shift the right-aligned count. The X
                    ' position is XD+345 minus the measured width, so the text always ends at
                    ' XD+345. For example, a width of 24 starts it at XD+321.
                    ls_Text = ao_Data.SelectSingleNode("//Setup/EmployerCount").InnerText.Trim
                    lao_DrawString.DrawString(ls_Text, ao_BodyFont, lao_Brush,
                    lf_X - lao_DrawString.MeasureString(ls_Text, ao_BodyFont).Width, lf_Y - lf_Fudge)
                    lf_X = CSng(0 + lf_XD + 345)
                    lf_Y = CSng(0 + lf_YD + 345)
                    ls_Text = ao_Data.SelectSingleNode("//Setup/EmployeeCount").InnerText.Trim
                    lao_DrawString.DrawString(ls_Text, ao_BodyFont, lao_Brush,
                    lf_X - lao_DrawString.MeasureString(ls_Text, ao_BodyFont).Width, lf_Y - lf_Fudge)
                    lf_X = CSng(0 + lf_XD + 345)
                    lf_Y = CSng(0 + lf_YD + 378)
                    ls_Text = ao_Data.SelectSingleNode("//Setup/Quarter").InnerText
                    ' Quarter and Year are joined with " / " without trimming and then
                    ' right-aligned on XD+345 like the counts, so any padding in either value
                    ' widens the text and moves its start further left.
                    ls_Text += " / " + ao_Data.SelectSingleNode("//Setup/Year").InnerText
                    lao_DrawString.DrawString(ls_Text, ao_BodyFont, lao_Brush,
                    lf_X - lao_DrawString.MeasureString(ls_Text, ao_BodyFont).Width, lf_Y - lf_Fudge)

                    ' Company values are placed on the item 11 rows, with i as the row index and a
                    ' 34-unit step that matches the ruled rows. For example, i = 2 draws at
                    ' YD+413, 18 above the YF+431 rule when both offsets are equal. These rows are
                    ' drawn without the fudge.
                    lo_Nodes = ao_Data.SelectNodes("//Page1/Company")
                    i = 0
                    For Each lo_Node In lo_Nodes
                        ' These paths have no "//", so they read the FEIN and Name children of the
                        ' current company node. If either child is missing, reading InnerText
                        ' fails just as it does for the submitter fields.
                        ls_Text = lo_Node.SelectSingleNode("FEIN").InnerText
                        lf_X = CSng(0 + lf_XD + 400)
                        lf_Y = CSng(0 + lf_YD + 345 + (i * 34))
                        lao_DrawString.DrawString(ls_Text, ao_BodyFont, lao_Brush,
                            lf_X, lf_Y)
                        ls_Text = lo_Node.SelectSingleNode("Name").InnerText
                        lf_X = CSng(0 + lf_XD + 550)
                        lf_Y = CSng(0 + lf_YD + 345 + (i * 34))
                        lao_DrawString.DrawString(ls_Text, ao_BodyFont, lao_Brush,
                            lf_X, lf_Y)
                        i += 1
                    Next

                    lf_X = CSng(0 + lf_XD + 510)
                    lf_Y = CSng(0 + lf_YD + 549)
                    ' The operating system goes at XD+510, YD+549, just below the item 13 caption,
                    ' which starts at X 507 and Y 533.
                    ls_Text = ao_Data.SelectSingleNode("//Setup/OperatingSystem").InnerText.Trim
                    lao_DrawString.DrawString(ls_Text, ao_BodyFont, lao_Brush,
                        lf_X, lf_Y - lf_Fudge)

                    lf_X = CSng(0 + lf_XD + 58)
                    ' The comparison is made after trimming and is case-sensitive. Exactly "CD"
                    ' marks the CD-ROM box at Y 636, and every other value, "cd" included, marks
                    ' the diskette box at Y 602. The X is drawn without the fudge.
                    If ao_Data.SelectSingleNode("//Setup/Media").InnerText.Trim = "CD" Then
                        lf_Y = CSng(0 + lf_YD + 636)
                    Else
                        lf_Y = CSng(0 + lf_YD + 602)
                    End If

                    lao_DrawString.DrawString("X",
                        ao_BodyFont, lao_Brush, lf_X, lf_Y)
            End Select
        End With

        ' Disposes only the pens and brush created at the start of this call. The Graphics surface
        ' belongs to ao_Control and is not disposed, and setting the local to Nothing just drops
        ' this method's reference.
        lao_Pen.Dispose()
        lao_Pen2.Dispose()
        lao_Brush.Dispose()

        lao_DrawString = Nothing
    End Sub

    ''' <summary>
    ''' Draws a continuation page: a "&lt;number&gt; - Continued" heading, then one FEIN and name
    ''' line for each company under //PageN/Company, where N is ai_Page. PrintOption is never
    ''' checked here, so the heading and rows are drawn for every option, and no form rules are
    ''' drawn.
    ''' </summary>
    Public Shared Sub Print_Cont(ByVal ao_Control As FormSupport.FormControlType,
                                 ByVal ao_Data As XmlDocument,
                                 ByVal ai_Page As Integer,
                                 ByVal ao_BodyFont As Font)
        Dim lf_X, lf_Y, lf_XD, lf_YD As Single
        Dim li_CRLF As Single
        Dim i As Integer
        Dim lao_Brush As Brush
        Dim lao_Font As Font
        Dim lao_Pen As Pen
        Dim lao_DrawString As Graphics

        Dim lf_Fudge As Single = 3.0F
        ' lf_X and lf_Y first hold the form origin for the heading and are then overwritten for
        ' each company row, so the heading has to be drawn before the loop.
        lf_X = CSng(0 + ao_Control.FormOffset.X)
        lf_Y = CSng(0 + ao_Control.FormOffset.Y - 10)
        lf_XD = CSng(0 + ao_Control.DataOffset.X)
        lf_YD = CSng(0 + ao_Control.DataOffset.Y - 10)

        lao_Pen = New Pen(Color.Black)
        lao_Brush = New SolidBrush(Color.Black)

        With ao_Control
            lao_DrawString = .Surface

            ' The heading is drawn 50 units in from the form origin. With FormOffset (0,0) it
            ' lands at (50, 37), since the origin Y is lowered by 10 and the fudge takes 3 more.
            lao_Font = New Font("Arial", 18, FontStyle.Bold)
            lao_DrawString.DrawString(Description.Number & " - Continued",
                lao_Font, lao_Brush, lf_X + 50, lf_Y + 50 - lf_Fudge)

            Dim lo_Nodes As XmlNodeList
            Dim lo_Node As XmlNode
            Dim ls_Text As String

            ' Builds the XPath from the page number, so page 3 reads //Page3/Company. If nothing
            ' matches, the list is empty and only the heading is drawn.
            lo_Nodes = ao_Data.SelectNodes("//Page" & ai_Page & "/Company")
            i = 0
            ' The row height is the measured height of "X" in the body font, so the line spacing
            ' follows the caller's font. For example, with a height of 14, row i = 3 is drawn at
            ' YD+142.
            li_CRLF = lao_DrawString.MeasureString("X", ao_BodyFont).Height
            For Each lo_Node In lo_Nodes
                ls_Text = lo_Node.SelectSingleNode("FEIN").InnerText
                ' The FEIN column starts at XD+50 and the name column at XD+200, so an FEIN wider
                ' than 150 units runs into the name text on the same row.
                lf_X = CSng(0 + lf_XD + 50)
                lf_Y = CSng(0 + lf_YD + 100 + (i * li_CRLF))
                lao_DrawString.DrawString(ls_Text, ao_BodyFont, lao_Brush,
                    lf_X, lf_Y)
                ls_Text = lo_Node.SelectSingleNode("Name").InnerText
                lf_X = CSng(0 + lf_XD + 200)
                lf_Y = CSng(0 + lf_YD + 100 + (i * li_CRLF))
                lao_DrawString.DrawString(ls_Text, ao_BodyFont, lao_Brush,
                    lf_X, lf_Y)
                i += 1
            Next

        End With

        ' Disposes the heading font, pen and brush created in this call. As on page 1, the surface
        ' stays with ao_Control and only the local reference is cleared.
        lao_Font.Dispose()
        lao_Pen.Dispose()
        lao_Brush.Dispose()

        lao_DrawString = Nothing
    End Sub

End Class
