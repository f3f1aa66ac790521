Option Strict Off
Option Explicit On

Public Class CA_DE166

    ''' <summary>
    ''' Builds a new FormInfoType on each call. Print calls it again to get the revision text for
    ''' its footer, so a change to Revision also changes the printed form.
    ''' </summary>
    Public Shared Function Description() As FormSupport.FormInfoType

        Dim loFI As New FormSupport.FormInfoType()

        loFI.Government = "California"
        loFI.Abbreviation = "CA"
        loFI.Agency = "EDD"
        loFI.Number = "DE 166"
        loFI.Title = "Magnetic Media - Submittal Sheet"
        loFI.Revision = "Rev. 7 (1-03)"
        loFI.RevisionAlt = loFI.Revision
        loFI.Approval = ""

        Return loFI

    End Function

    ''' <summary>
    ''' Draws a single page. An ai_Page of 1 selects the full first page; any other value, including
    ''' zero or a negative number, takes the continuation branch. The Graphics in ao_Control.Surface
    ''' belongs to the caller. This routine draws on it but never disposes it, and releases only the
    ''' pen, brush and fonts it creates itself.
    ''' </summary>
    Public Shared Sub Print(ByVal ao_Control As FormSupport.FormControlType, _
                            ByVal ao_Data As System.Xml.XmlDocument, _
                            ByVal ai_Page As Integer)

        ' Form coordinates (lr_FormX/Y) place the static lines and captions, and data coordinates
        ' (lr_DataX/Y) place the filled-in values. Because the two are kept apart, the caller can
        ' shift the data without moving the drawn form.
        Dim lr_FormX As Single
        Dim lr_FormY As Single
        Dim lr_DataX As Single
        Dim lr_DataY As Single
        Dim lo_Surface As Graphics
        Dim loPen As Pen
        Dim loBrush As Brush
        Dim loFont As Font
        Dim loBoldFont As Font
        Dim loImage As Bitmap
        Dim lr_Left As Single
        Dim lr_Top As Single
        Dim ls_Data As String
        ' lr_DriftY is subtracted from every text Y but not from line or box Y, so each string is
        ' lifted 17 units above its listed coordinate. For example, DATE SENT: has a text top of
        ' 290 - 17 = 273, while its underline is drawn at 290.
        Dim lr_DriftY As Single

        '-----------------------------------------------------
        'form offset
        '-----------------------------------------------------
        lr_FormX = 0 + ao_Control.FormOffset.X
        lr_FormY = 0 + ao_Control.FormOffset.Y

        '-----------------------------------------------------
        'data offset
        '-----------------------------------------------------
        lr_DataX = 0 + ao_Control.DataOffset.X
        lr_DataY = 0 + ao_Control.DataOffset.Y

        '-----------------------------------------------------
        'drift control
        '-----------------------------------------------------
        lr_DriftY = 17

        '-----------------------------------------------------
        'new graphics
        '-----------------------------------------------------
        With ao_Control
            ' lo_Surface is the same Graphics object that PrintBlock and PrintFirm later receive
            ' through ao_Control.Surface, so all three routines draw onto one page.
            lo_Surface = .Surface
        End With

        '-----------------------------------------------------
        'tools
        '-----------------------------------------------------
        loPen = New Pen(Color.Black)
        loBrush = New SolidBrush(Color.Black)
        ' Both fonts are replaced many times below. Each swap disposes the old Font first, and
        ' whichever instance is current at the end is disposed in the cleanup block.
        loFont = New Font("Arial", 10, FontStyle.Regular)
        loBoldFont = New Font("Arial", 12, FontStyle.Bold)

        If ai_Page = 1 Then

            '-----------------------------------------------------
            'form
            '-----------------------------------------------------
            Select Case ao_Control.PrintOption
                ' FormOnly and FormAndData draw the static form here. DataOnly skips this block
                ' and goes straight to the data pass, and any other option draws nothing in this
                ' block.
                Case FormSupport.PrintOption.FormOnly,
                     FormSupport.PrintOption.FormAndData

                    ' frmImages is created only to borrow the images from its picture boxes. Each
                    ' Bitmap copy and the form itself are disposed as soon as they have been
                    ' drawn.
                    Dim loForm As New frmImages
                    loImage = New Bitmap(loForm.picCA_EDD_Logo.Image)
                    ' MakeTransparent turns white pixels transparent, so the image's white
                    ' background does not paint over anything beneath it. The logo is then drawn
                    ' scaled into a 180 by 60 area.
                    loImage.MakeTransparent(Color.White)
                    lr_Left = lr_FormX + 50
                    lr_Top = lr_FormY + 25
                    lo_Surface.DrawImage(loImage, lr_Left, lr_Top, 180, 60)
                    loImage.Dispose()
                    loImage = New Bitmap(loForm.picCA_State_Seal.Image)
                    loImage.MakeTransparent(Color.White)
                    ' The seal is scaled into a 70 by 70 square whose right edge is at 730 + 70 =
                    ' 800, close to the end of the header rule.
                    lr_Left = lr_FormX + 730
                    lr_Top = lr_FormY + 18
                    lo_Surface.DrawImage(loImage, lr_Left, lr_Top, 70, 70)
                    loImage.Dispose()
                    loForm.Dispose()

                    lr_Left = lr_FormX + 50
                    lr_Top = lr_FormY + 91
                    ' The header rule runs from x 50 to 810 and sits just below both images (logo
                    ' bottom 85, seal bottom 88).
                    lo_Surface.DrawLine(loPen, lr_Left, lr_Top, lr_Left + 760, lr_Top)

                    loBoldFont.Dispose()
                    loBoldFont = New Font("Arial", 12, FontStyle.Bold)

                    ' The two 12-point bold title lines are positioned by hand at x 265 and 205.
                    ' Changing their wording will not re-centre them.
                    lr_Left = lr_FormX + 265
                    lr_Top = lr_FormY + 117 - lr_DriftY
                    lo_Surface.DrawString("MAGNETIC MEDIA - SUBMITTAL SHEET", loBoldFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 205
                    lr_Top = lr_FormY + 136 - lr_DriftY
                    lo_Surface.DrawString("QUARTERLY WAGE AND WITHHOLDING INFORMATION", loBoldFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 50
                    lr_Top = lr_FormY + 162 - lr_DriftY
                    lo_Surface.DrawString("Complete Parts I, II, III and IV of form.Do not complete a DE 6, Quarterly Wage and Withholding REport, unless", loFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 50
                    lr_Top = lr_FormY + 178 - lr_DriftY
                    lo_Surface.DrawString("additional quarterly wages are being reported. Questions regarding quarterly reporting may be directed to (916) 654-6845.", loFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 50
                    lr_Top = lr_FormY + 194 - lr_DriftY
                    lo_Surface.DrawString("Mail completed DE 166 and labeled media to:", loFont, loBrush, lr_Left, lr_Top)

                    ' The mailing-address block on the left and the note block starting at x 445
                    ' share the same four baselines (216, 232, 248 and 264 before drift), so they
                    ' read as two columns.
                    lr_Left = lr_FormX + 50
                    lr_Top = lr_FormY + 216 - lr_DriftY
                    lo_Surface.DrawString("Magnetic Media Production Unit, MIC 15", loFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 50
                    lr_Top = lr_FormY + 232 - lr_DriftY
                    lo_Surface.DrawString("Employment Development Department", loFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 50
                    lr_Top = lr_FormY + 248 - lr_DriftY
                    lo_Surface.DrawString("P.O. Box 826204", loFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 50
                    lr_Top = lr_FormY + 264 - lr_DriftY
                    lo_Surface.DrawString("Sacramento, CA 94230-6204", loFont, loBrush, lr_Left, lr_Top)

                    loBoldFont.Dispose()
                    loBoldFont = New Font("Arial", 10, FontStyle.Bold)
                    lr_Left = lr_FormX + 445
                    lr_Top = lr_FormY + 216 - lr_DriftY
                    lo_Surface.DrawString("Note:", loBoldFont, loBrush, lr_Left, lr_Top)

                    ' x 488 leaves room after the bold "Note:" drawn at 445, so the rest of that
                    ' first line continues on the same baseline.
                    lr_Left = lr_FormX + 488
                    lr_Top = lr_FormY + 216 - lr_DriftY
                    lo_Surface.DrawString("If using land carrier, i.e., UPS or Federal", loFont, loBrush, lr_Left, lr_Top)

                    lr_Left = lr_FormX + 445
                    lr_Top = lr_FormY + 232 - lr_DriftY
                    lo_Surface.DrawString("Express, use:", loFont, loBrush, lr_Left, lr_Top)

                    lr_Left = lr_FormX + 445
                    lr_Top = lr_FormY + 248 - lr_DriftY
                    lo_Surface.DrawString("800 Capitol Mall, MIC 15A", loFont, loBrush, lr_Left, lr_Top)

                    lr_Left = lr_FormX + 445
                    lr_Top = lr_FormY + 264 - lr_DriftY
                    lo_Surface.DrawString("Sacramento, CA 95814", loFont, loBrush, lr_Left, lr_Top)

                    loBoldFont.Dispose()
                    loBoldFont = New Font("Arial", 10, FontStyle.Bold)

                    lr_Left = lr_FormX + 50
                    lr_Top = lr_FormY + 290 - lr_DriftY
                    lo_Surface.DrawString("PART I - SUBMITTER / CONTACT INFORMATION", loBoldFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 578
                    lr_Top = lr_FormY + 290 - lr_DriftY
                    lo_Surface.DrawString("DATE SENT:", loBoldFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 668
                    lr_Top = lr_FormY + 290
                    lo_Surface.DrawLine(loPen, lr_Left, lr_Top, lr_Left + 120, lr_Top)

                    lr_Left = lr_FormX + 42
                    lr_Top = lr_FormY + 297
                    lo_Surface.DrawRectangle(loPen, lr_Left, lr_Top, 756, 210)

                    lr_Left = lr_FormX + 42
                    lr_Top = lr_FormY + 402
                    lo_Surface.DrawLine(loPen, lr_Left, lr_Top, lr_Left + 756, lr_Top)
                    lr_Left = lr_FormX + 418
                    lr_Top = lr_FormY + 297
                    lo_Surface.DrawLine(loPen, lr_Left, lr_Top, lr_Left, lr_Top + 210)

                    ' Field captions use a smaller 7.5-point font. loFont stays at this size
                    ' through Parts II and III until Part IV sets it back to 10 point.
                    loFont.Dispose()
                    loFont = New Font("Arial", 7.5, FontStyle.Regular)

                    lr_Left = lr_FormX + 47
                    lr_Top = lr_FormY + 317 - lr_DriftY
                    lo_Surface.DrawString("SUBMITTING FIRM NAME AND ADDRESS", loFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 425
                    lr_Top = lr_FormY + 318 - lr_DriftY
                    lo_Surface.DrawString("PLEASE ENTER REPORTING PERIOD.", loFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 425
                    lr_Top = lr_FormY + 351 - lr_DriftY
                    lo_Surface.DrawString("DE 6 - QUARTER", loFont, loBrush, lr_Left, lr_Top)
                    ' The quarter underline (530 to 580) and year underline (615 to 665) are where
                    ' the data pass writes Setup/Quarter at data x 550 and Setup/Year at data x
                    ' 625.
                    lr_Left = lr_FormX + 530
                    lr_Top = lr_FormY + 347
                    lo_Surface.DrawLine(loPen, lr_Left, lr_Top, lr_Left + 50, lr_Top)
                    lr_Left = lr_FormX + 583
                    lr_Top = lr_FormY + 351 - lr_DriftY
                    lo_Surface.DrawString("YEAR", loFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 615
                    lr_Top = lr_FormY + 347
                    lo_Surface.DrawLine(loPen, lr_Left, lr_Top, lr_Left + 50, lr_Top)

                    lr_Left = lr_FormX + 425
                    lr_Top = lr_FormY + 390 - lr_DriftY
                    lo_Surface.DrawString("NUMBER OF FIRMS REPORTED ON FILE:", loFont, loBrush, lr_Left, lr_Top)
                    ' The firm-count underline runs from 635 to 685. The data pass writes
                    ' Setup/FirmCount at data x 650 with a text top of 385 - 17 = 368, just above
                    ' it.
                    lr_Left = lr_FormX + 635
                    lr_Top = lr_FormY + 383
                    lo_Surface.DrawLine(loPen, lr_Left, lr_Top, lr_Left + 50, lr_Top)

                    ' This is the 12 by 12 test-file checkbox at 429,387. The data pass marks it
                    ' with an X at data x 428 and a text top of 402 - 17 = 385 when Setup/Test is
                    ' not "0".
                    lr_Left = lr_FormX + 429
                    lr_Top = lr_FormY + 387
                    lo_Surface.DrawRectangle(loPen, lr_Left, lr_Top, 12, 12)
                    lr_Left = lr_FormX + 450
                    lr_Top = lr_FormY + 403 - lr_DriftY
                    lo_Surface.DrawString("CHECK, IF THIS IS A TEST FILE.", loFont, loBrush, lr_Left, lr_Top)

                    lr_Left = lr_FormX + 47
                    lr_Top = lr_FormY + 422 - lr_DriftY
                    lo_Surface.DrawString("ENTER ADDRESS TO WHICH FILE SHOULD BE RETURNED*", loFont, loBrush, lr_Left, lr_Top)
                    ' No data value marks this change-of-address checkbox. It is drawn for the
                    ' form only.
                    lr_Left = lr_FormX + 52
                    lr_Top = lr_FormY + 479
                    lo_Surface.DrawRectangle(loPen, lr_Left, lr_Top, 12, 12)
                    lr_Left = lr_FormX + 67
                    lr_Top = lr_FormY + 498 - lr_DriftY
                    lo_Surface.DrawString("CHECK FOR CHANGE OF ADDRESS", loFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 47
                    lr_Top = lr_FormY + 510 - lr_DriftY
                    lo_Surface.DrawString("*NOTE: Diskettes not returned unless requiested.", loFont, loBrush, lr_Left, lr_Top)

                    lr_Left = lr_FormX + 425
                    lr_Top = lr_FormY + 422 - lr_DriftY
                    lo_Surface.DrawString("NAME, ADDRESS AND TELEPHONE NUMBER OF PERSON TO", loFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 425
                    lr_Top = lr_FormY + 434 - lr_DriftY
                    lo_Surface.DrawString("CONTACT FOR TECHNICAL INFORMATION REGARDING FILE.", loFont, loBrush, lr_Left, lr_Top)

                    loBoldFont.Dispose()
                    loBoldFont = New Font("Arial", 10, FontStyle.Bold)

                    lr_Left = lr_FormX + 50
                    lr_Top = lr_FormY + 535 - lr_DriftY
                    lo_Surface.DrawString("PART II - FIRM(S) BEING REPORTED", loBoldFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 50
                    lr_Top = lr_FormY + 550 - lr_DriftY
                    lo_Surface.DrawString("(Attach additional sheets if needed. Computer printouts of the required data may also be attached.)", loFont, loBrush, lr_Left, lr_Top)

                    lr_Left = lr_FormX + 42
                    lr_Top = lr_FormY + 552
                    PrintBlock(ao_Control.Surface, lr_Left, lr_Top, 1)
                    lr_Left = lr_FormX + 420
                    lr_Top = lr_FormY + 552
                    PrintBlock(ao_Control.Surface, lr_Left, lr_Top, 2)

                    loBoldFont.Dispose()
                    loBoldFont = New Font("Arial", 10, FontStyle.Bold)

                    lr_Left = lr_FormX + 50
                    lr_Top = lr_FormY + 836 - lr_DriftY
                    lo_Surface.DrawString("PART III - MAGNETIC MEDIA FILE INFORMATION", loBoldFont, loBrush, lr_Left, lr_Top)

                    ' The Part III box runs from y 840 to 929 and is split at x 292 and 541 into
                    ' three columns: tape types, external file ID lines, and the CD-R and diskette
                    ' choices.
                    lr_Left = lr_FormX + 42
                    lr_Top = lr_FormY + 840
                    lo_Surface.DrawRectangle(loPen, lr_Left, lr_Top, 756, 89)

                    lr_Left = lr_FormX + 292
                    lr_Top = lr_FormY + 840
                    lo_Surface.DrawLine(loPen, lr_Left, lr_Top, lr_Left, lr_Top + 89)
                    lr_Left = lr_FormX + 541
                    lr_Top = lr_FormY + 840
                    lo_Surface.DrawLine(loPen, lr_Left, lr_Top, lr_Left, lr_Top + 89)

                    lr_Left = lr_FormX + 142
                    lr_Top = lr_FormY + 871 - lr_DriftY
                    lo_Surface.DrawString("TAPE", loFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 50
                    lr_Top = lr_FormY + 876
                    lo_Surface.DrawRectangle(loPen, lr_Left, lr_Top, 12, 12)
                    lr_Left = lr_FormX + 68
                    lr_Top = lr_FormY + 892 - lr_DriftY
                    lo_Surface.DrawString("9 TRACK TAPES", loFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 50
                    lr_Top = lr_FormY + 896
                    lo_Surface.DrawRectangle(loPen, lr_Left, lr_Top, 12, 12)
                    lr_Left = lr_FormX + 68
                    lr_Top = lr_FormY + 912 - lr_DriftY
                    lo_Surface.DrawString("IBM 3480 TAPE CARTRIDGES", loFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 50
                    lr_Top = lr_FormY + 916
                    lo_Surface.DrawRectangle(loPen, lr_Left, lr_Top, 12, 12)
                    lr_Left = lr_FormX + 68
                    lr_Top = lr_FormY + 932 - lr_DriftY
                    lo_Surface.DrawString("IBM 3490 TAPE CARTRIDGES", loFont, loBrush, lr_Left, lr_Top)

                    lr_Left = lr_FormX + 298
                    lr_Top = lr_FormY + 861 - lr_DriftY
                    lo_Surface.DrawString("LIST ANY EXTERNAL TAPE/CARTRIDGE FILE", loFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 298
                    lr_Top = lr_FormY + 873 - lr_DriftY
                    lo_Surface.DrawString("IDENTIFICATIOIN NUMBERS", loFont, loBrush, lr_Left, lr_Top)
                    ' These are three 210-wide rules for writing IDs by hand. The data pass writes
                    ' Setup/Inventory at x 310 with a text top of 893 - 17 = 876, just above the
                    ' first rule at 892.
                    lr_Left = lr_FormX + 306
                    lr_Top = lr_FormY + 892
                    lo_Surface.DrawLine(loPen, lr_Left, lr_Top, lr_Left + 210, lr_Top)
                    lr_Left = lr_FormX + 306
                    lr_Top = lr_FormY + 906
                    lo_Surface.DrawLine(loPen, lr_Left, lr_Top, lr_Left + 210, lr_Top)
                    lr_Left = lr_FormX + 306
                    lr_Top = lr_FormY + 920
                    lo_Surface.DrawLine(loPen, lr_Left, lr_Top, lr_Left + 210, lr_Top)

                    ' Only the CD-R and diskette boxes are used by the data pass. Its X lands at
                    ' data x 550 with a text top of 872 or 898, matching these labels' tops of 889
                    ' - 17 and 916 - 17.
                    lr_Left = lr_FormX + 550
                    lr_Top = lr_FormY + 873
                    lo_Surface.DrawRectangle(loPen, lr_Left, lr_Top, 12, 12)
                    lr_Left = lr_FormX + 565
                    lr_Top = lr_FormY + 889 - lr_DriftY
                    lo_Surface.DrawString("CD-R", loFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 550
                    lr_Top = lr_FormY + 900
                    lo_Surface.DrawRectangle(loPen, lr_Left, lr_Top, 12, 12)
                    lr_Left = lr_FormX + 565
                    lr_Top = lr_FormY + 916 - lr_DriftY
                    lo_Surface.DrawString("3 1/2'' DISKETTE", loFont, loBrush, lr_Left, lr_Top)

                    loBoldFont.Dispose()
                    loBoldFont = New Font("Arial", 10, FontStyle.Bold)

                    lr_Left = lr_FormX + 50
                    lr_Top = lr_FormY + 956 - lr_DriftY
                    lo_Surface.DrawString("PART IV - DECLARATION", loBoldFont, loBrush, lr_Left, lr_Top)

                    ' Part IV sets loFont back to 10 point for the declaration and the
                    ' signature-line captions.
                    loFont.Dispose()
                    loFont = New Font("Arial", 10, FontStyle.Regular)

                    lr_Left = lr_FormX + 50
                    lr_Top = lr_FormY + 976 - lr_DriftY
                    lo_Surface.DrawString("I declare that the information herein is true and correct to the best of my knowledge and belief.", loFont, loBrush, lr_Left, lr_Top)

                    lr_Left = lr_FormX + 50
                    lr_Top = lr_FormY + 1008 - lr_DriftY
                    lo_Surface.DrawString("Signature", loFont, loBrush, lr_Left, lr_Top)
                    ' The Signature, Title, Phone and Date underlines are all at y 1006, while the
                    ' captions have a text top of 1008 - 17 = 991, so each rule runs level with
                    ' the lower part of its caption.
                    lr_Left = lr_FormX + 112
                    lr_Top = lr_FormY + 1006
                    lo_Surface.DrawLine(loPen, lr_Left, lr_Top, lr_Left + 170, lr_Top)
                    lr_Left = lr_FormX + 285
                    lr_Top = lr_FormY + 1008 - lr_DriftY
                    lo_Surface.DrawString("Title", loFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 315
                    lr_Top = lr_FormY + 1006
                    lo_Surface.DrawLine(loPen, lr_Left, lr_Top, lr_Left + 150, lr_Top)
                    lr_Left = lr_FormX + 472
                    lr_Top = lr_FormY + 1008 - lr_DriftY
                    lo_Surface.DrawString("Phone", loFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 515
                    lr_Top = lr_FormY + 1006
                    lo_Surface.DrawLine(loPen, lr_Left, lr_Top, lr_Left + 135, lr_Top)
                    lr_Left = lr_FormX + 655
                    lr_Top = lr_FormY + 1008 - lr_DriftY
                    lo_Surface.DrawString("Date", loFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 690
                    lr_Top = lr_FormY + 1006
                    lo_Surface.DrawLine(loPen, lr_Left, lr_Top, lr_Left + 100, lr_Top)

                    ' loBoldFont is reused as an 8-point regular footer font. The FormOnly "Page 1
                    ' of" caption below relies on this being the current font when it runs.
                    loBoldFont.Dispose()
                    loBoldFont = New Font("Arial", 8, FontStyle.Regular)

                    lr_Left = lr_FormX + 50
                    lr_Top = lr_FormY + 1045 - lr_DriftY
                    ' The footer's revision text comes from Description, so the printed form
                    ' matches the metadata returned to callers.
                    lo_Surface.DrawString("DE 166 " & Description().Revision, loBoldFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 775
                    lr_Top = lr_FormY + 1045 - lr_DriftY
                    lo_Surface.DrawString("CU", loBoldFont, loBrush, lr_Left, lr_Top)

                Case Else

            End Select

            ' Only a bare form gets the partial "Page 1 of" caption. When data is printed, the
            ' data pass writes the full caption, including the total, at the same place instead.
            If ao_Control.PrintOption = FormSupport.PrintOption.FormOnly Then

                lr_Left = lr_FormX + 428
                lr_Top = lr_FormY + 1045 - lr_DriftY
                lo_Surface.DrawString("Page 1 of", loBoldFont, loBrush, lr_Left, lr_Top)

            End If

            '-----------------------------------------------------
            'data
            '-----------------------------------------------------
            Select Case ao_Control.PrintOption
                ' This is the data pass for DataOnly and FormAndData. Each SelectSingleNode result
                ' is dereferenced directly, so a missing Setup or Submitter element raises
                ' NullReferenceException and drawing stops partway through the page.
                Case FormSupport.PrintOption.DataOnly,
                     FormSupport.PrintOption.FormAndData

                    ' loFont is reset to 10 point here because in DataOnly the form pass never
                    ' ran, and in FormAndData it was left at whatever size Part IV set.
                    loFont.Dispose()
                    loFont = New Font("Arial", 10, FontStyle.Regular)

                    lr_Left = lr_DataX + 60
                    lr_Top = lr_DataY + 335 - lr_DriftY
                    ' The submitting firm's name, its location and a combined city line fill the
                    ' top-left quadrant at 17-unit line spacing (335, 352, 369 before drift).
                    ls_Data = ao_Data.SelectSingleNode("//Submitter/Name").InnerText
                    lo_Surface.DrawString(ls_Data, loFont, loBrush, lr_Left, lr_Top)

                    lr_Left = lr_DataX + 60
                    lr_Top = lr_DataY + 352 - lr_DriftY
                    ls_Data = ao_Data.SelectSingleNode("//Submitter/Location").InnerText
                    lo_Surface.DrawString(ls_Data, loFont, loBrush, lr_Left, lr_Top)

                    lr_Left = lr_DataX + 60
                    lr_Top = lr_DataY + 369 - lr_DriftY

                    ls_Data = ao_Data.SelectSingleNode("//Submitter/City").InnerText
                    ' City, State and PostalCode are joined with single spaces. For example,
                    ' values A, B and C give "A B C" on one line, and the same three-part line is
                    ' repeated in both lower quadrants.
                    ls_Data = ls_Data & " " & ao_Data.SelectSingleNode("//Submitter/State").InnerText & _
                              " " & ao_Data.SelectSingleNode("//Submitter/PostalCode").InnerText
                    lo_Surface.DrawString(ls_Data, loFont, loBrush, lr_Left, lr_Top)

                    lr_Left = lr_DataX + 550
                    lr_Top = lr_DataY + 348 - lr_DriftY
                    ls_Data = ao_Data.SelectSingleNode("//Setup/Quarter").InnerText
                    lo_Surface.DrawString(ls_Data, loFont, loBrush, lr_Left, lr_Top)

                    lr_Left = lr_DataX + 625
                    lr_Top = lr_DataY + 348 - lr_DriftY
                    ls_Data = ao_Data.SelectSingleNode("//Setup/Year").InnerText
                    lo_Surface.DrawString(ls_Data, loFont, loBrush, lr_Left, lr_Top)

                    lr_Left = lr_DataX + 650
                    lr_Top = lr_DataY + 385 - lr_DriftY
                    ls_Data = ao_Data.SelectSingleNode("//Setup/FirmCount").InnerText
                    lo_Surface.DrawString(ls_Data, loFont, loBrush, lr_Left, lr_Top)

                    ls_Data = ao_Data.SelectSingleNode("//Setup/Test").InnerText
                    ' Any text other than exactly "0" ticks the test-file box, so "1", "true" and
                    ' "false" all mark it.
                    If ls_Data <> "0" Then
                        lr_Left = lr_DataX + 428
                        lr_Top = lr_DataY + 402 - lr_DriftY
                        lo_Surface.DrawString("X", loFont, loBrush, lr_Left, lr_Top)
                    End If

                    ls_Data = ao_Data.SelectSingleNode("//Setup/Media").InnerText
                    lr_Left = lr_DataX + 550

                    ' Only the exact text CDR selects the CD-R box. Every other Media value,
                    ' including any tape value, marks the diskette box instead, so exactly one X
                    ' is always drawn here.
                    If ls_Data = "CDR" Then
                        lr_Top = lr_DataY + 889 - lr_DriftY
                    Else
                        lr_Top = lr_DataY + 915 - lr_DriftY
                    End If

                    lo_Surface.DrawString("X", loFont, loBrush, lr_Left, lr_Top)

                    ' The return-address quadrant shows Submitter/Delivery on the first line,
                    ' followed by the same City State PostalCode line as the firm address.
                    lr_Left = lr_DataX + 60
                    lr_Top = lr_DataY + 440 - lr_DriftY
                    ls_Data = ao_Data.SelectSingleNode("//Submitter/Delivery").InnerText
                    lo_Surface.DrawString(ls_Data, loFont, loBrush, lr_Left, lr_Top)

                    lr_Left = lr_DataX + 60
                    lr_Top = lr_DataY + 457 - lr_DriftY
                    ls_Data = ao_Data.SelectSingleNode("//Submitter/City").InnerText
                    ls_Data = ls_Data & " " & ao_Data.SelectSingleNode("//Submitter/State").InnerText & _
                              " " & ao_Data.SelectSingleNode("//Submitter/PostalCode").InnerText
                    lo_Surface.DrawString(ls_Data, loFont, loBrush, lr_Left, lr_Top)

                    lr_Left = lr_DataX + 435
                    lr_Top = lr_DataY + 450 - lr_DriftY
                    ' The technical-contact quadrant repeats the submitter's Location and city
                    ' line under the Contact name, then adds Submitter/Telephone at 501 before
                    ' drift.
                    ls_Data = ao_Data.SelectSingleNode("//Submitter/Contact").InnerText
                    lo_Surface.DrawString(ls_Data, loFont, loBrush, lr_Left, lr_Top)

                    lr_Left = lr_DataX + 435
                    lr_Top = lr_DataY + 467 - lr_DriftY
                    ls_Data = ao_Data.SelectSingleNode("//Submitter/Location").InnerText
                    lo_Surface.DrawString(ls_Data, loFont, loBrush, lr_Left, lr_Top)

                    lr_Left = lr_DataX + 435
                    lr_Top = lr_DataY + 484 - lr_DriftY
                    ls_Data = ao_Data.SelectSingleNode("//Submitter/City").InnerText
                    ls_Data = ls_Data & " " & ao_Data.SelectSingleNode("//Submitter/State").InnerText & _
                              " " & ao_Data.SelectSingleNode("//Submitter/PostalCode").InnerText
                    lo_Surface.DrawString(ls_Data, loFont, loBrush, lr_Left, lr_Top)

                    lr_Left = lr_DataX + 435
                    lr_Top = lr_DataY + 501 - lr_DriftY
                    ls_Data = ao_Data.SelectSingleNode("//Submitter/Telephone").InnerText
                    lo_Surface.DrawString(ls_Data, loFont, loBrush, lr_Left, lr_Top)

                    Dim loPage As System.Xml.XmlNode
                    Dim loXmlNodeList As System.Xml.XmlNodeList
                    Dim loFirmNode As System.Xml.XmlNode
                    Dim li_Firm As Integer

                    '-----------------------------------------------------------
                    'firms
                    '-----------------------------------------------------------
                    loPage = ao_Data.SelectSingleNode("//Page1")

                    ' A missing Page1 element is tolerated, and the firm blocks are simply left
                    ' empty. Each Firm child moves 380 to the right, so the first lands at data x
                    ' 50 and the second at 430; the loop does not stop after two.
                    If Not IsNothing(loPage) Then

                        li_Firm = 0
                        loXmlNodeList = loPage.SelectNodes("Firm")

                        For Each loFirmNode In loXmlNodeList

                            ' The data top of 560 is 8 below the block top of 552. PrintFirm then
                            ' subtracts its own 17-unit drift from each field's Y.
                            lr_Left = lr_DataX + 50 + (li_Firm * 380)
                            lr_Top = lr_DataY + 560
                            PrintFirm(ao_Control.Surface, lr_Left, lr_Top, loFirmNode)

                            li_Firm += 1

                        Next

                    End If

                    lr_Left = lr_DataX + 310
                    lr_Top = lr_DataY + 893 - lr_DriftY
                    ' Setup/Inventory is required whenever data is printed on page 1, and it is
                    ' prefixed with "Inventory: " before drawing.
                    ls_Data = ao_Data.SelectSingleNode("//Setup/Inventory").InnerText
                    lo_Surface.DrawString("Inventory: " & ls_Data, loFont, loBrush, lr_Left, lr_Top)

                    loBoldFont.Dispose()
                    loBoldFont = New Font("Arial", 8, FontStyle.Regular)

                    ' The page caption uses the form offsets, not the data offsets, so it lands
                    ' exactly where the FormOnly caption would be. Setup/TotalPages is printed as
                    ' stored and is not checked against the actual number of pages.
                    lr_Left = lr_FormX + 428
                    lr_Top = lr_FormY + 1045 - lr_DriftY
                    ls_Data = ao_Data.SelectSingleNode("//Setup/TotalPages").InnerText
                    lo_Surface.DrawString("Page 1 of " & ls_Data, loBoldFont, loBrush, lr_Left, lr_Top)


                Case Else

            End Select

        Else

            '-----------------------------------------------------
            'form
            '-----------------------------------------------------
            Select Case ao_Control.PrintOption
                Case FormSupport.PrintOption.FormOnly,
                     FormSupport.PrintOption.FormAndData

                    loBoldFont.Dispose()
                    loBoldFont = New Font("Arial", 12, FontStyle.Bold)

                    ' The continuation headings sit 50 units higher than the page-1 titles (67
                    ' versus 117), since these pages carry no images, header rule or Part I.
                    lr_Left = lr_FormX + 200
                    lr_Top = lr_FormY + 67 - lr_DriftY
                    lo_Surface.DrawString("MAGNETIC MEDIA - SUBMITTAL SHEET (Continued)", loBoldFont, loBrush, lr_Left, lr_Top)
                    lr_Left = lr_FormX + 180
                    lr_Top = lr_FormY + 86 - lr_DriftY
                    lo_Surface.DrawString("QUARTERLY WAGE AND WITHHOLDING INFORMATION", loBoldFont, loBrush, lr_Left, lr_Top)

                    Dim li_FirmNumber As Integer
                    ' Page 1 holds firms 1 and 2, so page N starts at (N - 1) * 6 - 3. Page 2
                    ' therefore starts at 3 and covers firms 3 to 8, and page 3 starts at 9 and
                    ' covers 9 to 14. A page value of 0 or below reaches this branch with 0 and
                    ' leaves every block unnumbered.
                    If ai_Page > 1 Then
                        li_FirmNumber = ((ai_Page - 1) * 6) - 3
                    Else
                        li_FirmNumber = 0
                    End If

                    Dim li_Row As Integer

                    ' This draws three rows 290 apart (tops at 125, 415 and 705) of two 258-tall
                    ' blocks each, leaving a 32-unit gap between rows. The last row ends at 963,
                    ' above the footer.
                    For li_Row = 0 To 2

                        lr_Left = lr_FormX + 42
                        lr_Top = lr_FormY + 125 + (li_Row * 290)
                        PrintBlock(ao_Control.Surface, lr_Left, lr_Top, li_FirmNumber)
                        ' The increment is skipped while the number is 0, so an unnumbered page
                        ' prints blank labels in all six blocks instead of counting up from 1.
                        If li_FirmNumber > 0 Then li_FirmNumber = li_FirmNumber + 1

                        lr_Left = lr_FormX + 420
                        lr_Top = lr_FormY + 125 + (li_Row * 290)
                        PrintBlock(ao_Control.Surface, lr_Left, lr_Top, li_FirmNumber)
                        If li_FirmNumber > 0 Then li_FirmNumber = li_FirmNumber + 1

                    Next


                Case Else

            End Select

            ' "Page     of " leaves blanks to be filled in by hand. When data is printed, the data
            ' pass writes the real page number and total at the same x 400.
            If ao_Control.PrintOption = FormSupport.PrintOption.FormOnly Then

                ' The font is recreated because on continuation pages loBoldFont was last set to
                ' 12-point bold for the headings.
                loBoldFont.Dispose()
                loBoldFont = New Font("Arial", 8, FontStyle.Regular)

                lr_Left = lr_FormX + 400
                lr_Top = lr_FormY + 1045 - lr_DriftY
                lo_Surface.DrawString("Page     of ", loBoldFont, loBrush, lr_Left, lr_Top)

            End If

            '-----------------------------------------------------
            'data
            '-----------------------------------------------------
            Select Case ao_Control.PrintOption
                Case FormSupport.PrintOption.DataOnly,
                     FormSupport.PrintOption.FormAndData

                    ' loFont is reset here for the same reason as on page 1: in DataOnly the form
                    ' pass did not run at all.
                    loFont.Dispose()
                    loFont = New Font("Arial", 10, FontStyle.Regular)

                    Dim loPage As System.Xml.XmlNode
                    Dim loXmlNodeList As System.Xml.XmlNodeList
                    Dim loFirmNode As System.Xml.XmlNode
                    Dim li_Row As Integer
                    Dim li_Bloc As Integer

                    '-----------------------------------------------------------
                    'firms
                    '-----------------------------------------------------------
                    loPage = ao_Data.SelectSingleNode("//Page" & CStr(ai_Page))

                    ' li_Bloc alternates between 0 and 1 for the left and right columns, and
                    ' li_Row advances after each pair. The fourth Firm therefore goes to bloc 1,
                    ' row 1: data x 50 + 380 = 430 and top 134 + 290 = 424.
                    li_Row = 0
                    li_Bloc = 0

                    ' The page element is looked up as Page2, Page3 and so on from ai_Page. If it
                    ' is absent, no firms are drawn, but the footer still reads Setup/TotalPages.
                    If Not IsNothing(loPage) Then

                        loXmlNodeList = loPage.SelectNodes("Firm")
                        For Each loFirmNode In loXmlNodeList

                            lr_Left = lr_DataX + 50 + (li_Bloc * 380)
                            ' The top of 134 is 9 below the form block top of 125, slightly
                            ' different from page 1's 8-unit gap (552 to 560).
                            lr_Top = lr_DataY + 134 + (li_Row * 290)
                            PrintFirm(ao_Control.Surface, lr_Left, lr_Top, loFirmNode)

                            li_Bloc += 1

                            If li_Bloc > 1 Then
                                li_Bloc = 0
                                li_Row += 1
                            End If

                        Next

                    End If

                    loBoldFont.Dispose()
                    loBoldFont = New Font("Arial", 8, FontStyle.Regular)

                    lr_Left = lr_FormX + 400
                    lr_Top = lr_FormY + 1045 - lr_DriftY
                    ls_Data = ao_Data.SelectSingleNode("//Setup/TotalPages").InnerText
                    lo_Surface.DrawString("Page " & CStr(ai_Page) & " of " & ls_Data, loBoldFont, loBrush, lr_Left, lr_Top)


                Case Else

            End Select


        End If

        ' Only the objects created in this routine are disposed. lo_Surface is just cleared
        ' because the Graphics belongs to the control object.
        loPen.Dispose()
        loBrush.Dispose()
        loFont.Dispose()
        loBoldFont.Dispose()
        lo_Surface = Nothing

    End Sub

    ''' <summary>
    ''' Draws one empty 378 by 258 firm box at ar_X, ar_Y using its own pen, brush and 7.5-point
    ''' font, so it depends on no state left in Print. Coordinates are used without drift; each
    ''' caption sits 4 units below its divider.
    ''' </summary>
    Private Shared Sub PrintBlock(ByVal ao_Surface As Graphics, _
                                  ByVal ar_X As Single, _
                                  ByVal ar_Y As Single, _
                                  ByVal ai_FirmNumber As Integer)

        Dim loPen As New Pen(Color.Black)
        Dim loBrush As Brush = New SolidBrush(Color.Black)
        Dim loFont As New Font("Arial", 7.5, FontStyle.Regular)
        Dim ls_Firm As String

        ' A zero or negative number prints three spaces instead of a digit, giving the label
        ' "EMPLOYER NAME (FIRM #   )".
        If ai_FirmNumber > 0 Then
            ls_Firm = CStr(ai_FirmNumber)
        Else
            ls_Firm = "   "
        End If

        With ao_Surface

            ' The rows are: name from 0 to 43; an ID row from 43 to 90 split at x 120 and 184 into
            ' state ID, branch and federal ID; then five totals rows with dividers at 124, 157,
            ' 190 and 223. In each totals row the $ or # prefix sits 15 below the caption.
            .DrawRectangle(loPen, ar_X, ar_Y, 378, 258)

            .DrawString("EMPLOYER NAME (FIRM #" & ls_Firm & ")", loFont, loBrush, ar_X + 8, ar_Y + 4)
            .DrawLine(loPen, ar_X, ar_Y + 43, ar_X + 378, ar_Y + 43)

            .DrawString("STATE ID NUMBER", loFont, loBrush, ar_X + 8, ar_Y + 47)
            .DrawLine(loPen, ar_X + 120, ar_Y + 43, ar_X + 120, ar_Y + 90)
            .DrawString("BRANCH", loFont, loBrush, ar_X + 128, ar_Y + 47)
            .DrawLine(loPen, ar_X + 184, ar_Y + 43, ar_X + 184, ar_Y + 90)
            .DrawString("FEDERAL ID NUMBER", loFont, loBrush, ar_X + 226, ar_Y + 47)
            .DrawLine(loPen, ar_X, ar_Y + 90, ar_X + 378, ar_Y + 90)

            .DrawString("TOTAL SUBJECT WAGES REPORTED ON MEDIA FILE", loFont, loBrush, ar_X + 8, ar_Y + 94)
            .DrawString("$", loFont, loBrush, ar_X + 8, ar_Y + 109)
            .DrawLine(loPen, ar_X, ar_Y + 124, ar_X + 378, ar_Y + 124)

            .DrawString("TOTAL PIT WAGES REPORTED ON MEDIA FILE", loFont, loBrush, ar_X + 8, ar_Y + 128)
            .DrawString("$", loFont, loBrush, ar_X + 8, ar_Y + 143)
            .DrawLine(loPen, ar_X, ar_Y + 157, ar_X + 378, ar_Y + 157)

            .DrawString("TOTAL PIT WITHHELD ON MEDIA FILE", loFont, loBrush, ar_X + 8, ar_Y + 161)
            .DrawString("$", loFont, loBrush, ar_X + 8, ar_Y + 176)
            .DrawLine(loPen, ar_X, ar_Y + 190, ar_X + 378, ar_Y + 190)

            .DrawString("TOTAL NUMBER OF EMPLOYEES REPORTED ON MEDIA FILE", loFont, loBrush, ar_X + 8, ar_Y + 194)
            .DrawString("#", loFont, loBrush, ar_X + 8, ar_Y + 209)
            .DrawLine(loPen, ar_X, ar_Y + 223, ar_X + 378, ar_Y + 223)

            .DrawString("TOTAL SUBJECT WAGES REPORTED ON PAPER (IF ANY)", loFont, loBrush, ar_X + 8, ar_Y + 227)
            .DrawString("$", loFont, loBrush, ar_X + 8, ar_Y + 242)

        End With

        loPen.Dispose()
        loBrush.Dispose()
        loFont.Dispose()

    End Sub

    ''' <summary>
    ''' Writes one Firm node's values into a block drawn by PrintBlock; ar_X and ar_Y are data
    ''' coordinates a few units inside the block's corner. It reads the Name, StateID, FEIN,
    ''' SubjectWages, PITWages, PITWithheld and NumberOfEmployees children of the given node, and a
    ''' missing child raises NullReferenceException. No branch value is written.
    ''' </summary>
    Private Shared Sub PrintFirm(ByVal ao_Surface As Graphics, _
                                 ByVal ar_X As Single, _
                                 ByVal ar_Y As Single, _
                                 ByVal axe_Firm As System.Xml.XmlNode)

        ' This has the same 17-unit text lift as lr_DriftY in Print, held here as a local
        ' constant.
        Const lr_DriftY As Single = 17

        Dim loBrush As Brush = New SolidBrush(Color.Black)
        Dim loFont As New Font("Arial", 10, FontStyle.Regular)
        Dim ls_Data As String
        Dim x As Single
        Dim y As Single
        Dim loSize As SizeF

        With ao_Surface

            ls_Data = axe_Firm.SelectSingleNode("Name").InnerText
            x = ar_X + 8
            y = ar_Y + 30 - lr_DriftY
            .DrawString(ls_Data, loFont, loBrush, x, y)

            ls_Data = axe_Firm.SelectSingleNode("StateID").InnerText
            x = ar_X + 8
            y = ar_Y + 75 - lr_DriftY
            .DrawString(ls_Data, loFont, loBrush, x, y)

            ' FEIN at x 230 falls in the federal ID column, which starts at block x 184. StateID
            ' at x 8 falls in the first column.
            ls_Data = axe_Firm.SelectSingleNode("FEIN").InnerText
            x = ar_X + 230
            y = ar_Y + 75 - lr_DriftY
            .DrawString(ls_Data, loFont, loBrush, x, y)

            ' Amounts are right-aligned to ar_X + 350 using the width from MeasureString. A value
            ' 60 wide starts at ar_X + 290. With page 1's data x of 50 and block x of 42, the
            ' right edge lands at 400, which is 20 inside the block's edge at 420.
            ls_Data = axe_Firm.SelectSingleNode("SubjectWages").InnerText
            loSize = .MeasureString(ls_Data, loFont)
            x = ar_X + 350 - loSize.Width
            ' The Y values 115, 147, 179 and 211 minus 17 give tops of 98, 130, 162 and 194
            ' relative to ar_Y. With ar_Y about 8 below the block top, each value sits a few units
            ' above the $ or # prefix at 109, 143, 176 and 209 in its row.
            y = ar_Y + 115 - lr_DriftY
            .DrawString(ls_Data, loFont, loBrush, x, y)

            ls_Data = axe_Firm.SelectSingleNode("PITWages").InnerText
            loSize = .MeasureString(ls_Data, loFont)
            x = ar_X + 350 - loSize.Width
            y = ar_Y + 147 - lr_DriftY
            .DrawString(ls_Data, loFont, loBrush, x, y)

            ls_Data = axe_Firm.SelectSingleNode("PITWithheld").InnerText
            loSize = .MeasureString(ls_Data, loFont)
            x = ar_X + 350 - loSize.Width
            y = ar_Y + 179 - lr_DriftY
            .DrawString(ls_Data, loFont, loBrush, x, y)

            ls_Data = axe_Firm.SelectSingleNode("NumberOfEmployees").InnerText
            loSize = .MeasureString(ls_Data, loFont)
            x = ar_X + 350 - loSize.Width
            y = ar_Y + 211 - lr_DriftY
            .DrawString(ls_Data, loFont, loBrush, x, y)

        End With

        ' Only the brush and font created here are disposed; the surface belongs to the caller.
        loBrush.Dispose()
        loFont.Dispose()

    End Sub

End Class
