''' <summary>
''' Renders the Kentucky UI-3 quarterly unemployment wage report onto a Graphics surface supplied by
''' the caller, and reads every value from an XML document by XPath. Print is the entry point. It
''' sends page 0 to the front (instructions plus a detachable coupon), page 1 to the back (the first
''' block of employees) and every other page number to a continuation sheet that reads the matching
''' PageN node. Front and back gate artwork and data separately by PrintOption, so form, data or
''' both can be laid down; continuation pages ignore that option.
''' </summary>
Public Class KY_UI3


  ''' <summary>
  ''' Builds a new FormInfoType on each call. Agency and Approval are set to empty strings, and
  ''' RevisionAlt copies Revision, so the two revision fields always match.
  ''' </summary>
  Public Shared Function Description() As FormSupport.FormInfoType

    Dim lo_Info As New FormSupport.FormInfoType
    With lo_Info
      .Government = "Kentucky"
      .Abbreviation = "KY"
      .Agency = ""
      .Number = "UI-3"
      .Title = "Employer's Quarterly Unemployment Wage and Tax Report"
      .Revision = "(R. 5/99)"
      .RevisionAlt = .Revision
      .Approval = ""
    End With

    Return lo_Info

  End Function


#Region "Standard Support Procedures"


  ''' <summary>
  ''' Chooses the layout by page index. 0 draws the front and 1 draws the back. Any other value goes
  ''' to PrintPageX, which looks up a node named "Page" followed by that number. Page 2 therefore
  ''' reads Page2, while page 1's employees come from Page1 inside PrintBack.
  ''' </summary>
  Public Shared Sub Print(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As Xml.XmlDocument, ByVal ai_Page As Integer, ByVal ao_BodyFont As Font)

    Select Case ai_Page
      Case 0
        PrintFront(ao_Control, ao_Data, ao_BodyFont)

      Case 1
        PrintBack(ao_Control, ao_Data, ao_BodyFont)

      Case Else
        PrintPageX(ao_Control, ao_Data, ai_Page, ao_BodyFont)

    End Select

  End Sub

#End Region


  ''' <summary>
  ''' Draws the front page: cutting instructions at the top, then the coupon below the dotted line.
  ''' The four Select blocks each test PrintOption again. FormOnly draws only the artwork.
  ''' DataWithLabel adds identity, rate and address. DataOnly draws just the counts and amounts.
  ''' FormAndData draws everything.
  ''' </summary>
  Public Shared Sub PrintFront(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As Xml.XmlDocument, ByVal ao_BodyFont As Font)

    Dim ldc_Form As Single = ao_Control.FormOffset.X
    Dim ldc_Data As Single = ao_Control.DataOffset.X

    ' Both Y origins are raised by 15 units on the front and the back. PrintPageX does not apply
    ' this shift, so coordinates copied between those routines differ by 15.
    Dim lds_Form As Single = ao_Control.FormOffset.Y - 15
    Dim lds_Data As Single = ao_Control.DataOffset.Y - 15

    Dim lo_PenShadow As New Pen(Color.Black)
    Dim lo_PenLine As New Pen(Color.Black)
    lo_PenLine.DashStyle = Drawing2D.DashStyle.Dot

    ' Used to hand print the amounts on the form
    Dim lo_PenInk As New Pen(Color.Black)
    ' A width of 3.5 makes the corner mark near the coupon's lower left much heavier than the
    ' default 1-unit rules drawn with lo_PenShadow.
    lo_PenInk.Width = 3.5

    Dim lo_BrushInk As Brush = New SolidBrush(Color.Black)

    Dim ls_Data As String
    Dim ln_Data As Decimal

    Dim lds_X As Single
    Dim lds_Y As Single

    Dim lo_Address As RenbeTix.Support.cAddress
    Dim lo_Font As Font
    Dim li_Line As Integer
    Dim lds_TextSize As SizeF

    ' The surface belongs to the caller. Only this local reference is cleared at the end; the
    ' Graphics itself is never disposed here.
    Dim lo_Graphics As Graphics = ao_Control.Surface

    ' First block: instruction text and cut guides above the coupon. lo_Font is assigned only
    ' inside the artwork blocks, so in DataOnly and DataWithLabel it stays Nothing for the whole
    ' routine.
    Select Case ao_Control.PrintOption

      Case FormSupport.PrintOption.FormOnly, FormSupport.PrintOption.FormAndData
        lo_Font = New Font("Arial", 12, FontStyle.Bold)
        lds_X = ldc_Form + 50
        lds_Y = lds_Form + 50
        lo_Graphics.DrawString("Kentucky Form UI-3 (Front)", lo_Font, lo_BrushInk, lds_X, lds_Y)

        ' Each font change disposes the previous Font before replacing it. Font wraps an unmanaged
        ' GDI+ object, and reassigning the variable alone would leave that object for the
        ' finalizer.
        lo_Font.Dispose()
        lo_Font = New Font("Arial", 10, FontStyle.Regular)
        lds_X = ldc_Form + 100
        lds_Y = lds_Form + 100
        lo_Graphics.DrawString("This is a multi-page report. Page two must be", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 100
        lds_Y = lds_Form + 115
        lo_Graphics.DrawString("printed on the back of page one. The form (in", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 100
        lds_Y = lds_Form + 130
        lo_Graphics.DrawString("the bottom 1/3 of the page) must be separated", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 100
        lds_Y = lds_Form + 145
        lo_Graphics.DrawString("from the rest of the first page by cutting along", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 100
        lds_Y = lds_Form + 160
        lo_Graphics.DrawString("the dotted line before mailing.", lo_Font, lo_BrushInk, lds_X, lds_Y)

        ' =================================
        ' Indicate where to tear off the top
        ' =================================
        lds_X = ldc_Form + 406
        ' A vertical rule runs at X 406 from Y 200 to Y 400, which is where
        ' FormSupport.DrawTriangleDown is called. Together they lead down toward the "Cut Here"
        ' caption and the dotted line at Y 736.
        lds_Y = lds_Form + 200
        lo_Graphics.DrawLine(lo_PenShadow, lds_X, lds_Y, lds_X, lds_Y + 200)

        lds_X = ldc_Form + 400
        lds_Y = lds_Form + 400
        FormSupport.DrawTriangleDown(ao_Control.Surface, lds_X, lds_Y, 12, 0)

        lo_Font.Dispose()
        lo_Font = New Font("Arial", 10, FontStyle.Regular)
        lds_X = ldc_Form + 390
        lds_Y = lds_Form + 719
        lo_Graphics.DrawString("Cut Here", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lds_X = ldc_Form + 0
        lds_Y = lds_Form + 736
        ' The dotted line spans 850 units from the form's left edge at Y 736. Everything drawn
        ' from Y 751 downward belongs to the coupon below it.
        lo_Graphics.DrawLine(lo_PenLine, lds_X, lds_Y, lds_X + 850, lds_Y)

    End Select

    Select Case ao_Control.PrintOption

      ' This block disposes lo_Font without checking for Nothing. That relies on the first block,
      ' which has the identical Case list, having already created a font. Adding an option to one
      ' list but not the other would break this.
      Case FormSupport.PrintOption.FormOnly, FormSupport.PrintOption.FormAndData

        lo_Font.Dispose()
        lo_Font = New Font("Times New Roman", 11, FontStyle.Bold)
        lds_X = ldc_Form + 131
        lds_Y = lds_Form + 751
        lo_Graphics.DrawString("Employer's Quarterly Unemployment Wage and Tax Report", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lo_Font.Dispose()
        lo_Font = New Font("Arial", 16, FontStyle.Bold)
        lds_X = ldc_Form + 75
        lds_Y = lds_Form + 760
        lo_Graphics.DrawString("UI-3", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lo_Font.Dispose()
        lo_Font = New Font("Times New Roman", 8, FontStyle.Regular)
        lds_X = ldc_Form + 77
        lds_Y = lds_Form + 808
        lo_Graphics.DrawString("KEIN", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lds_X = ldc_Form + 77
        lds_Y = lds_Form + 825
        lo_Graphics.DrawString("FEIN", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lds_X = ldc_Form + 77
        lds_Y = lds_Form + 842
        lo_Graphics.DrawString("Qtr/Yr", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lds_X = ldc_Form + 77
        lds_Y = lds_Form + 858
        lo_Graphics.DrawString("Due Date", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lo_Font.Dispose()
        lo_Font = New Font("Times New Roman", 8, FontStyle.Regular)
        lds_X = ldc_Form + 270
        lds_Y = lds_Form + 805
        lo_Graphics.DrawString("Rate", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lo_Font.Dispose()
        lo_Font = New Font("Times New Roman", 7, FontStyle.Regular)
        lds_X = ldc_Form + 260
        lds_Y = lds_Form + 792
        ' The employee-count caption at Y 792 sits above the three month rows at 814, 846 and 879.
        ' Their counts are right-aligned at X 446 in the last block.
        lo_Graphics.DrawString("Number of Employees", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lo_Font.Dispose()
        lo_Font = New Font("Times New Roman", 8, FontStyle.Regular)
        ' Each month label is built from three strings. The 8-point digit comes first. A 6-point
        ' ordinal suffix follows 8 units to the right and 2 units higher, so it reads as
        ' superscript. "Mo." ends the label at X 342.
        lds_X = ldc_Form + 324
        lds_Y = lds_Form + 814
        lo_Graphics.DrawString("1", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lo_Font.Dispose()
        lo_Font = New Font("Times New Roman", 6, FontStyle.Regular)
        lds_X = ldc_Form + 332
        lds_Y = lds_Form + 812
        lo_Graphics.DrawString("st", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lo_Font.Dispose()
        lo_Font = New Font("Times New Roman", 8, FontStyle.Regular)
        lds_X = ldc_Form + 342
        lds_Y = lds_Form + 814
        lo_Graphics.DrawString("Mo.", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lo_Font.Dispose()
        lo_Font = New Font("Times New Roman", 8, FontStyle.Regular)
        lds_X = ldc_Form + 324
        lds_Y = lds_Form + 846
        lo_Graphics.DrawString("2", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lo_Font.Dispose()
        lo_Font = New Font("Times New Roman", 6, FontStyle.Regular)
        lds_X = ldc_Form + 332
        lds_Y = lds_Form + 844
        lo_Graphics.DrawString("nd", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lo_Font.Dispose()
        lo_Font = New Font("Times New Roman", 8, FontStyle.Regular)
        lds_X = ldc_Form + 342
        lds_Y = lds_Form + 846
        lo_Graphics.DrawString("Mo.", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lo_Font.Dispose()
        lo_Font = New Font("Times New Roman", 8, FontStyle.Regular)
        lds_X = ldc_Form + 324
        lds_Y = lds_Form + 879
        lo_Graphics.DrawString("3", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lo_Font.Dispose()
        lo_Font = New Font("Times New Roman", 6, FontStyle.Regular)
        lds_X = ldc_Form + 332
        lds_Y = lds_Form + 877
        lo_Graphics.DrawString("rd", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lo_Font.Dispose()
        lo_Font = New Font("Times New Roman", 8, FontStyle.Regular)
        lds_X = ldc_Form + 342
        lds_Y = lds_Form + 879
        lo_Graphics.DrawString("Mo.", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lo_Font.Dispose()
        ' If the named face is not installed, GDI+ substitutes another family, which changes the
        ' width and look of this code text.
        lo_Font = New Font("OCRA", 10, FontStyle.Regular)
        lds_X = ldc_Form + 96
        lds_Y = lds_Form + 995
        lo_Graphics.DrawString("UI39912", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lds_X = ldc_Form + 108
        lds_Y = lds_Form + 1032
        ' Two ink strokes both start at Y 1032: a horizontal one from X 108 to 159.5, and a
        ' vertical one dropping 50 units at X 158. They meet near the right end of the horizontal
        ' stroke and form a corner.
        lo_Graphics.DrawLine(lo_PenInk, lds_X, lds_Y, lds_X + 51.5F, lds_Y)

        lds_X = ldc_Form + 158
        lds_Y = lds_Form + 1032
        lo_Graphics.DrawLine(lo_PenInk, lds_X, lds_Y, lds_X, lds_Y + 50)

        lo_Font.Dispose()
        lo_Font = New Font("Times New Roman", 8.5, FontStyle.Bold)
        lds_X = ldc_Form + 250
        lds_Y = lds_Form + 997
        lo_Graphics.DrawString("Division of Unemployment Insurance", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 250
        lds_Y = lds_Form + 1014
        lo_Graphics.DrawString("P.O. Box 2003", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 250
        lds_Y = lds_Form + 1031
        lo_Graphics.DrawString("Frankfort, KY 40602-2003", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lo_Font.Dispose()
        lo_Font = New Font("Times New Roman", 6, FontStyle.Regular)
        lds_X = ldc_Form + 365
        lds_Y = lds_Form + 1070
        lo_Graphics.DrawString("UI-3 (R. 5/99)", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lo_Font.Dispose()
        lo_Font = New Font("Times New Roman", 8, FontStyle.Regular)
        ' These captions head the amount column, whose digits end at the right edge X 817 in the
        ' last block; the last two digits fall under Cents.
        lds_X = ldc_Form + 650
        lds_Y = lds_Form + 765
        lo_Graphics.DrawString("Dollars", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 795
        lds_Y = lds_Form + 765
        lo_Graphics.DrawString("Cents", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lo_Font.Dispose()
        lo_Font = New Font("Times New Roman", 7, FontStyle.Regular)
        ' Captions 1 through 7 step 32 units from Y 793 to 985, and captions 8 and 9 sit at 1012
        ' and 1049. The amounts in the last block use nearby Y values (795, 827 ... 987, 1018,
        ' 1048), so each figure lines up with its caption.
        lds_X = ldc_Form + 477
        lds_Y = lds_Form + 793
        lo_Graphics.DrawString("1.", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 488
        lds_Y = lds_Form + 793
        lo_Graphics.DrawString("Gross", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 488
        lds_Y = lds_Form + 803
        lo_Graphics.DrawString("Wages", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lds_X = ldc_Form + 477
        lds_Y = lds_Form + 825
        lo_Graphics.DrawString("2.", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 488
        lds_Y = lds_Form + 825
        lo_Graphics.DrawString("Excess", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 488
        lds_Y = lds_Form + 835
        lo_Graphics.DrawString("Wages", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lds_X = ldc_Form + 477
        lds_Y = lds_Form + 857
        lo_Graphics.DrawString("3.", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 488
        lds_Y = lds_Form + 857
        lo_Graphics.DrawString("Taxable", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 488
        lds_Y = lds_Form + 867
        lo_Graphics.DrawString("Wages", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lds_X = ldc_Form + 477
        lds_Y = lds_Form + 889
        lo_Graphics.DrawString("4.", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 488
        lds_Y = lds_Form + 889
        lo_Graphics.DrawString("Tax", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 488
        lds_Y = lds_Form + 899
        lo_Graphics.DrawString("Due", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lds_X = ldc_Form + 477
        lds_Y = lds_Form + 921
        lo_Graphics.DrawString("5.", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 488
        lds_Y = lds_Form + 921
        lo_Graphics.DrawString("SCUF", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 488
        lds_Y = lds_Form + 931
        lo_Graphics.DrawString("Due", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lds_X = ldc_Form + 477
        lds_Y = lds_Form + 953
        lo_Graphics.DrawString("6.", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 488
        lds_Y = lds_Form + 953
        lo_Graphics.DrawString("Interest", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 488
        lds_Y = lds_Form + 963
        lo_Graphics.DrawString("Due", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lds_X = ldc_Form + 477
        lds_Y = lds_Form + 985
        lo_Graphics.DrawString("7.", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 488
        lds_Y = lds_Form + 985
        lo_Graphics.DrawString("Penalty", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 488
        lds_Y = lds_Form + 995
        lo_Graphics.DrawString("Due", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lds_X = ldc_Form + 477
        lds_Y = lds_Form + 1012
        lo_Graphics.DrawString("8.", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 488
        lds_Y = lds_Form + 1012
        lo_Graphics.DrawString("Prior Amount", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 488
        lds_Y = lds_Form + 1022
        lo_Graphics.DrawString("Due", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lo_Font.Dispose()
        lo_Font = New Font("Times New Roman", 7, FontStyle.Bold Or FontStyle.Italic)
        lds_X = ldc_Form + 505
        lds_Y = lds_Form + 1022
        lo_Graphics.DrawString("or", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lo_Font.Dispose()
        lo_Font = New Font("Times New Roman", 7, FontStyle.Regular)
        lds_X = ldc_Form + 488
        lds_Y = lds_Form + 1032
        lo_Graphics.DrawString("Overpayment", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lds_X = ldc_Form + 477
        lds_Y = lds_Form + 1049
        lo_Graphics.DrawString("9.", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 488
        lds_Y = lds_Form + 1049
        lo_Graphics.DrawString("Total", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 488
        lds_Y = lds_Form + 1059
        lo_Graphics.DrawString("Amount Due", lo_Font, lo_BrushInk, lds_X, lds_Y)

    End Select


    ' Every SelectSingleNode result is used directly. Each listed node must therefore exist: a
    ' missing one makes SelectSingleNode return Nothing, and the InnerText access then throws
    ' NullReferenceException.
    Select Case ao_Control.PrintOption

      Case FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData

        ' The leading "//" searches the whole document. If several matching nodes exist, the first
        ' in document order is printed.
        ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
        lds_X = ldc_Data + 130
        lds_Y = lds_Data + 805
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

        ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/FEIN").InnerText
        lds_X = ldc_Data + 130
        lds_Y = lds_Data + 822
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

        ' Quarter and Year are joined with a single space into one string on the Qtr/Yr line.
        ls_Data = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText
        ls_Data &= " " & ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText
        lds_X = ldc_Data + 130
        lds_Y = lds_Data + 839
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

        ' CDate parses the stored due date using the current culture and throws if the text is not
        ' a recognizable date. The result is reprinted with a two-digit month and day and a
        ' four-digit year.
        ls_Data = Format(CDate(ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText), "MM/dd/yyyy")
        lds_X = ldc_Data + 130
        lds_Y = lds_Data + 855
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

        ' Rate is parsed as Decimal and formatted with "00.000". For example, 2.7 becomes "02.700"
        ' and 10.25 becomes "10.250": at least two integer digits, exactly three decimals, and any
        ' extra digits rounded.
        ln_Data = CDec(ao_Data.SelectSingleNode("//UIData/Rate").InnerText)
        ls_Data = Format(ln_Data, "00.000")
        lds_X = ldc_Data + 260
        lds_Y = lds_Data + 822
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

        lds_X = ldc_Data + 77
        lds_Y = lds_Data + 894
        ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

        ' Each address part is upper-cased before it goes into cAddress. Its Lines array then
        ' decides how many address rows are drawn.
        lo_Address = New RenbeTix.Support.cAddress
        lo_Address.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper
        lo_Address.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
        lo_Address.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper
        lo_Address.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
        lo_Address.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper

        For li_Line = 0 To lo_Address.Lines.GetUpperBound(0)
          lds_X = ldc_Data + 77
          lds_Y = lds_Data + 894 + 14 + (li_Line * 14)
          lo_Graphics.DrawString(lo_Address.Lines(li_Line), ao_BodyFont, lo_BrushInk, lds_X, lds_Y)
        Next

    End Select


    ' This block runs for every data option. DataOnly therefore prints only these counts and
    ' amounts, onto a form that is already printed.
    Select Case ao_Control.PrintOption

      Case FormSupport.PrintOption.DataOnly, FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData

        ls_Data = ao_Data.SelectSingleNode("//UIWageList/NumberOfEmployees/Month1").InnerText
        ' Right alignment works as X = right edge minus measured width. If MeasureString reports
        ' 21.5 for "12", X becomes ldc_Data + 424.5. All three counts thus end at the same edge
        ' whatever their digit count.
        lds_TextSize = lo_Graphics.MeasureString(ls_Data, ao_BodyFont)
        lds_X = (ldc_Data + 446) - lds_TextSize.Width
        lds_Y = lds_Data + 814
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

        ls_Data = ao_Data.SelectSingleNode("//UIWageList/NumberOfEmployees/Month2").InnerText
        lds_TextSize = lo_Graphics.MeasureString(ls_Data, ao_BodyFont)
        lds_X = (ldc_Data + 446) - lds_TextSize.Width
        lds_Y = lds_Data + 846
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

        ls_Data = ao_Data.SelectSingleNode("//UIWageList/NumberOfEmployees/Month3").InnerText
        lds_TextSize = lo_Graphics.MeasureString(ls_Data, ao_BodyFont)
        lds_X = (ldc_Data + 446) - lds_TextSize.Width
        lds_Y = lds_Data + 878
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

        ' The decimal point is removed so the digits run straight across the Dollars and Cents
        ' columns. "1234.56" becomes "123456", right-aligned at 817, with "56" under Cents. The
        ' stored text must therefore already carry exactly two decimal digits.
        ls_Data = ao_Data.SelectSingleNode("//UIData/SubjectWages").InnerText.Replace(".", "")
        lds_TextSize = lo_Graphics.MeasureString(ls_Data, ao_BodyFont)
        lds_X = (ldc_Data + 817) - lds_TextSize.Width
        lds_Y = lds_Data + 795
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

        ls_Data = ao_Data.SelectSingleNode("//UIData/ExcessWages").InnerText.Replace(".", "")
        lds_TextSize = lo_Graphics.MeasureString(ls_Data, ao_BodyFont)
        lds_X = (ldc_Data + 817) - lds_TextSize.Width
        lds_Y = lds_Data + 827
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

        ls_Data = ao_Data.SelectSingleNode("//UIData/TaxableWages").InnerText.Replace(".", "")
        lds_TextSize = lo_Graphics.MeasureString(ls_Data, ao_BodyFont)
        lds_X = (ldc_Data + 817) - lds_TextSize.Width
        lds_Y = lds_Data + 859
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

        ls_Data = ao_Data.SelectSingleNode("//UIData/TaxDue").InnerText.Replace(".", "")
        lds_TextSize = lo_Graphics.MeasureString(ls_Data, ao_BodyFont)
        lds_X = (ldc_Data + 817) - lds_TextSize.Width
        lds_Y = lds_Data + 891
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

        ls_Data = ao_Data.SelectSingleNode("//UIData/SCUFTaxDue").InnerText.Replace(".", "")
        lds_TextSize = lo_Graphics.MeasureString(ls_Data, ao_BodyFont)
        lds_X = (ldc_Data + 817) - lds_TextSize.Width
        lds_Y = lds_Data + 923
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

        ls_Data = ao_Data.SelectSingleNode("//UIAdjustments/Interest").InnerText.Replace(".", "")
        lds_TextSize = lo_Graphics.MeasureString(ls_Data, ao_BodyFont)
        lds_X = (ldc_Data + 817) - lds_TextSize.Width
        lds_Y = lds_Data + 955
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

        ls_Data = ao_Data.SelectSingleNode("//UIAdjustments/Penalty").InnerText.Replace(".", "")
        lds_TextSize = lo_Graphics.MeasureString(ls_Data, ao_BodyFont)
        lds_X = (ldc_Data + 817) - lds_TextSize.Width
        lds_Y = lds_Data + 987
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

        ls_Data = ao_Data.SelectSingleNode("//UIAdjustments/PriorAmount").InnerText.Replace(".", "")
        lds_TextSize = lo_Graphics.MeasureString(ls_Data, ao_BodyFont)
        lds_X = (ldc_Data + 817) - lds_TextSize.Width
        lds_Y = lds_Data + 1018
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

        ls_Data = ao_Data.SelectSingleNode("//UIAdjustments/AmountDue").InnerText.Replace(".", "")
        lds_TextSize = lo_Graphics.MeasureString(ls_Data, ao_BodyFont)
        lds_X = (ldc_Data + 817) - lds_TextSize.Width
        lds_Y = lds_Data + 1048
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

    End Select

    ' lo_Font is Nothing when only data was drawn, hence the check. The pens and the brush are
    ' always created, so they are disposed unconditionally.
    If lo_Font IsNot Nothing Then lo_Font.Dispose()
    lo_BrushInk.Dispose()
    lo_PenInk.Dispose()
    lo_PenLine.Dispose()
    lo_PenShadow.Dispose()

    lo_Graphics = Nothing

  End Sub


  ''' <summary>
  ''' Draws the back of page one: the same cut guide as the front, then the header line and the
  ''' first block of employees from the Page1 node. After those come that page's total, the grand
  ''' total and the signatory fields. As on the front, separate Select blocks gate the artwork and
  ''' the data by PrintOption.
  ''' </summary>
  Public Shared Sub PrintBack(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As Xml.XmlDocument, ByVal ao_BodyFont As Font)

    Dim ldc_Form As Single = ao_Control.FormOffset.X
    Dim ldc_Data As Single = ao_Control.DataOffset.X

    Dim lds_Form As Single = ao_Control.FormOffset.Y - 15
    Dim lds_Data As Single = ao_Control.DataOffset.Y - 15

    Dim lo_PenShadow As New Pen(Color.Black)
    Dim lo_PenLine As New Pen(Color.Black)
    lo_PenLine.DashStyle = Drawing2D.DashStyle.Dot

    ' Used to hand print the amounts on the form
    Dim lo_PenInk As New Pen(Color.Black)
    lo_PenInk.Width = 3.5

    Dim lo_BrushInk As Brush = New SolidBrush(Color.Black)

    Dim lo_DataNodeList As Xml.XmlNodeList
    Dim lo_DataPage As Xml.XmlNode
    Dim lo_DataNode As Xml.XmlNode
    Dim ls_Data As String
    Dim lds_X As Single
    Dim lds_Y As Single
    Dim lo_Font As Font
    Dim lds_TextSize As SizeF

    Dim li_Row As Integer

    Dim lo_Graphics As Graphics = ao_Control.Surface

    Select Case ao_Control.PrintOption

      Case FormSupport.PrintOption.FormOnly, FormSupport.PrintOption.FormAndData
        ' The first block creates lo_Font at once, and each later font change disposes it before
        ' replacing it. In data-only modes the variable stays Nothing, and the final check skips
        ' it.
        lo_Font = New Font("Arial", 12, FontStyle.Bold)
        lds_X = ldc_Form + 50
        lds_Y = lds_Form + 50
        lo_Graphics.DrawString("Kentucky Form UI-3 (Back)", lo_Font, lo_BrushInk, lds_X, lds_Y)

        ' =================================
        ' Indicate where to tear off the top
        ' =================================
        lds_X = ldc_Form + 406
        ' The cut guide repeats the front page's coordinates exactly: the rule at X 406, the
        ' triangle call at 400/400, the caption at 719 and the dotted line at 736.
        lds_Y = lds_Form + 200
        lo_Graphics.DrawLine(lo_PenShadow, lds_X, lds_Y, lds_X, lds_Y + 200)

        lds_X = ldc_Form + 400
        lds_Y = lds_Form + 400
        FormSupport.DrawTriangleDown(ao_Control.Surface, lds_X, lds_Y, 12, 0)

        lo_Font.Dispose()
        lo_Font = New Font("Arial", 10, FontStyle.Regular)
        lds_X = ldc_Form + 390
        lds_Y = lds_Form + 719
        lo_Graphics.DrawString("Cut Here", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lds_X = ldc_Form + 0
        lds_Y = lds_Form + 736
        lo_Graphics.DrawLine(lo_PenLine, lds_X, lds_Y, lds_X + 850, lds_Y)

        lo_Font.Dispose()
        lo_Font = New Font("Times New Roman", 9, FontStyle.Regular)
        lds_X = ldc_Form + 70
        lds_Y = lds_Form + 755
        lo_Graphics.DrawString("KY EMP ID #", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 310
        lds_Y = lds_Form + 755
        lo_Graphics.DrawString("QTR/YR", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 560
        lds_Y = lds_Form + 755
        ' The underscores leave room for the page count. The next block prints that count at X 770
        ' from GrandTotals/Pages.
        lo_Graphics.DrawString("Total Number of Pages in This Report ____________", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lo_Font.Dispose()
        lo_Font = New Font("OCRA", 10, FontStyle.Regular)
        lds_X = ldc_Form + 88
        lds_Y = lds_Form + 995
        lo_Graphics.DrawString("UI39922", lo_Font, lo_BrushInk, lds_X, lds_Y)

        ' The corner mark has the same shape as on the front but sits 6 units further left (102
        ' and 152 instead of 108 and 158). The code text above it is likewise moved, to 88 instead
        ' of 96.
        lds_X = ldc_Form + 102
        lds_Y = lds_Form + 1032
        lo_Graphics.DrawLine(lo_PenInk, lds_X, lds_Y, lds_X + 51.5F, lds_Y)

        lds_X = ldc_Form + 152
        lds_Y = lds_Form + 1032
        lo_Graphics.DrawLine(lo_PenInk, lds_X, lds_Y, lds_X, lds_Y + 50)

        lo_Font.Dispose()
        lo_Font = New Font("Times New Roman", 7, FontStyle.Regular)
        lds_X = ldc_Form + 182
        lds_Y = lds_Form + 1032
        ' Two 316-unit rules, at Y 1032 and Y 1065, each have a pair of captions 3 units below
        ' them: Signature and Title, then Telephone Number and Date.
        lo_Graphics.DrawLine(lo_PenShadow, lds_X, lds_Y, lds_X + 316, lds_Y)
        lds_X = ldc_Form + 190
        lds_Y = lds_Form + 1035
        lo_Graphics.DrawString("Signature", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 432
        lds_Y = lds_Form + 1035
        lo_Graphics.DrawString("Title", lo_Font, lo_BrushInk, lds_X, lds_Y)

        lds_X = ldc_Form + 182
        lds_Y = lds_Form + 1065
        lo_Graphics.DrawLine(lo_PenShadow, lds_X, lds_Y, lds_X + 316, lds_Y)
        lds_X = ldc_Form + 190
        lds_Y = lds_Form + 1068
        lo_Graphics.DrawString("Telephone Number", lo_Font, lo_BrushInk, lds_X, lds_Y)
        lds_X = ldc_Form + 432
        lds_Y = lds_Form + 1068
        lo_Graphics.DrawString("Date", lo_Font, lo_BrushInk, lds_X, lds_Y)


    End Select

    Select Case ao_Control.PrintOption

      ' The header values are drawn only in the two modes that include labels, never in DataOnly.
      Case FormSupport.PrintOption.FormAndData, FormSupport.PrintOption.DataWithLabel

        ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
        lds_X = ldc_Data + 170
        lds_Y = lds_Data + 755
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

        ls_Data = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText
        ls_Data &= " " & ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText
        lds_X = ldc_Data + 390
        lds_Y = lds_Data + 755
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

        ls_Data = ao_Data.SelectSingleNode("//GrandTotals/Pages").InnerText
        lds_X = ldc_Data + 770
        lds_Y = lds_Data + 755
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

    End Select


    Select Case ao_Control.PrintOption

      Case FormSupport.PrintOption.DataOnly, FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData

        ' Page1 holds the employees for the back of page one; continuation pages read Page2 onward
        ' through PrintPageX. If Page1 is absent, lo_DataPage is Nothing and the SelectNodes call
        ' below throws.
        lo_DataPage = ao_Data.SelectSingleNode("//Page1")
        li_Row = 0

        ' The relative path selects only the direct Employee children of the page node. Every one
        ' of them is drawn, with no cap on the count, so how many rows a page holds is decided
        ' when the Page nodes are built.
        lo_DataNodeList = lo_DataPage.SelectNodes("Employee")
        For Each lo_DataNode In lo_DataNodeList

          ' Rows are 32 units apart starting at 820: row 0 at 820, row 4 at 948. The page subtotal
          ' sits lower, at 1003.
          lds_Y = lds_Data + 820 + (li_Row * 32)

          ' Dashes are stripped so only the digits print, at X 100.
          ls_Data = lo_DataNode.SelectSingleNode("SSAN").InnerText.Replace("-", "")
          lds_X = ldc_Data + 100
          lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

          ls_Data = lo_DataNode.SelectSingleNode("FirstName").InnerText.ToUpper
          ' Only the first letter of the upper-cased first name is printed. The length check
          ' prevents Substring from throwing when FirstName is empty.
          If ls_Data.Length > 0 Then
            ls_Data = ls_Data.Substring(0, 1)
            lds_X = ldc_Data + 339
            lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)
          End If

          ls_Data = lo_DataNode.SelectSingleNode("LastName").InnerText.ToUpper
          lds_X = ldc_Data + 398
          lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

          ' Wages use the same dot-stripping and right alignment as the front page amounts,
          ' against a right edge at X 800.
          ls_Data = lo_DataNode.SelectSingleNode("UIWages").InnerText.Replace(".", "")
          lds_TextSize = lo_Graphics.MeasureString(ls_Data, ao_BodyFont)
          lds_X = (ldc_Data + 800) - lds_TextSize.Width
          lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

          li_Row += 1

        Next

        ' The page subtotal is read from a UIWages child of the page node itself. It is not summed
        ' from the rows drawn above.
        ls_Data = lo_DataPage.SelectSingleNode("UIWages").InnerText.Replace(".", "")
        lds_TextSize = lo_Graphics.MeasureString(ls_Data, ao_BodyFont)
        lds_X = (ldc_Data + 800) - lds_TextSize.Width
        lds_Y = lds_Data + 1003
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)


    ' These lines are still inside the data Select block despite their indentation. The grand
    ' total, title and telephone therefore print only in data modes and never with FormOnly.
    ls_Data = ao_Data.SelectSingleNode("//GrandTotals/UIWages").InnerText.Replace(".", "")
    lds_TextSize = lo_Graphics.MeasureString(ls_Data, ao_BodyFont)
    lds_X = (ldc_Data + 800) - lds_TextSize.Width
    lds_Y = lds_Data + 1059
    lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

    ' Title is right-aligned to end at X 495, just inside the rule that spans 182 to 498. The
    ' telephone on the lower line is left-aligned at 190.
    ls_Data = ao_Data.SelectSingleNode("//Signatory/Title").InnerText
    lds_TextSize = lo_Graphics.MeasureString(ls_Data, ao_BodyFont)
    lds_X = (ldc_Data + 495) - lds_TextSize.Width
    lds_Y = lds_Data + 1016
    lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

    ls_Data = ao_Data.SelectSingleNode("//Signatory/Telephone").InnerText
    lds_X = ldc_Data + 190
    lds_Y = lds_Data + 1049
    lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

    End Select

    ' As on the front, lo_Font is Nothing in DataOnly and DataWithLabel, so it is disposed only
    ' when an artwork block created it.
    If lo_Font IsNot Nothing Then lo_Font.Dispose()
    lo_BrushInk.Dispose()
    lo_PenInk.Dispose()
    lo_PenLine.Dispose()
    lo_PenShadow.Dispose()

    lo_Graphics = Nothing

  End Sub

  ''' <summary>
  ''' Draws a continuation sheet for any page index other than 0 or 1. It prints a title, a header
  ''' row, column and total captions, then the employees under the matching PageN node. PrintOption
  ''' is not consulted, so artwork and data are both drawn in every mode.
  ''' </summary>
  Public Shared Sub PrintPageX(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As Xml.XmlDocument, ByVal ai_Page As Integer, ByVal ao_BodyFont As Font)

    Dim ldc_Form As Single = 0 + ao_Control.FormOffset.X
    Dim ldc_Data As Single = 0 + ao_Control.DataOffset.X

    ' Unlike the front and back, no 15-unit shift is subtracted from the Y origins here.
    Dim lds_Form As Single = 0 + ao_Control.FormOffset.Y
    Dim lds_Data As Single = 0 + ao_Control.DataOffset.Y

    Dim lo_PenShadow As New Pen(Color.Black)
    Dim lo_PenInk As New Pen(Color.Black, 6)

    Dim lo_BrushInk As Brush = New SolidBrush(Color.Black)

    Dim lo_DataNodeList As Xml.XmlNodeList
    Dim lo_DataPage As Xml.XmlNode
    Dim lo_DataNode As Xml.XmlNode
    Dim ls_Data As String
    Dim lds_X As Single
    Dim lds_Y As Single
    Dim lo_Font As Font
    Dim lds_TextSize As SizeF

    Dim li_Row As Integer

    Dim lo_Graphics As Graphics = ao_Control.Surface

    lo_Font = New Font("Times New Roman", 12, FontStyle.Bold)
    lds_X = ldc_Form + 175
    lds_Y = lds_Form + 50
    lo_Graphics.DrawString("KY UI-3 Employer's Quarterly Unemployment Wage and Tax Report", lo_Font, lo_BrushInk, lds_X, lds_Y)
    lds_X = ldc_Form + 390
    lds_Y = lds_Form + 67
    lo_Graphics.DrawString("Continued", lo_Font, lo_BrushInk, lds_X, lds_Y)


    lo_Font.Dispose()
    lo_Font = New Font("Times New Roman", 9, FontStyle.Regular)
    lds_X = ldc_Form + 70
    lds_Y = lds_Form + 100
    lo_Graphics.DrawString("KY EMP ID#", lo_Font, lo_BrushInk, lds_X, lds_Y)
    lds_X = ldc_Form + 310
    lds_Y = lds_Form + 100
    lo_Graphics.DrawString("QTR/YR", lo_Font, lo_BrushInk, lds_X, lds_Y)
    lds_X = ldc_Form + 545
    lds_Y = lds_Form + 100
    lo_Graphics.DrawString("Total Number of Pages in This Report", lo_Font, lo_BrushInk, lds_X, lds_Y)
    lds_X = ldc_Form + 750
    lds_Y = lds_Form + 114
    ' A short rule under the page-count caption runs 50 units from X 750. The count itself is
    ' drawn at X 770, Y 99, relative to the data origin.
    lo_Graphics.DrawLine(lo_PenShadow, lds_X, lds_Y, lds_X + 50, lds_Y)

    lo_Font.Dispose()
    lo_Font = New Font("Times New Roman", 8, FontStyle.Bold)
    lds_X = ldc_Form + 140
    lds_Y = lds_Form + 130
    lo_Graphics.DrawString("Social Security Number", lo_Font, lo_BrushInk, lds_X, lds_Y)
    lds_X = ldc_Form + 330
    lds_Y = lds_Form + 130
    lo_Graphics.DrawString("1st Initial", lo_Font, lo_BrushInk, lds_X, lds_Y)
    lds_X = ldc_Form + 420
    lds_Y = lds_Form + 130
    lo_Graphics.DrawString("Last Name of Worker", lo_Font, lo_BrushInk, lds_X, lds_Y)
    lds_X = ldc_Form + 690
    lds_Y = lds_Form + 130
    lo_Graphics.DrawString("Gross Wages", lo_Font, lo_BrushInk, lds_X, lds_Y)

    lds_X = ldc_Form + 640
    lds_Y = lds_Form + 950
    lo_Graphics.DrawString("Total for This Page", lo_Font, lo_BrushInk, lds_X, lds_Y)
    lds_X = ldc_Form + 640
    lds_Y = lds_Form + 1000
    lo_Graphics.DrawString("Total for All Pages", lo_Font, lo_BrushInk, lds_X, lds_Y)

    lo_Font.Dispose()
    lo_Font = New Font("Courier New", 10, FontStyle.Regular)
    ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText.ToUpper
    lds_X = ldc_Data + 170
    lds_Y = lds_Data + 100
    ' Every data value on this page is drawn with ao_BodyFont, the font supplied by the caller.
    lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)
    ls_Data = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText
    ls_Data &= " " & ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText
    lds_X = ldc_Data + 400
    lds_Y = lds_Data + 100
    lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)
    ls_Data = ao_Data.SelectSingleNode("//GrandTotals/Pages").InnerText
    lds_X = ldc_Data + 770
    lds_Y = lds_Data + 99
    lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

    ' ai_Page becomes part of the XPath, so page 3 reads "//Page3". A page number with no matching
    ' node leaves lo_DataPage as Nothing, and the SelectNodes call below throws.
    lo_DataPage = ao_Data.SelectSingleNode("//Page" & CStr(ai_Page))
    li_Row = 0

    lo_DataNodeList = lo_DataPage.SelectNodes("Employee")
    For Each lo_DataNode In lo_DataNodeList

      ' The row pitch here is 31, not 32 as on the back. Row 0 is at 160, row 10 at 470 and row 25
      ' at 935, relative to the data origin.
      lds_Y = lds_Data + 160 + (li_Row * 31)

      ' As on the back, SSAN prints without dashes, the first name is cut to one letter when
      ' present, and wages are right-aligned to X 800.
      ls_Data = lo_DataNode.SelectSingleNode("SSAN").InnerText.Replace("-", "")
      lds_X = ldc_Data + 100
      lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

      ls_Data = lo_DataNode.SelectSingleNode("FirstName").InnerText.ToUpper
      If ls_Data.Length > 0 Then
        ls_Data = ls_Data.Substring(0, 1)
        lds_X = ldc_Data + 339
        lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)
      End If

      ls_Data = lo_DataNode.SelectSingleNode("LastName").InnerText.ToUpper
      lds_X = ldc_Data + 398
      lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

      ls_Data = lo_DataNode.SelectSingleNode("UIWages").InnerText.Replace(".", "")
      lds_TextSize = lo_Graphics.MeasureString(ls_Data, ao_BodyFont)
      lds_X = (ldc_Data + 800) - lds_TextSize.Width
      lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

      li_Row += 1

    Next

    ' The page subtotal at Y 970 and the grand total at 1020 each sit 20 units below their
    ' captions at 950 and 1000. Both come from stored nodes rather than being computed.
    ls_Data = lo_DataPage.SelectSingleNode("UIWages").InnerText.Replace(".", "")
    lds_TextSize = lo_Graphics.MeasureString(ls_Data, ao_BodyFont)
    lds_X = (ldc_Data + 800) - lds_TextSize.Width
    lds_Y = lds_Data + 970
    lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

    ls_Data = ao_Data.SelectSingleNode("//GrandTotals/UIWages").InnerText.Replace(".", "")
    lds_TextSize = lo_Graphics.MeasureString(ls_Data, ao_BodyFont)
    lds_X = (ldc_Data + 800) - lds_TextSize.Width
    lds_Y = lds_Data + 1020
    lo_Graphics.DrawString(ls_Data, ao_BodyFont, lo_BrushInk, lds_X, lds_Y)

    ' In this routine lo_Font is always created, so it is disposed without a check.
    lo_Font.Dispose()
    lo_BrushInk.Dispose()
    lo_PenInk.Dispose()
    lo_PenShadow.Dispose()

    lo_Graphics = Nothing

  End Sub

End Class
