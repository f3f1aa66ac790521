' Prints the California DE 7 annual reconciliation by drawing text, lines and a barcode onto the
' surface held by the control object, reading every value from an XML document by XPath.
' Description supplies the form's identifying metadata, and Print calls it again to draw the form
' number and approval code. Print works in three bands: the preprinted artwork only for
' FormAndData; header dates, company identification, wage bases and rates for FormAndData or
' DataWithLabel; and checkbox marks, amounts and preparer details in every mode. Artwork is placed
' from the FormOffset origin and data from the DataOffset origin, so each can be nudged on its
' own. Fonts, pens and the brush are created at the start and disposed at the end, and the label
' font is swapped several times along the way.
Imports Neodynamic.WinControls.BarcodeProfessional
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Math
Imports System.Drawing
Imports System.Xml

'Rev. 2 (1-01) ca de7

Public Class CA_DE7

#Region " Description "

  ''' <summary>
  ''' Builds a new FormInfoType on each call and fills it with fixed values. RevisionAlt simply
  ''' copies Revision. Print calls this twice, so each call constructs a separate object.
  ''' </summary>
  Shared Function Description() As FormSupport.FormInfoType
    Description = New FormSupport.FormInfoType
    Description.Government = "California"
    Description.Abbreviation = "CA"
    Description.Agency = "EDD"
    Description.Number = "DE 7"
    Description.Title = "Annual Reconciliation Statement"
    Description.Revision = "Rev. 2 (1-01)"
    Description.RevisionAlt = Description.Revision
    Description.Approval = "EDD 05105"
  End Function

