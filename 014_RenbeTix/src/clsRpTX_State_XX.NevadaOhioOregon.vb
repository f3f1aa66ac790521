' Builds and prints three quarterly state unemployment-insurance reports that share the class's
' report state: a Nevada summary, an Ohio listing with a preprinted form, and an Oregon listing.
' NV_NUCS4072_Generate fills the tax-line list mo_RpTaxAL from payroll totals and a payment query.
' NV_NUCS4072_GenerateFinal then overrides three of those lines and the employee counts from saved
' settings, estimates the page total and rewinds the controller. Each GenerateFinal stores a page
' total in mu_RpData, and each print routine draws rows from mo_RpWageAL starting at
' go_RpController.PrintIndex, advancing it so the next page call resumes where the last stopped.
' The last entry of mo_RpWageAL is not treated as an employee row: NV's worker count and page
' estimate leave it out, the Ohio form stops before it, and the Oregon listing prints it without
' hours.
Imports System.Drawing.Printing
Imports RenbeTix.Support

Partial Public Class clsRpTX_State_XX

#Region " Global Declarations "

#End Region

#Region " NV - nUCS-4072 "

	''' <summary>
	''' Builds the Nevada summary. It zeroes the monthly employee counts, looks up the Nevada UI and
	''' wage-fund deduction ids, and adds up payroll between the controller's start and end dates.
	''' It then appends ten tax lines numbered 3 through 12 to a new mo_RpTaxAL, so each list index
	''' equals the form line number minus 3.
	''' </summary>
	Private Shared Sub NV_NUCS4072_Generate()

		'*** Variables
		'***
		'*** Classes
		Dim lo_Cmd As New OleDb.OleDbCommand
		'***
		'*** Structures
		Dim lu_TaxData As clsRpTax.PyAddupType
		' lu_RpTax is reused for every line, and each block assigns a fresh New RpTaxType before
		' filling it, so no field carries over from the previous line.
		Dim lu_RpTax As RpTaxType
		'***

		'*** Initialize employee count structure
		mu_RpEmCount = New RpEmCountType
		' These counts start at zero and are replaced from saved settings in
		' NV_NUCS4072_GenerateFinal.
		mu_RpEmCount.Verbiage = "Number workers each month"
		mu_RpEmCount.Month1 = 0
		mu_RpEmCount.Month2 = 0
		mu_RpEmCount.Month3 = 0

		'*** Set properties of DB Command
		lo_Cmd.Connection = go_Company.Connection

		'*** Get liability type ids
		Dim ln_IdUI As Integer = clsCoDed.GetId(cEnum.DedAnchor.StateUI, "NV")
		Dim ln_IdWF As Integer = clsCoDed.GetId(cEnum.DedAnchor.WageFund, "NV")

		'*** Get data for reports
		lu_TaxData = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)

		'*** Build report data array list
		mo_RpTaxAL = New ArrayList

		'*** 3 - Total wages this quarter
		lu_RpTax = New RpTaxType
		With lu_RpTax
			.Verbiage = "3. Total gross wages paid this quarter"
			.Amount = lu_TaxData.DedData(ln_IdUI).Subject
			.Action = ppLineAction.None
			mo_RpTaxAL.Add(lu_RpTax)
		End With

		'*** 4 - Less wages in excess of wages paid this quarter
		lu_RpTax = New RpTaxType
		With lu_RpTax
			' The excess is subject wages minus the taxable portion Pot. For example, subject
			' 50,000.00 with Pot 42,000.00 gives 8,000.00 above the wage base shown in the
			' caption.
			.Verbiage = "4. Less wages in excess of " & Format(lu_TaxData.DedData(ln_IdUI).Wagebase, "$#,##0.00")
			.Amount = lu_TaxData.DedData(ln_IdUI).Subject - lu_TaxData.DedData(ln_IdUI).Pot
			.Action = ppLineAction.None
			mo_RpTaxAL.Add(lu_RpTax)
		End With

		'*** 5 - Taxable wages this quarter
		lu_RpTax = New RpTaxType
		With lu_RpTax
			.Verbiage = "5. Taxable wages paid this quarter"
			.Amount = lu_TaxData.DedData(ln_IdUI).Pot
			.Action = ppLineAction.None
			mo_RpTaxAL.Add(lu_RpTax)
		End With

		'*** 6 - UI amount due this quarter
		lu_RpTax = New RpTaxType
		With lu_RpTax
			.Verbiage = "6. UI amount due this quarter"
			.Amount = lu_TaxData.DedData(ln_IdUI).Amount
			.Action = ppLineAction.Add
			mo_RpTaxAL.Add(lu_RpTax)
		End With

		'*** 7 - CEP amount due this quarter
		lu_RpTax = New RpTaxType
		With lu_RpTax
			.Verbiage = "7. CEP amount due this quarter"
			.Amount = lu_TaxData.DedData(ln_IdWF).Amount
			.Action = ppLineAction.Add
			mo_RpTaxAL.Add(lu_RpTax)
		End With

		'*** 8 - Prior credit
		lu_RpTax = New RpTaxType
		With lu_RpTax
			.Verbiage = "8. Prior credit"
			.Action = ppLineAction.Subtract
			' Sums payment line amounts for payments with Status 1 that are tied to Nevada
			' deposits with the given anchor values and applied to the quarter of the report end
			' date. The quarter number is concatenated into the SQL text.
			lo_Cmd.CommandText = "SELECT Sum([Amount])" & _
					" AS Total FROM aCoDpoLine INNER JOIN (aCoDpo INNER JOIN (aPmt INNER JOIN aPmtLine " & _
					"ON aPmt.Id = aPmtLine.IdPmt) ON aCoDpo.Id = aPmt.IdCoDpo) ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine" & _
					" WHERE aPmt.Status = 1" & _
					" AND aCoDpo.Anchor = 5" & _
					" AND aCoDpo.TaxState = 'NV'" & _
					" AND aCoDpoLine.Anchor = 61" & _
					" AND aPmt.QuarterApply = " & cGen.Quarter(go_RpController.DateEnd)
			' A sum over no matching rows comes back as DBNull, which becomes a zero credit;
			' otherwise the query is run again and its result converted to Decimal.
			If IsDBNull(lo_Cmd.ExecuteScalar()) Then
				.Amount = 0
			Else
				.Amount = CDec(lo_Cmd.ExecuteScalar())
			End If
			mo_RpTaxAL.Add(lu_RpTax)
		End With

		'*** 9 - Charge for late filing
		lu_RpTax = New RpTaxType
		With lu_RpTax
			.Verbiage = "9. Charge for late filing"
			.Amount = 0
			.Action = ppLineAction.Add
			mo_RpTaxAL.Add(lu_RpTax)
		End With

		'*** 10 - Additional charge for late filing
		lu_RpTax = New RpTaxType
		With lu_RpTax
			.Verbiage = "10. Additional charge for late filing"
			.Amount = 0
			.Action = ppLineAction.Add
			mo_RpTaxAL.Add(lu_RpTax)
		End With

		'*** 11 - Interest on past due UI contributions
		lu_RpTax = New RpTaxType
		With lu_RpTax
			.Verbiage = "11. Interest on past due UI contributions"
			.Amount = 0
			.Action = ppLineAction.Add
			mo_RpTaxAL.Add(lu_RpTax)
		End With

		'*** 12 - Total payment due
		lu_RpTax = New RpTaxType
		With lu_RpTax
			.Verbiage = "12. Total payment due"
			.Amount = 0
			' Amount stays 0 here, and no routine in this file sums the lines; the Action set on
			' each line marks it as Add, Subtract, None or Total.
			.Action = ppLineAction.Total
			mo_RpTaxAL.Add(lu_RpTax)
		End With

	End Sub
	
	''' <summary>
	''' Must run after NV_NUCS4072_Generate, because it indexes into the mo_RpTaxAL that routine
	''' built and reads mo_RpWageAL. It loads the monthly employee counts and three charge amounts
	''' from year settings, estimates the page count, and rewinds the controller for printing.
	''' </summary>
	Private Shared Sub NV_NUCS4072_GenerateFinal()

		'*** Variables
		Dim ln_Start As Integer
		Dim ls_Co As String
		Dim ls_Key As String
		'***

		ls_Co = "TX_" & go_RpController.State & "_StateUI"
		' The settings keys share a quarter prefix, for example "Qtr 2 Month 1 Employee Count"
		' when cGen.Quarter returns 2 for the end date.
		ls_Key = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "

		'*** Load employee counts
		mu_RpEmCount.Month1 = CInt(go_Company.GetSettingYear("Report:" & ls_Co, ls_Key & "Month 1 Employee Count", "0"))
		' Counts come from the section built from the controller's State, while the charges below
		' come from the section named by its Tag. Missing keys default to "0", and a saved value
		' that isn't numeric makes CInt or CDec throw.
		mu_RpEmCount.Month2 = CInt(go_Company.GetSettingYear("Report:" & ls_Co, ls_Key & "Month 2 Employee Count", "0"))
		mu_RpEmCount.Month3 = CInt(go_Company.GetSettingYear("Report:" & ls_Co, ls_Key & "Month 3 Employee Count", "0"))

		'*** Edit values after generation
		Dim lu_Tax As RpTaxType
		lu_Tax = mo_RpTaxAL(6)
		lu_Tax.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Key & "Charge", "0"))
		mo_RpTaxAL(6) = lu_Tax

		'*** Edit values after generation
		lu_Tax = mo_RpTaxAL(7)
		lu_Tax.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Key & "Additional Charge", "0"))
		mo_RpTaxAL(7) = lu_Tax

		'*** Edit values after generation
		lu_Tax = mo_RpTaxAL(8)
		lu_Tax.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Key & "Interest", "0"))
		mo_RpTaxAL(8) = lu_Tax

		'*** Count total pages
		mu_RpData.TotalPages = 1
		' Page estimate: the wage list's last entry isn't counted, the first page is taken to hold
		' 7 rows and each later page 19. For example, 30 entries give 29 - 7 = 22, then page 2
		' leaves 3, then page 3 leaves -16 and the loop stops, for 3 pages. Eight or fewer entries
		' stay at 1 page.
		ln_Start = mo_RpWageAL.Count - 1
		ln_Start -= 7
		While ln_Start > 0
			mu_RpData.TotalPages += 1
			ln_Start -= 19
		End While

		'*** Set totals pages to report controller
		go_RpController.TotalPages = mu_RpData.TotalPages

		'*** Reset page
		go_RpController.PageNumber = 0
		' Printing starts from page zero and the first wage row, and each PrintWork call advances
		' PrintIndex from there.
		go_RpController.PrintIndex = 0

	End Sub

	''' <summary>
	''' Draws one page of the Nevada report starting at ar_Y. Only page 1 gets the monthly count
	''' box, the worker count and every tax line. Every page then gets column headings and as many
	''' wage rows from PrintIndex as fit above PageBottom minus 75.
	''' </summary>
	Private Shared Sub NV_NUCS4072_PrintWork(ByVal PArgs As PrintPageEventArgs, ByVal ar_Y As Single)

		'*** Variables
		Dim lf_HeadingFont, lf_BodyFont As Font
		Dim lb_Brush As Brush
		Dim ln_HHeight, ln_FHeight As Integer
		Dim lf_Side As Single
		Dim lf_HeadingXPos(15) As Single
		Dim lf_LineYPos As Single
		Dim ls_Text As String
        '***
        '*** Classes
        Dim lobj_Graphics As Graphics
        '***

        '*** Set reference for less typing!
        lobj_Graphics = PArgs.Graphics

		'*** Set font
		lf_HeadingFont = go_RpController.HeadingFont
		lf_BodyFont = go_RpController.BodyFont

		'*** Set brush (color)
		lb_Brush = New SolidBrush(Drawing.Color.Black)

		' Line heights are rounded to whole units, and they drive all the vertical spacing below.
		ln_HHeight = CInt(lf_HeadingFont.GetHeight(PArgs.Graphics))
		ln_FHeight = CInt(lf_BodyFont.GetHeight(PArgs.Graphics))

		' Horizontal offsets shrink in proportion on pages narrower than 750 and never grow past
		' their nominal size. For example, PageWidth 600 gives 0.8, so the amount edge sits 336
		' right of the label column instead of 420.
		lf_Side = go_RpController.PageWidth / 750
		If lf_Side > 1 Then lf_Side = 1

		'*** First box
		lf_HeadingXPos(0) = go_RpController.PageLeft + 140
		' Slots 1 to 4 are right edges for right-aligned values. Slot 4, which equals the amount
		' edge, holds month 3, and months 2 and 1 sit 80 and 160 scaled units to its left. With
		' scale 1 and PageLeft 0 the month edges are 400, 480 and 560.
		lf_HeadingXPos(1) = lf_HeadingXPos(0) + 420 * lf_Side
		lf_HeadingXPos(4) = lf_HeadingXPos(1)
		lf_HeadingXPos(3) = lf_HeadingXPos(4) - 80 * lf_Side
		lf_HeadingXPos(2) = lf_HeadingXPos(3) - 80 * lf_Side

		'*** Second box
		lf_HeadingXPos(10) = go_RpController.PageLeft + 50
		' In the second box, slots 10 and 11 are left edges for the social security number and the
		' name, and slots 12 and 13 are right edges for tips and total wages.
		lf_HeadingXPos(11) = lf_HeadingXPos(10) + 200 * lf_Side
		lf_HeadingXPos(12) = lf_HeadingXPos(11) + 320 * lf_Side
		lf_HeadingXPos(13) = lf_HeadingXPos(12) + 120 * lf_Side

		' Drawing begins one body line below the position passed in by the caller.
		lf_LineYPos = ar_Y
		lf_LineYPos += ln_FHeight

		'*** First box
		If go_RpController.PageNumber = 1 Then

			'*** Month 1
			ls_Text = "1st Month"
			' Text is right-aligned by starting it at the column edge minus its measured width.
			lobj_Graphics.DrawString(ls_Text, lf_BodyFont, lb_Brush, lf_HeadingXPos(2) - lobj_Graphics.MeasureString(ls_Text, lf_BodyFont).Width, lf_LineYPos)
			'*** Month 2
			ls_Text = "2nd Month"
			lobj_Graphics.DrawString(ls_Text, lf_BodyFont, lb_Brush, lf_HeadingXPos(3) - lobj_Graphics.MeasureString(ls_Text, lf_BodyFont).Width, lf_LineYPos)
			'*** Month 3
			ls_Text = "3rd Month"
			lobj_Graphics.DrawString(ls_Text, lf_BodyFont, lb_Brush, lf_HeadingXPos(4) - lobj_Graphics.MeasureString(ls_Text, lf_BodyFont).Width, lf_LineYPos)

			lf_LineYPos += ln_FHeight

			'*** Line #1 - Employee count
			lobj_Graphics.DrawString(mu_RpEmCount.Verbiage, lf_BodyFont, lb_Brush, lf_HeadingXPos(0), lf_LineYPos)
			'*** Month 1
			ls_Text = CStr(mu_RpEmCount.Month1)
			lobj_Graphics.DrawString(ls_Text, lf_BodyFont, lb_Brush, lf_HeadingXPos(2) - lobj_Graphics.MeasureString(ls_Text, lf_BodyFont).Width, lf_LineYPos)
			'*** Month 2
			ls_Text = CStr(mu_RpEmCount.Month2)
			lobj_Graphics.DrawString(ls_Text, lf_BodyFont, lb_Brush, lf_HeadingXPos(3) - lobj_Graphics.MeasureString(ls_Text, lf_BodyFont).Width, lf_LineYPos)
			'*** Month 3
			ls_Text = CStr(mu_RpEmCount.Month3)
			lobj_Graphics.DrawString(ls_Text, lf_BodyFont, lb_Brush, lf_HeadingXPos(4) - lobj_Graphics.MeasureString(ls_Text, lf_BodyFont).Width, lf_LineYPos)
            lf_LineYPos += (ln_FHeight * 2)

            '*** Number of workers listed
            lobj_Graphics.DrawString("Number of workers listed", lf_BodyFont, lb_Brush, lf_HeadingXPos(0), lf_LineYPos)
            ' The wage list's final entry isn't counted as a worker, so 25 entries report 24
            ' workers.
            ls_Text = CStr(mo_RpWageAL.Count - 1)
            lobj_Graphics.DrawString(ls_Text, lf_BodyFont, lb_Brush, lf_HeadingXPos(1) - lobj_Graphics.MeasureString(ls_Text, lf_BodyFont).Width, lf_LineYPos)

            lf_LineYPos += (ln_FHeight * 3)

            ' Tax lines print in list order, two body lines apart, with amounts to two decimals
            ' right-aligned on slot 1.
            For Each lu_Tax As RpTaxType In mo_RpTaxAL
                lobj_Graphics.DrawString(lu_Tax.Verbiage, lf_BodyFont, lb_Brush, lf_HeadingXPos(0), lf_LineYPos)
                ls_Text = Format(lu_Tax.Amount, "0.00")
                lobj_Graphics.DrawString(ls_Text, lf_BodyFont, lb_Brush, lf_HeadingXPos(1) - lobj_Graphics.MeasureString(ls_Text, lf_BodyFont).Width, lf_LineYPos)
                lf_LineYPos += (ln_FHeight * 2)
            Next
		End If

		'*** Headers
		lf_LineYPos += ln_FHeight

		'*** ID Number
		lobj_Graphics.DrawString("Social Security", lf_HeadingFont, lb_Brush, lf_HeadingXPos(10), lf_LineYPos)
		'*** Employee Name
		lobj_Graphics.DrawString("Employee Name", lf_HeadingFont, lb_Brush, lf_HeadingXPos(11), lf_LineYPos)
		'*** Tips
		ls_Text = "Tips"
		lobj_Graphics.DrawString(ls_Text, lf_HeadingFont, lb_Brush, lf_HeadingXPos(12) - lobj_Graphics.MeasureString(ls_Text, lf_HeadingFont).Width, lf_LineYPos)
		'*** Wages Paid
		ls_Text = "Total Wages"
		lobj_Graphics.DrawString(ls_Text, lf_HeadingFont, lb_Brush, lf_HeadingXPos(13) - lobj_Graphics.MeasureString(ls_Text, lf_HeadingFont).Width, lf_LineYPos)

		' The first row starts 1.2 heading-line heights below the headings.
		lf_LineYPos += CSng((ln_HHeight * 1.2))

		Dim lu_Wage As RpWageType
		' Unlike the worker count above, this loop includes the final entry of the wage list.
		While go_RpController.PrintIndex <= mo_RpWageAL.Count - 1
			lu_Wage = mo_RpWageAL(go_RpController.PrintIndex)
			'*** Social Security
			lobj_Graphics.DrawString(lu_Wage.SSAN, lf_BodyFont, lb_Brush, lf_HeadingXPos(10), lf_LineYPos)

			'*** Employee Name
			Dim ls_Name As String = cGen.FormatName( _
			 cEnum.FormatName.MICL, _
			 lu_Wage.FirstName, _
			 lu_Wage.MiddleName, _
			 lu_Wage.LastName, _
			 lu_Wage.Prefix, _
			 lu_Wage.Suffix)
			lobj_Graphics.DrawString(ls_Name, lf_BodyFont, lb_Brush, lf_HeadingXPos(11), lf_LineYPos)

			'*** Tips
			ls_Text = Format(lu_Wage.Tips, "0.00")
			lobj_Graphics.DrawString(ls_Text, lf_BodyFont, lb_Brush, lf_HeadingXPos(12) - lobj_Graphics.MeasureString(ls_Text, lf_BodyFont).Width, lf_LineYPos)

			'*** Total Wages
			ls_Text = Format(lu_Wage.SubjectWages, "0.00")
			lobj_Graphics.DrawString(ls_Text, lf_BodyFont, lb_Brush, lf_HeadingXPos(13) - lobj_Graphics.MeasureString(ls_Text, lf_BodyFont).Width, lf_LineYPos)

			' PrintIndex moves past the row just drawn, so after a page break the next call
			' resumes at the following row.
			lf_LineYPos += ln_FHeight
			go_RpController.PrintIndex += 1

			' Once the row position passes 75 units above the page bottom, the page ends. Another
			' page is requested unless a real print (not a measuring pass) has reached ToPage. If
			' the list runs out first, HasMorePages is left as the caller set it.
			If lf_LineYPos > go_RpController.PageBottom - 75 Then
				If Not go_RpController.MeasurePages AndAlso go_RpController.PageNumber >= go_RpController.ToPage Then
					PArgs.HasMorePages = False
				Else
					PArgs.HasMorePages = True
				End If
				Exit While
			End If
		End While

	End Sub

