Imports RenbeTix.Support

'==================================================================
' Form 941, the employer's quarterly federal tax return, drawn in the manner of US_Form944: two
' pages, Schedule B and the 941-V payment voucher. The data is the ReturnData document that
' clsRpTX_Form941 builds (ReturnHeader94x, IRS941 and, for semiweekly depositors,
' IRS941ScheduleB); the quarter is taken from ReturnHeader94x/TaxPeriodEndDate.
Public Class US_Form941

	'==================================================================
	Public Shared Function Description() As FormSupport.FormInfoType

		Return ( _
			New FormSupport.FormInfoType With { _
			.Government = "United States", _
			.Abbreviation = "US", _
			.Agency = "IRS", _
			.Number = "Form 941", _
			.Title = "Employer's Quarterly Federal Tax Return", _
			.Revision = "Rev. 1-2006", _
			.RevisionAlt = "Rev. January 2006" _
			} _
		)

	End Function

	'==================================================================
	Public Shared Sub Print_Page1(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As System.Xml.XmlDocument)

		' Page 1: the entity block with the quarter boxes, then Part 1, lines 1 to 13. As on the
		' 944, the form, the entity data and the amounts are three passes chosen by PrintOption.
		Dim li_Shading As Integer
		Dim li_Idx As Integer

		li_Shading = 225 + (100 - ao_Control.RelativeShade)
		If li_Shading > 255 Then li_Shading = 255
		If li_Shading < 0 Then li_Shading = 0

		Dim lf_Form_OffsetX As Single = ao_Control.FormOffset.X - 2
		Dim lf_Form_OffsetY As Single = ao_Control.FormOffset.Y - 17
		Dim lf_Data_OffsetX As Single = ao_Control.DataOffset.X - 2
		Dim lf_Data_OffsetY As Single = ao_Control.DataOffset.Y - 17

		Dim larg_Shading As System.Drawing.Color = System.Drawing.Color.FromArgb(255, li_Shading, li_Shading, li_Shading)
		li_Shading = 140 + (100 - ao_Control.RelativeShade)
		If li_Shading > 255 Then li_Shading = 255
		If li_Shading < 0 Then li_Shading = 0
		Dim larg_DarkShading As System.Drawing.Color = System.Drawing.Color.FromArgb(255, li_Shading, li_Shading, li_Shading)
		Dim larg_BlackLine As New System.Drawing.Pen(System.Drawing.Color.Black)
		Dim larg_BlackText As System.Drawing.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
		Dim larg_DarkBG As System.Drawing.Brush = New System.Drawing.SolidBrush(larg_DarkShading)
		Dim larg_LightBG As System.Drawing.Brush = New System.Drawing.SolidBrush(larg_Shading)
		Dim larg_WhiteText As System.Drawing.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.White)
		Dim larg_DataFont As System.Drawing.Font = ao_Control.DataFont
		Dim larg_TinyFont As System.Drawing.Font
		Dim larg_NormalFont As System.Drawing.Font
		Dim larg_BoldFont As System.Drawing.Font

		Dim lf_PX As Single
		Dim lf_PY As Single

		With ao_Control.Surface
			Select Case ao_Control.PrintOption

				'================================================================
				Case FormSupport.PrintOption.FormOnly, FormSupport.PrintOption.FormAndData

					'  form legend
					larg_TinyFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 65
					.DrawString("Form", larg_TinyFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 17, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 77
					lf_PY = lf_Form_OffsetY + 50
					.DrawString("941 for 2006:", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 13, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 230
					lf_PY = lf_Form_OffsetY + 55
					.DrawString("Employer's QUARTERLY Federal Tax Return", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 232
					lf_PY = lf_Form_OffsetY + 75
					.DrawString("Department of the Treasury -- Internal Revenue Service", larg_TinyFont, larg_BlackText, lf_PX, lf_PY)
					RightString(ao_Control.Surface, "OMB No. 1545-0029", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 800, lf_Form_OffsetY + 75)
					larg_NormalFont = New System.Drawing.Font("RenbeTix OCR", 12, FontStyle.Regular)
					RightString(ao_Control.Surface, "950106", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 805, lf_Form_OffsetY + 57)

					'================================================================
					'  entity box: EIN, name, trade name, address
					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 90
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 572, 175)

					larg_BoldFont = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
					.DrawString("Employer identification number (EIN)", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 53, lf_Form_OffsetY + 112)
					' Two boxes, a dash, then seven boxes, the same boxes the 944 uses.
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 235, lf_Form_OffsetY + 95, 26, 26)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 271, lf_Form_OffsetY + 95, 26, 26)
					.DrawLine(larg_BlackLine, lf_Form_OffsetX + 306, lf_Form_OffsetY + 110, lf_Form_OffsetX + 316, lf_Form_OffsetY + 110)
					For li_Idx = 0 To 6
						.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 324 + (li_Idx * 35), lf_Form_OffsetY + 95, 26, 26)
					Next

					larg_TinyFont = New System.Drawing.Font("Arial", 7, FontStyle.Italic)
					.DrawString("Name", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 53, lf_Form_OffsetY + 141)
					.DrawString("(not your trade name)", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 83, lf_Form_OffsetY + 141)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 186, lf_Form_OffsetY + 126, 428, 26)

					.DrawString("Trade name", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 53, lf_Form_OffsetY + 171)
					.DrawString("(if any)", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 113, lf_Form_OffsetY + 171)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 154, lf_Form_OffsetY + 157, 460, 26)

					.DrawString("Address", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 53, lf_Form_OffsetY + 201)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 104, lf_Form_OffsetY + 187, 510, 26)
					larg_TinyFont = New System.Drawing.Font("Arial", 6, FontStyle.Regular)
					.DrawString("Number", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 185, lf_Form_OffsetY + 214)
					.DrawString("Street", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 290, lf_Form_OffsetY + 214)
					.DrawString("Suite or room number", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 522, lf_Form_OffsetY + 214)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 104, lf_Form_OffsetY + 225, 341, 26)
					.DrawString("City", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 181, lf_Form_OffsetY + 253)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 456, lf_Form_OffsetY + 225, 50, 26)
					.DrawString("State", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 465, lf_Form_OffsetY + 253)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 515, lf_Form_OffsetY + 225, 100, 26)
					.DrawString("ZIP code", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 528, lf_Form_OffsetY + 253)

					'================================================================
					'  report for this quarter: shaded box with a drop shadow, as the 944's notice box
					lf_PX = lf_Form_OffsetX + 630
					lf_PY = lf_Form_OffsetY + 90
					.FillRectangle(larg_DarkBG, lf_PX + 8, lf_PY + 8, 165, 160)
					.FillRectangle(larg_LightBG, lf_PX, lf_PY, 165, 160)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 165, 160)
					.FillRectangle(larg_BlackText, lf_PX + 5, lf_PY + 5, 155, 18)
					larg_NormalFont = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
					.DrawString("Report for this Quarter", larg_NormalFont, larg_WhiteText, lf_Form_OffsetX + 638, lf_Form_OffsetY + 96)
					larg_NormalFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
					.DrawString("(Check one.)", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 639, lf_Form_OffsetY + 121)
					DrawQuarterBoxes(ao_Control.Surface, larg_BlackLine, larg_WhiteText, larg_BlackText, larg_NormalFont, lf_Form_OffsetX + 640, lf_Form_OffsetY + 140)

					larg_NormalFont = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
					.DrawString("Read the separate instructions before you fill out this form. Please type or print within the boxes.", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 50, lf_Form_OffsetY + 266)

					'================================================================
					'  Part 1 band and background
					.FillRectangle(larg_BlackText, lf_Form_OffsetX + 50, lf_Form_OffsetY + 280, 750, 18)
					.DrawString("Part 1: Answer these questions for this quarter.", larg_NormalFont, larg_WhiteText, lf_Form_OffsetX + 65, lf_Form_OffsetY + 283)
					.FillRectangle(larg_LightBG, lf_Form_OffsetX + 50, lf_Form_OffsetY + 298, 750, 700)

					larg_BoldFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)

					' Each line: its number at X 60 (or 72 for the lettered lines), the caption, the
					' number again at 600 and the entry box. Right-hand boxes are 182 wide at X 615
					' with the decimal square at 753; the inner boxes are 143 wide with the square
					' at box X + 108.
					DrawLine1(ao_Control, "1", "Number of employees who received wages, tips, or other compensation for the pay period", 318, larg_BoldFont)
					.DrawString("including: Mar. 12 (Quarter 1), June 12 (Quarter 2), Sept. 12 (Quarter 3), Dec. 12 (Quarter 4)", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 72, lf_Form_OffsetY + 331)
					DrawAmountBox(ao_Control.Surface, larg_BlackLine, larg_WhiteText, larg_BlackText, lf_Form_OffsetX + 615, lf_Form_OffsetY + 318 - 15, 182, False)

					DrawLine1(ao_Control, "2", "Wages, tips, and other compensation", 351, larg_BoldFont)
					DrawAmountBox(ao_Control.Surface, larg_BlackLine, larg_WhiteText, larg_BlackText, lf_Form_OffsetX + 615, lf_Form_OffsetY + 351 - 15, 182, True)

					DrawLine1(ao_Control, "3", "Total income tax withheld from wages, tips, and other compensation", 378, larg_BoldFont)
					DrawAmountBox(ao_Control.Surface, larg_BlackLine, larg_WhiteText, larg_BlackText, lf_Form_OffsetX + 615, lf_Form_OffsetY + 378 - 15, 182, True)

					DrawLine1(ao_Control, "4", "If no wages, tips, and other compensation are subject to social security or Medicare tax", 405, larg_BoldFont)
					.FillRectangle(larg_WhiteText, lf_Form_OffsetX + 615, lf_Form_OffsetY + 402, 15, 15)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 615, lf_Form_OffsetY + 402, 15, 15)
					.DrawString("Check and go to line 6.", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 634, lf_Form_OffsetY + 404)

					.DrawString("5", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 60, lf_Form_OffsetY + 426)
					.DrawString("Taxable social security and Medicare wages and tips:", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 72, lf_Form_OffsetY + 426)
					larg_TinyFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Italic)
					.DrawString("Column 1", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 372, lf_Form_OffsetY + 426)
					.DrawString("Column 2", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 515, lf_Form_OffsetY + 426)

					DrawColumnLine(ao_Control, "5a", "Taxable social security wages", "x .124 =", 455, larg_BoldFont, larg_NormalFont)
					DrawColumnLine(ao_Control, "5b", "Taxable social security tips", "x .124 =", 482, larg_BoldFont, larg_NormalFont)
					DrawColumnLine(ao_Control, "5c", "Taxable Medicare wages & tips", "x .029 =", 509, larg_BoldFont, larg_NormalFont)

					DrawLine1(ao_Control, "5d", "Total social security and Medicare taxes (Column 2, lines 5a + 5b + 5c = line 5d)", 536, larg_BoldFont)
					DrawAmountBox(ao_Control.Surface, larg_BlackLine, larg_WhiteText, larg_BlackText, lf_Form_OffsetX + 615, lf_Form_OffsetY + 536 - 15, 182, True)

					DrawLine1(ao_Control, "6", "Total taxes before adjustments (lines 3 + 5d = line 6)", 563, larg_BoldFont)
					DrawAmountBox(ao_Control.Surface, larg_BlackLine, larg_WhiteText, larg_BlackText, lf_Form_OffsetX + 615, lf_Form_OffsetY + 563 - 15, 182, True)

					.DrawString("7", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 60, lf_Form_OffsetY + 588)
					.DrawString("Tax adjustments (If your answer is a negative number, write it in brackets.):", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 72, lf_Form_OffsetY + 588)

					DrawAdjustmentLine(ao_Control, "7a", "Current quarter's fractions of cents", 612, larg_BoldFont, larg_NormalFont)
					DrawAdjustmentLine(ao_Control, "7b", "Current quarter's sick pay", 639, larg_BoldFont, larg_NormalFont)
					DrawAdjustmentLine(ao_Control, "7c", "Current quarter's adjustments for tips and group-term life insurance", 666, larg_BoldFont, larg_NormalFont)
					DrawAdjustmentLine(ao_Control, "7d", "Current year's income tax withholding (attach Form 941c)", 693, larg_BoldFont, larg_NormalFont)
					DrawAdjustmentLine(ao_Control, "7e", "Prior quarters' social security and Medicare taxes (attach Form 941c)", 720, larg_BoldFont, larg_NormalFont)
					DrawAdjustmentLine(ao_Control, "7f", "Special additions to federal income tax (attach Form 941c)", 747, larg_BoldFont, larg_NormalFont)
					DrawAdjustmentLine(ao_Control, "7g", "Special additions to social security and Medicare (attach Form 941c)", 774, larg_BoldFont, larg_NormalFont)

					DrawLine1(ao_Control, "7h", "TOTAL ADJUSTMENTS (Combine all amounts: lines 7a through 7g.)", 801, larg_BoldFont)
					DrawAmountBox(ao_Control.Surface, larg_BlackLine, larg_WhiteText, larg_BlackText, lf_Form_OffsetX + 615, lf_Form_OffsetY + 801 - 15, 182, True)

					DrawLine1(ao_Control, "8", "Total taxes after adjustments (Combine lines 6 and 7h.)", 828, larg_BoldFont)
					DrawAmountBox(ao_Control.Surface, larg_BlackLine, larg_WhiteText, larg_BlackText, lf_Form_OffsetX + 615, lf_Form_OffsetY + 828 - 15, 182, True)

					DrawLine1(ao_Control, "9", "Advance earned income credit (EIC) payments made to employees", 855, larg_BoldFont)
					DrawAmountBox(ao_Control.Surface, larg_BlackLine, larg_WhiteText, larg_BlackText, lf_Form_OffsetX + 615, lf_Form_OffsetY + 855 - 15, 182, True)

					DrawLine1(ao_Control, "10", "Total taxes after adjustment for advance EIC (line 8 - line 9 = line 10)", 882, larg_BoldFont)
					DrawAmountBox(ao_Control.Surface, larg_BlackLine, larg_WhiteText, larg_BlackText, lf_Form_OffsetX + 615, lf_Form_OffsetY + 882 - 15, 182, True)

					DrawLine1(ao_Control, "11", "Total deposits for this quarter, including overpayment applied from a prior quarter", 909, larg_BoldFont)
					DrawAmountBox(ao_Control.Surface, larg_BlackLine, larg_WhiteText, larg_BlackText, lf_Form_OffsetX + 615, lf_Form_OffsetY + 909 - 15, 182, True)

					DrawLine1(ao_Control, "12", "Balance due (If line 10 is more than line 11, write the difference here.)", 936, larg_BoldFont)
					DrawAmountBox(ao_Control.Surface, larg_BlackLine, larg_WhiteText, larg_BlackText, lf_Form_OffsetX + 615, lf_Form_OffsetY + 936 - 15, 182, True)

					.DrawString("13", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 56, lf_Form_OffsetY + 963)
					.DrawString("Overpayment (If line 11 is more than line 10, write the difference here.)", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 76, lf_Form_OffsetY + 963)
					DrawAmountBox(ao_Control.Surface, larg_BlackLine, larg_WhiteText, larg_BlackText, lf_Form_OffsetX + 470, lf_Form_OffsetY + 963 - 15, 143, True)
					.FillRectangle(larg_WhiteText, lf_Form_OffsetX + 660, lf_Form_OffsetY + 958, 12, 12)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 660, lf_Form_OffsetY + 958, 12, 12)
					.DrawString("Apply to next return.", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 676, lf_Form_OffsetY + 957)
					.FillRectangle(larg_WhiteText, lf_Form_OffsetX + 660, lf_Form_OffsetY + 975, 12, 12)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 660, lf_Form_OffsetY + 975, 12, 12)
					.DrawString("Send a refund.", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 676, lf_Form_OffsetY + 974)

					'================================================================
					FormSupport.DrawTriangle(ao_Control.Surface, lf_Form_OffsetX + 72, lf_Form_OffsetY + 1003, 10)
					.DrawString("You MUST fill out both pages of this form and SIGN it.", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 88, lf_Form_OffsetY + 1003)
					.FillRectangle(larg_BlackText, lf_Form_OffsetX + 750, lf_Form_OffsetY + 1020, 50, 17)
					.DrawString("Next", larg_NormalFont, larg_WhiteText, lf_Form_OffsetX + 751, lf_Form_OffsetY + 1022)
					FormSupport.FillArrow(ao_Control.Surface, larg_WhiteText, lf_Form_OffsetX + 798, lf_Form_OffsetY + 1029)

					DrawFooter(ao_Control.Surface, larg_BlackText, lf_Form_OffsetX, lf_Form_OffsetY + 1044, "For Privacy Act and Paperwork Reduction Act Notice, see the back of the Payment Voucher.", "Cat. No. 17001Z")

			End Select

			' Entity block: EIN, names, address and the quarter, for the two label options.
			Select Case ao_Control.PrintOption

				'================================================================
				Case FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData
					Dim ls_String As String

					ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/EIN").InnerText
					' Nine characters, one per box, or nothing at all, as on the 944.
					If ls_String.Length = 9 Then
						.DrawString(ls_String.Substring(0, 1), larg_DataFont, larg_BlackText, lf_Data_OffsetX + 244, lf_Data_OffsetY + 100)
						.DrawString(ls_String.Substring(1, 1), larg_DataFont, larg_BlackText, lf_Data_OffsetX + 276, lf_Data_OffsetY + 100)
						For li_Idx = 0 To 6
							.DrawString(ls_String.Substring(li_Idx + 2, 1), larg_DataFont, larg_BlackText, lf_Data_OffsetX + 330 + (li_Idx * 35), lf_Data_OffsetY + 100)
						Next
					End If

					ls_String = FitString(ao_Control.Surface, ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/BusinessName1").InnerText, larg_DataFont, 410)
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 200, lf_Data_OffsetY + 131)

					ls_String = FitString(ao_Control.Surface, ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/BusinessName2").InnerText, larg_DataFont, 440)
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 170, lf_Data_OffsetY + 162)

					ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/Address1").InnerText
					ls_String = ls_String + " " + ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/Address2").InnerText
					ls_String = FitString(ao_Control.Surface, ls_String, larg_DataFont, 500)
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 120, lf_Data_OffsetY + 192)

					ls_String = FitString(ao_Control.Surface, ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/City").InnerText, larg_DataFont, 320)
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 120, lf_Data_OffsetY + 230)

					ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/State").InnerText
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 465, lf_Data_OffsetY + 230)

					ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/ZIPCode").InnerText
					ls_String = cGen.FormatString(ls_String, cEnum.ValidateDataType.PostalCode, False)
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 525, lf_Data_OffsetY + 230)

					'  quarter: an X in the box of the quarter that TaxPeriodEndDate falls in
					li_Idx = QuarterOf(ao_Data)
					If li_Idx > 0 Then
						.DrawString("X", larg_DataFont, larg_BlackText, lf_Data_OffsetX + 641, lf_Data_OffsetY + 138 + ((li_Idx - 1) * 25))
					End If

			End Select

			' Amounts, for every option that prints data.
			Select Case ao_Control.PrintOption

				'================================================================
				Case FormSupport.PrintOption.DataOnly, FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData
					Dim ls_String As String
					Dim lsize_Temp As SizeF

					' Line 1 is a count, right-aligned in its box.
					ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS941/NumberOfEmployees").InnerText
					lsize_Temp = .MeasureString(ls_String, larg_DataFont)
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 790 - lsize_Temp.Width, lf_Data_OffsetY + 318 - 6)

					PrintAmount(ao_Control, ao_Data, "TotalWages", 750, 351, True)
					PrintAmount(ao_Control, ao_Data, "TotalIncomeTaxWithheld", 750, 378, True)

					If IsNothing(ao_Data.SelectSingleNode("//ReturnData/IRS941/WagesNotSubjToSSMedicareTaxes")) = False Then
						.DrawString("X", larg_DataFont, larg_BlackText, lf_Data_OffsetX + 617, lf_Data_OffsetY + 403)
					Else
						' Column 1 ends at X 375 and column 2 at 575, either side of their squares.
						PrintAmount(ao_Control, ao_Data, "TaxableSocialSecurityWages", 375, 455, True)
						PrintAmount(ao_Control, ao_Data, "TaxOnSocialSecurityWages", 575, 455, True)
						PrintAmount(ao_Control, ao_Data, "TaxableSocialSecurityTips", 375, 482, True)
						PrintAmount(ao_Control, ao_Data, "TaxOnSocialSecurityTips", 575, 482, True)
						PrintAmount(ao_Control, ao_Data, "TaxableMedicareWagesTips", 375, 509, True)
						PrintAmount(ao_Control, ao_Data, "TaxOnMedicareWagesTips", 575, 509, True)
						PrintAmount(ao_Control, ao_Data, "TotalSocialSecurityMedTaxes", 750, 536, True)
					End If

					PrintAmount(ao_Control, ao_Data, "TotalTaxesBeforeAdjustmentsAmt", 750, 563, True)

					' 7a is always written; 7b to 7g only when the return has them, and their
					' boxes stay empty otherwise.
					PrintAmount(ao_Control, ao_Data, "FractionsOfCentsAdjustment", 575, 612, True)
					PrintAmount(ao_Control, ao_Data, "SickPayAdjustment", 575, 639, False)
					PrintAmount(ao_Control, ao_Data, "TipsGroupTermLifeInsAdjAmount", 575, 666, False)
					PrintAmount(ao_Control, ao_Data, "WithheldIncomeTaxAdjustment", 575, 693, False)
					PrintAmount(ao_Control, ao_Data, "PriorQrtAdjSSMedicareTaxes", 575, 720, False)
					PrintAmount(ao_Control, ao_Data, "SpecialAdditionsFederalIncomeTax", 575, 747, False)
					PrintAmount(ao_Control, ao_Data, "SpecialAdditionsSocialSecurityMedicare", 575, 774, False)
					PrintAmount(ao_Control, ao_Data, "TotalAdjustmentsAmount", 750, 801, True)

					PrintAmount(ao_Control, ao_Data, "TotalTax", 750, 828, True)
					PrintAmount(ao_Control, ao_Data, "AdvanceEarnedIncomeCreditPymts", 750, 855, True)
					PrintAmount(ao_Control, ao_Data, "NetTaxes", 750, 882, True)
					PrintAmount(ao_Control, ao_Data, "TotalDepositsOverpaymentForQtr", 750, 909, True)

					' Either a balance due or an overpayment, never both.
					ls_String = "//ReturnData/IRS941/BalanceDue"
					If IsNothing(ao_Data.SelectSingleNode(ls_String)) = False Then
						If CDec(ao_Data.SelectSingleNode(ls_String).InnerText) >= 0 Then
							PrintAmount(ao_Control, ao_Data, "BalanceDue", 750, 936, True)
						End If
					End If

					ls_String = "//ReturnData/IRS941/Overpayment/Amount"
					If IsNothing(ao_Data.SelectSingleNode(ls_String)) = False Then
						If CDec(ao_Data.SelectSingleNode(ls_String).InnerText) > 0 Then
							PrintAmount(ao_Control, ao_Data, "Overpayment/Amount", 575, 963, True)
						End If
					End If

					ls_String = "//ReturnData/IRS941/Overpayment/CreditElect"
					If IsNothing(ao_Data.SelectSingleNode(ls_String)) = False Then
						If ao_Data.SelectSingleNode(ls_String).InnerText = "X" Then
							.DrawString("X", larg_DataFont, larg_BlackText, lf_Data_OffsetX + 659, lf_Data_OffsetY + 955)
						End If
					End If

					ls_String = "//ReturnData/IRS941/Overpayment/Refund"
					If IsNothing(ao_Data.SelectSingleNode(ls_String)) = False Then
						If ao_Data.SelectSingleNode(ls_String).InnerText = "X" Then
							.DrawString("X", larg_DataFont, larg_BlackText, lf_Data_OffsetX + 659, lf_Data_OffsetY + 972)
						End If
					End If

			End Select

		End With

	End Sub

	'==================================================================
	Public Shared Sub Print_Page2(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As System.Xml.XmlDocument)

		' Page 2: Part 2 (deposit state and schedule, monthly liability), Part 3 (closed or
		' seasonal business), Part 4 (third-party designee) and Part 5 (signer and paid preparer).
		Dim li_Idx As Integer
		Dim ldt_Date As Date

		Dim lf_Form_OffsetX As Single = ao_Control.FormOffset.X + 2
		Dim lf_Form_OffsetY As Single = ao_Control.FormOffset.Y - 17
		Dim lf_Data_OffsetX As Single = ao_Control.DataOffset.X + 2
		Dim lf_Data_OffsetY As Single = ao_Control.DataOffset.Y - 17

		Dim larg_BlackLine As New System.Drawing.Pen(System.Drawing.Color.Black)
		Dim larg_BlackText As System.Drawing.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
		Dim larg_WhiteText As System.Drawing.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.White)
		Dim larg_DataFont As System.Drawing.Font = ao_Control.DataFont
		Dim larg_TinyFont As New System.Drawing.Font("Arial", 7, FontStyle.Regular)
		Dim larg_NormalFont As New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
		Dim larg_BoldFont As New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
		Dim larg_BandFont As New System.Drawing.Font("Arial", 9, FontStyle.Bold)
		Dim ls_String As String

		With ao_Control.Surface
			Select Case ao_Control.PrintOption

				'================================================================
				Case FormSupport.PrintOption.FormOnly, FormSupport.PrintOption.FormAndData

					'  name and EIN repeated at the top
					.DrawString("Name (not your trade name)", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 52, lf_Form_OffsetY + 72)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 50, lf_Form_OffsetY + 70, 500, 40)
					.DrawString("Employer identification number (EIN)", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 562, lf_Form_OffsetY + 72)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 560, lf_Form_OffsetY + 70, 240, 40)

					'================================================================
					'  Part 2
					DrawBand(ao_Control.Surface, larg_BlackText, larg_WhiteText, larg_BandFont, lf_Form_OffsetX + 50, lf_Form_OffsetY + 120, "Part 2: Tell us about your deposit schedule and tax liability for this quarter.")
					.DrawString("If you are unsure about whether you are a monthly schedule depositor or a semiweekly schedule depositor, see Pub. 15", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 55, lf_Form_OffsetY + 142)
					.DrawString("(Circular E), section 11.", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 55, lf_Form_OffsetY + 155)

					.DrawString("14", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 55, lf_Form_OffsetY + 180)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 75, lf_Form_OffsetY + 172, 25, 25)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 105, lf_Form_OffsetY + 172, 25, 25)
					.DrawString("Write the state abbreviation for the state where you made your deposits OR write ""MU"" if you made your", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 145, lf_Form_OffsetY + 173)
					.DrawString("deposits in multiple states.", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 145, lf_Form_OffsetY + 186)

					.DrawString("15", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 55, lf_Form_OffsetY + 212)
					.DrawString("Check one:", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 75, lf_Form_OffsetY + 212)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 148, lf_Form_OffsetY + 212, 12, 12)
					.DrawString("Line 10 is less than $2,500. Go to Part 3.", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 165, lf_Form_OffsetY + 211)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 148, lf_Form_OffsetY + 237, 12, 12)
					.DrawString("You were a monthly schedule depositor for the entire quarter. Fill out your tax", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 165, lf_Form_OffsetY + 236)
					.DrawString("liability for each month. Then go to Part 3.", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 165, lf_Form_OffsetY + 249)

					.DrawString("Tax liability:", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 180, lf_Form_OffsetY + 275)
					For li_Idx = 0 To 3
						If li_Idx < 3 Then
							ls_String = "Month " & CStr(li_Idx + 1)
						Else
							ls_String = "Total"
						End If
						.DrawString(ls_String, larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 300, lf_Form_OffsetY + 275 + (li_Idx * 28))
						DrawAmountBox(ao_Control.Surface, larg_BlackLine, larg_WhiteText, larg_BlackText, lf_Form_OffsetX + 400, lf_Form_OffsetY + 275 - 8 + (li_Idx * 28), 182, True)
					Next
					.DrawString("Total must equal line 10.", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 595, lf_Form_OffsetY + 359)

					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 148, lf_Form_OffsetY + 392, 12, 12)
					.DrawString("You were a semiweekly schedule depositor for any part of this quarter. Fill out Schedule B (Form 941):", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 165, lf_Form_OffsetY + 391)
					.DrawString("Report of Tax Liability for Semiweekly Schedule Depositors, and attach it to this form.", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 165, lf_Form_OffsetY + 404)

					'================================================================
					'  Part 3
					DrawBand(ao_Control.Surface, larg_BlackText, larg_WhiteText, larg_BandFont, lf_Form_OffsetX + 50, lf_Form_OffsetY + 425, "Part 3: Tell us about your business. If a question does NOT apply to your business, leave it blank.")
					.DrawString("16", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 55, lf_Form_OffsetY + 452)
					.DrawString("If your business has closed or you stopped paying wages", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 95, lf_Form_OffsetY + 452)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 78, lf_Form_OffsetY + 452, 12, 12)
					.DrawString("enter the final date you paid wages", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 95, lf_Form_OffsetY + 465)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 420, lf_Form_OffsetY + 445, 150, 25)
					.DrawString("17", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 55, lf_Form_OffsetY + 482)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 78, lf_Form_OffsetY + 482, 12, 12)
					.DrawString("If you are a seasonal employer and you do not have to file a return for every quarter of the year . . . Check here.", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 95, lf_Form_OffsetY + 482)

					'================================================================
					'  Part 4
					DrawBand(ao_Control.Surface, larg_BlackText, larg_WhiteText, larg_BandFont, lf_Form_OffsetX + 50, lf_Form_OffsetY + 505, "Part 4: May we contact your third-party designee?")
					.DrawString("Do you want to allow an employee, a paid tax preparer, or another person to discuss this return with the IRS? (See the", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 55, lf_Form_OffsetY + 527)
					.DrawString("instructions for details.)", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 55, lf_Form_OffsetY + 540)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 60, lf_Form_OffsetY + 560, 12, 12)
					.DrawString("Yes.  Designee's name", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 78, lf_Form_OffsetY + 559)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 220, lf_Form_OffsetY + 552, 290, 25)
					.DrawString("Phone", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 520, lf_Form_OffsetY + 559)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 560, lf_Form_OffsetY + 552, 240, 25)
					.DrawString("Personal Identification Number (PIN)", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 320, lf_Form_OffsetY + 589)
					For li_Idx = 0 To 4
						.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 515 + (li_Idx * 30), lf_Form_OffsetY + 582, 25, 25)
					Next
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 60, lf_Form_OffsetY + 615, 12, 12)
					.DrawString("No.", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 78, lf_Form_OffsetY + 614)

					'================================================================
					'  Part 5
					DrawBand(ao_Control.Surface, larg_BlackText, larg_WhiteText, larg_BandFont, lf_Form_OffsetX + 50, lf_Form_OffsetY + 638, "Part 5: Sign here. You MUST fill out both pages of this form and SIGN it.")
					.DrawString("Under penalties of perjury, I declare that I have examined this return, including accompanying schedules and statements, and to", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 55, lf_Form_OffsetY + 660)
					.DrawString("the best of my knowledge and belief, it is true, correct, and complete.", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 55, lf_Form_OffsetY + 673)
					.DrawString("Sign your", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 55, lf_Form_OffsetY + 700)
					.DrawString("name here", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 55, lf_Form_OffsetY + 713)
					.DrawLine(larg_BlackLine, lf_Form_OffsetX + 130, lf_Form_OffsetY + 725, lf_Form_OffsetX + 470, lf_Form_OffsetY + 725)
					.DrawString("Print your", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 490, lf_Form_OffsetY + 695)
					.DrawString("name here", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 490, lf_Form_OffsetY + 705)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 590, lf_Form_OffsetY + 690, 210, 25)
					.DrawString("Print your", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 490, lf_Form_OffsetY + 732)
					.DrawString("title here", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 490, lf_Form_OffsetY + 742)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 590, lf_Form_OffsetY + 727, 210, 25)
					.DrawString("Date", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 130, lf_Form_OffsetY + 766)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 165, lf_Form_OffsetY + 760, 120, 25)
					.DrawString("Best daytime phone", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 490, lf_Form_OffsetY + 766)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 640, lf_Form_OffsetY + 760, 160, 25)

					'================================================================
					'  paid preparer
					DrawBand(ao_Control.Surface, larg_BlackText, larg_WhiteText, larg_BandFont, lf_Form_OffsetX + 50, lf_Form_OffsetY + 800, "Paid preparer's use only")
					.DrawString("Preparer's name", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 55, lf_Form_OffsetY + 845)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 175, lf_Form_OffsetY + 838, 330, 25)
					.DrawString("Preparer's signature", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 55, lf_Form_OffsetY + 878)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 175, lf_Form_OffsetY + 871, 330, 25)
					.DrawString("Firm's name", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 55, lf_Form_OffsetY + 937)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 175, lf_Form_OffsetY + 930, 330, 25)
					.DrawString("Address", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 55, lf_Form_OffsetY + 970)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 175, lf_Form_OffsetY + 963, 330, 25)
					.DrawString("City", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 55, lf_Form_OffsetY + 1003)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 175, lf_Form_OffsetY + 996, 225, 25)
					.DrawString("State", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 405, lf_Form_OffsetY + 1003)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 440, lf_Form_OffsetY + 996, 65, 25)
					.DrawString("SSN/PTIN", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 530, lf_Form_OffsetY + 845)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 630, lf_Form_OffsetY + 838, 170, 25)
					.DrawString("Date", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 530, lf_Form_OffsetY + 878)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 630, lf_Form_OffsetY + 871, 170, 25)
					.DrawString("EIN", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 530, lf_Form_OffsetY + 937)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 630, lf_Form_OffsetY + 930, 170, 25)
					.DrawString("Phone", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 530, lf_Form_OffsetY + 970)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 630, lf_Form_OffsetY + 963, 170, 25)
					.DrawString("ZIP code", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 530, lf_Form_OffsetY + 1003)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 630, lf_Form_OffsetY + 996, 170, 25)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 155, lf_Form_OffsetY + 912, 12, 12)
					.DrawString("Check if you are self-employed", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 175, lf_Form_OffsetY + 911)

					DrawFooter(ao_Control.Surface, larg_BlackText, lf_Form_OffsetX, lf_Form_OffsetY + 1040, "Page 2", "")

			End Select

			Select Case ao_Control.PrintOption

				'================================================================
				Case FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData
					ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/BusinessName1").InnerText
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 60, lf_Data_OffsetY + 88)
					ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/EIN").InnerText
					If ls_String.Length = 9 Then
						.DrawString(ls_String.Insert(2, "-"), larg_DataFont, larg_BlackText, lf_Data_OffsetX + 570, lf_Data_OffsetY + 88)
					End If

			End Select

			Select Case ao_Control.PrintOption

				'================================================================
				Case FormSupport.PrintOption.DataOnly, FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData

					'  line 14: two letters, one per box
					ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS941/DepositStateCode").InnerText
					If ls_String.Length = 2 Then
						.DrawString(ls_String.Substring(0, 1), larg_DataFont, larg_BlackText, lf_Data_OffsetX + 82, lf_Data_OffsetY + 176)
						.DrawString(ls_String.Substring(1, 1), larg_DataFont, larg_BlackText, lf_Data_OffsetX + 112, lf_Data_OffsetY + 176)
					End If

					'  line 15: a semiweekly depositor goes to Schedule B; otherwise under 2,500 of
					'  net taxes is the first box, and a monthly depositor the second, with the
					'  liability of each month.
					If IsNothing(ao_Data.SelectSingleNode("//ReturnData/IRS941/SemiweeklyScheduleDepositor")) = False Then
						.DrawString("X", larg_DataFont, larg_BlackText, lf_Data_OffsetX + 147, lf_Data_OffsetY + 389)
					ElseIf CDec(ao_Data.SelectSingleNode("//ReturnData/IRS941/NetTaxes").InnerText) < 2500 Then
						.DrawString("X", larg_DataFont, larg_BlackText, lf_Data_OffsetX + 147, lf_Data_OffsetY + 209)
					Else
						.DrawString("X", larg_DataFont, larg_BlackText, lf_Data_OffsetX + 147, lf_Data_OffsetY + 234)
						PrintAmount(ao_Control, ao_Data, "Month1Liability", 535, 275 - 8 + 15, True, 2)
						PrintAmount(ao_Control, ao_Data, "Month2Liability", 535, 303 - 8 + 15, True, 2)
						PrintAmount(ao_Control, ao_Data, "Month3Liability", 535, 331 - 8 + 15, True, 2)
						PrintAmount(ao_Control, ao_Data, "TotalQuarterLiability", 535, 359 - 8 + 15, True, 2)
					End If

					'  line 16: final return and the date wages stopped
					If IsNothing(ao_Data.SelectSingleNode("//ReturnData/IRS941/FinalReturn")) = False Then
						.DrawString("X", larg_DataFont, larg_BlackText, lf_Data_OffsetX + 77, lf_Data_OffsetY + 449)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS941/DateFinalWagesPaid").InnerText
						If ls_String.Trim <> "" Then
							ldt_Date = CDate(ls_String)
							If ldt_Date <> #1/1/1753# Then
								.DrawString(Format(ldt_Date, "MM/dd/yyyy"), larg_DataFont, larg_BlackText, lf_Data_OffsetX + 430, lf_Data_OffsetY + 450)
							End If
						End If
					End If

					'  line 17: seasonal employer
					If IsNothing(ao_Data.SelectSingleNode("//ReturnData/IRS941/SeasonalEmployer")) = False Then
						.DrawString("X", larg_DataFont, larg_BlackText, lf_Data_OffsetX + 77, lf_Data_OffsetY + 479)
					End If

					'  Part 4: "Yes" with name, phone and PIN when a designee is authorized, else "No"
					If Not IsNothing(ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/ThirdPartyAuthorization/AuthorizeThirdParty")) Then
						.DrawString("X", larg_DataFont, larg_BlackText, lf_Data_OffsetX + 59, lf_Data_OffsetY + 557)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/ThirdPartyAuthorization/DesigneeName").InnerText
						.DrawString(FitString(ao_Control.Surface, ls_String, larg_DataFont, 280), larg_DataFont, larg_BlackText, lf_Data_OffsetX + 225, lf_Data_OffsetY + 557)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/ThirdPartyAuthorization/DesigneePhone").InnerText
						ls_String = cGen.FormatString(ls_String, cEnum.ValidateDataType.Telephone, False)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 565, lf_Data_OffsetY + 557)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/ThirdPartyAuthorization/DPIN").InnerText
						If ls_String.Length = 5 Then
							For li_Idx = 0 To 4
								.DrawString(ls_String.Substring(li_Idx, 1), larg_DataFont, larg_BlackText, lf_Data_OffsetX + 522 + (li_Idx * 30), lf_Data_OffsetY + 587)
							Next
						End If
					Else
						.DrawString("X", larg_DataFont, larg_BlackText, lf_Data_OffsetX + 59, lf_Data_OffsetY + 612)
					End If

					'  Part 5: signer name, title, date and phone, each when present
					ls_String = "//ReturnData/ReturnHeader94x/ReturnSigner/Name"
					If IsNothing(ao_Data.SelectSingleNode(ls_String)) = False Then
						.DrawString(FitString(ao_Control.Surface, ao_Data.SelectSingleNode(ls_String).InnerText, larg_DataFont, 200), larg_DataFont, larg_BlackText, lf_Data_OffsetX + 595, lf_Data_OffsetY + 695)
					End If
					ls_String = "//ReturnData/ReturnHeader94x/ReturnSigner/Title"
					If IsNothing(ao_Data.SelectSingleNode(ls_String)) = False Then
						.DrawString(FitString(ao_Control.Surface, ao_Data.SelectSingleNode(ls_String).InnerText, larg_DataFont, 200), larg_DataFont, larg_BlackText, lf_Data_OffsetX + 595, lf_Data_OffsetY + 732)
					End If
					ls_String = "//ReturnData/ReturnHeader94x/ReturnSigner/DateSigned"
					If IsNothing(ao_Data.SelectSingleNode(ls_String)) = False Then
						ls_String = ao_Data.SelectSingleNode(ls_String).InnerText
						If ls_String.Trim <> "" Then
							.DrawString(Format(CDate(ls_String), "MM/dd/yyyy"), larg_DataFont, larg_BlackText, lf_Data_OffsetX + 170, lf_Data_OffsetY + 765)
						End If
					End If
					ls_String = "//ReturnData/ReturnHeader94x/ReturnSigner/Phone"
					If IsNothing(ao_Data.SelectSingleNode(ls_String)) = False Then
						ls_String = cGen.FormatString(ao_Data.SelectSingleNode(ls_String).InnerText, cEnum.ValidateDataType.Telephone, False)
						If ls_String.Trim.Length > 0 Then
							.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 645, lf_Data_OffsetY + 765)
						End If
					End If

					'  paid preparer: the whole block hangs on the Preparer node, and its firm
					'  nodes are then required
					If IsNothing(ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Preparer")) = False Then
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Preparer/Name").InnerText
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 180, lf_Data_OffsetY + 843)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Preparer/SSN").InnerText
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 635, lf_Data_OffsetY + 843)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Preparer/Phone").InnerText
						ls_String = cGen.FormatString(ls_String, cEnum.ValidateDataType.Telephone, False)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 635, lf_Data_OffsetY + 968)
						If IsNothing(ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Preparer/SelfEmployed")) = False Then
							If ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Preparer/SelfEmployed").InnerText = "X" Then
								.DrawString("X", larg_DataFont, larg_BlackText, lf_Data_OffsetX + 154, lf_Data_OffsetY + 909)
							End If
						End If

						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/PreparerFirm/BusinessName1").InnerText
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 180, lf_Data_OffsetY + 935)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/PreparerFirm/Address1").InnerText
						ls_String = ls_String + " " + ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/PreparerFirm/Address2").InnerText
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 180, lf_Data_OffsetY + 968)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/PreparerFirm/City").InnerText
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 180, lf_Data_OffsetY + 1001)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/PreparerFirm/State").InnerText
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 455, lf_Data_OffsetY + 1001)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/PreparerFirm/EIN").InnerText
						ls_String = cGen.FormatString(ls_String, cEnum.ValidateDataType.EIN, False)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 635, lf_Data_OffsetY + 935)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/PreparerFirm/ZIPCode").InnerText
						ls_String = cGen.FormatString(ls_String, cEnum.ValidateDataType.PostalCode, False)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 635, lf_Data_OffsetY + 1001)
					End If

			End Select

		End With

	End Sub

	'==================================================================
	Public Shared Sub Print_ScheduleB(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As System.Xml.XmlDocument)

		' Schedule B: the daily liabilities of the three months of the quarter. Each month is a grid
		' of four columns of eight days (day 1 to 8, 9 to 16, 17 to 24, 25 to 31) and its total;
		' the quarter total closes the page.
		Dim li_Idx As Integer
		Dim li_Month As Integer
		Dim li_Day As Integer
		Dim lf_Top As Single
		Dim lf_CellX As Single
		Dim lf_CellY As Single

		Dim lf_Form_OffsetX As Single = ao_Control.FormOffset.X - 2
		Dim lf_Form_OffsetY As Single = ao_Control.FormOffset.Y - 17
		Dim lf_Data_OffsetX As Single = ao_Control.DataOffset.X - 2
		Dim lf_Data_OffsetY As Single = ao_Control.DataOffset.Y - 17

		Dim larg_BlackLine As New System.Drawing.Pen(System.Drawing.Color.Black)
		Dim larg_BlackText As System.Drawing.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
		Dim larg_WhiteText As System.Drawing.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.White)
		Dim larg_DataFont As System.Drawing.Font = ao_Control.DataFont
		Dim larg_TinyFont As New System.Drawing.Font("Arial", 7, FontStyle.Regular)
		Dim larg_NormalFont As New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
		Dim larg_BoldFont As New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
		Dim larg_TitleFont As System.Drawing.Font
		Dim ls_String As String

		With ao_Control.Surface
			Select Case ao_Control.PrintOption

				'================================================================
				Case FormSupport.PrintOption.FormOnly, FormSupport.PrintOption.FormAndData

					larg_TitleFont = New System.Drawing.Font("Arial", 14, FontStyle.Bold)
					.DrawString("Schedule B (Form 941):", larg_TitleFont, larg_BlackText, lf_Form_OffsetX + 50, lf_Form_OffsetY + 50)
					larg_TitleFont = New System.Drawing.Font("Arial", 12, FontStyle.Bold)
					.DrawString("Report of Tax Liability for Semiweekly Schedule Depositors", larg_TitleFont, larg_BlackText, lf_Form_OffsetX + 260, lf_Form_OffsetY + 53)
					.DrawString("(Rev. January 2006)", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 50, lf_Form_OffsetY + 75)
					.DrawString("Department of the Treasury -- Internal Revenue Service", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 262, lf_Form_OffsetY + 75)
					RightString(ao_Control.Surface, "OMB No. 1545-0029", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 800, lf_Form_OffsetY + 75)

					'  entity box: EIN, name, calendar year
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 50, lf_Form_OffsetY + 90, 572, 110)
					larg_TitleFont = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
					.DrawString("Employer identification number (EIN)", larg_TitleFont, larg_BlackText, lf_Form_OffsetX + 53, lf_Form_OffsetY + 112)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 235, lf_Form_OffsetY + 95, 26, 26)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 271, lf_Form_OffsetY + 95, 26, 26)
					.DrawLine(larg_BlackLine, lf_Form_OffsetX + 306, lf_Form_OffsetY + 110, lf_Form_OffsetX + 316, lf_Form_OffsetY + 110)
					For li_Idx = 0 To 6
						.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 324 + (li_Idx * 35), lf_Form_OffsetY + 95, 26, 26)
					Next
					.DrawString("Name (not your trade name)", larg_TitleFont, larg_BlackText, lf_Form_OffsetX + 53, lf_Form_OffsetY + 141)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 186, lf_Form_OffsetY + 126, 428, 26)
					.DrawString("Calendar year", larg_TitleFont, larg_BlackText, lf_Form_OffsetX + 53, lf_Form_OffsetY + 172)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 186, lf_Form_OffsetY + 160, 100, 26)

					.FillRectangle(larg_BlackText, lf_Form_OffsetX + 635, lf_Form_OffsetY + 95, 160, 18)
					larg_TitleFont = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
					.DrawString("Report for this Quarter", larg_TitleFont, larg_WhiteText, lf_Form_OffsetX + 643, lf_Form_OffsetY + 96)
					.DrawRectangle(larg_BlackLine, lf_Form_OffsetX + 630, lf_Form_OffsetY + 90, 170, 150)
					DrawQuarterBoxes(ao_Control.Surface, larg_BlackLine, larg_WhiteText, larg_BlackText, larg_TinyFont, lf_Form_OffsetX + 640, lf_Form_OffsetY + 130)

					.DrawString("Use this schedule to show your TAX LIABILITY for the quarter; DO NOT use it to show your deposits. Write your daily tax", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 50, lf_Form_OffsetY + 250)
					.DrawString("liability on the numbered space that corresponds to the date wages were paid.", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 50, lf_Form_OffsetY + 263)

					For li_Month = 0 To 2
						lf_Top = lf_Form_OffsetY + 290 + (li_Month * 235)
						.FillRectangle(larg_BlackText, lf_Form_OffsetX + 50, lf_Top, 24, 216)
						.DrawString("Month", New System.Drawing.Font("Arial", 5.5, FontStyle.Regular), larg_WhiteText, lf_Form_OffsetX + 50, lf_Top + 92)
						.DrawString(CStr(li_Month + 1), larg_BoldFont, larg_WhiteText, lf_Form_OffsetX + 57, lf_Top + 103)
						For li_Day = 1 To 32
							lf_CellX = lf_Form_OffsetX + 80 + (((li_Day - 1) \ 8) * 155)
							lf_CellY = lf_Top + (((li_Day - 1) Mod 8) * 27)
							If li_Day <= 31 Then
								' Day number in its own small box, then the amount field with the
								' decimal square 120 units in.
								.DrawRectangle(larg_BlackLine, lf_CellX, lf_CellY, 18, 25)
								.DrawString(CStr(li_Day), larg_TinyFont, larg_BlackText, lf_CellX + 2, lf_CellY + 7)
								.DrawRectangle(larg_BlackLine, lf_CellX + 18, lf_CellY, 132, 25)
								.FillRectangle(larg_BlackText, lf_CellX + 120, lf_CellY + 18, 4, 4)
							End If
						Next
						.DrawString("Tax liability for", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 700, lf_Top + 58)
						.DrawString("Month " & CStr(li_Month + 1), larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 700, lf_Top + 71)
						DrawAmountBox(ao_Control.Surface, larg_BlackLine, larg_WhiteText, larg_BlackText, lf_Form_OffsetX + 700, lf_Top + 90, 100, True)
					Next

					.DrawString("Total liability for the quarter", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 50, lf_Form_OffsetY + 998)
					.DrawString("Fill in your total liability for the quarter (Month 1 + Month 2 + Month 3) = Total", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 240, lf_Form_OffsetY + 998)
					.DrawString("Total must equal line 10 on Form 941.", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 240, lf_Form_OffsetY + 1011)
					DrawAmountBox(ao_Control.Surface, larg_BlackLine, larg_WhiteText, larg_BlackText, lf_Form_OffsetX + 700, lf_Form_OffsetY + 990, 100, True)

					DrawFooter(ao_Control.Surface, larg_BlackText, lf_Form_OffsetX, lf_Form_OffsetY + 1044, "For Paperwork Reduction Act Notice, see separate instructions.", "Cat. No. 11967Q")

			End Select

			Select Case ao_Control.PrintOption

				'================================================================
				Case FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData
					ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/EIN").InnerText
					If ls_String.Length = 9 Then
						.DrawString(ls_String.Substring(0, 1), larg_DataFont, larg_BlackText, lf_Data_OffsetX + 244, lf_Data_OffsetY + 100)
						.DrawString(ls_String.Substring(1, 1), larg_DataFont, larg_BlackText, lf_Data_OffsetX + 276, lf_Data_OffsetY + 100)
						For li_Idx = 0 To 6
							.DrawString(ls_String.Substring(li_Idx + 2, 1), larg_DataFont, larg_BlackText, lf_Data_OffsetX + 330 + (li_Idx * 35), lf_Data_OffsetY + 100)
						Next
					End If
					ls_String = FitString(ao_Control.Surface, ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/BusinessName1").InnerText, larg_DataFont, 410)
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 200, lf_Data_OffsetY + 131)
					ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/TaxPeriodEndDate").InnerText
					.DrawString(Format(CDate(ls_String), "yyyy"), larg_DataFont, larg_BlackText, lf_Data_OffsetX + 200, lf_Data_OffsetY + 165)
					li_Idx = QuarterOf(ao_Data)
					If li_Idx > 0 Then
						.DrawString("X", larg_DataFont, larg_BlackText, lf_Data_OffsetX + 641, lf_Data_OffsetY + 128 + ((li_Idx - 1) * 25))
					End If

			End Select

			Select Case ao_Control.PrintOption

				'================================================================
				Case FormSupport.PrintOption.DataOnly, FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData
					Dim lo_Day As System.Xml.XmlNode

					For li_Month = 0 To 2
						lf_Top = lf_Data_OffsetY + 290 + (li_Month * 235)
						' A month without liabilities has no MonthNLiabilities node, and its days
						' stay empty; each LiabilityAmount carries its day in liabilityDay.
						For Each lo_Day In ao_Data.SelectNodes("//ReturnData/IRS941ScheduleB/Month" & CStr(li_Month + 1) & "Liabilities/LiabilityAmount")
							li_Day = CInt(lo_Day.Attributes("liabilityDay").Value)
							If li_Day >= 1 And li_Day <= 31 Then
								lf_CellX = lf_Data_OffsetX + 80 + (((li_Day - 1) \ 8) * 155)
								lf_CellY = lf_Top + (((li_Day - 1) Mod 8) * 27)
								DrawAmount(ao_Control.Surface, larg_DataFont, larg_BlackText, lo_Day.InnerText, lf_CellX + 118, lf_CellY + 6)
							End If
						Next
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS941ScheduleB/TotalMonth" & CStr(li_Month + 1) & "Liability").InnerText
						DrawAmount(ao_Control.Surface, larg_DataFont, larg_BlackText, ls_String, lf_Data_OffsetX + 763, lf_Top + 96)
					Next

					ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS941ScheduleB/TotalQuarterLiability").InnerText
					DrawAmount(ao_Control.Surface, larg_DataFont, larg_BlackText, ls_String, lf_Data_OffsetX + 763, lf_Data_OffsetY + 996)

			End Select

		End With

	End Sub

	'==================================================================
	Public Shared Sub Print_Voucher(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As System.Xml.XmlDocument)

		' Form 941-V: a short instruction sheet and the detachable slip with boxes 1 to 4. As on
		' the 944-V, Option1 fills in the EIN, quarter, name and address, and Option2 the amount.
		Dim lf_Form_OffsetX As Single = ao_Control.FormOffset.X + 2
		Dim lf_Form_OffsetY As Single = ao_Control.FormOffset.Y - 17
		Dim lf_Data_OffsetX As Single = ao_Control.DataOffset.X + 2
		Dim lf_Data_OffsetY As Single = ao_Control.DataOffset.Y - 17

		Dim larg_BlackLine As New System.Drawing.Pen(System.Drawing.Color.Black)
		Dim larg_BlackDotLine As New System.Drawing.Pen(System.Drawing.Color.Black) With {.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash}
		Dim larg_BlackDashLine As New System.Drawing.Pen(System.Drawing.Color.Black) With {.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot}
		Dim larg_BlackBoldLine As New System.Drawing.Pen(System.Drawing.Color.Black) With {.Width = 2}
		Dim larg_BlackText As System.Drawing.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
		Dim larg_GrayBG As System.Drawing.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.LightGray)
		Dim larg_NumberFont As System.Drawing.Font = ao_Control.DataFont
		Dim larg_ScriptFont As New System.Drawing.Font("Arial", 10, FontStyle.Regular)
		Dim larg_BoldFont As New System.Drawing.Font("Arial", 10, FontStyle.Bold)
		Dim larg_TinyFont As New System.Drawing.Font("Arial", 7, FontStyle.Regular)
		Dim larg_NormalFont As System.Drawing.Font
		Dim ls_String As String
		Dim lf_PX As Single
		Dim lf_PY As Single
		Dim li_Idx As Integer

		With ao_Control.Surface
			Select Case ao_Control.PrintOption

				'================================================================
				Case FormSupport.PrintOption.FormOnly, FormSupport.PrintOption.FormAndData
					lf_PX = lf_Form_OffsetX + 50
					.DrawLine(larg_BlackBoldLine, lf_PX, lf_Form_OffsetY + 50, lf_PX + 730, lf_Form_OffsetY + 50)
					larg_NormalFont = New System.Drawing.Font("Arial", 12, FontStyle.Bold)
					.DrawString("Form 941-V,", larg_NormalFont, larg_BlackText, lf_PX, lf_Form_OffsetY + 65)
					.DrawString("Payment Voucher", larg_NormalFont, larg_BlackText, lf_PX, lf_Form_OffsetY + 85)
					.DrawLine(larg_BlackBoldLine, lf_PX, lf_Form_OffsetY + 116, lf_PX + 730, lf_Form_OffsetY + 116)

					.DrawString("Purpose of Form", larg_NormalFont, larg_BlackText, lf_PX, lf_Form_OffsetY + 129)
					lf_PY = lf_Form_OffsetY + 152
					For Each ls_String In New String() { _
						"Complete Form 941-V, Payment Voucher, if you are making a payment with Form 941, Employer's", _
						"QUARTERLY Federal Tax Return. We will use the completed voucher to credit your payment more", _
						"promptly and accurately, and to improve our service to you."}
						.DrawString(ls_String, larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
						lf_PY += 15
					Next
					.DrawString("Specific Instructions", larg_NormalFont, larg_BlackText, lf_PX, lf_Form_OffsetY + 215)
					lf_PY = lf_Form_OffsetY + 238
					For Each ls_String In New String() { _
						"Box 1 -- Employer identification number (EIN). If you do not have an EIN, apply for one.", _
						"Box 2 -- Amount paid. Enter the amount paid with Form 941.", _
						"Box 3 -- Tax period. Darken the capsule identifying the quarter for which the payment is made.", _
						"Box 4 -- Name and address. Enter your name and address as shown on Form 941.", _
						"Make your check or money order payable to the ""United States Treasury."" Do not send cash.", _
						"Do not staple Form 941-V or your payment to the return (or to each other)."}
						.DrawString(ls_String, larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
						lf_PY += 15
					Next

					'  detach line and the slip
					.DrawLine(larg_BlackDotLine, lf_Form_OffsetX + 30, lf_Form_OffsetY + 773, lf_Form_OffsetX + 800, lf_Form_OffsetY + 773)
					.DrawString("Detach Here and Mail With Your Payment and Form 941.", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 250, lf_Form_OffsetY + 778)
					.DrawLine(larg_BlackLine, lf_Form_OffsetX + 50, lf_Form_OffsetY + 800, lf_Form_OffsetX + 800, lf_Form_OffsetY + 800)
					larg_NormalFont = New System.Drawing.Font("Arial", 14, FontStyle.Bold)
					.DrawString("941-V", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 55, lf_Form_OffsetY + 805)
					.DrawString("Payment Voucher", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 330, lf_Form_OffsetY + 805)
					.DrawString("2006", larg_NormalFont, larg_BlackText, lf_Form_OffsetX + 740, lf_Form_OffsetY + 805)
					.DrawString("Department of the Treasury", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 55, lf_Form_OffsetY + 826)
					.DrawString("Internal Revenue Service", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 55, lf_Form_OffsetY + 835)
					.DrawString("Do not staple or attach this voucher to your payment.", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 330, lf_Form_OffsetY + 828)
					.DrawString("OMB No. 1545-0029", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 700, lf_Form_OffsetY + 828)
					.DrawLine(larg_BlackLine, lf_Form_OffsetX + 50, lf_Form_OffsetY + 845, lf_Form_OffsetX + 800, lf_Form_OffsetY + 845)

					'  box 1, EIN, with the dotted divider after the second digit
					.DrawString("1  Enter your employer identification number (EIN).", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 52, lf_Form_OffsetY + 848)
					.DrawLine(larg_BlackDashLine, lf_Form_OffsetX + 120, lf_Form_OffsetY + 860, lf_Form_OffsetX + 120, lf_Form_OffsetY + 890)
					.DrawLine(larg_BlackLine, lf_Form_OffsetX + 290, lf_Form_OffsetY + 845, lf_Form_OffsetX + 290, lf_Form_OffsetY + 990)
					.DrawLine(larg_BlackLine, lf_Form_OffsetX + 50, lf_Form_OffsetY + 890, lf_Form_OffsetX + 800, lf_Form_OffsetY + 890)

					'  box 2, amount, in dollars and cents columns
					.DrawString("2", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 300, lf_Form_OffsetY + 860)
					.DrawString("Enter the amount of your payment.", larg_BoldFont, larg_BlackText, lf_Form_OffsetX + 320, lf_Form_OffsetY + 860)
					.FillRectangle(larg_GrayBG, lf_Form_OffsetX + 590, lf_Form_OffsetY + 846, 210, 12)
					.DrawString("Dollars", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 640, lf_Form_OffsetY + 847)
					.DrawString("Cents", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 750, lf_Form_OffsetY + 847)
					.DrawLine(larg_BlackLine, lf_Form_OffsetX + 590, lf_Form_OffsetY + 845, lf_Form_OffsetX + 590, lf_Form_OffsetY + 890)
					.DrawLine(larg_BlackLine, lf_Form_OffsetX + 730, lf_Form_OffsetY + 858, lf_Form_OffsetX + 730, lf_Form_OffsetY + 890)

					'  box 3, tax period: four capsules, one per quarter
					.DrawString("3  Tax period", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 52, lf_Form_OffsetY + 893)
					For li_Idx = 0 To 3
						lf_PX = lf_Form_OffsetX + 70 + ((li_Idx \ 2) * 110)
						lf_PY = lf_Form_OffsetY + 915 + ((li_Idx Mod 2) * 38)
						FormSupport.DrawCapsule(ao_Control.Surface, lf_PX, lf_PY, False)
						.DrawString(CStr(Choose(li_Idx + 1, "1st", "2nd", "3rd", "4th")) & " Quarter", larg_TinyFont, larg_BlackText, lf_PX + 12, lf_PY + 3)
					Next

					'  box 4, name and address
					.DrawString("4  Enter your business name (individual name if sole proprietor).", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 300, lf_Form_OffsetY + 893)
					.DrawLine(larg_BlackLine, lf_Form_OffsetX + 310, lf_Form_OffsetY + 923, lf_Form_OffsetX + 780, lf_Form_OffsetY + 923)
					.DrawString("Enter your address.", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 310, lf_Form_OffsetY + 925)
					.DrawLine(larg_BlackLine, lf_Form_OffsetX + 310, lf_Form_OffsetY + 956, lf_Form_OffsetX + 780, lf_Form_OffsetY + 956)
					.DrawString("Enter your city, state, and ZIP code.", larg_TinyFont, larg_BlackText, lf_Form_OffsetX + 310, lf_Form_OffsetY + 961)
					.DrawLine(larg_BlackLine, lf_Form_OffsetX + 50, lf_Form_OffsetY + 990, lf_Form_OffsetX + 800, lf_Form_OffsetY + 990)

			End Select

			Select Case ao_Control.PrintOption

				'================================================================
				Case FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData
					If ao_Control.Option1 = True Then
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/EIN").InnerText
						If ls_String.Length > 3 Then
							.DrawString(ls_String.Substring(0, 2), larg_NumberFont, larg_BlackText, lf_Data_OffsetX + 80, lf_Data_OffsetY + 865)
							.DrawString(ls_String.Substring(2), larg_NumberFont, larg_BlackText, lf_Data_OffsetX + 135, lf_Data_OffsetY + 865)
						Else
							.DrawString(ls_String, larg_NumberFont, larg_BlackText, lf_Data_OffsetX + 80, lf_Data_OffsetY + 865)
						End If

						' The quarter's capsule is filled.
						li_Idx = QuarterOf(ao_Data) - 1
						If li_Idx >= 0 Then
							FormSupport.DrawCapsule(ao_Control.Surface, lf_Data_OffsetX + 70 + ((li_Idx \ 2) * 110), lf_Data_OffsetY + 915 + ((li_Idx Mod 2) * 38), True)
						End If

						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/BusinessName1").InnerText
						.DrawString(ls_String, larg_NumberFont, larg_BlackText, lf_Data_OffsetX + 320, lf_Data_OffsetY + 905)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/Address1").InnerText
						ls_String = ls_String + " " + ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/Address2").InnerText
						.DrawString(ls_String, larg_NumberFont, larg_BlackText, lf_Data_OffsetX + 320, lf_Data_OffsetY + 938)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/City").InnerText
						ls_String = ls_String + " " + ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/State").InnerText
						ls_String = ls_String + " " + cGen.FormatString(ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/ZIPCode").InnerText, cEnum.ValidateDataType.PostalCode, False)
						.DrawString(ls_String, larg_NumberFont, larg_BlackText, lf_Data_OffsetX + 320, lf_Data_OffsetY + 971)
					End If

					If ao_Control.Option2 = True Then
						ls_String = "//ReturnData/IRS941/BalanceDue"
						If IsNothing(ao_Data.SelectSingleNode(ls_String)) = False Then
							ls_String = ao_Data.SelectSingleNode(ls_String).InnerText
							' Dollars end at X 720 and cents start at 740, either side of the
							' column divider at 730.
							If CDec(ls_String) >= 0 Then
								ls_String = CDec(ls_String).ToString("0.00;[0.00]", System.Globalization.CultureInfo.InvariantCulture)
								Dim li_Dec As Integer = ls_String.IndexOf(".")
								Dim ls_Whole As String = ls_String.Substring(0, li_Dec)
								Dim lsize_Temp As SizeF = .MeasureString(ls_Whole, larg_NumberFont)
								.DrawString(ls_Whole, larg_NumberFont, larg_BlackText, lf_Data_OffsetX + 720 - lsize_Temp.Width, lf_Data_OffsetY + 865)
								.DrawString(ls_String.Substring(li_Dec + 1), larg_NumberFont, larg_BlackText, lf_Data_OffsetX + 740, lf_Data_OffsetY + 865)
							End If
						End If
					End If

			End Select

		End With

	End Sub

	'****************************************************************************
	'@       ***   LOCAL DRAWING HELPERS   ***
	'****************************************************************************

	'==================================================================
	' Quarter of TaxPeriodEndDate, 1 to 4, or 0 when the date is missing or blank.
	Private Shared Function QuarterOf(ByVal ao_Data As System.Xml.XmlDocument) As Integer
		Dim lo_Node As System.Xml.XmlNode = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/TaxPeriodEndDate")
		If IsNothing(lo_Node) Then Return 0
		If lo_Node.InnerText.Trim = "" Then Return 0
		Return ((CDate(lo_Node.InnerText).Month - 1) \ 3) + 1
	End Function

	'==================================================================
	' The four quarter check boxes, 25 units apart, with their months.
	Private Shared Sub DrawQuarterBoxes(ByVal ao_Surface As Graphics, ByVal ao_Pen As Pen, ByVal ao_White As Brush, ByVal ao_Black As Brush, ByVal ao_Font As Font, ByVal af_X As Single, ByVal af_Y As Single)
		Dim li_Idx As Integer
		For li_Idx = 0 To 3
			ao_Surface.FillRectangle(ao_White, af_X, af_Y + (li_Idx * 25), 12, 12)
			ao_Surface.DrawRectangle(ao_Pen, af_X, af_Y + (li_Idx * 25), 12, 12)
			ao_Surface.DrawString(CStr(Choose(li_Idx + 1, "1: January, February, March", "2: April, May, June", "3: July, August, September", "4: October, November, December")), ao_Font, ao_Black, af_X + 17, af_Y + (li_Idx * 25))
		Next
	End Sub

	'==================================================================
	' One Part 1 line of the right-hand column: number at X 60, caption at 72, the number again
	' at 600 and a dotted leader up to the box.
	Private Shared Sub DrawLine1(ByVal ao_Control As FormSupport.FormControlType, ByVal as_Line As String, ByVal as_Caption As String, ByVal af_Y As Single, ByVal ao_Font As Font)
		Dim lf_X As Single = ao_Control.FormOffset.X - 2
		Dim lf_Y As Single = ao_Control.FormOffset.Y - 17 + af_Y
		Dim lo_Black As Brush = New SolidBrush(Color.Black)
		Dim lf_End As Single
		With ao_Control.Surface
			If as_Line.Length > 1 And Char.IsLetter(as_Line, as_Line.Length - 1) Then
				.DrawString(as_Line, ao_Font, lo_Black, lf_X + 65, lf_Y)
				.DrawString(as_Caption, ao_Font, lo_Black, lf_X + 85, lf_Y)
				lf_End = lf_X + 85 + .MeasureString(as_Caption, ao_Font).Width
			ElseIf as_Line.Length > 1 Then
				.DrawString(as_Line, ao_Font, lo_Black, lf_X + 56, lf_Y)
				.DrawString(as_Caption, ao_Font, lo_Black, lf_X + 76, lf_Y)
				lf_End = lf_X + 76 + .MeasureString(as_Caption, ao_Font).Width
			Else
				.DrawString(as_Line, ao_Font, lo_Black, lf_X + 60, lf_Y)
				.DrawString(as_Caption, ao_Font, lo_Black, lf_X + 72, lf_Y)
				lf_End = lf_X + 72 + .MeasureString(as_Caption, ao_Font).Width
			End If
			.DrawString(as_Line, ao_Font, lo_Black, lf_X + 598, lf_Y)
			If lf_End < lf_X + 580 Then
				FormSupport.DrawDottedLine(ao_Control.Surface, lf_X + 585, lf_Y, lf_X + 585 - lf_End)
			End If
		End With
	End Sub

	'==================================================================
	' A line 5 row: column 1 box at X 270, the rate, column 2 box at 470.
	Private Shared Sub DrawColumnLine(ByVal ao_Control As FormSupport.FormControlType, ByVal as_Line As String, ByVal as_Caption As String, ByVal as_Rate As String, ByVal af_Y As Single, ByVal ao_Bold As Font, ByVal ao_Normal As Font)
		Dim lf_X As Single = ao_Control.FormOffset.X - 2
		Dim lf_Y As Single = ao_Control.FormOffset.Y - 17 + af_Y
		Dim lo_Pen As New Pen(Color.Black)
		Dim lo_Black As Brush = New SolidBrush(Color.Black)
		Dim lo_White As Brush = New SolidBrush(Color.White)
		With ao_Control.Surface
			.DrawString(as_Line, ao_Bold, lo_Black, lf_X + 72, lf_Y)
			.DrawString(as_Caption, ao_Bold, lo_Black, lf_X + 89, lf_Y)
			DrawAmountBox(ao_Control.Surface, lo_Pen, lo_White, lo_Black, lf_X + 270, lf_Y - 15, 143, True)
			.DrawString(as_Rate, ao_Normal, lo_Black, lf_X + 420, lf_Y)
			DrawAmountBox(ao_Control.Surface, lo_Pen, lo_White, lo_Black, lf_X + 470, lf_Y - 15, 143, True)
		End With
	End Sub

	'==================================================================
	' A line 7 adjustment: caption and an inner-column box at X 470.
	Private Shared Sub DrawAdjustmentLine(ByVal ao_Control As FormSupport.FormControlType, ByVal as_Line As String, ByVal as_Caption As String, ByVal af_Y As Single, ByVal ao_Bold As Font, ByVal ao_Normal As Font)
		Dim lf_X As Single = ao_Control.FormOffset.X - 2
		Dim lf_Y As Single = ao_Control.FormOffset.Y - 17 + af_Y
		Dim lo_Black As Brush = New SolidBrush(Color.Black)
		With ao_Control.Surface
			.DrawString(as_Line, ao_Bold, lo_Black, lf_X + 72, lf_Y)
			.DrawString(as_Caption, ao_Normal, lo_Black, lf_X + 89, lf_Y)
			DrawAmountBox(ao_Control.Surface, New Pen(Color.Black), New SolidBrush(Color.White), lo_Black, lf_X + 470, lf_Y - 15, 143, True)
		End With
	End Sub

	'==================================================================
	' White entry box, 25 high, with the 4x4 decimal square 44 units (wide boxes) or 35 units
	' (143-wide boxes and narrower) from its right edge.
	Private Shared Sub DrawAmountBox(ByVal ao_Surface As Graphics, ByVal ao_Pen As Pen, ByVal ao_White As Brush, ByVal ao_Black As Brush, ByVal af_X As Single, ByVal af_Y As Single, ByVal af_Width As Single, ByVal ab_Decimal As Boolean)
		ao_Surface.FillRectangle(ao_White, af_X, af_Y, af_Width, 25)
		ao_Surface.DrawRectangle(ao_Pen, af_X, af_Y, af_Width, 25)
		If ab_Decimal Then
			If af_Width > 150 Then
				ao_Surface.FillRectangle(ao_Black, af_X + af_Width - 44, af_Y + 18, 4, 4)
			Else
				ao_Surface.FillRectangle(ao_Black, af_X + af_Width - 35, af_Y + 18, 4, 4)
			End If
		End If
	End Sub

	'==================================================================
	' Black band with a white heading, 750 wide.
	Private Shared Sub DrawBand(ByVal ao_Surface As Graphics, ByVal ao_Black As Brush, ByVal ao_White As Brush, ByVal ao_Font As Font, ByVal af_X As Single, ByVal af_Y As Single, ByVal as_Text As String)
		ao_Surface.FillRectangle(ao_Black, af_X, af_Y, 750, 18)
		ao_Surface.DrawString(as_Text, ao_Font, ao_White, af_X + 15, af_Y + 3)
	End Sub

	'==================================================================
	' Notice on the left, catalog number, and "Form 941 (Rev. 1-2006)" on the right.
	Private Shared Sub DrawFooter(ByVal ao_Surface As Graphics, ByVal ao_Black As Brush, ByVal af_X As Single, ByVal af_Y As Single, ByVal as_Notice As String, ByVal as_CatNo As String)
		Dim lo_Bold As New Font("Arial", 8, FontStyle.Bold)
		Dim lo_Tiny As New Font("Arial", 7, FontStyle.Regular)
		ao_Surface.DrawString(as_Notice, lo_Bold, ao_Black, af_X + 50, af_Y)
		ao_Surface.DrawString(as_CatNo, lo_Tiny, ao_Black, af_X + 575, af_Y)
		ao_Surface.DrawString("Form", lo_Tiny, ao_Black, af_X + 690, af_Y + 2)
		ao_Surface.DrawString("941", New Font("Arial", 10, FontStyle.Bold), ao_Black, af_X + 716, af_Y - 2)
		ao_Surface.DrawString("(Rev. 1-2006)", lo_Tiny, ao_Black, af_X + 744, af_Y + 2)
	End Sub

	'==================================================================
	' Text whose right edge is at af_Right.
	Private Shared Sub RightString(ByVal ao_Surface As Graphics, ByVal as_Text As String, ByVal ao_Font As Font, ByVal ao_Brush As Brush, ByVal af_Right As Single, ByVal af_Y As Single)
		ao_Surface.DrawString(as_Text, ao_Font, ao_Brush, af_Right - ao_Surface.MeasureString(as_Text, ao_Font).Width, af_Y)
	End Sub

	'==================================================================
	' Text cut to af_Width when it is wider.
	Private Shared Function FitString(ByVal ao_Surface As Graphics, ByVal as_Text As String, ByVal ao_Font As Font, ByVal af_Width As Single) As String
		If ao_Surface.MeasureString(as_Text, ao_Font).Width > af_Width Then
			Return cGenB.TruncateString(as_Text, af_Width, ao_Surface, ao_Font)
		End If
		Return as_Text
	End Function

	'==================================================================
	' An amount split at its decimal point: dollars end at af_Right, cents begin 10 units later,
	' either side of the decimal square. Negative amounts are in parentheses.
	Private Shared Sub DrawAmount(ByVal ao_Surface As Graphics, ByVal ao_Font As Font, ByVal ao_Brush As Brush, ByVal as_Amount As String, ByVal af_Right As Single, ByVal af_Y As Single)
		Dim ls_String As String = CDec(as_Amount).ToString("0.00;(0.00)", System.Globalization.CultureInfo.InvariantCulture)
		Dim li_Pos As Integer = ls_String.IndexOf(".")
		Dim ls_Whole As String = ls_String.Substring(0, li_Pos)
		ao_Surface.DrawString(ls_Whole, ao_Font, ao_Brush, af_Right - ao_Surface.MeasureString(ls_Whole, ao_Font).Width, af_Y)
		ao_Surface.DrawString(ls_String.Substring(li_Pos + 1), ao_Font, ao_Brush, af_Right + 10, af_Y)
	End Sub

	'==================================================================
	' The IRS941 amount as_Node (relative to //ReturnData/IRS941) on the row af_Y of page 1 or 2,
	' or nothing when the node is absent and not required. A required node that is missing
	' raises NullReferenceException, as on the 944.
	Private Shared Sub PrintAmount(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As System.Xml.XmlDocument, ByVal as_Node As String, ByVal af_Right As Single, ByVal af_Y As Single, ByVal ab_Required As Boolean, Optional ByVal af_OffsetX As Single = -2)
		Dim lo_Node As System.Xml.XmlNode = ao_Data.SelectSingleNode("//ReturnData/IRS941/" & as_Node)
		If IsNothing(lo_Node) And Not ab_Required Then Exit Sub
		DrawAmount(ao_Control.Surface, ao_Control.DataFont, New SolidBrush(Color.Black), lo_Node.InnerText, ao_Control.DataOffset.X + af_OffsetX + af_Right, ao_Control.DataOffset.Y - 17 + af_Y - 6)
	End Sub

End Class
