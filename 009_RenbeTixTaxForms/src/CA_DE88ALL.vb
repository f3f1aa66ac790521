''' <summary>
''' Draws a state payroll tax deposit form onto a drawing surface supplied by the caller.
''' Description returns the form's identifying fields, and Print reuses its Approval and Revision
''' strings as printed text. Print makes three passes keyed on the control's PrintOption: the form
''' artwork and labels, a prefix line that mixes form and data, then the values read from the XML
''' document. Form items are placed from FormOffset and data items from DataOffset, each on a row
''' grid about 16.67 pixels tall, so shifting one offset moves that whole layer without disturbing
''' the other.
''' </summary>
Public Class CA_DE88ALL
  ''' <summary>
  ''' Each field is assigned on the function's implicit return variable, which is what gets
  ''' returned. Print calls Description again for Approval and Revision, so those strings are
  ''' defined only here.
  ''' </summary>
  Public Shared Function Description() As FormSupport.FormInfoType

    Description.Government = "California"
    Description.Abbreviation = "CA"
    Description.Agency = "EDD"
    Description.Number = "DE 88ALL"
    Description.Title = "Payroll Tax Deposit"
    Description.Revision = "Rev. 14(3-01)"
    ' RevisionAlt is copied from Revision, so the two always match.
    Description.RevisionAlt = Description.Revision
    Description.Approval = "EDD 05069"

  End Function
  Public Shared Sub Print(ByVal ao_Control As FormSupport.FormControlType, _
                          ByVal ao_Data As Xml.XmlDocument)

    Dim lr_XoffSet, lr_YoffSet As Single
    Dim lr_XoffSet0, lr_YoffSet0 As Single
    Dim li_Sub As Integer
    Dim lr_XoffData, lr_YoffData As Single

    Dim lo_Graphic As System.Drawing.Graphics
    Dim lo_Brush As System.Drawing.Brush
    Dim lo_Font As System.Drawing.Font
    Dim lo_Pen As System.Drawing.Pen
    Dim lo_PenD As System.Drawing.Pen

    Dim lr_CharHeight, lr_CharWidth, lr_XIndent As Single
    Dim lr_YIndent As Single

    ' Rows are CharHeight apart, six rows per 100 pixels. An item on row n sits at offset + n *
    ' CharHeight - YIndent; for example, row 5 is 83.33 - 17 = 66.33 pixels below the offset.
    ' XIndent is subtracted from every column in the same way.
    lr_CharHeight = 16.66667!
    lr_CharWidth = 10
    lr_XIndent = 14
    lr_YIndent = 17

    lr_XoffSet0 = 0 + ao_Control.FormOffset.X
    ' Both layers are raised 12 pixels from their offsets, so form and data stay in register when
    ' the two offsets are equal.
    lr_YoffSet0 = 0 + ao_Control.FormOffset.Y - 12

    lr_XoffData = 0 + ao_Control.DataOffset.X
    lr_YoffData = 0 + ao_Control.DataOffset.Y - 12

    lo_Pen = New System.Drawing.Pen(Drawing.Color.Black)
    lo_PenD = New System.Drawing.Pen(Drawing.Color.Black)
    lo_PenD.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
    lo_Brush = New System.Drawing.SolidBrush(Drawing.Color.Black)
    ' The UI account is preferred and WH is used only when UI is blank. Both nodes must exist,
    ' because InnerText is read without a check.
    Dim lc_StateAccountNumberFiled As String = ao_Data.SelectSingleNode("//StateAccountUI").InnerText.Trim
    If lc_StateAccountNumberFiled = "" Then lc_StateAccountNumberFiled = ao_Data.SelectSingleNode("//StateAccountWH").InnerText.Trim
    ' The length is tested before and after removing dashes and spaces, and a failure on either
    ' test gives eight zeros. "123-4567-8" has 10 characters, then becomes "12345678" and is kept;
    ' "1234 567" has 8 characters, then becomes 7 and is zeroed. The all-zero value is later the
    ' signal to print the FEIN instead.
    If lc_StateAccountNumberFiled.Length < 8 Then lc_StateAccountNumberFiled = "00000000"
    lc_StateAccountNumberFiled = lc_StateAccountNumberFiled.Replace("-", "")
    lc_StateAccountNumberFiled = lc_StateAccountNumberFiled.Replace(" ", "")
    If lc_StateAccountNumberFiled.Length <> 8 Then lc_StateAccountNumberFiled = "00000000"

    With ao_Control
      lo_Graphic = .Surface

      Select Case ao_Control.PrintOption

        ' First pass: static artwork and labels, skipped for the data-only options.
        Case FormSupport.PrintOption.FormOnly, _
          FormSupport.PrintOption.FormAndData

          lo_Font = New System.Drawing.Font("Arial", 7, System.Drawing.FontStyle.Regular)
          lr_XoffSet = lr_XoffSet0 + 800
          lr_YoffSet = lr_YoffSet0
          lo_Graphic.DrawLine(lo_PenD, _
                              lr_XoffSet, _
                              lr_YoffSet, _
                              lr_XoffSet, _
                              lr_YoffSet + lr_CharHeight * 22 + 25)


          ' After a -90 degree rotation, a point (x, y) lands on the page at (y, -x). The point
          ' (-Y0 - 215, X0 + 810) therefore prints at (X0 + 810, Y0 + 215), 10 pixels right of the
          ' vertical cut line, with the text reading upward. The +90 rotation afterwards cancels
          ' it, so later drawing is unrotated.
          lo_Graphic.RotateTransform(-90)
          lr_XoffSet = -lr_YoffSet0 - 215
          lr_YoffSet = lr_XoffSet0 + 800 + 10
          lo_Graphic.DrawString("Cut Here", lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)
          lo_Graphic.RotateTransform(90)

          lr_XoffSet = lr_XoffSet0
          ' The horizontal cut line at row 22 (366.67) runs 825 pixels, slightly past the vertical
          ' line at 800.
          lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 22
          lo_Graphic.DrawLine(lo_PenD, _
                              lr_XoffSet, _
                              lr_YoffSet, _
                              lr_XoffSet + 825, _
                              lr_YoffSet)

          lr_XoffSet = lr_XoffSet0 + 400
          lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 22 + 10
          lo_Graphic.DrawString("Cut Here", lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

          lr_XoffSet = lr_XoffSet0 + 25
          lr_YoffSet = lr_YoffSet0 + 25
          ' Solid 25-pixel squares near the top-left corner and, below, 30 pixels inside the cut
          ' corner at (745, 316.67).
          lo_Graphic.FillRectangle(lo_Brush, _
                                    lr_XoffSet, _
                                    lr_YoffSet, _
                                    25, _
                                    25)

          lr_XoffSet = lr_XoffSet0 + 800 - 30 - 25
          lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 22 - 25 - 25
          lo_Graphic.FillRectangle(lo_Brush, _
                                    lr_XoffSet, _
                                    lr_YoffSet, _
                                    25, _
                                    25)

          ' Each font change disposes the previous font first, so only one font is alive at a
          ' time. The last one is released at the end of Print.
          If lo_Font IsNot Nothing Then lo_Font.Dispose()
          lo_Font = New System.Drawing.Font("Courier New", 12, System.Drawing.FontStyle.Regular)
          lr_XoffSet = lr_XoffSet0 + 400 - lr_XIndent
          lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 5 - lr_YIndent
          lo_Graphic.DrawString("NB", lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

          lr_XoffSet = lr_XoffSet0 + 400 - lr_XIndent
          lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 7 - lr_YIndent
          lo_Graphic.DrawString("SW", lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

          lr_XoffSet = lr_XoffSet0 + 400 - lr_XIndent
          lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 9 - lr_YIndent
          lo_Graphic.DrawString("M", lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

          If lo_Font IsNot Nothing Then lo_Font.Dispose()
          lo_Font = New System.Drawing.Font("Courier New", 7, System.Drawing.FontStyle.Regular)
          ' The small suffix is placed 12 right and 6 down of the letter just drawn, reusing that
          ' letter's coordinates, so these lines must stay after it.
          lo_Graphic.DrawString("tly", lo_Font, lo_Brush, lr_XoffSet + 12, lr_YoffSet + 6)

          If lo_Font IsNot Nothing Then lo_Font.Dispose()
          lo_Font = New System.Drawing.Font("Courier New", 12, System.Drawing.FontStyle.Regular)
          lr_XoffSet = lr_XoffSet0 + 400 - lr_XIndent
          lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 11 - lr_YIndent
          lo_Graphic.DrawString("Q", lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

          If lo_Font IsNot Nothing Then lo_Font.Dispose()
          lo_Font = New System.Drawing.Font("Courier New", 7, System.Drawing.FontStyle.Regular)
          lo_Graphic.DrawString("tly", lo_Font, lo_Brush, lr_XoffSet + 12, lr_YoffSet + 6)

          If lo_Font IsNot Nothing Then lo_Font.Dispose()
          lo_Font = New System.Drawing.Font("Courier New", 12, System.Drawing.FontStyle.Regular)
          lr_XoffSet = lr_XoffSet0 + 60 - lr_XIndent
          lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 11 - lr_YIndent
          ' The approval code comes from Description, so changing it there changes the printed
          ' form.
          lo_Graphic.DrawString(Description.Approval, lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

          If lo_Font IsNot Nothing Then lo_Font.Dispose()
          lo_Font = New System.Drawing.Font("Courier New", 12, System.Drawing.FontStyle.Regular)
          lr_XoffSet = lr_XoffSet0 + 170 - lr_XIndent
          lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 15 - lr_YIndent
          lo_Graphic.DrawString("EMPLOYMENT DEVELOPMENT DEPT", lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

          ' The label column at x 510 uses rows 5 to 17 in steps of two. These are the same rows
          ' the data pass uses for the seven amounts.
          lr_XoffSet = lr_XoffSet0 + 510 - lr_XIndent
          lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 5 - lr_YIndent
          lo_Graphic.DrawString("UI", lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

          lr_XoffSet = lr_XoffSet0 + 510 - lr_XIndent
          lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 7 - lr_YIndent
          lo_Graphic.DrawString("ETT", lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

          lr_XoffSet = lr_XoffSet0 + 510 - lr_XIndent
          lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 9 - lr_YIndent
          lo_Graphic.DrawString("DI", lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

          lr_XoffSet = lr_XoffSet0 + 510 - lr_XIndent
          lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 11 - lr_YIndent
          lo_Graphic.DrawString("PIT", lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

          lr_XoffSet = lr_XoffSet0 + 510 - lr_XIndent
          lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 13 - lr_YIndent
          lo_Graphic.DrawString("PEN", lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

          lr_XoffSet = lr_XoffSet0 + 510 - lr_XIndent
          lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 15 - lr_YIndent
          lo_Graphic.DrawString("INT", lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

          lr_XoffSet = lr_XoffSet0 + 510 - lr_XIndent
          lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 17 - lr_YIndent
          lo_Graphic.DrawString("TOT", lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

          If lo_Font IsNot Nothing Then lo_Font.Dispose()
          lo_Font = New System.Drawing.Font("Arial", 16, System.Drawing.FontStyle.Regular)
          lr_XoffSet = lr_XoffSet0 + 570 - lr_XIndent
          ' The 16-point dollar sign is lifted 4 pixels so it lines up with the 12-point text on
          ' the total row.
          lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 17 - lr_YIndent - 4
          lo_Graphic.DrawString("$", lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

          If lo_Font IsNot Nothing Then lo_Font.Dispose()
          lo_Font = New System.Drawing.Font("Courier New", 8, System.Drawing.FontStyle.Regular)
          lr_XoffSet = lr_XoffSet0 + 50 - lr_XIndent
          lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 20 - lr_YIndent
          lo_Graphic.DrawString("PREPARER", lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

          lr_XoffSet = lr_XoffSet0 + 280 - lr_XIndent
          lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 20 - lr_YIndent
          lo_Graphic.DrawString("PHONE NUMBER", lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

          lr_XoffSet = lr_XoffSet0 + 30
          lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 22
          ' Solid line from x 30 to 350, 5 pixels above row 22. The data pass right-aligns the
          ' phone number at x 355, just past its end.
          lo_Graphic.DrawLine(lo_Pen, _
                              lr_XoffSet, _
                              lr_YoffSet - 5, _
                              lr_XoffSet + 320, _
                              lr_YoffSet - 5)

          If lo_Font IsNot Nothing Then lo_Font.Dispose()
          lo_Font = New System.Drawing.Font("Arial", 7, System.Drawing.FontStyle.Regular)
          lr_XoffSet = lr_XoffSet0 + 600 - lr_XIndent + 2
          lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 21 - lr_YIndent + 2
          lo_Graphic.DrawString("DE 88 " & Description.Revision, lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

      End Select

      ' The IsNot Nothing guard is needed because the data-only options skip the first pass and
      ' never create a font.
      If lo_Font IsNot Nothing Then lo_Font.Dispose()
      lo_Font = New System.Drawing.Font("Courier New", 12, System.Drawing.FontStyle.Regular)
      lr_XoffSet = lr_XoffSet0 + 210 - lr_XIndent
      lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 18 - lr_YIndent
      ' FormAndData prints the prefix followed by the eight-digit account, FormOnly prints the
      ' prefix alone, and the data-only options print nothing here.
      Select Case ao_Control.PrintOption
        Case FormSupport.PrintOption.FormAndData
          lo_Graphic.DrawString("00880198" & lc_StateAccountNumberFiled, lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)
        Case FormSupport.PrintOption.FormOnly
          lo_Graphic.DrawString("00880198", lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)
      End Select

      Select Case ao_Control.PrintOption

        Case FormSupport.PrintOption.FormAndData

          If lo_Font IsNot Nothing Then lo_Font.Dispose()
          lo_Font = New System.Drawing.Font("Courier New", 12, System.Drawing.FontStyle.Bold)
          lr_XoffSet = lr_XoffSet0 + 740 - lr_XIndent
          lr_YoffSet = lr_YoffSet0 + lr_CharHeight * 17 - lr_YIndent
          ' The bold point lands at x 726, between the amount boxes at 716 and 736. This leaves
          ' the last two digits of the total to its right.
          lo_Graphic.DrawString(".", lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

      End Select

      Select Case ao_Control.PrintOption

        ' Last pass: the filed values. Every node read below must exist in the XML document.
        Case FormSupport.PrintOption.DataOnly, _
           FormSupport.PrintOption.DataWithLabel, _
           FormSupport.PrintOption.FormAndData

          If lo_Font IsNot Nothing Then lo_Font.Dispose()
          lo_Font = New System.Drawing.Font("Courier New", 12, System.Drawing.FontStyle.Regular)

          Dim lc_Work As String

          lc_Work = ao_Data.SelectSingleNode("//Company").InnerText.ToUpper
          lr_XoffSet = lr_XoffData + 60 - lr_XIndent
          lr_YoffSet = lr_YoffData + lr_CharHeight * 8 - lr_YIndent
          lo_Graphic.DrawString(lc_Work, lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

          lc_Work = ao_Data.SelectSingleNode("//DoingBusinessAs").InnerText.ToUpper
          lr_XoffSet = lr_XoffData + 60 - lr_XIndent
          lr_YoffSet = lr_YoffData + lr_CharHeight * 9 - lr_YIndent
          lo_Graphic.DrawString(lc_Work, lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

          ' The FEIN is printed, with dashes removed, only when no usable eight-digit account was
          ' found above.
          If lc_StateAccountNumberFiled = "00000000" Then
            lc_Work = ao_Data.SelectSingleNode("//FEIN").InnerText.ToUpper
            lc_Work = lc_Work.Replace("-", "")
            lr_XoffSet = lr_XoffData + 60 - lr_XIndent
            lr_YoffSet = lr_YoffData + lr_CharHeight * 10 - lr_YIndent
            lo_Graphic.DrawString(lc_Work, lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

          End If

          ' PayDate must parse with CDate. Its six MMddyy characters each go into their own box,
          ' 20 pixels apart from x 210.
          Dim ldt_PayDate As Date = CDate(ao_Data.SelectSingleNode("//PayDate").InnerText)
          lc_Work = Format(ldt_PayDate, "MMddyy")
          For li_Sub = 0 To 5
            lr_XoffSet = lr_XoffData + (210 - lr_XIndent) + li_Sub * 20
            lr_YoffSet = lr_YoffData + lr_CharHeight * 5 - lr_YIndent
            lo_Graphic.DrawString(lc_Work.Substring(li_Sub, 1), lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)
          Next li_Sub

          ' The account splits into boxes 3 + 4 + 1 on row 13, so "12345678" prints as 123, 4567
          ' and 8 at x 130, 210 and 310. The eight-character check above guarantees these
          ' substrings exist.
          lc_Work = lc_StateAccountNumberFiled.Substring(0, 3)
          For li_Sub = 0 To 2
            lr_XoffSet = lr_XoffData + (130 - lr_XIndent) + li_Sub * 20
            lr_YoffSet = lr_YoffData + lr_CharHeight * 13 - lr_YIndent
            lo_Graphic.DrawString(lc_Work.Substring(li_Sub, 1), lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)
          Next li_Sub

          lc_Work = lc_StateAccountNumberFiled.Substring(3, 4)
          For li_Sub = 0 To 3
            lr_XoffSet = lr_XoffData + (210 - lr_XIndent) + li_Sub * 20
            lr_YoffSet = lr_YoffData + lr_CharHeight * 13 - lr_YIndent
            lo_Graphic.DrawString(lc_Work.Substring(li_Sub, 1), lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)
          Next li_Sub

          lr_XoffSet = lr_XoffData + 310 - lr_XIndent
          lr_YoffSet = lr_YoffData + lr_CharHeight * 13 - lr_YIndent
          lo_Graphic.DrawString(lc_StateAccountNumberFiled.Substring(7, 1), lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

          ' Year must have at least four characters; its last two are joined with Quarter. Only
          ' three boxes are drawn, so a four-digit year and Quarter "3" print the year's last two
          ' digits and then 3.
          lc_Work = ao_Data.SelectSingleNode("//Year").InnerText.Substring(2, 2)
          lc_Work = lc_Work & ao_Data.SelectSingleNode("//Quarter").InnerText
          For li_Sub = 0 To 2
            lr_XoffSet = lr_XoffData + (420 - lr_XIndent) + li_Sub * 20
            lr_YoffSet = lr_YoffData + lr_CharHeight * 13 - lr_YIndent
            lo_Graphic.DrawString(lc_Work.Substring(li_Sub, 1), lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)
          Next li_Sub

          Dim lc_DepositSchedule As String
          lc_DepositSchedule = ao_Data.SelectSingleNode("//DepositSchedule").InnerText
          ' The schedule picks the row of the X mark: rows 5, 7, 9 and 11. Any unmatched text
          ' falls back to row 9, the same row as Monthly.
          If lc_DepositSchedule = "Next Banking Day" Then
            li_Sub = 5
          ElseIf lc_DepositSchedule = "Semiweekly" Then
            li_Sub = 7
          ElseIf lc_DepositSchedule = "Monthly" Then
            li_Sub = 9
          ElseIf lc_DepositSchedule = "Quarterly" Then
            li_Sub = 11
          Else
            li_Sub = 9
          End If
          lr_XoffSet = lr_XoffData + 460 - lr_XIndent
          lr_YoffSet = lr_YoffData + lr_CharHeight * li_Sub - lr_YIndent
          lo_Graphic.DrawString("X", lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)

          ' Each amount uses the same steps. It is skipped unless CDec gives a value above zero,
          ' so zero or negative amounts leave the boxes blank. The point is removed and the text
          ' is padded on the left to nine characters: "1234.56" becomes "   123456", filling the
          ' last six boxes. The alignment assumes exactly two decimals, and text longer than nine
          ' characters shows only its first nine.
          Dim lc_UI As String = ao_Data.SelectSingleNode("//UI").InnerText
          If CDec(lc_UI) > 0 Then
            lc_UI = lc_UI.Replace(".", "")
            lc_UI = lc_UI.PadLeft(9, " "c)
            For li_Sub = 0 To 8
              lr_XoffSet = lr_XoffData + (610 - lr_XIndent) + li_Sub * 20
              lr_YoffSet = lr_YoffData + lr_CharHeight * 5 - lr_YIndent
              lo_Graphic.DrawString(lc_UI.Substring(li_Sub, 1), lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)
            Next li_Sub
          End If

          Dim lc_ETT As String = ao_Data.SelectSingleNode("//ETT").InnerText
          If CDec(lc_ETT) > 0 Then
            lc_ETT = lc_ETT.Replace(".", "")
            lc_ETT = lc_ETT.PadLeft(9, " "c)
            For li_Sub = 0 To 8
              lr_XoffSet = lr_XoffData + (610 - lr_XIndent) + li_Sub * 20
              lr_YoffSet = lr_YoffData + lr_CharHeight * 7 - lr_YIndent
              lo_Graphic.DrawString(lc_ETT.Substring(li_Sub, 1), lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)
            Next li_Sub
          End If

          Dim lc_DI As String = ao_Data.SelectSingleNode("//DI").InnerText
          If CDec(lc_DI) > 0 Then
            lc_DI = lc_DI.Replace(".", "")
            lc_DI = lc_DI.PadLeft(9, " "c)
            For li_Sub = 0 To 8
              lr_XoffSet = lr_XoffData + (610 - lr_XIndent) + li_Sub * 20
              lr_YoffSet = lr_YoffData + lr_CharHeight * 9 - lr_YIndent
              lo_Graphic.DrawString(lc_DI.Substring(li_Sub, 1), lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)
            Next li_Sub
          End If

          Dim lc_PIT As String = ao_Data.SelectSingleNode("//PIT").InnerText
          If CDec(lc_PIT) > 0 Then
            lc_PIT = lc_PIT.Replace(".", "")
            lc_PIT = lc_PIT.PadLeft(9, " "c)
            For li_Sub = 0 To 8
              lr_XoffSet = lr_XoffData + (610 - lr_XIndent) + li_Sub * 20
              lr_YoffSet = lr_YoffData + lr_CharHeight * 11 - lr_YIndent
              lo_Graphic.DrawString(lc_PIT.Substring(li_Sub, 1), lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)
            Next li_Sub
          End If

          Dim lc_Penalty As String = ao_Data.SelectSingleNode("//Penalty").InnerText
          If CDec(lc_Penalty) > 0 Then
            lc_Penalty = lc_Penalty.Replace(".", "")
            lc_Penalty = lc_Penalty.PadLeft(9, " "c)
            For li_Sub = 0 To 8
              lr_XoffSet = lr_XoffData + (610 - lr_XIndent) + li_Sub * 20
              lr_YoffSet = lr_YoffData + lr_CharHeight * 13 - lr_YIndent
              lo_Graphic.DrawString(lc_Penalty.Substring(li_Sub, 1), lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)
            Next li_Sub
          End If

          Dim lc_Interest As String = ao_Data.SelectSingleNode("//Interest").InnerText
          If CDec(lc_Interest) > 0 Then
            lc_Interest = lc_Interest.Replace(".", "")
            lc_Interest = lc_Interest.PadLeft(9, " "c)
            For li_Sub = 0 To 8
              lr_XoffSet = lr_XoffData + (610 - lr_XIndent) + li_Sub * 20
              lr_YoffSet = lr_YoffData + lr_CharHeight * 15 - lr_YIndent
              lo_Graphic.DrawString(lc_Interest.Substring(li_Sub, 1), lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)
            Next li_Sub
          End If


          ' The total sits on row 17, the row of the printed dollar sign and bold point.
          Dim lc_Total As String = ao_Data.SelectSingleNode("//Total").InnerText
          If CDec(lc_Total) > 0 Then
            lc_Total = lc_Total.Replace(".", "")
            lc_Total = lc_Total.PadLeft(9, " "c)
            For li_Sub = 0 To 8

              lr_XoffSet = lr_XoffData + (610 - lr_XIndent) + li_Sub * 20
              lr_YoffSet = lr_YoffData + lr_CharHeight * 17 - lr_YIndent
              lo_Graphic.DrawString(lc_Total.Substring(li_Sub, 1), lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)
            Next li_Sub

          End If

          ' MeasureString gives the rendered width, so the number ends at DataOffset.X + 355
          ' whatever its length.
          lc_Work = ao_Data.SelectSingleNode("//PreparerTelephone").InnerText
          Dim lr_XoffBack As Single = lr_XoffData + 355
          Dim lo_Size As System.Drawing.SizeF
          lo_Size = lo_Graphic.MeasureString(lc_Work, lo_Font)
          lr_XoffSet = lr_XoffBack - lo_Size.Width
          lr_YoffSet = lr_YoffData + lr_CharHeight * 22 - lr_YIndent - 5
          lo_Graphic.DrawString(lc_Work, lo_Font, lo_Brush, lr_XoffSet, lr_YoffSet)


      End Select

      ' Fonts, pens and the brush are created here and disposed here. The surface belongs to the
      ' control, so it is only released, not disposed.
      If lo_Font IsNot Nothing Then lo_Font.Dispose()
      lo_Pen.Dispose()
      lo_PenD.Dispose()
      lo_Brush.Dispose()
      lo_Graphic = Nothing

    End With

  End Sub
End Class