#End Region

#Region " OH - JFS 66113 "

    '*** OH - JFS 66113

    Private Shared Sub OH_JFS66113_GenerateFinal()

        '*** Count total pages
        mu_RpData.TotalPages = 0

        ' Ohio page count: 20 rows per page over all entries but the last, with at least one page.
        ' For example, 45 entries give 44, then 24, 4 and -16, for 3 pages. A single entry still
        ' gives 1 page because the loop body runs before the test.
        Dim li_Start As Integer = mo_RpWageAL.Count - 1
        Do
            mu_RpData.TotalPages += 1
            li_Start -= 20
        Loop Until li_Start <= 0

    End Sub

    ''' <summary>
    ''' Draws one page of the Ohio listing at ar_Y: headings first, then rows from PrintIndex with
    ''' upper-cased names and weeks to two decimals, stopping when the row position passes
    ''' PageBottom minus 75.
    ''' </summary>
    Private Shared Sub OH_JFS66113_PrintWork(ByVal PArgs As PrintPageEventArgs, ByVal ar_Y As Single)

        '*** Variables
        Dim lf_HeadingFont, lf_BodyFont As Font
        Dim lb_Brush As Brush
        Dim ln_HHeight, ln_FHeight As Integer
        Dim lf_Side As Single
        Dim lf_HeadingXPos(5) As Single
        Dim lf_LineYPos As Single
        Dim ls_Text As String
        '***

        lf_Side = go_RpController.PageWidth / 750
        ' This uses the same width scaling as the Nevada listing: 750 units is full scale, and
        ' wider pages don't stretch the columns.
        If lf_Side > 1 Then lf_Side = 1

        ' Slots 0 and 1 are left edges for the social security number and the name; slots 2 and 3
        ' are right edges for gross wages and weeks.
        lf_HeadingXPos(0) = go_RpController.PageLeft + 70
        lf_HeadingXPos(1) = lf_HeadingXPos(0) + 200 * lf_Side
        lf_HeadingXPos(2) = lf_HeadingXPos(1) + 320 * lf_Side
        lf_HeadingXPos(3) = lf_HeadingXPos(2) + 75 * lf_Side

        lf_LineYPos = ar_Y

        '*** Set font
        lf_HeadingFont = go_RpController.HeadingFont
        lf_BodyFont = go_RpController.BodyFont

        '*** Set brush (color)
        lb_Brush = New SolidBrush(Drawing.Color.Black)

        '*** Get line spacing height
        ln_HHeight = CInt(lf_HeadingFont.GetHeight(PArgs.Graphics))
        ln_FHeight = CInt(lf_BodyFont.GetHeight(PArgs.Graphics))

        With PArgs.Graphics
            '*** ID Number
            .DrawString("Social Security", lf_HeadingFont, lb_Brush, lf_HeadingXPos(0), lf_LineYPos)
            '*** Employee Name
            .DrawString("Employee Name", lf_HeadingFont, lb_Brush, lf_HeadingXPos(1), lf_LineYPos)
            '*** Gross Wages Paid
            ls_Text = "Gross Wages"
            .DrawString(ls_Text, lf_HeadingFont, lb_Brush, lf_HeadingXPos(2) - .MeasureString(ls_Text, lf_HeadingFont).Width, lf_LineYPos)
            '*** Weeks
            ls_Text = "Weeks"
            .DrawString(ls_Text, lf_HeadingFont, lb_Brush, lf_HeadingXPos(3) - .MeasureString(ls_Text, lf_HeadingFont).Width, lf_LineYPos)

            lf_LineYPos += CSng((ln_HHeight * 1.2))

            Dim lu_Wage As RpWageType
            ' Runs through the last entry of the wage list, resuming at the controller's
            ' PrintIndex.
            While go_RpController.PrintIndex <= mo_RpWageAL.Count - 1
                lu_Wage = mo_RpWageAL(go_RpController.PrintIndex)
                '*** Social Security
                .DrawString(lu_Wage.SSAN, lf_BodyFont, lb_Brush, lf_HeadingXPos(0), lf_LineYPos)

                '*** Employee Name
                Dim ls_Name As String = UCase(cGen.FormatName( _
                  cEnum.FormatName.LF20, _
                  lu_Wage.FirstName, _
                  lu_Wage.MiddleName, _
                  lu_Wage.LastName, _
                  lu_Wage.Prefix, _
                  lu_Wage.Suffix))
                .DrawString(ls_Name, lf_BodyFont, lb_Brush, lf_HeadingXPos(1), lf_LineYPos)

                '*** Gross Wages Paid
                ls_Text = Format(lu_Wage.SubjectWages, "0.00")
                .DrawString(ls_Text, lf_BodyFont, lb_Brush, lf_HeadingXPos(2) - .MeasureString(ls_Text, lf_BodyFont).Width, lf_LineYPos)

                '*** Weeks Paid
                ls_Text = Format(lu_Wage.Weeks, "0.00")
                .DrawString(ls_Text, lf_BodyFont, lb_Brush, lf_HeadingXPos(3) - .MeasureString(ls_Text, lf_BodyFont).Width, lf_LineYPos)

                lf_LineYPos += ln_FHeight
                go_RpController.PrintIndex += 1

                ' The page break follows the same rule as the Nevada listing: past PageBottom
                ' minus 75 the loop stops, and it asks for another page unless a real print has
                ' reached ToPage.
                If lf_LineYPos > go_RpController.PageBottom - 75 Then
                    If Not go_RpController.MeasurePages AndAlso go_RpController.PageNumber >= go_RpController.ToPage Then
                        PArgs.HasMorePages = False
                    Else
                        PArgs.HasMorePages = True
                    End If
                    Exit While
                End If
            End While
        End With

    End Sub

    '*** OH - Form JFS 66113

    Private Shared Sub OH_JFS66113_PrintForm(ByVal PArgs As PrintPageEventArgs)

        '*** Variables
        Const lf_LineHeight As Single = 16.6667
        ' Fills one page of the preprinted Ohio form. Every position is a fixed offset from the
        ' alignment origin, and rows are spaced by lf_LineHeight rather than by the font.
        Dim lf_XPos, lf_YPos As Single
        Dim ln_FontSize As Integer
        Dim lf_BodyFont As Font
        Dim lb_Brush As Brush
        '***

        '*** Set font
        lf_BodyFont = go_RpController.BodyFont
        lb_Brush = New SolidBrush(Drawing.Color.Black)

        '*** Get font height
        ln_FontSize = CInt(lf_BodyFont.GetHeight(PArgs.Graphics))

        '*** Set left and up down sub second printing
        lf_XPos = 0
        lf_YPos = 0
        lf_XPos += go_RpController.LeftRight
        ' LeftRight and UpDown shift everything drawn on the page, so the output can be moved to
        ' line up with the paper form.
        lf_YPos += go_RpController.UpDown

        '*** Set flag to denote we are done
        PArgs.HasMorePages = False

        ' With PagePause on, the user confirms each page. Answering No marks the whole print as
        ' canceled and cancels this page before anything is drawn.
        If go_RpController.PagePause Then
            If MessageBox.Show("Are you ready to print page number " & go_RpController.PageNumber & "?", _
             "Print " & go_RpController.Title, _
             MessageBoxButtons.YesNo, _
             MessageBoxIcon.Question) = DialogResult.No Then
                go_RpController.PrintIsCanceled = True
                PArgs.Cancel = True
                Exit Sub
            End If
        End If

        With PArgs.Graphics
            Dim ls_Text As String

            '*** Do forms
            If go_RpController.FormOption = cEnumB.RpFormOption.Forms _
             Or (go_RpController.FormOptionCont = True And go_RpController.PageNumber <> 1) Then
                ' The header block (UI account, quarter, two-digit year, company name and address)
                ' prints when Forms is chosen, or on pages after the first when FormOptionCont is
                ' set.
                ls_Text = clsCoState.GetAccountUI(go_RpController.State)
                .DrawString(ls_Text, lf_BodyFont, lb_Brush, lf_XPos + 20, lf_YPos + lf_LineHeight * 4)

                ' The quarter box gets one more than cGen.Quarter returns for the start date. The
                ' quarter and the year sit 5 units above the account row.
                ls_Text = CStr(cGen.Quarter(go_RpController.DateStart) + 1)
                .DrawString(ls_Text, lf_BodyFont, lb_Brush, lf_XPos + 630, lf_YPos + lf_LineHeight * 4 - 5)

                ls_Text = Format(go_RpController.DateStart, "yy")
                .DrawString(ls_Text, lf_BodyFont, lb_Brush, lf_XPos + 685, lf_YPos + lf_LineHeight * 4 - 5)

                Dim lf_CoY As Single = lf_YPos + lf_LineHeight * 7

                '*** Now print client information
                .DrawString(go_Company.Name, lf_BodyFont, lb_Brush, lf_XPos + 20, lf_CoY)
                lf_CoY += ln_FontSize
                ' Each address line prints one font height below the previous one, under the
                ' company name.
                For ln_Count As Integer = 0 To go_Company.Address.Lines.GetUpperBound(0)
                    .DrawString(go_Company.Address.Lines(ln_Count), lf_BodyFont, lb_Brush, lf_XPos + 20, lf_CoY)
                    lf_CoY += ln_FontSize
                Next
            End If

            ' Employee rows start 14 form lines down and take two form lines each.
            Dim lf_RowY As Single = lf_YPos + lf_LineHeight * 14

            ' The total and the row count are local, so the gross-wage total printed below covers
            ' only the rows on this page.
            Dim ln_Total As Decimal = 0D
            Dim ln_RecCount As Integer = 0
            ' The loop stops before the wage list's last entry, so that entry never prints on the
            ' form.
            While go_RpController.PrintIndex <= mo_RpWageAL.Count - 2

                '*** Load variable for current employee and increment print index
                Dim lu_Wage As RpWageType = mo_RpWageAL(go_RpController.PrintIndex)

                '*** Social security number
                .DrawString(lu_Wage.SSAN, lf_BodyFont, lb_Brush, lf_XPos + 20, lf_RowY)

                '*** Last name
                .DrawString(lu_Wage.LastName, lf_BodyFont, lb_Brush, lf_XPos + 170, lf_RowY)

                '*** First name and middle initial
                ls_Text = ""
                ' Only the first and middle initials print, upper-cased; an empty name leaves its
                ' box blank.
                If lu_Wage.FirstName.Length > 0 Then
                    ls_Text = lu_Wage.FirstName.Substring(0, 1).ToUpper
                End If
                .DrawString(ls_Text, lf_BodyFont, lb_Brush, lf_XPos + 340, lf_RowY)
                ls_Text = ""
                If lu_Wage.MiddleName.Length > 0 Then
                    ls_Text = lu_Wage.MiddleName.Substring(0, 1).ToUpper
                End If
                .DrawString(ls_Text, lf_BodyFont, lb_Brush, lf_XPos + 380, lf_RowY)

                '*** Gross wages paid
                ls_Text = Format(lu_Wage.SubjectWages, "0.00")
                .DrawString(ls_Text, lf_BodyFont, lb_Brush, lf_XPos + 540 - .MeasureString(ls_Text, lf_BodyFont).Width, lf_RowY)

                '*** Weeks
                ls_Text = cGen.Round(lu_Wage.Weeks, cEnum.Round.RUp2)
                ' Weeks are rounded with cGen.Round's RUp2 mode and right-aligned at 590.
                .DrawString(ls_Text, lf_BodyFont, lb_Brush, lf_XPos + 590 - .MeasureString(ls_Text, lf_BodyFont).Width, lf_RowY)

                ln_RecCount += 1

                ln_Total += lu_Wage.SubjectWages

                lf_RowY += (lf_LineHeight * 2)
                go_RpController.PrintIndex += 1

                ' The form holds 20 rows, so the 20th row ends the page and requests another. For
                ' example, with 22 entries page 1 prints indices 0 to 19 and page 2 prints index
                ' 20; PrintIndex then reaches 21, which exceeds 20, and printing stops.
                ' OH_JFS66113_GenerateFinal gives 2 pages for the same list.
                If ln_RecCount >= 20 Then
                    PArgs.HasMorePages = True
                    Exit While
                End If

            End While

            '*** Gross wage
            .DrawString(Format(ln_Total, "0.00"), lf_BodyFont, lb_Brush, lf_XPos + 540 - .MeasureString(Format(ln_Total, "0.00"), lf_BodyFont).Width, lf_YPos + lf_LineHeight * 55)

            '*** Page Number / Of Total Page Numbers
            .DrawString(go_RpController.PageNumber, lf_BodyFont, lb_Brush, lf_XPos + 583 - .MeasureString(go_RpController.PageNumber, lf_BodyFont).Width, lf_YPos + (lf_LineHeight * 55))
            ' The page number and page total are right-aligned at 583 and 640, on the same row as
            ' the page's gross total, 55 form lines down.
            .DrawString(mu_RpData.TotalPages, lf_BodyFont, lb_Brush, lf_XPos + 640 - .MeasureString(mu_RpData.TotalPages, lf_BodyFont).Width, lf_YPos + (lf_LineHeight * 55))

            '*** Send off the description of the signatory
            ls_Text = go_Company.GetSetting("Signatory", "Title", "")
            ' The signatory title comes from the company setting and is blank when unset.
            .DrawString(ls_Text, lf_BodyFont, lb_Brush, lf_XPos + 300, lf_YPos + lf_LineHeight * 58.7)

        End With

        If Not go_RpController.IsDisplayed And go_RpController.PagePause Then
            '*** The report viewer handles the page by page situation and
            '*** automatically ends when the last page is reached.
            PArgs.HasMorePages = False
        End If

        '*** If there is no more data, we are done, do this last as it really relates
        '*** to all the reports.
        If go_RpController.PrintIndex > mo_RpWageAL.Count - 2 Then
            ' This check runs last, so running out of employee rows ends the job even when the
            ' 20-row break above asked for another page.
            PArgs.HasMorePages = False
        End If

    End Sub

#End Region

#Region " OR - Form 132 "

	'*** OR - Form 132

	Private Shared Sub OR_Form132_GenerateFinal()
		' Uses the same page rule as OH_JFS66113_GenerateFinal: 20 rows per page over all wage
		' entries but the last, and never fewer than one page.
		mu_RpData.TotalPages = 0

		'*** Variables
		Dim li_Start As Integer = mo_RpWageAL.Count - 1
		'***

		Do
			mu_RpData.TotalPages += 1
			li_Start -= 20
		Loop Until li_Start <= 0

	End Sub

	''' <summary>
	''' Draws one page of the Oregon listing at ar_Y with the social security number, name, hours
	''' and wages. It breaks at PageBottom minus 75 the same way as the other listings.
	''' </summary>
	Private Shared Sub OR_Form132_PrintWork(ByVal PArgs As PrintPageEventArgs, ByVal ar_Y As Single)

		'*** Variables
		Dim lf_HeadingFont, lf_BodyFont As Font
		Dim lb_Brush As Brush
		Dim ln_HHeight, ln_FHeight As Integer
		Dim lf_Side As Single
		Dim lf_HeadingXPos(5) As Single
		Dim lf_LineYPos As Single
		Dim ls_Text As String
		'***

		lf_Side = go_RpController.PageWidth / 750
		If lf_Side > 1 Then lf_Side = 1

		' Slots 0 and 1 are left edges; slots 2 and 3 are right edges for hours and wages, with
		' the gaps scaled by lf_Side as in the other listings.
		lf_HeadingXPos(0) = go_RpController.PageLeft + 50
		lf_HeadingXPos(1) = lf_HeadingXPos(0) + 200 * lf_Side
		lf_HeadingXPos(2) = lf_HeadingXPos(1) + 320 * lf_Side
		lf_HeadingXPos(3) = lf_HeadingXPos(2) + 130 * lf_Side

		lf_LineYPos = ar_Y

		'*** Set font
		lf_HeadingFont = go_RpController.HeadingFont
		lf_BodyFont = go_RpController.BodyFont

		'*** Set brush (color)
		lb_Brush = New SolidBrush(Drawing.Color.Black)

		'*** Get line spacing height
		ln_HHeight = CInt(lf_HeadingFont.GetHeight(PArgs.Graphics))
		ln_FHeight = CInt(lf_BodyFont.GetHeight(PArgs.Graphics))

		With PArgs.Graphics
			'*** ID Number
			.DrawString("Social Security", lf_HeadingFont, lb_Brush, lf_HeadingXPos(0), lf_LineYPos)
			'*** Employee Name
			.DrawString("Employee Name", lf_HeadingFont, lb_Brush, lf_HeadingXPos(1), lf_LineYPos)
			'*** Total Hours
			ls_Text = "Hours"
			.DrawString(ls_Text, lf_HeadingFont, lb_Brush, lf_HeadingXPos(2) - .MeasureString(ls_Text, lf_HeadingFont).Width, lf_LineYPos)
			'*** Gross Wages Paid
			ls_Text = "Wages Paid"
			.DrawString(ls_Text, lf_HeadingFont, lb_Brush, lf_HeadingXPos(3) - .MeasureString(ls_Text, lf_HeadingFont).Width, lf_LineYPos)

			lf_LineYPos += CSng((ln_HHeight * 1.2))

			Dim lu_Wage As RpWageType
			While go_RpController.PrintIndex <= mo_RpWageAL.Count - 1
				lu_Wage = mo_RpWageAL(go_RpController.PrintIndex)
				'*** Social Security
				.DrawString(lu_Wage.SSAN, lf_BodyFont, lb_Brush, lf_HeadingXPos(0), lf_LineYPos)

				'*** Employee Name
				Dim ls_Name As String = cGen.FormatName( _
				 cEnum.FormatName.FML, _
				 lu_Wage.FirstName, _
				 lu_Wage.MiddleName, _
				 lu_Wage.LastName, _
				 lu_Wage.Prefix, _
				 lu_Wage.Suffix)
				.DrawString(ls_Name, lf_BodyFont, lb_Brush, lf_HeadingXPos(1), lf_LineYPos)

				'*** Total Hours
				If go_RpController.PrintIndex <> mo_RpWageAL.Count - 1 Then
					' Hours are drawn, rounded with RUp2, for every entry except the last in the
					' wage list, which shows wages only.
					ls_Text = CStr(cGen.Round(lu_Wage.Hours, cEnum.Round.RUp2))
					.DrawString(ls_Text, lf_BodyFont, lb_Brush, lf_HeadingXPos(2) - .MeasureString(ls_Text, lf_BodyFont).Width, lf_LineYPos)
				End If

				'*** Gross Wages Paid
				ls_Text = Format(lu_Wage.SubjectWages, "0.00")
				.DrawString(ls_Text, lf_BodyFont, lb_Brush, lf_HeadingXPos(3) - .MeasureString(ls_Text, lf_BodyFont).Width, lf_LineYPos)

				lf_LineYPos += ln_FHeight
				go_RpController.PrintIndex += 1

				If lf_LineYPos > go_RpController.PageBottom - 75 Then
					If Not go_RpController.MeasurePages AndAlso go_RpController.PageNumber >= go_RpController.ToPage Then
						PArgs.HasMorePages = False
					Else
						PArgs.HasMorePages = True
					End If
					Exit While
				End If
			End While
		End With

	End Sub

#End Region

End Class
