' Prints a journal of a fixed-width 1099 magnetic-media export file, drawing one block of labelled
' fields for each record. Generate reads the file named in the program settings into a shared line
' list and resets the controller's page counters. Each later call to PrintPage prints one page,
' walking that list from the controller's PrintIndex and using each line's first character to pick
' a Print* routine. Each routine draws its record from a given Y position and returns the Y where
' the next record starts. The form type taken from the latest A record is kept in shared state, so
' B records that follow, even on later pages, use the matching amount layout.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support

Public Class clsRpMC_MM1099Journal
	
    ''' <summary>
    ''' Every line of the export file, in file order, as Generate read it. PrintPage reads the lines
    ''' by position through the controller's PrintIndex. When the file can't be read, the list ends
    ''' with one "Z No File" line.
    ''' </summary>
    Private Shared mo_LineAL As ArrayList
    ''' <summary>
    ''' The report controller passed to Generate. It supplies permission, fonts, page geometry,
    ''' title and page counters, and it holds PrintIndex, the position in mo_LineAL that carries
    ''' over from one page call to the next.
    ''' </summary>
    Private Shared mo_RpCtrl As clsRpController
    ''' <summary>
    ''' Form type set from the latest A record scanned in PrintPage. It is shared rather than local
    ''' so that B records printed on a later page than their A record still pick the right sizing
    ''' and print routine.
    ''' </summary>
    Private Shared me_FormType As cEnum.Form1099Type

    ''' <summary>
    ''' Loads the export file into mo_LineAL and stores the controller for PrintPage to use. It must
    ''' run before the first PrintPage call. Any read failure is caught here and turned into a "Z"
    ''' line rather than raised to the caller.
    ''' </summary>
    Friend Shared Sub Generate(ByVal ao_RpCtrl As clsRpController)

        ' The wait cursor covers the file read. It is restored at the end of the method on both
        ' the success path and the exception path, because the Catch handles every exception.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        mo_RpCtrl = ao_RpCtrl

        '--- Reset page #
        mo_RpCtrl.PageNumber = 0
        ' PrintPage adds one to both counters on every page, so they are zeroed here so that each
        ' run starts counting from page 1.
        mo_RpCtrl.TotalPages = 0

        ' A fresh list for each run keeps lines from an earlier export out of this journal.
        mo_LineAL = New ArrayList

        Dim lo_SR As System.IO.StreamReader
        Dim ls_Drive As String
        Dim ls_Line As String

        ' The file path is the "Disk Drive" setting joined directly to the "File Name" setting.
        ' With both defaults this gives "A:\" & "IRSTAX" = "A:\IRSTAX". No separator is inserted,
        ' so the drive setting has to end with a backslash.
        ls_Drive = go_Program.GetSetting("Form 1099 Mag Media", "Disk Drive", "A:\")

        ls_Drive = ls_Drive & go_Program.GetSetting("Form 1099 Mag Media", "File Name", "IRSTAX")

        Try

            lo_SR = New System.IO.StreamReader(ls_Drive)

            ' Peek returns -1 at end of stream, so every line is read, blank lines included, and
            ' stored unchanged for the fixed-position Substring calls in the print routines.
            While lo_SR.Peek() >= 0
                ls_Line = lo_SR.ReadLine()
                mo_LineAL.Add(ls_Line)
            End While

            lo_SR.Close()

        Catch e As Exception

            ' lo_SR is still Nothing when the StreamReader constructor itself failed, for example
            ' when the file is missing, so Close runs only if the reader was actually opened.
            If Not lo_SR Is Nothing Then lo_SR.Close()

            ' The first character "Z" routes this line to the "Couldn't Open Export File" message
            ' in PrintPage. Any lines read before a failure part-way through the file stay in the
            ' list ahead of it.
            mo_LineAL.Add("Z No File")

        End Try

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Prints one page of the journal and sets PArgs.HasMorePages. Records are consumed from the
    ''' controller's PrintIndex until the list ends or the next record would not fit above
    ''' PageBottom less 50. The same shared list and form type are reused on every call.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

        Dim ln_FontHeightB As Integer
        Dim ln_FontHeight As Integer

        Dim lo_FontB As System.Drawing.Font
        Dim lo_Font As System.Drawing.Font
        Dim lo_Brush As System.Drawing.Brush
        Dim lo_Pen As System.Drawing.Pen

        Dim lr_Col(16) As Single
        Dim lr_SkipY As Single

        Dim lr_Y As Single
        Dim lr_LineScale As Single
        Dim ls_Line As String
        Dim ls_RecType As String
        Dim ls_State As String


        ' Without permission, the page shows only a heading with the company name and a
        ' no-permission notice, and none of the loaded lines are printed.
        If Not mo_RpCtrl.PermissionOK Then

            lr_Y = clsRpSupport.Heading(PArgs, mo_RpCtrl, go_Company.Name, mo_RpCtrl.Title, mo_RpCtrl.DateString)

            clsRpSupport.NoPermission(PArgs, lr_Y)

        Else

            '--- Fonts and Print Tools
            lo_FontB = mo_RpCtrl.HeadingFont
            lo_Font = mo_RpCtrl.BodyFont

            ' The brush and pen are created for each page and disposed at the end of the printing
            ' branch.
            lo_Brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            lo_Pen = New System.Drawing.Pen(System.Drawing.Color.Black)

            '--- Determine print line height
            ln_FontHeightB = lo_FontB.GetHeight(PArgs.Graphics)
            ' Option Strict Off lets GetHeight's Single result go into an Integer, so line heights
            ' here and in every Print* routine are whole units.
            ln_FontHeight = lo_Font.GetHeight(PArgs.Graphics)

            '--- Set up column placement - scale if necessary for condensed print
            lr_LineScale = mo_RpCtrl.PageWidth / 750
            ' Layouts are designed for a 750-unit line and are only ever shrunk, never stretched.
            ' Example: PageWidth 600 gives a scale of 0.8, so column 1 sits 80 units right of the
            ' margin. PageWidth 900 gives 1.2, which is capped to 1.
            If lr_LineScale > 1 Then lr_LineScale = 1

            ' Columns 0 to 2 hold the header layout: the record title or field label at column 0,
            ' a second label at column 1, and the value at column 2, which is 250 units in at full
            ' scale.
            lr_Col(0) = mo_RpCtrl.PageLeft
            lr_Col(1) = lr_Col(0) + (100 * lr_LineScale)
            lr_Col(2) = lr_Col(1) + (150 * lr_LineScale)

            ' Columns 11 to 16 form the three-across amount grid. Labels start at 11, 13 and 15,
            ' and amounts end at 12, 14 and 16. At scale 1 these are PageLeft +20, +210, +240,
            ' +430, +460 and +650.
            lr_Col(11) = lr_Col(0) + (20 * lr_LineScale)
            lr_Col(12) = lr_Col(11) + (190 * lr_LineScale)
            lr_Col(13) = lr_Col(12) + (30 * lr_LineScale)
            lr_Col(14) = lr_Col(13) + (190 * lr_LineScale)
            lr_Col(15) = lr_Col(14) + (30 * lr_LineScale)
            lr_Col(16) = lr_Col(15) + (190 * lr_LineScale)

            '--- Print Page Heading
            mo_RpCtrl.PageNumber += 1
            ' Both counters go up on every page printed. Generate is what zeroes them.
            mo_RpCtrl.TotalPages += 1

            ' Heading returns the Y just below the page heading, and one body line of space is
            ' added before the first record.
            lr_Y = clsRpSupport.Heading(PArgs, mo_RpCtrl, mo_RpCtrl.Title, go_Program.Year, "")

            lr_Y = lr_Y + ln_FontHeight
            ' The page is assumed to be the last. The flag becomes True only when the loop stops
            ' early because a record doesn't fit.
            PArgs.HasMorePages = False

            '--- Loop through Journal Lines
            While mo_RpCtrl.PrintIndex <= mo_LineAL.Count - 1
                
                ' PrintIndex lives on the controller and is not reset here, so a new page resumes
                ' at the record that failed to fit on the previous page.
                ls_Line = mo_LineAL(mo_RpCtrl.PrintIndex)
                ' The record type is the first character of the line: T, A, B, C, F or Z.
                ls_RecType = ls_Line.Substring(0, 1)

                '--- Determine height of printed line to see if the line
                '    will print before bottom of page, which may require a page feed.
                Select Case ls_RecType
                    ' Each skip count equals the number of text lines the matching routine draws
                    ' before its trailing blank line. For example, PrintT draws 10 lines and then
                    ' adds one more line of space.
                    Case "T" : lr_SkipY = 10
                    Case "A" : lr_SkipY = 6
                        ' Index 26 (the 27th character) holds the form code. me_FormType is set
                        ' here, during the fit check, so it is already in place when the B records
                        ' of that payer are sized. If the A record itself is deferred, the same
                        ' value is simply set again on the next page.
                        ls_State = ls_Line.Substring(26, 1)
                        Select Case ls_State
                            Case "A" : me_FormType = cEnum.Form1099Type._Form1099_Misc
                            Case "1" : me_FormType = cEnum.Form1099Type._Form1099_Div
                            Case "6" : me_FormType = cEnum.Form1099Type._Form1099_Int
                            Case "9" : me_FormType = cEnum.Form1099Type._Form1099_R
                        End Select
                    Case "B"
                        ' The size of a B record depends on how many amount rows its form has. For
                        ' example, DIV uses 6 lines of payee data plus 5 amount rows, giving 11.
                        Select Case me_FormType
                            Case cEnum.Form1099Type._Form1099_Misc : lr_SkipY = 10
                            Case cEnum.Form1099Type._Form1099_Div : lr_SkipY = 11
                            Case cEnum.Form1099Type._Form1099_Int : lr_SkipY = 8
                            Case cEnum.Form1099Type._Form1099_R : lr_SkipY = 9
                        End Select
                    Case "C" : lr_SkipY = 7
                    Case "F" : lr_SkipY = 3
                    ' The "Z" message is a single line.
                    Case "Z" : lr_SkipY = 1
                End Select
                ' The number of lines becomes a height. Example: with ln_FontHeight 16, a DIV B
                ' record reserves 11 × 16 = 176 units.
                lr_SkipY = lr_SkipY * ln_FontHeight

                '--- If next line won't fit on page then stop printing
                If lr_Y + lr_SkipY > mo_RpCtrl.PageBottom - 50 Then
                    PArgs.HasMorePages = True
                    Exit While
                End If


                '--- Print Line
                ls_RecType = ls_Line.Substring(0, 1)

                Select Case ls_RecType
                    ' Each routine draws from lr_Y and returns the position below its block,
                    ' including a trailing blank line, so records stack down the page.
                    Case "T" : lr_Y = PrintT(PArgs, lo_FontB, lo_Font, lo_Brush, ls_Line, lr_Col, lr_Y)
                    Case "A" : lr_Y = PrintA(PArgs, lo_FontB, lo_Font, lo_Brush, ls_Line, lr_Col, lr_Y)
                    Case "B"
                        ' B records take their layout from me_FormType, which the most recent A
                        ' record set, not from anything in the B line itself.
                        Select Case me_FormType
                            Case cEnum.Form1099Type._Form1099_Misc : lr_Y = PrintB_MISC(PArgs, lo_FontB, lo_Font, lo_Brush, ls_Line, lr_Col, lr_Y)
                            Case cEnum.Form1099Type._Form1099_Div : lr_Y = PrintB_DIV(PArgs, lo_FontB, lo_Font, lo_Brush, ls_Line, lr_Col, lr_Y)
                            Case cEnum.Form1099Type._Form1099_Int : lr_Y = PrintB_INT(PArgs, lo_FontB, lo_Font, lo_Brush, ls_Line, lr_Col, lr_Y)
                            Case cEnum.Form1099Type._Form1099_R : lr_Y = PrintB_R(PArgs, lo_FontB, lo_Font, lo_Brush, ls_Line, lr_Col, lr_Y)
                        End Select
                    Case "C" : lr_Y = PrintC(PArgs, lo_FontB, lo_Font, lo_Brush, ls_Line, lr_Col, lr_Y)
                    Case "F" : lr_Y = PrintF(PArgs, lo_FontB, lo_Font, lo_Brush, ls_Line, lr_Col, lr_Y)
                    Case "Z"
                        ' The message is drawn at lr_Y without moving lr_Y, so the "Z" case takes
                        ' up no extra height after its line.
                        PArgs.Graphics.DrawString("Couldn't Open Export File", lo_Font, lo_Brush, lr_Col(0), lr_Y)
                End Select
                ' The index moves on only after a record is printed, so a record that was deferred
                ' is never skipped.
                mo_RpCtrl.PrintIndex += 1

            End While

            ' Only the tools created in this call are disposed. The fonts belong to the controller
            ' and are left alone.
            lo_Brush.Dispose()
            lo_Pen.Dispose()

        End If

    End Sub


    ''' <summary>
    ''' Draws a T record as label/value lines taken from fixed character positions in the line, and
    ''' returns the Y below the block. The line must be long enough for every Substring used, up to
    ''' index 392, or Substring throws.
    ''' </summary>
    Private Shared Function PrintT(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, _
                                   ByVal ao_FontB As System.Drawing.Font, ByVal ao_Font As System.Drawing.Font, ByVal ao_Brush As System.Drawing.Brush, _
                                   ByVal as_Line As String, ByVal ar_Col() As Single, ByVal ar_Y As Single) As Single

        Dim lr_Y As Single

        Dim ln_Font As Integer
        Dim ls_Temp As String

        lr_Y = ar_Y

        ' The line height is measured again from the body font, matching the ln_FontHeight that
        ' PrintPage used for the fit check.
        ln_Font = ao_Font.GetHeight(PArgs.Graphics)

        With PArgs.Graphics

            .DrawString("Record T", ao_FontB, ao_Brush, ar_Col(0), lr_Y)
            .DrawString("Year:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
            ' The year is the 4 characters after the type character, and it shares the title line
            ' at column 2.
            .DrawString(as_Line.Substring(1, 4), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Transmitter TIN:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            .DrawString(as_Line.Substring(6, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Transmitter Control Code:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            ' The control code is 5 characters at index 15. A 2-character replacement field at
            ' index 20 is added only when it is not blank, and a "T" at index 27 adds "(Test
            ' File)", so both notes can appear together.
            ls_Temp = as_Line.Substring(15, 5)
            If as_Line.Substring(20, 2).Trim <> "" Then
                ls_Temp = ls_Temp & " (Replacement Char: " & as_Line.Substring(20, 2).Trim & ")"
            End If
            If as_Line.Substring(27, 1) = "T" Then
                ls_Temp = ls_Temp & " (Test File)"
            End If
            .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Transmitter Name:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            ' Name fields are printed at their full 40-character width, trailing spaces included.
            .DrawString(as_Line.Substring(29, 40), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Contact Company:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            .DrawString(as_Line.Substring(109, 40), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Contact Name:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            ' The display order doesn't follow file order: the contact name comes from index 303,
            ' but it prints before the address at index 189.
            .DrawString(as_Line.Substring(303, 40), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Contact Address:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            .DrawString(as_Line.Substring(189, 40), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Contact City, State, and Zip:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            ' City, state and ZIP are joined with single spaces. City and state are trimmed, but
            ' the 9-character ZIP is printed exactly as stored.
            ls_Temp = as_Line.Substring(229, 40).Trim
            ls_Temp = ls_Temp & " " & as_Line.Substring(269, 2).Trim
            ls_Temp = ls_Temp & " " & as_Line.Substring(271, 9)
            .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Contact Telephone:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            .DrawString(as_Line.Substring(343, 15), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Contact Email Address:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            .DrawString(as_Line.Substring(358, 35), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

        End With

        ' A blank line separates this record from the next. The skip counts in PrintPage leave
        ' this line out.
        lr_Y = lr_Y + ln_Font

        PrintT = lr_Y

    End Function

    ''' <summary>
    ''' Draws an A (payer) record and returns the Y below it. It shows the same form code that
    ''' PrintPage uses to set me_FormType.
    ''' </summary>
    Private Shared Function PrintA(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, _
                                   ByVal ao_FontB As System.Drawing.Font, ByVal ao_Font As System.Drawing.Font, ByVal ao_Brush As System.Drawing.Brush, _
                                   ByVal as_Line As String, ByVal ar_Col() As Single, ByVal ar_Y As Single) As Single

        Dim lr_Y As Single

        Dim ln_Font As Integer
        Dim ls_State As String
        Dim ls_Temp As String

        lr_Y = ar_Y

        ln_Font = ao_Font.GetHeight(PArgs.Graphics)

        With PArgs.Graphics

            .DrawString("Record A", ao_FontB, ao_Brush, ar_Col(0), lr_Y)

            .DrawString("Type:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
            ls_State = as_Line.Substring(26, 1)
            ' The label mapping matches the form-type mapping in PrintPage: "A" is MISC, "1" is
            ' DIV, "6" is INT and "9" is R.
            Select Case ls_State
                Case "A" : ls_Temp = "Form 1099-MISC"
                Case "1" : ls_Temp = "Form 1099-DIV"
                Case "6" : ls_Temp = "Form 1099-INT"
                Case "9" : ls_Temp = "Form 1099-R"
            End Select
            .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payer TIN:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            ' The payer TIN is 9 characters at index 11.
            .DrawString(as_Line.Substring(11, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payer Name:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            .DrawString(as_Line.Substring(52, 40), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payer Address:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            .DrawString(as_Line.Substring(133, 40), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payer City, State, and Zip:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            ' Payer city, state and ZIP come from indexes 173, 213 and 215 and are joined in the
            ' same way as in the T record.
            ls_Temp = as_Line.Substring(173, 40).Trim
            ls_Temp = ls_Temp & " " & as_Line.Substring(213, 2).Trim
            ls_Temp = ls_Temp & " " & as_Line.Substring(215, 9)
            .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payer Telephone:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            ' The telephone field is 15 characters, printed as stored.
            .DrawString(as_Line.Substring(224, 15), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

        End With

        lr_Y = lr_Y + ln_Font

        PrintA = lr_Y

    End Function


    ''' <summary>
    ''' Draws a B record for the MISC form type: the payee block, then four rows of amounts. Each
    ''' amount is a 12-digit field of cents, right-aligned against the column to its right. It
    ''' returns the Y below the block.
    ''' </summary>
    Private Shared Function PrintB_MISC(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, _
                                        ByVal ao_FontB As System.Drawing.Font, ByVal ao_Font As System.Drawing.Font, ByVal ao_Brush As System.Drawing.Brush, _
                                        ByVal as_Line As String, ByVal ar_Col() As Single, ByVal ar_Y As Single) As Single

        Dim lr_Y As Single
        Dim lr_X As Single

        Dim ln_Font As Integer
        Dim ls_Temp As String
        Dim ln_Temp As Decimal
        Dim lo_SizeF As System.Drawing.SizeF


        lr_Y = ar_Y

        ln_Font = ao_Font.GetHeight(PArgs.Graphics)

        With PArgs.Graphics
            '--- Record Header
            .DrawString("Record B", ao_FontB, ao_Brush, ar_Col(0), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payee TIN:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            ' The TIN is 9 characters at index 11. When it is blank, "-Missing-" is printed and
            ' the type flag is ignored. Otherwise, a "2" at index 10 adds " (SSAN)", and any other
            ' value adds " (FEIN)".
            ls_Temp = as_Line.Substring(11, 9).Trim
            If ls_Temp = "" Then
                ls_Temp = "-Missing-"
            ElseIf as_Line.Substring(10, 1) = "2" Then
                ls_Temp = ls_Temp & " (SSAN)"
            Else
                ls_Temp = ls_Temp & " (FEIN)"
            End If
            .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payee Account:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            ' The account is 20 characters at index 20, printed untrimmed.
            .DrawString(as_Line.Substring(20, 20), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payee Name:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            .DrawString(as_Line.Substring(247, 40), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payee Address:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            .DrawString(as_Line.Substring(367, 40), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payee City, State, and Zip:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            ' Payee city, state and ZIP come from indexes 447, 487 and 489. The same positions are
            ' used in every B routine.
            ls_Temp = as_Line.Substring(447, 40).Trim
            ls_Temp = ls_Temp & " " & as_Line.Substring(487, 2).Trim
            ls_Temp = ls_Temp & " " & as_Line.Substring(489, 9)
            .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            '--- Payee Amounts
            .DrawString("Rent:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
            ' The 12 digits are read as cents. Example: "000000012345" gives CDec 12345, and 12345
            ' / 100 = 123.45, formatted "123.45". A field that isn't numeric makes CDec throw.
            ln_Temp = CDec(as_Line.Substring(54, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            ' Right-aligning means subtracting the measured text width from the column's end. A
            ' 40-unit "123.45" ending at column 12 starts 40 units left of it, so decimal points
            ' line up down the page.
            lr_X = ar_Col(12) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Royalties:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
            ln_Temp = CDec(as_Line.Substring(66, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(14) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Other:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
            ln_Temp = CDec(as_Line.Substring(78, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(16) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Fed Tax:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
            ln_Temp = CDec(as_Line.Substring(90, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(12) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Fishing:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
            ln_Temp = CDec(as_Line.Substring(102, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(14) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Medical:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
            ln_Temp = CDec(as_Line.Substring(114, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(16) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Nonemployee:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
            ln_Temp = CDec(as_Line.Substring(126, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(12) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("In Lieu of Div:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
            ln_Temp = CDec(as_Line.Substring(138, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(14) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Crop Ins:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
            ln_Temp = CDec(as_Line.Substring(162, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(16) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            lr_Y = lr_Y + ln_Font
            ' The fourth row has only two amounts, so it uses the first two label/value pairs and
            ' leaves column 15 empty.
            .DrawString("Golden Para:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
            ln_Temp = CDec(as_Line.Substring(174, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(12) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Attorney:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
            ln_Temp = CDec(as_Line.Substring(186, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(14) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            lr_Y = lr_Y + ln_Font

        End With

        ' A trailing blank line follows, not counted in the skip count of 10 for MISC.
        lr_Y = lr_Y + ln_Font

        PrintB_MISC = lr_Y

    End Function

    ''' <summary>
    ''' Draws a B record for the DIV form type. The payee block is identical to MISC, followed by
    ''' five rows of 12-digit cent amounts from indexes 54 to 210, in steps of 12. It returns the Y
    ''' below the block.
    ''' </summary>
    Private Shared Function PrintB_DIV(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, _
                                       ByVal ao_FontB As System.Drawing.Font, ByVal ao_Font As System.Drawing.Font, ByVal ao_Brush As System.Drawing.Brush, _
                                       ByVal as_Line As String, ByVal ar_Col() As Single, ByVal ar_Y As Single) As Single

        Dim lr_Y As Single
        Dim lr_X As Single

        Dim ln_Font As Integer
        Dim ls_Temp As String
        Dim ln_Temp As Decimal
        Dim lo_SizeF As System.Drawing.SizeF


        lr_Y = ar_Y

        ln_Font = ao_Font.GetHeight(PArgs.Graphics)

        With PArgs.Graphics
            '--- Record Header
            .DrawString("Record B", ao_FontB, ao_Brush, ar_Col(0), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payee TIN:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            ls_Temp = as_Line.Substring(11, 9).Trim
            If ls_Temp = "" Then
                ls_Temp = "-Missing-"
            ElseIf as_Line.Substring(10, 1) = "2" Then
                ls_Temp = ls_Temp & " (SSAN)"
            Else
                ls_Temp = ls_Temp & " (FEIN)"
            End If
            .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payee Account:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            .DrawString(as_Line.Substring(20, 20), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payee Name:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            .DrawString(as_Line.Substring(247, 40), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payee Address:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            .DrawString(as_Line.Substring(367, 40), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payee City, State, and Zip:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            ls_Temp = as_Line.Substring(447, 40).Trim
            ls_Temp = ls_Temp & " " & as_Line.Substring(487, 2).Trim
            ls_Temp = ls_Temp & " " & as_Line.Substring(489, 9)
            .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            '--- Payee Amounts
            .DrawString("Ordinary:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
            ' The same cents conversion is used: twelve digits divided by 100, shown with two
            ' decimals and right-aligned at column 12, 14 or 16.
            ln_Temp = CDec(as_Line.Substring(54, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(12) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Qualified:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
            ln_Temp = CDec(as_Line.Substring(66, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(14) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Total Gain:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
            ln_Temp = CDec(as_Line.Substring(78, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(16) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Post May 5:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
            ln_Temp = CDec(as_Line.Substring(90, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(12) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("5-Year Gain:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
            ln_Temp = CDec(as_Line.Substring(102, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(14) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Sec 1250 Gain:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
            ln_Temp = CDec(as_Line.Substring(114, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(16) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Sec 1202 Gain:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
            ln_Temp = CDec(as_Line.Substring(126, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(12) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("28% Gain:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
            ln_Temp = CDec(as_Line.Substring(138, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(14) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Nontaxable:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
            ln_Temp = CDec(as_Line.Substring(150, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(16) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Fed Tax:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
            ln_Temp = CDec(as_Line.Substring(162, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(12) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Inv Expense:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
            ln_Temp = CDec(as_Line.Substring(174, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(14) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Foreign:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
            ln_Temp = CDec(as_Line.Substring(186, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(16) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            lr_Y = lr_Y + ln_Font

            ' The last row holds only two amounts, from indexes 198 and 210.
            .DrawString("Cash Liq:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
            ln_Temp = CDec(as_Line.Substring(198, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(12) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Non-Cash Liq:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
            ln_Temp = CDec(as_Line.Substring(210, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(14) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            lr_Y = lr_Y + ln_Font

        End With

        ' The trailing blank line is outside the skip count of 11 for DIV.
        lr_Y = lr_Y + ln_Font

        PrintB_DIV = lr_Y

    End Function

    ''' <summary>
    ''' Draws a B record for the INT form type: the shared payee block and two rows of amounts from
    ''' indexes 54 to 114. It returns the Y below the block.
    ''' </summary>
    Private Shared Function PrintB_INT(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, _
                                       ByVal ao_FontB As System.Drawing.Font, ByVal ao_Font As System.Drawing.Font, ByVal ao_Brush As System.Drawing.Brush, _
                                       ByVal as_Line As String, ByVal ar_Col() As Single, ByVal ar_Y As Single) As Single

        Dim lr_Y As Single
        Dim lr_X As Single

        Dim ln_Font As Integer
        Dim ls_Temp As String
        Dim ln_Temp As Decimal
        Dim lo_SizeF As System.Drawing.SizeF


        lr_Y = ar_Y

        ln_Font = ao_Font.GetHeight(PArgs.Graphics)

        With PArgs.Graphics
            '--- Record Header
            .DrawString("Record B", ao_FontB, ao_Brush, ar_Col(0), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payee TIN:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            ls_Temp = as_Line.Substring(11, 9).Trim
            If ls_Temp = "" Then
                ls_Temp = "-Missing-"
            ElseIf as_Line.Substring(10, 1) = "2" Then
                ls_Temp = ls_Temp & " (SSAN)"
            Else
                ls_Temp = ls_Temp & " (FEIN)"
            End If
            .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payee Account:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            .DrawString(as_Line.Substring(20, 20), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payee Name:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            .DrawString(as_Line.Substring(247, 40), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payee Address:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            .DrawString(as_Line.Substring(367, 40), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payee City, State, and Zip:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            ls_Temp = as_Line.Substring(447, 40).Trim
            ls_Temp = ls_Temp & " " & as_Line.Substring(487, 2).Trim
            ls_Temp = ls_Temp & " " & as_Line.Substring(489, 9)
            .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            '--- Payee Amounts
            .DrawString("Interest:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
            ' Interest is the first 12-digit cents field at index 54, the same position that holds
            ' the first amount in the other B layouts.
            ln_Temp = CDec(as_Line.Substring(54, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(12) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Early Withdrawal:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
            ln_Temp = CDec(as_Line.Substring(66, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(14) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Savings Bonds:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
            ln_Temp = CDec(as_Line.Substring(78, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(16) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Fed Tax:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
            ln_Temp = CDec(as_Line.Substring(90, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(12) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Inv Expense:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
            ln_Temp = CDec(as_Line.Substring(102, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(14) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Foreign Tax:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
            ln_Temp = CDec(as_Line.Substring(114, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(16) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            lr_Y = lr_Y + ln_Font

        End With

        ' The trailing blank line is outside the skip count of 8 for INT.
        lr_Y = lr_Y + ln_Font

        PrintB_INT = lr_Y

    End Function

    ''' <summary>
    ''' Draws a B record for the R form type: the shared payee block and three rows of amounts. It
    ''' returns the Y below the block.
    ''' </summary>
    Private Shared Function PrintB_R(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, _
                                     ByVal ao_FontB As System.Drawing.Font, ByVal ao_Font As System.Drawing.Font, ByVal ao_Brush As System.Drawing.Brush, _
                                     ByVal as_Line As String, ByVal ar_Col() As Single, ByVal ar_Y As Single) As Single

        Dim lr_Y As Single
        Dim lr_X As Single

        Dim ln_Font As Integer
        Dim ls_Temp As String
        Dim ln_Temp As Decimal
        Dim lo_SizeF As System.Drawing.SizeF


        lr_Y = ar_Y

        ln_Font = ao_Font.GetHeight(PArgs.Graphics)

        With PArgs.Graphics
            '--- Record Header
            .DrawString("Record B", ao_FontB, ao_Brush, ar_Col(0), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payee TIN:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            ls_Temp = as_Line.Substring(11, 9).Trim
            If ls_Temp = "" Then
                ls_Temp = "-Missing-"
            ElseIf as_Line.Substring(10, 1) = "2" Then
                ls_Temp = ls_Temp & " (SSAN)"
            Else
                ls_Temp = ls_Temp & " (FEIN)"
            End If
            .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payee Account:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            .DrawString(as_Line.Substring(20, 20), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payee Name:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            .DrawString(as_Line.Substring(247, 40), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payee Address:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            .DrawString(as_Line.Substring(367, 40), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Payee City, State, and Zip:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            ls_Temp = as_Line.Substring(447, 40).Trim
            ls_Temp = ls_Temp & " " & as_Line.Substring(487, 2).Trim
            ls_Temp = ls_Temp & " " & as_Line.Substring(489, 9)
            .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            '--- Payee Amounts
            .DrawString("Gross:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
            ln_Temp = CDec(as_Line.Substring(54, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(12) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Taxable:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
            ln_Temp = CDec(as_Line.Substring(66, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(14) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Capital Gain:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
            ln_Temp = CDec(as_Line.Substring(78, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(16) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Fed Tax:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
            ln_Temp = CDec(as_Line.Substring(90, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(12) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Ins Contrib:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
            ln_Temp = CDec(as_Line.Substring(102, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(14) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Appreciation:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
            ln_Temp = CDec(as_Line.Substring(114, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(16) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Other:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
            ' The third row begins at index 138, not 126.
            ln_Temp = CDec(as_Line.Substring(138, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(12) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Tot Contrib:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
            ln_Temp = CDec(as_Line.Substring(150, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(14) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("IRA/SEP/SIMPLE:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
            ln_Temp = CDec(as_Line.Substring(162, 12)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(16) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            lr_Y = lr_Y + ln_Font

        End With

        ' The trailing blank line is outside the skip count of 9 for R.
        lr_Y = lr_Y + ln_Font

        PrintB_R = lr_Y

    End Function

    ''' <summary>
    ''' Draws a C record: a payee count and fourteen 18-digit cent totals labelled 1 to 9 and A to
    ''' E, three to a row. It returns the Y below the block.
    ''' </summary>
    Private Shared Function PrintC(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, _
                                   ByVal ao_FontB As System.Drawing.Font, ByVal ao_Font As System.Drawing.Font, ByVal ao_Brush As System.Drawing.Brush, _
                                   ByVal as_Line As String, ByVal ar_Col() As Single, ByVal ar_Y As Single) As Single

        Dim lr_Y As Single
        Dim lr_X As Single

        Dim ln_Font As Integer
        Dim ls_Temp As String
        Dim ln_Temp As Decimal
        Dim lo_SizeF As System.Drawing.SizeF


        lr_Y = ar_Y

        ln_Font = ao_Font.GetHeight(PArgs.Graphics)

        With PArgs.Graphics
            '--- Record Header
            .DrawString("Record C", ao_FontB, ao_Brush, ar_Col(0), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Number of Payees:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            ' The count is 8 characters at index 1. CInt drops leading zeros, so "00000042" prints
            ' as 42. Option Strict Off lets the Integer be passed to DrawString as text.
            .DrawString(CInt(as_Line.Substring(1, 8)), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            '--- Amounts
            .DrawString("Total 1:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
            ' Totals are 18-digit cents fields placed back to back from index 15. The nth total
            ' starts at 15 + 18 × (n − 1), so Total E, the 14th, starts at 15 + 18 × 13 = 249.
            ln_Temp = CDec(as_Line.Substring(15, 18)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(12) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Total 2:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
            ln_Temp = CDec(as_Line.Substring(33, 18)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(14) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Total 3:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
            ln_Temp = CDec(as_Line.Substring(51, 18)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(16) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Total 4:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
            ln_Temp = CDec(as_Line.Substring(69, 18)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(12) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Total 5:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
            ln_Temp = CDec(as_Line.Substring(87, 18)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(14) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Total 6:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
            ln_Temp = CDec(as_Line.Substring(105, 18)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(16) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Total 7:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
            ln_Temp = CDec(as_Line.Substring(123, 18)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(12) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Total 8:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
            ln_Temp = CDec(as_Line.Substring(141, 18)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(14) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Total 9:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
            ln_Temp = CDec(as_Line.Substring(159, 18)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(16) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            lr_Y = lr_Y + ln_Font

            ' Totals 10 onward are labelled with letters A to E, continuing the three-per-row
            ' grid.
            .DrawString("Total A:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
            ln_Temp = CDec(as_Line.Substring(177, 18)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(12) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Total B:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
            ln_Temp = CDec(as_Line.Substring(195, 18)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(14) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Total C:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
            ln_Temp = CDec(as_Line.Substring(213, 18)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(16) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Total D:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
            ln_Temp = CDec(as_Line.Substring(231, 18)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(12) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            .DrawString("Total E:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
            ln_Temp = CDec(as_Line.Substring(249, 18)) / 100
            ls_Temp = Format(ln_Temp, "0.00")
            lo_SizeF = .MeasureString(ls_Temp, ao_Font)
            lr_X = ar_Col(14) - lo_SizeF.Width
            .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
            lr_Y = lr_Y + ln_Font

        End With

        ' The trailing blank line is outside the skip count of 7 for C.
        lr_Y = lr_Y + ln_Font

        PrintC = lr_Y

    End Function

    ''' <summary>
    ''' Draws an F record, which is two counts of records in the file, and returns the Y below it.
    ''' </summary>
    Private Shared Function PrintF(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, _
                                   ByVal ao_FontB As System.Drawing.Font, ByVal ao_Font As System.Drawing.Font, ByVal ao_Brush As System.Drawing.Brush, _
                                   ByVal as_Line As String, ByVal ar_Col() As Single, ByVal ar_Y As Single) As Single

        Dim lr_Y As Single

        Dim ln_Font As Integer

        lr_Y = ar_Y

        ln_Font = ao_Font.GetHeight(PArgs.Graphics)

        With PArgs.Graphics
            '--- Record Header
            .DrawString("Record F", ao_FontB, ao_Brush, ar_Col(0), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Number of A Records:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            ' The A-record count is 8 characters at index 1 and the B-record count is 8 characters
            ' at index 49. Both go through CInt, so leading zeros are dropped.
            .DrawString(CInt(as_Line.Substring(1, 8)), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

            .DrawString("Number of B Records:", ao_Font, ao_Brush, ar_Col(0), lr_Y)
            .DrawString(CInt(as_Line.Substring(49, 8)), ao_Font, ao_Brush, ar_Col(2), lr_Y)
            lr_Y = lr_Y + ln_Font

        End With

        ' The trailing blank line is outside the skip count of 3 for F.
        lr_Y = lr_Y + ln_Font

        PrintF = lr_Y

    End Function


End Class