#End Region

  ''' <summary>
  ''' Every XPath read below calls InnerText on the result of SelectSingleNode, which returns
  ''' Nothing for an absent node. Any missing element therefore raises a NullReferenceException
  ''' partway through drawing. The date nodes must also parse with CDate under the current culture.
  ''' </summary>
  Shared Sub Print(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As XmlDocument)

#Region " Variables "

    Dim lsText As String
    Dim lsAdect As String
    Dim loBrush As Brush
    ' Vertical positions are row numbers times this pitch, minus lnLineBase. For example, row 9
    ' gives 9 × 16.6666667 − 17 ≈ 133 below the origin. Most x positions also subtract
    ' lnColumnRight (14).
    Dim lnCaseWidth As Single = 16.6666667
    Dim lnLineBase As Single = 17.0
    Dim lnColumnRight As Single = 14.0
    Dim lnFormLeft As Single
    Dim lnFormTop As Single
    Dim lnDataLeft As Single
    Dim lnDataTop As Single
    Dim loPenThin As Pen
    Dim loPenDash As Pen
    Dim loLineFont As Font
    Dim loLabelFont As Font
    Dim lnLineTotal As Integer

#End Region

#Region " Setup "

    ' With zero offsets, the form origin is (10, −8) and the data origin is (18, −12), so data
    ' sits 8 units right of and 4 units above the artwork.
    lnFormLeft = 0 + ao_Control.FormOffset.X + 10
    lnFormTop = 0 + ao_Control.FormOffset.Y - 8
    lnDataLeft = 0 + ao_Control.DataOffset.X + 18
    lnDataTop = 0 + ao_Control.DataOffset.Y - 12

    loLineFont = New Font("Courier New", 10, FontStyle.Regular)
    loPenThin = New Pen(Color.Black)
    loPenDash = New Pen(Color.Black)
    loPenDash.DashStyle = Drawing2D.DashStyle.Dot
    loBrush = New SolidBrush(Color.Black)

#End Region

    With ao_Control.Surface

#Region " FormAndData "

      ' Everything inside this block is drawn only when the full form is printed. In DataWithLabel
      ' mode no artwork, no barcode and no label font is produced.
      If ao_Control.PrintOption = FormSupport.PrintOption.FormAndData Then

#Region " Registration Marks "

        ' Both dots are 12.5 units across and are placed from the form origin, so they move with
        ' FormOffset and not with DataOffset.
        .FillEllipse(loBrush, _
              lnFormLeft + 757.0F, _
              lnFormTop + 67.75F, _
              12.5F, _
              12.5F)

        .FillEllipse(loBrush, _
              lnFormLeft + 94.25F, _
              lnFormTop + 1037.5F, _
              12.5F, _
              12.5F)

#End Region

#Region " Barcode symbol "

        Dim barCode128 As New Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional
        Dim btext As String = "00070101"
        With barCode128
            .Text = ""
            .Code = btext
            .Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.Code39
            .DisplayCode = False
            .Size = New Drawing.Size(192, 36)
            .BarHeight = 23
            .AddChecksum = False
            .AutoSize = True
            .DrawOnCanvas(ao_Control.Surface, New PointF(lnFormLeft + 499.0, lnFormTop + 35.0), 1.5)
        End With
        ' The label font is first created here. Every later size change disposes the previous
        ' instance before replacing it, so only one label font is ever alive.
        loLabelFont = New Font("Courier New", 12, FontStyle.Regular)
        ' The text lands at x = 589 − 14 = 575 and y = 37.5 + 37.5 + 12.5 − 2 = 85.5 below the
        ' form top, just under the barcode.
        .DrawString(btext, loLabelFont, loBrush, lnFormLeft + 589.0 - lnColumnRight, lnFormTop + 37.5 + 37.5 + 12.5 - 2)

#End Region

#Region " Preprinted Form Information "

        ' Row 4 gives y ≈ 66.67 − 17 = 49.67 below the form top. The approval code on the same row
        ' starts 200 units further right.
        .DrawString( _
                Description.Number, _
                loLineFont, _
                loBrush, lnFormLeft + 60 - lnColumnRight, _
                lnFormTop + (lnCaseWidth * 4) - lnLineBase)

        .DrawString( _
                Description.Approval, _
                loLineFont, _
                loBrush, lnFormLeft + 260 - lnColumnRight, _
                lnFormTop + (lnCaseWidth * 4) - lnLineBase)

        .DrawString( _
                "YEAR", _
                loLineFont, _
                loBrush, _
                lnFormLeft + 60 - lnColumnRight, _
                lnFormTop + (lnCaseWidth * 8) - lnLineBase + 5)

        .DrawString( _
                "ENDED", _
                loLineFont, _
                loBrush, _
                lnFormLeft + 60 - lnColumnRight, _
                lnFormTop + (lnCaseWidth * 9) - lnLineBase + 5)

        ' Each 130-unit rule sits exactly on row 9. The dates drawn in the data band use the same
        ' row minus lnLineBase, so their text rests just above these lines.
        .DrawLine(loPenThin, lnFormLeft + 120 - lnColumnRight, lnFormTop + (lnCaseWidth * 9), lnFormLeft + 120 - lnColumnRight + 130, lnFormTop + (lnCaseWidth * 9))

        .DrawString( _
                "DUE", _
                loLineFont, _
                loBrush, _
                lnFormLeft + 280 - lnColumnRight, _
                lnFormTop + (lnCaseWidth * 9) - lnLineBase + 5)

        .DrawLine(loPenThin, lnFormLeft + 315 - lnColumnRight, lnFormTop + (lnCaseWidth * 9), lnFormLeft + 315 - lnColumnRight + 130, lnFormTop + (lnCaseWidth * 9))

        .DrawString( _
                "DELINQUENT", _
                loLineFont, _
                loBrush, _
                lnFormLeft + 465 - lnColumnRight, _
                lnFormTop + (lnCaseWidth * 9) - lnLineBase + 5)

        .DrawLine(loPenThin, lnFormLeft + 565 - lnColumnRight, lnFormTop + (lnCaseWidth * 9), lnFormLeft + 565 - lnColumnRight + 130, lnFormTop + (lnCaseWidth * 9))

        If ao_Data.SelectSingleNode("//Options/NoPayroll").InnerText = "1" Then
          .DrawString( _
                  "A. NO WAGES", _
                  loLineFont, _
                  loBrush, _
                  lnFormLeft + 580 - lnColumnRight, _
                  lnFormTop + (lnCaseWidth * 24) - lnLineBase)
        End If

        If ao_Data.SelectSingleNode("//Options/Final").InnerText = "1" Then
          .DrawString( _
                  "B. FINAL", _
                  loLineFont, _
                  loBrush, _
                  lnFormLeft + 580 - lnColumnRight, _
                  lnFormTop + (lnCaseWidth * 26) - lnLineBase)
        End If
        .DrawString( _
                "C. TOTAL WAGES PAID THIS YEAR", _
                loLineFont, _
                loBrush, _
                lnFormLeft + 60 - lnColumnRight, _
                lnFormTop + (lnCaseWidth * 29) - lnLineBase)

        .DrawString( _
                "D. UNEMPLOYMENT INSURANCE", _
                loLineFont, _
                loBrush, _
                lnFormLeft + 60 - lnColumnRight, _
                lnFormTop + (lnCaseWidth * 31) - lnLineBase)

        ' The caption drops to 8 pt so that the wage base drawn later in the same 8 pt font fits
        ' beside it on row 31.
        loLabelFont.Dispose()
        loLabelFont = New Font("Courier New", 8, FontStyle.Regular)
        .DrawString( _
                "WAGES UP TO $", _
                loLabelFont, _
                loBrush, _
                lnFormLeft + 330 - lnColumnRight, _
                lnFormTop + (lnCaseWidth * 31) - lnLineBase + 3)
        .DrawString( _
                "E. EMPLOYMENT TRAINING TAX", _
                loLineFont, _
                loBrush, _
                lnFormLeft + 60 - lnColumnRight, _
                lnFormTop + (lnCaseWidth * 35) - lnLineBase)

        .DrawString( _
                "F. DISABILITY INSURANCE", _
                loLineFont, _
                loBrush, _
                lnFormLeft + 60 - lnColumnRight, _
                lnFormTop + (lnCaseWidth * 39) - lnLineBase)

        loLabelFont.Dispose()
        loLabelFont = New Font("Courier New", 8, FontStyle.Regular)
        .DrawString( _
                "WAGES UP TO $", _
                loLabelFont, _
                loBrush, _
                lnFormLeft + 330 - lnColumnRight, _
                lnFormTop + (lnCaseWidth * 39) - lnLineBase + 3)

        .DrawString( _
                "G. CALIFORNIA PIT WITHHELD", _
                loLineFont, _
                loBrush, _
                lnFormLeft + 60 - lnColumnRight, _
                lnFormTop + (lnCaseWidth * 50) - lnLineBase)

        .DrawString( _
                "H. SUBTOTAL", _
                loLineFont, _
                loBrush, _
                lnFormLeft + 60 - lnColumnRight, _
                lnFormTop + (lnCaseWidth * 53) - lnLineBase)

        .DrawString( _
                "I. LESS: PREVIOUS PAYMENTS", _
                loLineFont, _
                loBrush, _
                lnFormLeft + 60 - lnColumnRight, _
                lnFormTop + (lnCaseWidth * 55) - lnLineBase)

        .DrawString( _
                "J. TOTAL TAXES DUE OR OVERPAID", _
                loLineFont, _
                loBrush, _
                lnFormLeft + 60 - lnColumnRight, _
                lnFormTop + (lnCaseWidth * 57) - lnLineBase)

#End Region

#Region " Certificaiton "

        ' Certification text and rules are positioned without subtracting lnColumnRight, unlike
        ' the labels above.
        loLabelFont.Dispose()
        loLabelFont = New Font("Arial", 7, FontStyle.Italic)
        .DrawString( _
                "I declare the information herein is correct to the best of my knowledge and belief.", _
                loLabelFont, _
                loBrush, _
                lnFormLeft + 60, _
                lnFormTop + (lnCaseWidth * 60) - lnLineBase)

        loLabelFont.Dispose()
        loLabelFont = New Font("Arial", 7, FontStyle.Regular)
        .DrawString( _
                "Preparer's", _
                loLabelFont, _
                loBrush, _
                lnFormLeft + 160, _
                lnFormTop + (lnCaseWidth * 62) - 18)

        .DrawString( _
                "Signature", _
                loLabelFont, _
                loBrush, _
                lnFormLeft + 160, _
                lnFormTop + (lnCaseWidth * 62) - 10)

        ' All four rules sit on row 62, about 1033 units below the form top. The captions are
        ' drawn 10 units above each rule; "Preparer's" sits 18 above and "Signature" 10 above.
        .DrawLine(loPenThin, lnFormLeft + 210, lnFormTop + (lnCaseWidth * 62), lnFormLeft + 210 + 145, lnFormTop + (lnCaseWidth * 62))

        .DrawString( _
                "Title", _
                loLabelFont, _
                loBrush, _
                lnFormLeft + 355, _
                lnFormTop + (lnCaseWidth * 62) - 10)

        .DrawLine(loPenThin, lnFormLeft + 385, lnFormTop + (lnCaseWidth * 62), lnFormLeft + 385 + 135, lnFormTop + (lnCaseWidth * 62))

        .DrawString( _
                "Phone", _
                loLabelFont, _
                loBrush, _
                lnFormLeft + 525, _
                lnFormTop + (lnCaseWidth * 62) - 10)

        .DrawLine(loPenThin, lnFormLeft + 565, lnFormTop + (lnCaseWidth * 62), lnFormLeft + 565 + 135, lnFormTop + (lnCaseWidth * 62))

        .DrawString( _
                "Date", _
                loLabelFont, _
                loBrush, _
                lnFormLeft + 705, _
                lnFormTop + (lnCaseWidth * 62) - 10)

        .DrawLine(loPenThin, lnFormLeft + 730, lnFormTop + (lnCaseWidth * 62), lnFormLeft + 730 + 75, lnFormTop + (lnCaseWidth * 62))

#End Region

      End If

#End Region

#Region " FormAndData, Data "

      ' Here the print options are combined with a non-short-circuit Or. Any other print option
      ' skips header dates and company identification but still reaches the Data band below.
      If ao_Control.PrintOption = FormSupport.PrintOption.FormAndData _
             Or ao_Control.PrintOption = FormSupport.PrintOption.DataWithLabel Then

#Region "Quarter Ending Date"
        ' Format with "MM dd yy" turns a date such as 12/31 of a year ending in 24 into "12 31
        ' 24", with digit pairs separated by spaces. The due and delinquent dates below use the
        ' same pattern on row 9.
        .DrawString( _
                Format(CDate(ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText), "MM dd yy"), _
                loLineFont, _
                loBrush, _
                lnDataLeft + 160 - lnColumnRight, _
                lnDataTop + (lnCaseWidth * 9) - lnLineBase)

#End Region

#Region "Due Date"

        .DrawString( _
                Format(CDate(ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText), "MM dd yy"), _
                loLineFont, _
                loBrush, _
                lnDataLeft + 330 - lnColumnRight, _
                lnDataTop + (lnCaseWidth * 9) - lnLineBase)

#End Region

#Region "Delinquent Date"

        .DrawString( _
                Format(CDate(ao_Data.SelectSingleNode("//ReportPeriod/DelinquentDate").InnerText), "MM dd yy"), _
                loLineFont, _
                loBrush, _
                lnDataLeft + 580 - lnColumnRight, _
                lnDataTop + (lnCaseWidth * 9) - lnLineBase)

#End Region

        ' The year is printed as stored, with no parsing, at x 740 on the same row as the dates.
        .DrawString( _
                ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText, _
                loLineFont, _
                loBrush, _
                lnDataLeft + 740 - lnColumnRight, _
                lnDataTop + (lnCaseWidth * 9) - lnLineBase)

#Region " Company Identification "

        'State Account ID
        lsText = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
        ' Replacing hyphens with spaces keeps the string length unchanged. In the monospaced
        ' Courier font every digit therefore stays in the same horizontal position.
        lsText = lsText.Replace("-", " ")
        .DrawString( _
                lsText, _
                loLineFont, _
                loBrush, _
                lnDataLeft + 620 - lnColumnRight, _
                lnDataTop + (lnCaseWidth * 12) - lnLineBase)

        ' lnLineTotal is a running row counter that starts at the name row, 16. Each non-blank
        ' address line advances it by one, so a blank Street1 or Street2 leaves no gap. For
        ' example, with Street2 empty the city line lands on row 18 instead of 19.
        lnLineTotal = 16
        'Emplyer name
        .DrawString( _
                ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper, _
                loLineFont, _
                loBrush, _
                lnDataLeft + 100 - lnColumnRight, _
                lnDataTop + (lnCaseWidth * lnLineTotal) - lnLineBase)

        'Emplyer addressStreet
        lsAdect = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper

        If lsAdect.Trim.Length > 0 Then
          lnLineTotal = lnLineTotal + 1
          .DrawString( _
                  lsAdect, _
                  loLineFont, _
                  loBrush, _
                  lnDataLeft + 100 - lnColumnRight, _
                  lnDataTop + (lnCaseWidth * lnLineTotal) - lnLineBase)
        End If

        lsAdect = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
        If lsAdect.Trim.Length > 0 Then
          lnLineTotal = lnLineTotal + 1
          .DrawString( _
                  lsAdect, _
                  loLineFont, _
                  loBrush, _
                  lnDataLeft + 100 - lnColumnRight, _
                  lnDataTop + (lnCaseWidth * lnLineTotal) - lnLineBase)
        End If

        'Emplyer CityStatePostal
        lsAdect = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper

        ' Two separator spaces are always added, so the Trim test below fails only when City,
        ' State and PostalCode are all blank. An empty City leaves the line starting with a space.
        lsAdect = lsAdect + " " & ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
        lsAdect = lsAdect + " " & ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper

        If lsAdect.Trim.Length > 0 Then
          lnLineTotal = lnLineTotal + 1
          .DrawString( _
                  lsAdect, _
                  loLineFont, _
                  loBrush, _
                  lnDataLeft + 100 - lnColumnRight, _
                  lnDataTop + (lnCaseWidth * lnLineTotal) - lnLineBase)
        End If

        'FEIN
        lsText = ao_Data.SelectSingleNode("//CompanyIdentification/FEIN").InnerText
        ' The FEIN gets the same hyphen-to-space substitution as the state account ID and is drawn
        ' on fixed row 24, regardless of how many address lines were printed.
        lsText = lsText.Replace("-", " ")
        .DrawString( _
                lsText, _
                loLineFont, _
                loBrush, _
                lnDataLeft + 150 - lnColumnRight, _
                lnDataTop + (lnCaseWidth * 24) - lnLineBase)

#End Region

      End If

#End Region

#Region " Data "

      ' From here the Data band runs without any check on PrintOption. The X marks are drawn 3
      ' units lower than the row baseline, at x 777.
      If ao_Data.SelectSingleNode("//Options/NoPayroll").InnerText = "1" Then
        .DrawString( _
                "X", _
                loLineFont, _
                loBrush, _
                lnDataLeft + 777 - lnColumnRight, _
                lnDataTop + (lnCaseWidth * 24) - lnLineBase + 3)
      End If

      If ao_Data.SelectSingleNode("//Options/Final").InnerText = "1" Then
        .DrawString( _
                "X", _
                loLineFont, _
                loBrush, _
                lnDataLeft + 777 - lnColumnRight, _
                lnDataTop + (lnCaseWidth * 26) - lnLineBase + 3)

        ' The final date is drawn only in DataWithLabel mode, 5 units above row 26 at x 680. In
        ' FormAndData mode it is not printed.
        If ao_Control.PrintOption = FormSupport.PrintOption.DataWithLabel Then
          .DrawString( _
                    Format(CDate(ao_Data.SelectSingleNode("//Options/FinalDate").InnerText), "MM dd yy"), _
                    loLineFont, _
                    loBrush, _
                    lnDataLeft + 680 - lnColumnRight, _
                    lnDataTop + (lnCaseWidth * 26) - lnLineBase - 5)
        End If
      End If

      ' Commas and periods become spaces, which keeps the character count unchanged. For example,
      ' "12,345.67" becomes "12 345 67", so the digits keep their positions in Courier. Every
      ' amount field below is treated the same way and is otherwise printed as stored.
      lsText = ao_Data.SelectSingleNode("//Data/UISubjectWages").InnerText
      lsText = lsText.Replace(",", " ")
      lsText = lsText.Replace(".", " ")
      .DrawString( _
              lsText, _
              loLineFont, _
              loBrush, _
              lnDataLeft + 600 - lnColumnRight, _
              lnDataTop + (lnCaseWidth * 29) - lnLineBase)

      If ao_Control.PrintOption = FormSupport.PrintOption.FormAndData _
        Or ao_Control.PrintOption = FormSupport.PrintOption.DataWithLabel Then

#Region "UI TAXABLE Wages"

        lsText = ao_Data.SelectSingleNode("//Data/UIWagebase").InnerText
        ' In DataWithLabel mode the label font was never created, because its creation lives in
        ' the FormAndData block. The guard avoids disposing Nothing in that case.
        If loLabelFont IsNot Nothing Then loLabelFont.Dispose()
        loLabelFont = New Font("Courier New", 8, FontStyle.Regular)

        ' Display it 2 characters to the left.
        .DrawString( _
                lsText, _
                loLabelFont, _
                loBrush, _
                lnDataLeft + 420 - lnColumnRight - 8, _
                lnDataTop + (lnCaseWidth * 31) - lnLineBase + 3 + 4)

#End Region

#Region "UI RATE"

        ' Rates are printed exactly as stored, with no separator substitution. They share row 33
        ' with the taxable wages and the UI amount.
        lsText = ao_Data.SelectSingleNode("//Data/UIRate").InnerText
        .DrawString( _
                lsText, _
                loLineFont, _
                loBrush, _
                lnDataLeft + 130 - lnColumnRight, _
                lnDataTop + (lnCaseWidth * 33) - lnLineBase)

#End Region

      End If

#Region "UI TAXABLE WAGES in the box "

      ' The taxable wages go in the middle column at x 290, to the left of the amount column at x
      ' 600.
      lsText = ao_Data.SelectSingleNode("//Data/UITaxableWages").InnerText
      lsText = lsText.Replace(",", " ")
      lsText = lsText.Replace(".", " ")
      .DrawString( _
              lsText, _
              loLineFont, _
              loBrush, _
              lnDataLeft + 290 - lnColumnRight, _
              lnDataTop + (lnCaseWidth * 33) - lnLineBase)

#End Region

#Region "UI Amount"

      lsText = ao_Data.SelectSingleNode("//Data/UIAmount").InnerText
      lsText = lsText.Replace(",", " ")
      lsText = lsText.Replace(".", " ")
      .DrawString( _
              lsText, _
              loLineFont, _
              loBrush, _
              lnDataLeft + 600 - lnColumnRight, _
              lnDataTop + (lnCaseWidth * 33) - lnLineBase)

#End Region

      If ao_Control.PrintOption = FormSupport.PrintOption.FormAndData _
          Or ao_Control.PrintOption = FormSupport.PrintOption.DataWithLabel Then

#Region "ETT RATE"

        ' The ETT rate sits on row 37, two rows below its E caption, mirroring UI's two-row gap
        ' between row 31 and row 33.
        lsText = ao_Data.SelectSingleNode("//Data/ETTRate").InnerText
        .DrawString( _
                lsText, _
                loLineFont, _
                loBrush, _
                lnDataLeft + 130 - lnColumnRight, _
                lnDataTop + (lnCaseWidth * 37) - lnLineBase)

#End Region
      End If

#Region "ETT Amount "

      lsText = ao_Data.SelectSingleNode("//Data/ETTAmount").InnerText
      lsText = lsText.Replace(",", " ")
      lsText = lsText.Replace(".", " ")
      .DrawString( _
              lsText, _
              loLineFont, _
              loBrush, _
              lnDataLeft + 600 - lnColumnRight, _
              lnDataTop + (lnCaseWidth * 37) - lnLineBase)

#End Region

      If ao_Control.PrintOption = FormSupport.PrintOption.FormAndData _
          Or ao_Control.PrintOption = FormSupport.PrintOption.DataWithLabel Then

#Region "SDI TAXABLE Wages"

        ' The SDI wage base follows the same font swap and offsets as the UI wage base, on row 39.
        lsText = ao_Data.SelectSingleNode("//Data/SDIWagebase").InnerText
        If loLabelFont IsNot Nothing Then loLabelFont.Dispose()
        loLabelFont = New Font("Courier New", 8, FontStyle.Regular)

        ' Display 2 characters to the left.
        .DrawString( _
                lsText, _
                loLabelFont, _
                loBrush, _
                lnDataLeft + 420 - lnColumnRight - 8, _
                lnDataTop + (lnCaseWidth * 39) - lnLineBase + 3 + 4)

#End Region

#Region "SDI RATE"

        ' The SDI rate, taxable wages and amount share row 43, four rows below the F caption on
        ' row 39.
        lsText = ao_Data.SelectSingleNode("//Data/SDIRate").InnerText
        .DrawString( _
                lsText, _
                loLineFont, _
                loBrush, _
                lnDataLeft + 130 - lnColumnRight, _
                lnDataTop + (lnCaseWidth * 43) - lnLineBase)

#End Region
      End If

#Region "SDI TAXABLE WAGES IN the BOX"

      lsText = ao_Data.SelectSingleNode("//Data/SDITaxableWages").InnerText
      lsText = lsText.Replace(",", " ")
      lsText = lsText.Replace(".", " ")
      .DrawString( _
              lsText, _
              loLineFont, _
              loBrush, _
              lnDataLeft + 290 - lnColumnRight, _
              lnDataTop + (lnCaseWidth * 43) - lnLineBase)

#End Region

#Region "SDI Amount"

      lsText = ao_Data.SelectSingleNode("//Data/SDIAmount").InnerText
      lsText = lsText.Replace(",", " ")
      lsText = lsText.Replace(".", " ")
      .DrawString( _
              lsText, _
              loLineFont, _
              loBrush, _
              lnDataLeft + 600 - lnColumnRight, _
              lnDataTop + (lnCaseWidth * 43) - lnLineBase)

#End Region

#Region "cA PIT TaxWithHeLD DEBIT"

      lsText = ao_Data.SelectSingleNode("//Data/PITAmount").InnerText
      lsText = lsText.Replace(",", " ")
      lsText = lsText.Replace(".", " ")
      .DrawString( _
              lsText, _
              loLineFont, _
              loBrush, _
              lnDataLeft + 600 - lnColumnRight, _
              lnDataTop + (lnCaseWidth * 50) - lnLineBase)

#End Region

#Region "Subtotal"

      ' The subtotal and the total due are printed as supplied. Nothing here computes them from
      ' the amounts above, so the XML must already hold consistent figures.
      lsText = ao_Data.SelectSingleNode("//Data/SubTotal").InnerText
      lsText = lsText.Replace(",", " ")
      lsText = lsText.Replace(".", " ")
      .DrawString( _
              lsText, _
              loLineFont, _
              loBrush, _
              lnDataLeft + 600 - lnColumnRight, _
              lnDataTop + (lnCaseWidth * 53) - lnLineBase)

#End Region

#Region " Deposits "

      lsText = ao_Data.SelectSingleNode("//Data/Deposits").InnerText
      lsText = lsText.Replace(",", " ")
      lsText = lsText.Replace(".", " ")
      .DrawString( _
              lsText, _
              loLineFont, _
              loBrush, _
              lnDataLeft + 600 - lnColumnRight, _
              lnDataTop + (lnCaseWidth * 55) - lnLineBase)

#End Region

#Region " TotalDue "

      lsText = ao_Data.SelectSingleNode("//Data/TotalDue").InnerText
      lsText = lsText.Replace(",", " ")
      lsText = lsText.Replace(".", " ")
      .DrawString( _
              lsText, _
              loLineFont, _
              loBrush, _
              lnDataLeft + 600 - lnColumnRight, _
              lnDataTop + (lnCaseWidth * 57) - lnLineBase)

#End Region

#Region " Preparers Certification "

      lsText = ao_Data.SelectSingleNode("//Preparer/Title").InnerText

      ' The preparer's title and phone start at the same x as their signature-block rules (385 and
      ' 565), 15 units above row 62. They are drawn in every mode, with no lnColumnRight
      ' adjustment.
      .DrawString( _
              lsText, _
              loLineFont, _
              loBrush, _
              lnDataLeft + 385, _
              lnDataTop + (lnCaseWidth * 62) - 15)

#End Region

#Region " Preparers Certification "

      lsText = ao_Data.SelectSingleNode("//Preparer/Telephone").InnerText

      .DrawString( _
              lsText, _
              loLineFont, _
              loBrush, _
              lnDataLeft + 565, _
              lnDataTop + (lnCaseWidth * 62) - 15)

#End Region

#End Region

    End With

    ' The label font stays Nothing when the print option is neither FormAndData nor DataWithLabel,
    ' hence the guard. All other GDI objects were always created, so they are disposed
    ' unconditionally.
    If loLabelFont IsNot Nothing Then loLabelFont.Dispose()
    loLineFont.Dispose()
    loPenThin.Dispose()
    loPenDash.Dispose()
    loBrush.Dispose()

  End Sub

End Class
