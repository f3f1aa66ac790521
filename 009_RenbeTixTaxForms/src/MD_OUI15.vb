' Renders a Maryland unemployment insurance quarterly contribution report onto a caller-supplied
' Graphics surface, and exposes the form's identifying metadata. Print runs in up to two passes
' chosen by the control's PrintOption: a form pass that draws the title, the caption labels, the
' signature line, the mailing block and the filled squares, then a data pass that reads values
' from an XML document by XPath and draws them in fixed positions. FormAndData runs both passes in
' that order, sharing one brush, pen and pair of fonts that are disposed at the end. The form pass
' also calls Description so the printed approval code comes from the same metadata.
Imports RenbeTix.FormSupport

Public Class MD_OUI15

    ''' <summary>
    ''' Builds a fresh FormInfoType on each call with fixed identifying strings; Print calls it only
    ''' to read the Approval value printed near the bottom of the form.
    ''' </summary>
    Public Shared Function Description() As FormInfoType
        Dim loTmp As New FormInfoType

        loTmp.Government = "Maryland"
        loTmp.Abbreviation = "MD"
        loTmp.Agency = "DLLR"
        loTmp.Number = "OUI 15"
        loTmp.Title = "Unemployment Insurance Quarterly Contribution Report"
        loTmp.Revision = "Rev 12/04"
        ' RevisionAlt is given the same value as Revision rather than a separate string.
        loTmp.RevisionAlt = loTmp.Revision
        loTmp.Approval = "PS1204"

        Return loTmp
    End Function

    ''' <summary>
    ''' Draws onto ao_Control.Surface using ao_Control's offsets and PrintOption, and reads every
    ''' value from ao_Data. Each XPath node this method reads must exist: SelectSingleNode returns
    ''' Nothing for a missing node, and the following InnerText access then throws. Numeric and date
    ''' nodes must also hold text that converts under the current culture, or the CType conversions
    ''' throw.
    ''' </summary>
    Public Shared Sub Print(ByVal ao_Control As FormControlType, ByVal ao_Data As Xml.XmlDocument)

        ' The leading // makes each employee-count query match the first NumberOfEmployees element
        ' anywhere in the document, not only under the root.
        Const RPT_MONTH1 As String = "//NumberOfEmployees/Month1"
        Const RPT_MONTH2 As String = "//NumberOfEmployees/Month2"
        Const RPT_MONTH3 As String = "//NumberOfEmployees/Month3"
        Const RPT_TOTAL As String = "//NumberOfEmployees/Total"

        ' Form artwork is positioned from FormOffset and values from DataOffset, so the two can be
        ' shifted independently to line up on preprinted stock. Both Y origins are moved up by 15
        ' units.
        Dim lfX0 As Single = 0 + ao_Control.FormOffset.X
        Dim lfY0 As Single = 0 + ao_Control.FormOffset.Y - 15
        Dim lfXd As Single = 0 + ao_Control.DataOffset.X
        Dim lfYd As Single = 0 + ao_Control.DataOffset.Y - 15

        Dim lo_Surface As Graphics = ao_Control.Surface
        Dim lo_Pen As New Pen(Color.Black)
        Dim lo_Brush As Brush = New SolidBrush(Color.Black)
        Dim lo_Font As Font = Nothing
        ' The small font is used for every caption label and is disposed only in the cleanup at
        ' the end, after it has been replaced once in the data pass.
        Dim lo_FontSm As Font = New Font("Arial", 7, FontStyle.Regular)

        Dim ls_Data As String
        Dim lf_LineFeed As Single
        Dim lf_X As Single
        Dim lf_Y As Single
        Dim ln_Amt As Decimal

        Dim ld_Date As Date
        Dim lo_Addr As RenbeTix.Support.cAddress
        Dim i As Integer
        Dim lo_Size As SizeF
        Dim loInfo As FormInfoType

        '*** Print form
        Select Case ao_Control.PrintOption
            ' The form pass runs only for FormOnly and FormAndData; DataOnly and DataWithLabel
            ' leave lo_Font as Nothing here, which the data pass checks for.
            Case PrintOption.FormOnly, PrintOption.FormAndData
                ' Main Title
                lo_Font = New Font("Arial", 13, FontStyle.Bold)
                lf_X = lfX0 + 220
                lf_Y = lfY0 + 25
                lo_Surface.DrawString("Maryland Unemployment Insurance Quarterly Contribution Report", lo_Font, lo_Brush, lf_X, lf_Y)

                ' Phoney Account Number 
                lo_Font.Dispose()
                lo_Font = New Font("Courier New", 12, FontStyle.Regular)
                lf_X = lfX0 + 50
                lf_Y = lfY0 + 42
                lo_Surface.DrawString("171717", lo_Font, lo_Brush, lf_X, lf_Y)

                ' Barcode
                lf_X = lfX0 + 62
                lf_Y = lfY0 + 75
                ' A solid 40 by 40 black square; a second one is drawn near the bottom right
                ' corner of the form.
                lo_Surface.FillRectangle(lo_Brush, lf_X, lf_Y, 40, 40)

                ' Email address
                ls_Data = ao_Data.SelectSingleNode("//Contact/Email").InnerText
                ' The captions use the data offset rather than the form offset, so each caption
                ' moves together with the value drawn beside it in the data pass.
                If ls_Data.Length > 0 Then
                    lf_X = lfXd + 35
                    lf_Y = lfYd + 147
                    lo_Surface.DrawString("Email Address:", lo_FontSm, lo_Brush, lf_X, lf_Y)
                End If

                ' DBA 
                ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/DoingBusinessAs").InnerText.ToUpper
                If ls_Data.Length > 0 Then
                    lf_X = lfXd + 35
                    lf_Y = lfYd + 334
                    lo_Surface.DrawString("DBA Name:", lo_FontSm, lo_Brush, lf_X, lf_Y)
                End If

                ' Telephone
                ls_Data = ao_Data.SelectSingleNode("//Contact/Telephone").InnerText
                If ls_Data.Length > 0 Then
                    lf_X = lfXd + 35
                    lf_Y = lfYd + 418
                    lo_Surface.DrawString("8. Telephone:", lo_FontSm, lo_Brush, lf_X, lf_Y)
                End If

                ' Wage items
                lf_X = lfXd + 35
                lf_Y = lfYd + 549
                lo_Surface.DrawString("10. Total Wages:", lo_FontSm, lo_Brush, lf_X, lf_Y)

                lf_X = lfXd + 35
                lf_Y = lfYd + 587
                lo_Surface.DrawString("11. Excess Wages:", lo_FontSm, lo_Brush, lf_X, lf_Y)

                lf_X = lfXd + 35
                lf_Y = lfYd + 625
                lo_Surface.DrawString("12. Taxable Wages:", lo_FontSm, lo_Brush, lf_X, lf_Y)

                lf_X = lfXd + 35
                lf_Y = lfYd + 662
                lo_Surface.DrawString("13. Tax Rate:", lo_FontSm, lo_Brush, lf_X, lf_Y)

                lf_X = lfXd + 35
                lf_Y = lfYd + 700
                lo_Surface.DrawString("14. Contribution:", lo_FontSm, lo_Brush, lf_X, lf_Y)

                lf_X = lfXd + 35
                lf_Y = lfYd + 738
                lo_Surface.DrawString("15. Interest:", lo_FontSm, lo_Brush, lf_X, lf_Y)

                lf_X = lfXd + 35
                lf_Y = lfYd + 776
                lo_Surface.DrawString("16. Penalty:", lo_FontSm, lo_Brush, lf_X, lf_Y)

                lf_X = lfXd + 35
                lf_Y = lfYd + 813
                lo_Surface.DrawString("17. Balance:", lo_FontSm, lo_Brush, lf_X, lf_Y)

                lf_X = lfXd + 35
                lf_Y = lfYd + 851
                lo_Surface.DrawString("18. Credit:", lo_FontSm, lo_Brush, lf_X, lf_Y)

                lf_X = lfXd + 35
                lf_Y = lfYd + 889
                lo_Surface.DrawString("19. Net Payment Due:", lo_FontSm, lo_Brush, lf_X, lf_Y)

                ' Signature
                lf_X = lfXd + 510
                lf_Y = lfYd + 902
                lo_Surface.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 300, lf_Y)            ' Line
                lf_X = lfXd + 510
                lf_Y = lfYd + 905
                lo_Surface.DrawString("Signature and date", lo_FontSm, lo_Brush, lf_X, lf_Y)

                ' Mailing address
                lo_Font.Dispose()
                lo_Font = New Font("Arial", 13, FontStyle.Bold)
                lf_X = lfXd + 30
                lf_Y = lfYd + 950
                lo_Surface.DrawString("Mail to:", lo_Font, lo_Brush, lf_X, lf_Y)

                lo_Font.Dispose()
                lo_Font = New Font("Arial", 13, FontStyle.Regular)
                lf_X = lfXd + 105
                lf_Y = lfYd + 950
                lo_Surface.DrawString("Office of Unemployment Insurance, PO Box 17291, Baltimore, Maryland 21297-0365", lo_Font, lo_Brush, lf_X, lf_Y)

                ' Form revision
                lo_Font.Dispose()
                lo_Font = New Font("Arial", 12, FontStyle.Regular)
                lf_X = lfXd + 30
                lf_Y = lfYd + 1040
                ' Reading Approval through Description keeps the printed code in step with the
                ' metadata that callers see.
                loInfo = Description()
                lo_Surface.DrawString(loInfo.Approval, lo_Font, lo_Brush, lf_X, lf_Y)

                ' Barcode
                lf_X = lfX0 + 737
                lf_Y = lfY0 + 1025
                lo_Surface.FillRectangle(lo_Brush, lf_X, lf_Y, 40, 40)
        End Select

        '*** Print data
        Select Case ao_Control.PrintOption
            ' The data pass runs for every option except FormOnly, so with FormAndData values are
            ' drawn over the form just rendered.
            Case PrintOption.DataOnly, PrintOption.DataWithLabel, PrintOption.FormAndData
                ' lo_Font is Nothing when the form pass was skipped, hence the check before
                ' disposing it.
                If lo_Font IsNot Nothing Then lo_Font.Dispose()
                lo_Font = New Font("Courier New", 12, FontStyle.Regular)
                lo_FontSm.Dispose()
                lo_FontSm = New Font("Arial", 7, FontStyle.Regular)
                ' The line feed is the measured height of one character in the 12-point Courier
                ' font, so address line spacing follows the font rather than a fixed number.
                lo_Size = lo_Surface.MeasureString("X", lo_Font)
                lf_LineFeed = lo_Size.Height

                ' DataOnly skips the whole header block (email, company, address, account number,
                ' dates, FEIN, telephone); only the wage, adjustment and employment figures are
                ' printed in that mode.
                If ao_Control.PrintOption <> PrintOption.DataOnly Then
                    ' Email address
                    ls_Data = ao_Data.SelectSingleNode("//Contact/Email").InnerText
                    lf_X = lfXd + 120
                    lf_Y = lfYd + 144
                    lo_Surface.DrawString(ls_Data, lo_Font, lo_Brush, lf_X, lf_Y)

                    ' Company name and address
                    lf_X = lfXd + 55
                    lf_Y = lfYd + 195
                    ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
                    lo_Surface.DrawString(ls_Data, lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Addr = New RenbeTix.Support.cAddress
                    lo_Addr.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper
                    lo_Addr.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
                    lo_Addr.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper
                    lo_Addr.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
                    lo_Addr.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper

                    For i = 0 To lo_Addr.Lines.GetUpperBound(0)
                        lf_X = lfXd + 55
                        lf_Y = lfYd + 195 + lf_LineFeed + i * lf_LineFeed
                        lo_Surface.DrawString(lo_Addr.Lines(i), lo_Font, lo_Brush, lf_X, lf_Y)
                    Next

                    ' DBA
                    ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/DoingBusinessAs").InnerText.ToUpper
                    If ls_Data.Length > 0 Then
                        lf_X = lfXd + 95
                        lf_Y = lfYd + 331
                        lo_Surface.DrawString(ls_Data, lo_Font, lo_Brush, lf_X, lf_Y)
                    End If

                    ' State Account Number
                    ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText.ToUpper
                    lf_X = lfXd + 570
                    lf_Y = lfYd + 223
                    lo_Surface.DrawString(ls_Data, lo_Font, lo_Brush, lf_X, lf_Y)

                    ' Period
                    ls_Data = ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText
                    ' The end date text is converted with CType, so it must parse as a date under
                    ' the current culture.
                    ld_Date = CType(ls_Data, Date)
                    ' MMddyy gives six digits with no separators: two each for month, day and
                    ' year.
                    ls_Data = Format(ld_Date, "MMddyy")
                    lf_X = lfXd + 732
                    lf_Y = lfYd + 223
                    lo_Surface.DrawString(ls_Data, lo_Font, lo_Brush, lf_X, lf_Y)

                    ' FEIN
                    ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/FEIN").InnerText
                    ' Hyphens are removed so the FEIN prints as a continuous digit string.
                    ls_Data = ls_Data.Replace("-", "")
                    lf_X = lfXd + 570
                    lf_Y = lfYd + 280
                    lo_Surface.DrawString(ls_Data, lo_Font, lo_Brush, lf_X, lf_Y)

                    ' Due Date
                    ls_Data = ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText
                    ld_Date = CType(ls_Data, Date)
                    ls_Data = Format(ld_Date, "MMddyy")
                    lf_X = lfXd + 732
                    lf_Y = lfYd + 280
                    lo_Surface.DrawString(ls_Data, lo_Font, lo_Brush, lf_X, lf_Y)

                    ' Telephone
                    ls_Data = ao_Data.SelectSingleNode("//Contact/Telephone").InnerText
                    lf_X = lfXd + 195
                    lf_Y = lfYd + 414
                    lo_Surface.DrawString(ls_Data, lo_Font, lo_Brush, lf_X, lf_Y)
                End If

                ' Subject Wages
                ls_Data = ao_Data.SelectSingleNode("//UIData/SubjectWages").InnerText
                ' Subject, excess and taxable wages are converted to Decimal, rounded with the
                ' Dollar mode of cGen.Round, and drawn as strings; any value that does not parse
                ' as a number throws here.
                ln_Amt = CType(ls_Data, Decimal)
                ln_Amt = RenbeTix.Support.cGen.Round(ln_Amt, RenbeTix.Support.cEnum.Round.Dollar)
                ls_Data = CType(ln_Amt, String)
                lf_X = lfXd + 400
                lo_Size = lo_Surface.MeasureString(ls_Data, lo_Font)
                ' The values are right-aligned: the measured text width is subtracted from the
                ' anchor X. A string 60 units wide anchored at 400 starts at 340, so its right
                ' edge lands at DataOffset.X + 400.
                lf_X = lf_X - lo_Size.Width
                lf_Y = lfYd + 545
                lo_Surface.DrawString(ls_Data, lo_Font, lo_Brush, lf_X, lf_Y)

                ' Excess Wages
                ls_Data = ao_Data.SelectSingleNode("//UIData/ExcessWages").InnerText
                ln_Amt = CType(ls_Data, Decimal)
                ln_Amt = RenbeTix.Support.cGen.Round(ln_Amt, RenbeTix.Support.cEnum.Round.Dollar)
                ls_Data = CType(ln_Amt, String)
                lf_X = lfXd + 400
                lo_Size = lo_Surface.MeasureString(ls_Data, lo_Font)
                lf_X = lf_X - lo_Size.Width
                lf_Y = lfYd + 583
                lo_Surface.DrawString(ls_Data, lo_Font, lo_Brush, lf_X, lf_Y)

                ' Taxable Wages
                ls_Data = ao_Data.SelectSingleNode("//UIData/TaxableWages").InnerText
                ln_Amt = CType(ls_Data, Decimal)
                ln_Amt = RenbeTix.Support.cGen.Round(ln_Amt, RenbeTix.Support.cEnum.Round.Dollar)
                ls_Data = CType(ln_Amt, String)
                lf_X = lfXd + 400
                lo_Size = lo_Surface.MeasureString(ls_Data, lo_Font)
                lf_X = lf_X - lo_Size.Width

                lf_Y = lfYd + 621
                lo_Surface.DrawString(ls_Data, lo_Font, lo_Brush, lf_X, lf_Y)

                ' Tax Rate
                If ao_Control.PrintOption <> PrintOption.DataOnly Then
                    ls_Data = ao_Data.SelectSingleNode("//UIData/Rate").InnerText
                    ' The stored rate is divided by 100 and formatted with three decimals and no
                    ' leading digit; a stored 2.6 becomes 0.026 and prints as .026.
                    ln_Amt = CType(ls_Data, Decimal) / 100D
                    ls_Data = Format(ln_Amt, ".000")
                    lf_X = lfXd + 450
                    lo_Size = lo_Surface.MeasureString(ls_Data, lo_Font)
                    lf_X = lf_X - lo_Size.Width

                    lf_Y = lfYd + 658
                    lo_Surface.DrawString(ls_Data, lo_Font, lo_Brush, lf_X, lf_Y)
                End If

                ' Tax Due
                ls_Data = ao_Data.SelectSingleNode("//UIData/TaxDue").InnerText
                If CType(ls_Data, Decimal) <> 0D Then
                    lf_X = lfXd + 450
                    lo_Size = lo_Surface.MeasureString(ls_Data, lo_Font)
                    lf_X = lf_X - lo_Size.Width
                    lf_Y = lfYd + 696
                    lo_Surface.DrawString(ls_Data, lo_Font, lo_Brush, lf_X, lf_Y)
                End If

                ' Interest
                ls_Data = ao_Data.SelectSingleNode("//UIAdjustments/Interest").InnerText
                If CType(ls_Data, Decimal) <> 0D Then
                    lf_X = lfXd + 450
                    lo_Size = lo_Surface.MeasureString(ls_Data, lo_Font)
                    lf_X = lf_X - lo_Size.Width
                    lf_Y = lfYd + 734
                    lo_Surface.DrawString(ls_Data, lo_Font, lo_Brush, lf_X, lf_Y)
                End If

                ' Penalty
                ls_Data = ao_Data.SelectSingleNode("//UIAdjustments/Penalty").InnerText
                If CType(ls_Data, Decimal) <> 0D Then
                    lf_X = lfXd + 450
                    lo_Size = lo_Surface.MeasureString(ls_Data, lo_Font)
                    lf_X = lf_X - lo_Size.Width
                    lf_Y = lfYd + 772
                    lo_Surface.DrawString(ls_Data, lo_Font, lo_Brush, lf_X, lf_Y)
                End If

                ' Balance Due
                ls_Data = ao_Data.SelectSingleNode("//UIAdjustments/Balance").InnerText
                If CType(ls_Data, Decimal) <> 0D Then
                    lf_X = lfXd + 450
                    lo_Size = lo_Surface.MeasureString(ls_Data, lo_Font)
                    lf_X = lf_X - lo_Size.Width
                    lf_Y = lfYd + 809
                    lo_Surface.DrawString(ls_Data, lo_Font, lo_Brush, lf_X, lf_Y)
                End If

                ' Credit
                ls_Data = ao_Data.SelectSingleNode("//UIAdjustments/Credit").InnerText
                If CType(ls_Data, Decimal) <> 0D Then
                    lf_X = lfXd + 450
                    lo_Size = lo_Surface.MeasureString(ls_Data, lo_Font)
                    lf_X = lf_X - lo_Size.Width
                    lf_Y = lfYd + 847
                    lo_Surface.DrawString(ls_Data, lo_Font, lo_Brush, lf_X, lf_Y)
                End If

                ' Net Payment Due 
                ls_Data = ao_Data.SelectSingleNode("//UIAdjustments/AmountDue").InnerText
                If CType(ls_Data, Decimal) <> 0D Then
                    lf_X = lfXd + 450
                    lo_Size = lo_Surface.MeasureString(ls_Data, lo_Font)
                    lf_X = lf_X - lo_Size.Width
                    lf_Y = lfYd + 885
                    lo_Surface.DrawString(ls_Data, lo_Font, lo_Brush, lf_X, lf_Y)
                End If

                ' Employment Data
                ls_Data = ao_Data.SelectSingleNode(RPT_MONTH1).InnerText
                lf_X = lfXd + 760
                lo_Size = lo_Surface.MeasureString(ls_Data, lo_Font)
                lf_X = lf_X - lo_Size.Width
                lf_Y = lfYd + 658
                lo_Surface.DrawString(ls_Data, lo_Font, lo_Brush, lf_X, lf_Y)

                ls_Data = ao_Data.SelectSingleNode(RPT_MONTH2).InnerText
                lf_X = lfXd + 760
                lo_Size = lo_Surface.MeasureString(ls_Data, lo_Font)
                lf_X = lf_X - lo_Size.Width
                lf_Y = lfYd + 696
                lo_Surface.DrawString(ls_Data, lo_Font, lo_Brush, lf_X, lf_Y)

                ls_Data = ao_Data.SelectSingleNode(RPT_MONTH3).InnerText
                lf_X = lfXd + 760
                lo_Size = lo_Surface.MeasureString(ls_Data, lo_Font)
                lf_X = lf_X - lo_Size.Width
                lf_Y = lfYd + 734
                lo_Surface.DrawString(ls_Data, lo_Font, lo_Brush, lf_X, lf_Y)

                ls_Data = ao_Data.SelectSingleNode(RPT_TOTAL).InnerText
                lf_X = lfXd + 760
                lo_Size = lo_Surface.MeasureString(ls_Data, lo_Font)
                lf_X = lf_X - lo_Size.Width
                lf_Y = lfYd + 772
                lo_Surface.DrawString(ls_Data, lo_Font, lo_Brush, lf_X, lf_Y)

        End Select

        ' Cleanup
        If lo_Font IsNot Nothing Then lo_Font.Dispose()
        lo_FontSm.Dispose()
        lo_Pen.Dispose()
        lo_Brush.Dispose()
        ' The Graphics surface belongs to ao_Control and is not disposed; only the local reference
        ' is cleared.
        lo_Surface = Nothing

    End Sub

End Class
