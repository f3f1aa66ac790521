''' <summary>
''' Prints a Maryland magnetic-media transmittal form. Page 1 has a static header, a submitter
''' block, media and record-layout choices, instructions and a company grid, and continuation pages
''' only list more companies. Print is the entry point: it sends page 1 to Print_Page1 and any other
''' page number to Print_Cont, passing on a caller-owned body font that is used for all data text.
''' Print_Page1 draws the artwork and the data in separate passes chosen by PrintOption, while
''' Print_Cont always draws its title and rows. Both read companies from the PageN node for their
''' page, and Description supplies the title shown on continuation pages.
''' </summary>
Public Class MD_XmitForm
   ''' <summary>
   ''' Number, Revision and Approval are left empty for this form; Print_Cont rebuilds this record
   ''' just to read Title.
   ''' </summary>
   Public Shared Function Description() As FormSupport.FormInfoType
      Dim lo_Info As New FormSupport.FormInfoType
      lo_Info.Government = "Maryland"
      lo_Info.Abbreviation = "MD"
      lo_Info.Agency = "DLLR"
      lo_Info.Number = ""
      lo_Info.Title = "Magnetic Media - Transmittal Form"
      lo_Info.Revision = ""
      lo_Info.RevisionAlt = lo_Info.Revision
      lo_Info.Approval = ""

      Description = lo_Info
   End Function
   ''' <summary>
   ''' The layout is chosen only by ai_Page: 1 goes to Print_Page1, and every other value, including
   ''' 0, negatives and 2 or more, goes to Print_Cont.
   ''' </summary>
   Public Shared Sub Print(ByVal ao_Control As FormSupport.FormControlType, _
                           ByVal ao_Data As Xml.XmlDocument, _
                           ByVal ai_Page As Integer, _
                           ByVal ao_BodyFont As Font)

      '---------------------------------------------------------------------
      'Given what font may have been used for the Print Test grid, for
      'example, you can write your own code to print that grid.  Just pass
      'that font to this method so you have a reference font when printing.
      'This is just one way you can do it...
      '---------------------------------------------------------------------
      If ai_Page = 1 Then
         Print_Page1(ao_Control, ao_Data, ao_BodyFont)
      Else
         Print_Cont(ao_Control, ao_Data, ai_Page, ao_BodyFont)
      End If

   End Sub
   '-----------------------------------------------------------------------------
   Public Shared Sub Print_Page1(ByVal ao_Control As FormSupport.FormControlType, _
                           ByVal ao_Data As Xml.XmlDocument, _
                           ByVal ao_BodyFont As Font)

      'ao_Control:   Defines the page context in which the form is to be printed.
      '              Passed ByValue, you cannot change its values.
      '
      'ao_Data:      Contains the data to be printed.  It may be the magtape
      '              submission data, the paper submission data, or anything
      '              else you want to print.
      '
      'ao_BodyFont:  The font defined by the Print Test dialog.
      '              If you print body-type elements that aren't truly part
      '              of the new form, you should use this font (when printing
      '              the new form) so you get the best alignment when printing
      '              on a pre-printed form.


      Dim lf_FormX As Single
      Dim lf_FormY As Single
      Dim lf_DataX As Single
      Dim lf_DataY As Single
      Dim lf_TextX As Single
      Dim lf_TextY As Single

      ' Page 1 uses the raw offsets with no adjustment, and every form and data position below is
      ' added to these origins.
      lf_FormX = 0 + ao_Control.FormOffset.X
      lf_FormY = 0 + ao_Control.FormOffset.Y
      lf_DataX = 0 + ao_Control.DataOffset.X
      lf_DataY = 0 + ao_Control.DataOffset.Y

      '---------------------------------------------------------------------
      'Highlight shade for tinted rectangle...
      ' Adjust ShadePercent between 0 and 100...
      '---------------------------------------------------------------------
      Dim li_Intensity As Integer
      ' The shade gets lighter as RelativeShade falls: 100 gives 225, 90 gives 235 and 70 gives
      ' 255, and lower values go past 255 and are capped at 255, the largest channel value
      ' FromArgb accepts.
      li_Intensity = 225 + (100 - ao_Control.RelativeShade)
      If li_Intensity > 255 Then
         li_Intensity = 255
         If li_Intensity < 0 Then li_Intensity = 0
      End If
      Dim lo_Color As System.Drawing.Color
      ' Alpha 255 with equal red, green and blue gives an opaque gray.
      lo_Color = Color.FromArgb(255, li_Intensity, li_Intensity, li_Intensity)

      '---------------------------------------------------------------------
      'Create reusable GDI+ objects...
      '---------------------------------------------------------------------
      Dim lo_Pen As Pen
      Dim lo_Font As Font
      Dim lo_Brush As Brush
      Dim lo_Highlight As Brush
      lo_Pen = New Pen(Color.Black)
      lo_Brush = New SolidBrush(Color.Black)
      lo_Highlight = New SolidBrush(lo_Color)

      '---------------------------------------------------------------------
      'Assign an alias to the existing GDI+ Graphics object...
      '---------------------------------------------------------------------
      Dim lo_Graphics As Graphics
      ' The surface belongs to ao_Control; this method only draws on it and later clears the alias
      ' without disposing it.
      lo_Graphics = ao_Control.Surface

      ' Artwork pass for FormOnly and FormAndData; DataWithLabel matches neither this pass nor the
      ' data pass, so it draws nothing on page 1.
      Select Case ao_Control.PrintOption
         Case FormSupport.PrintOption.FormOnly, _
              FormSupport.PrintOption.FormAndData

            Dim ls_Text As String


            '---------------------------------------------------------------------
            'Print HEADER...
            '---------------------------------------------------------------------
            ls_Text = "MARYLAND - MAGNETIC MEDIA TRANSMITTAL FORM"
            ' Each font change disposes the previous Font before creating the next, and the last
            ' font of this pass is disposed when the pass ends.
            lo_Font = New Font("Times New Roman", 12, FontStyle.Bold Or FontStyle.Underline)
            lf_TextX = lf_FormX + 195
            lf_TextY = lf_FormY + 101
            lo_Graphics.DrawString(ls_Text, lo_Font, lo_Brush, lf_TextX, lf_TextY)
            lf_TextX = lf_FormX + 25
            lf_TextY = lf_FormY + 140
            ' Submitter box, 800 wide and running from y 140 to 322; the rule 154 below its top,
            ' at y 294, sits under the last label row at 275.
            lo_Graphics.DrawRectangle(lo_Pen, lf_TextX, lf_TextY, 800, 182)

            lo_Graphics.DrawLine(lo_Pen, lf_TextX, lf_TextY + 154, lf_TextX + 800, lf_TextY + 154)

            lo_Font.Dispose()
            lo_Font = New Font("Times New Roman", 12, FontStyle.Regular)
            ' Labels step down 19 per row, 142, 161, 180 and so on to 275, and the data pass
            ' writes each value 2 lower on the matching row.
            lf_TextX = lf_FormX + 30
            lf_TextY = lf_FormY + 142
            lo_Graphics.DrawString("EMPLOYER NAME:", lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_FormX + 30
            lf_TextY = lf_FormY + 161
            lo_Graphics.DrawString("TAX PREPARER NAME:", lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_FormX + 30
            lf_TextY = lf_FormY + 180
            lo_Graphics.DrawString("EMPLOYER ACCOUNT NUMBER:", lo_Font, lo_Brush, lf_TextX, lf_TextY)
            lf_TextX = lf_FormX + 620
            lf_TextY = lf_FormY + 180
            lo_Graphics.DrawString("YR/QTR:", lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_FormX + 30
            lf_TextY = lf_FormY + 199
            lo_Graphics.DrawString("STREET ADDRESS:", lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_FormX + 30
            lf_TextY = lf_FormY + 218
            lo_Graphics.DrawString("CITY, STATE, ZIP CODE:", lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_FormX + 30
            lf_TextY = lf_FormY + 237
            lo_Graphics.DrawString("CONTACT PERSON:", lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_FormX + 30
            lf_TextY = lf_FormY + 256
            lo_Graphics.DrawString("TELEPHONE NUMBER:", lo_Font, lo_Brush, lf_TextX, lf_TextY)
            lf_TextX = lf_FormX + 600
            lf_TextY = lf_FormY + 256
            lo_Graphics.DrawString("EXTENSION:", lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_FormX + 30
            lf_TextY = lf_FormY + 275
            lo_Graphics.DrawString("RETURNING CORRECTED MEDIA (   )", lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_FormX + 25
            lf_TextY = lf_FormY + 342
            ' Box from y 342 to 477 holding the media choices and the record-layout choices.
            lo_Graphics.DrawRectangle(lo_Pen, lf_TextX, lf_TextY, 800, 135)


            lf_TextX = lf_FormX + 30
            lf_TextY = lf_FormY + 344
            lo_Graphics.DrawString("TYPE OF MEDIA:", lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_FormX + 30
            lf_TextY = lf_FormY + 382
            lo_Graphics.DrawString("Reel Tape ________", lo_Font, lo_Brush, lf_TextX, lf_TextY)
            lf_TextX = lf_FormX + 200
            lf_TextY = lf_FormY + 382
            lo_Graphics.DrawString("Cartridge Tape ________", lo_Font, lo_Brush, lf_TextX, lf_TextY)
            lf_TextX = lf_FormX + 410
            lf_TextY = lf_FormY + 382
            lo_Graphics.DrawString("5.25'' Diskette ________", lo_Font, lo_Brush, lf_TextX, lf_TextY)
            lf_TextX = lf_FormX + 606
            lf_TextY = lf_FormY + 382
            lo_Graphics.DrawString("3.5'' Diskette ________", lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_FormX + 30
            lf_TextY = lf_FormY + 420
            lo_Graphics.DrawString("RECORD LAYOUT:", lo_Font, lo_Brush, lf_TextX, lf_TextY)
            lf_TextX = lf_FormX + 213
            lf_TextY = lf_FormY + 420
            ' These parenthesized choices are where the data pass puts its marks; it always marks
            ' the (   )Federal entry at x 370, y 420.
            lo_Graphics.DrawString("(   )Maryland", lo_Font, lo_Brush, lf_TextX, lf_TextY)
            lf_TextX = lf_FormX + 370
            lf_TextY = lf_FormY + 420
            lo_Graphics.DrawString("(   )Federal", lo_Font, lo_Brush, lf_TextX, lf_TextY)
            lf_TextX = lf_FormX + 533
            lf_TextY = lf_FormY + 420
            lo_Graphics.DrawString("(   )ICESA", lo_Font, lo_Brush, lf_TextX, lf_TextY)
            lf_TextX = lf_FormX + 659
            lf_TextY = lf_FormY + 420
            lo_Graphics.DrawString("(   )Tax", lo_Font, lo_Brush, lf_TextX, lf_TextY)
            lf_TextX = lf_FormX + 213
            lf_TextY = lf_FormY + 439
            lo_Graphics.DrawString("(   )Diskette Only)", lo_Font, lo_Brush, lf_TextX, lf_TextY)
            lf_TextX = lf_FormX + 370
            lf_TextY = lf_FormY + 439
            lo_Graphics.DrawString("(   )275", lo_Font, lo_Brush, lf_TextX, lf_TextY)
            lf_TextX = lf_FormX + 370
            lf_TextY = lf_FormY + 458
            lo_Graphics.DrawString("(   )276)", lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_FormX + 25
            lf_TextY = lf_FormY + 498
            ' Instruction box from y 498 to 568; the four lines inside use a 10-point font stepped
            ' 16 apart.
            lo_Graphics.DrawRectangle(lo_Pen, lf_TextX, lf_TextY, 800, 70)

            lo_Font.Dispose()
            lo_Font = New Font("Times New Roman", 10, FontStyle.Regular)
            lf_TextX = lf_FormX + 30
            lf_TextY = lf_FormY + 500
            lo_Graphics.DrawString("List the name and account number for all employers included on the tape(s) and diskettes(s) using additional sheet(s) if needed, if you", lo_Font, lo_Brush, lf_TextX, lf_TextY)
            lf_TextX = lf_FormX + 30
            lf_TextY = lf_FormY + 516
            lo_Graphics.DrawString("are reporting for more than one employer. If you are reporting for multiple employers and submitting more than one type of media,", lo_Font, lo_Brush, lf_TextX, lf_TextY)
            lf_TextX = lf_FormX + 30
            lf_TextY = lf_FormY + 532
            lo_Graphics.DrawString("also indicate the type of media used to report the total quarterly data of each employer. Tax preparers filing contributions on magnetic", lo_Font, lo_Brush, lf_TextX, lf_TextY)
            lf_TextX = lf_FormX + 30
            lf_TextY = lf_FormY + 548
            lo_Graphics.DrawString("media who submit the printout referenced in Section II E are not required to complete the section below.", lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_FormX + 25
            lf_TextY = lf_FormY + 586
            ' Company grid from y 586 to 798. The loop below reuses li_Intensity as a counter; the
            ' shade was already turned into lo_Color above, so overwriting it changes nothing
            ' drawn.
            lo_Graphics.DrawRectangle(lo_Pen, lf_TextX, lf_TextY, 800, 212)

            For li_Intensity = 0 To 5
               lf_TextX = lf_FormX + 25
               ' Six rules 29 apart, at 626, 655, 684, 713, 742 and 771, below the heading area;
               ' with the box bottom at 798 they form six company rows.
               lf_TextY = lf_FormY + 626 + (li_Intensity * 29)
               lo_Graphics.DrawLine(lo_Pen, lf_TextX, lf_TextY, lf_TextX + 800, lf_TextY)
            Next

            lf_TextX = lf_FormX + 540
            lf_TextY = lf_FormY + 586
            ' Vertical dividers at x 540 and 720 split the grid into name, account number and
            ' media-type columns, matching the headings drawn next.
            lo_Graphics.DrawLine(lo_Pen, lf_TextX, lf_TextY, lf_TextX, lf_TextY + 212)

            lf_TextX = lf_FormX + 720
            lf_TextY = lf_FormY + 586
            lo_Graphics.DrawLine(lo_Pen, lf_TextX, lf_TextY, lf_TextX, lf_TextY + 212)

            lo_Font.Dispose()
            lo_Font = New Font("Times New Roman", 12, FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline)
            lf_TextX = lf_FormX + 210
            lf_TextY = lf_FormY + 588
            lo_Graphics.DrawString("EMPLOYER NAME", lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_FormX + 548
            lf_TextY = lf_FormY + 588
            lo_Graphics.DrawString("EMPLOYER", lo_Font, lo_Brush, lf_TextX, lf_TextY)
            lf_TextX = lf_FormX + 548
            lf_TextY = lf_FormY + 607
            lo_Graphics.DrawString("ACCOUNT NUMBER", lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_FormX + 740
            lf_TextY = lf_FormY + 588
            lo_Graphics.DrawString("TYPE OF", lo_Font, lo_Brush, lf_TextX, lf_TextY)
            lf_TextX = lf_FormX + 746
            lf_TextY = lf_FormY + 607
            lo_Graphics.DrawString("MEDIA", lo_Font, lo_Brush, lf_TextX, lf_TextY)
            ' Closes the last font of the artwork pass; the data pass creates no font of its own.
            lo_Font.Dispose()

      End Select

      ' Data pass for DataOnly and FormAndData.
      Select Case ao_Control.PrintOption
         Case FormSupport.PrintOption.DataOnly, _
                          FormSupport.PrintOption.FormAndData
            Dim lo_XmlNodeList As Xml.XmlNodeList
            Dim lo_XmlNode As Xml.XmlNode
            Dim ls_Get As String


            ' All data text uses the caller's body font, which is borrowed here and never disposed
            ' by this method.
            lo_Font = ao_BodyFont

            lf_TextX = lf_DataX + 200
            lf_TextY = lf_DataY + 144
            ' Each lookup below reads InnerText directly, so every Submitter and Setup element
            ' used must exist in ao_Data or a NullReferenceException is raised.
            ls_Get = ao_Data.SelectSingleNode("//Submitter/Name").InnerText
            lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_DataX + 320
            lf_TextY = lf_DataY + 182
            ls_Get = ao_Data.SelectSingleNode("//Setup/Account").InnerText
            lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_DataX + 700
            lf_TextY = lf_DataY + 182
            ls_Get = ao_Data.SelectSingleNode("//Setup/YearAndQuarter").InnerText
            lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_DataX + 200
            lf_TextY = lf_DataY + 201
            ls_Get = ao_Data.SelectSingleNode("//Submitter/Location").InnerText
            lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_DataX + 250
            lf_TextY = lf_DataY + 220
            ls_Get = ao_Data.SelectSingleNode("//Submitter/City").InnerText
            ' City, state and postal code are joined with single spaces; empty parts still leave
            ' their spaces.
            ls_Get = ls_Get + " " + ao_Data.SelectSingleNode("//Submitter/State").InnerText
            ls_Get = ls_Get + " " + ao_Data.SelectSingleNode("//Submitter/PostalCode").InnerText
            lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_DataX + 220
            lf_TextY = lf_DataY + 239
            ls_Get = ao_Data.SelectSingleNode("//Submitter/Contact").InnerText
            lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_DataX + 250
            lf_TextY = lf_DataY + 258
            ls_Get = ao_Data.SelectSingleNode("//Submitter/Telephone").InnerText
            lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)
            lf_TextX = lf_DataX + 720
            lf_TextY = lf_DataY + 258
            ls_Get = ao_Data.SelectSingleNode("//Submitter/Extension").InnerText
            lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

            ls_Get = ao_Data.SelectSingleNode("//Setup/Corrected").InnerText
            ' Only the exact text 1 draws the mark inside the corrected-media parentheses; 0,
            ' empty or any other text leaves them blank.
            If ls_Get = "1" Then
               lf_TextX = lf_DataX + 300
               lf_TextY = lf_DataY + 277
               lo_Graphics.DrawString("X", lo_Font, lo_Brush, lf_TextX, lf_TextY)
            End If

            lf_TextX = lf_DataX + 380
            lf_TextY = lf_DataY + 422
            ' Drawn every time at x 380, y 422, which falls inside the (   )Federal parentheses of
            ' the record-layout row, so that choice is marked on every page 1.
            lo_Graphics.DrawString("X", lo_Font, lo_Brush, lf_TextX, lf_TextY)

            ' Page 1 always reads //Page1/Company whatever page number was given to Print, and
            ' li_Intensity is reset to serve as the row counter.
            lo_XmlNodeList = ao_Data.SelectNodes("//Page1/Company")
            li_Intensity = 0
            For Each lo_XmlNode In lo_XmlNodeList
               ' Rows start at 638, 12 below the first rule at 626, and step by the grid's 29: row
               ' 0 at 638, row 5 at 783, all inside the box that ends at 798. Names go in the
               ' first column at x 65 and accounts at x 570, right of the 540 divider; the
               ' media-type column is left empty.
               lf_TextY = lf_DataY + 638 + (li_Intensity * 29)
               ls_Get = lo_XmlNode.SelectSingleNode("Name").InnerText
               lf_TextX = lf_DataX + 65
               lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

               ls_Get = lo_XmlNode.SelectSingleNode("Account").InnerText
               lf_TextX = lf_DataX + 570
               lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)


               li_Intensity += 1
            Next lo_XmlNode


      End Select

      '------------------------------------------------------------------------
      'Free the GDI+ Graphics object...
      '------------------------------------------------------------------------
      lo_Graphics = Nothing
      ' The pen, the brush and the gray highlight brush were created here and are disposed; the
      ' body font and the surface belong to the caller and are left alone.
      lo_Pen.Dispose()
      lo_Brush.Dispose()
      lo_Highlight.Dispose()

   End Sub
   ''' <summary>
   ''' Continuation page for any ai_Page other than 1. It never checks PrintOption, so its title and
   ''' company rows are drawn for every print option.
   ''' </summary>
   Public Shared Sub Print_Cont(ByVal ao_Control As FormSupport.FormControlType, _
                           ByVal ao_Data As Xml.XmlDocument, _
                           ByVal ai_Page As Integer, _
                           ByVal ao_BodyFont As Font)

      '---------------------------------------------------------------------
      'Given what font may have been used for the Print Test grid, for
      'example, you can write your own code to print that grid.  Just pass
      'that font to this method so you have a reference font when printing.
      'This is just one way you can do it...
      '---------------------------------------------------------------------

      Const Y_ADJUSTMENT As Single = 3

      Dim lo_XmlNodeList As Xml.XmlNodeList
      Dim lo_XmlNode As Xml.XmlNode
      Dim ls_Get As String
      Dim lf_FormX As Single
      Dim lf_FormY As Single
      Dim lf_DataX As Single
      Dim lf_DataY As Single
      Dim lf_TextX As Single
      Dim lf_TextY As Single
      Dim li_Index As Integer
      Dim lf_LineHeight As Single

      lf_FormX = 0 + ao_Control.FormOffset.X
      ' Both origins are moved 10 up for this layout, and the title alone is moved a further
      ' Y_ADJUSTMENT of 3.
      lf_FormY = 0 + ao_Control.FormOffset.Y - 10
      lf_DataX = 0 + ao_Control.DataOffset.X
      lf_DataY = 0 + ao_Control.DataOffset.Y - 10

      '---------------------------------------------------------------------
      'Create reusable GDI+ objects...
      '---------------------------------------------------------------------
      Dim lo_Pen As Pen
      Dim lo_Font As Font
      Dim lo_Brush As Brush
      lo_Pen = New Pen(Color.Black)
      lo_Brush = New SolidBrush(Color.Black)

      '---------------------------------------------------------------------
      'Assign an alias to the existing GDI+ Graphics object...
      '---------------------------------------------------------------------
      Dim lo_Graphics As Graphics
      lo_Graphics = ao_Control.Surface

      '---------------------------------------------------------------------
      'Print the Header
      '---------------------------------------------------------------------
      lo_Font = New Font("Arial", 18, FontStyle.Bold)
      lf_TextX = lf_FormX + 50
      lf_TextY = lf_FormY + 50 - Y_ADJUSTMENT
      ' The title is Description's Title with " - Continued" appended, drawn in an 18-point bold
      ' font that is disposed right after.
      lo_Graphics.DrawString(Description.Title & " - Continued", lo_Font, lo_Brush, lf_TextX, lf_TextY)
      lo_Font.Dispose()

      '---------------------------------------------------------------------
      'Print the detail lines if any
      '---------------------------------------------------------------------
      lo_XmlNodeList = ao_Data.SelectNodes("//Page" & ai_Page & "/Company")
      ' Companies are read from this page's own node: page 3, for example, reads //Page3/Company.
      li_Index = 0
      Dim lo_Size As SizeF

      ' Row spacing comes from the body font's height as measured on this surface, so a larger
      ' body font spreads the rows further apart; if that height measured 18, row 2 would start at
      ' DataY+100+36.
      lo_Size = lo_Graphics.MeasureString("X", ao_BodyFont)
      lf_LineHeight = lo_Size.Height
      ' The body font is borrowed from the caller and, unlike the title font, is not disposed
      ' here.
      lo_Font = ao_BodyFont

      ' If the page has no Company nodes, SelectNodes returns an empty list and only the title
      ' prints; names at x 65 and accounts at x 570 keep the columns of the page 1 grid.
      For Each lo_XmlNode In lo_XmlNodeList
         'Y-Pos
         lf_TextY = lf_DataY + 100 + (li_Index * lf_LineHeight)

         '---------------------------------------------------------------------
         'Employer Name and Account Number...
         '---------------------------------------------------------------------
         ls_Get = lo_XmlNode.SelectSingleNode("Name").InnerText
         lf_TextX = lf_DataX + 65
         lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

         ls_Get = lo_XmlNode.SelectSingleNode("Account").InnerText
         lf_TextX = lf_DataX + 570
         lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

         li_Index += 1

      Next lo_XmlNode


      '------------------------------------------------------------------------
      'Free the GDI+ Graphics object...
      '------------------------------------------------------------------------
      lo_Graphics = Nothing
      ' Only the pen and brush made here are disposed; the body font and the surface stay with the
      ' caller.
      lo_Pen.Dispose()
      lo_Brush.Dispose()

   End Sub
End Class
