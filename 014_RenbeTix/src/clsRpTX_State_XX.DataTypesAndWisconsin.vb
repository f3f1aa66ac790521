' Lays out Wisconsin unemployment report pages with System.Drawing, and declares the structures
' and line-action enum that hold the report data. WI_UC7823_Generate fills the wage list, counts
' pages and resets go_RpController's page number and print index. The print routines then draw one
' page per PrintPageEventArgs call, reading shared state from mu_RpData, mu_RpEmCount, mo_RpTaxAL
' and mo_RpWageAL. go_RpController.PrintIndex is the cursor into mo_RpWageAL that carries over
' between page calls. The form routines stop one entry short of the list's end and print that
' final entry's SubjectWages on the total line.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support
Imports RenbeTix.clsCoState

Partial Public Class clsRpTX_State_XX

#Region "Reporting Information"
	''' <summary>
	''' Kind of arithmetic a tax line takes part in; RpTaxType.Action holds one of these values.
	''' </summary>
	Public Enum ppLineAction

		''' <summary>
		''' Nothing converts to 0, so a freshly declared RpTaxType has Action None.
		''' </summary>
		None = Nothing
		Add
		Subtract
		Total

		'The amount lines combine as Amount1 / Amount2, ie: 15000000.00 / 55.  Similar to Weeks.
		Combine

	End Enum

	''' <summary>
	''' Report-wide values: due date, rates, wage base, page counts and running totals.
	''' WI_UC7823_Generate sets TotalPages and DateDue here.
	''' </summary>
	Private Structure RpDataType

		Dim DateDue As Date
		Dim Rate_UI As Decimal
		Dim Rate_Alt As Decimal
		Dim Rate_Alt2 As Decimal
		Dim Wagebase_UI As Decimal
		Dim TotalPages As Integer
		Dim TotalPages_Alt As Integer

		Dim TotalSubjectWages As Decimal
		Dim TotalExcessWages As Decimal
		Dim TotalWHPot As Decimal
		Dim TotalWHAmount As Decimal

		Dim EmployeeCount As Integer

	End Structure

	''' <summary>
	''' Employee counts for each month of the quarter, printed in Section D of the UC101 form.
	''' </summary>
	Private Structure RpEmCountType

		Dim Verbiage As String

		Dim Month1 As Integer
		Dim Month2 As Integer
		Dim Month3 As Integer

	End Structure

	''' <summary>
	''' One amount line of the UC101 form. Its position in mo_RpTaxAL chooses the printed row.
	''' </summary>
	Private Structure RpTaxType

		Dim Verbiage As String
		Dim Amount As Decimal
		Dim Amount2 As Decimal
		Dim Action As ppLineAction
		Dim Formatter As Integer

	End Structure

	''' <summary>
	''' One entry of mo_RpWageAL. The form routines print every entry but the last as an employee
	''' row, and read only SubjectWages from the final entry.
	''' </summary>
	Private Structure RpWageType

		Dim IdEm As Integer

		Dim Prefix As String
		Dim FirstName As String
		Dim MiddleName As String
		Dim LastName As String
		Dim Suffix As String
		Dim SSAN As String

		Dim TotalWages As Decimal
		Dim SubjectWages As Decimal

		Dim ExemptWages As Decimal
		Dim ExcessWages As Decimal
		Dim Hours As Decimal
		Dim Weeks As Decimal

		'Withholding Pot
		Dim WHPot As Decimal
		'Withholding Amount
		Dim WHAmount As Decimal

		Dim Tips As Decimal

		Dim MonthlyEmployment As String

	End Structure
#End Region

#Region "Report UC101A"
	''' <summary>
	''' Prints the UC101A variant: the shared UC101 header and tax lines, then wage rows in the
	''' lower half of the row area, then the total line.
	''' </summary>
	Private Shared Sub WI_UC101A_PrintForm(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

		Dim lobj_Font As Font = go_RpController.BodyFont
		Dim lobj_Brush As Brush = New SolidBrush(Color.Black)
		Dim ldec_SubjectWages As Decimal
		Dim lstr_SubjectWages As String
		Dim ls_Work As String
		Dim lsng_Left As Single
		Dim lsng_Top As Single
		Dim lsng_Y As Single
		Dim lobj_Size As SizeF

		WI_UC101_PrintFormCommon(PArgs)

		lsng_Left = go_RpController.LeftRight
		lsng_Top = go_RpController.UpDown

		' 733.3326 is about 22 row steps of 1000/30. Starting halfway down at slot index 11 leaves
		' room for 11 rows before the 22-slot limit is reached.
		lsng_Y = lsng_Top + 255 + (733.3326 / 2)
		ldec_SubjectWages = WI_UC7823_PrintFormCommon(PArgs, lsng_Y, 11)

		' The total line sits one row step below slot 22, the same place WI_UC7823_PrintForm uses.
		lsng_Y = (lsng_Top + 255) + 733.3326
		lstr_SubjectWages = Format(CType(mo_RpWageAL.Item(mo_RpWageAL.Count - 1), RpWageType).SubjectWages, "0.00")
		PArgs.Graphics.DrawString(lstr_SubjectWages, lobj_Font, lobj_Brush, lsng_Left + 770 - PArgs.Graphics.MeasureString(lstr_SubjectWages, lobj_Font).Width, lsng_Y)

		' Clears whatever the wage loop set, so this form ends after one page.
		PArgs.HasMorePages = False

	End Sub

	''' <summary>
	''' Draws the UC101 header, monthly employee counts and tax amount lines. The caller's UpDown
	''' and LeftRight offsets, plus 5 points at the top, shift every position.
	''' </summary>
	Private Shared Sub WI_UC101_PrintFormCommon(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

		Dim lobj_Font As Font = go_RpController.BodyFont
		Dim lobj_Brush As Brush = New SolidBrush(Color.Black)
		Dim l_i As Integer
		Dim l_Height As Integer
		Dim l_Amount As Integer
		Dim ls_Work As String
		Dim la_RpTaxAL As ArrayList
		Dim lsng_Left As Single
		Dim lsng_Top As Single
		Dim ls_LeftOf As String
		Dim lsng_LeftOf As Single
		Dim lsng_LeftOf_Width As Single
		Dim lsng_Y As Single
		Dim lobj_Size As SizeF

		' Font height in drawing units, rounded to an Integer. It is the line spacing for the
		' address block.
		l_Height = lobj_Font.GetHeight(PArgs.Graphics)
		lsng_Left = 0
		lsng_Top = 5
		lsng_Left = lsng_Left + go_RpController.LeftRight
		lsng_Top = lsng_Top + go_RpController.UpDown

		'Side 1
		PArgs.HasMorePages = False

		' Header fields are drawn only on blank stock. On preprinted forms they are already
		' present.
		If go_RpController.FormOption = cEnumB.RpFormOption.PrintBlankForm Then

			'Top Form Information

			'Section A. Employment Security Number
			'3. State - Quarter - Year
			ls_Work = clsCoState.GetAccountUI(go_RpController.State)
			PArgs.Graphics.DrawString(ls_Work, lobj_Font, lobj_Brush, lsng_Left + 20, lsng_Top + 95)

			' Prints one more than cGen.Quarter returns for the end date.
			ls_Work = CStr(cGen.Quarter(go_RpController.DateEnd) + 1)
			PArgs.Graphics.DrawString(ls_Work, lobj_Font, lobj_Brush, lsng_Left + 230, lsng_Top + 95)

			'Form Type
			PArgs.Graphics.DrawString("06", lobj_Font, lobj_Brush, lsng_Left + 280, lsng_Top + 95)

			'Leave

			ls_Work = Format(mu_RpData.DateDue, go_Company.DateFormat)
			PArgs.Graphics.DrawString(ls_Work, lobj_Font, lobj_Brush, lsng_Left + 20, lsng_Top + 200)

			'Section B. Employer Identification Number WA EIN 
			ls_Work = go_Company.GetSetting("Federal", "EIN", "")
			PArgs.Graphics.DrawString(ls_Work, lobj_Font, lobj_Brush, lsng_Left + 20, lsng_Top + 244)

			'Section C. Employer Name, Address, City, State, Zip, Phone Number
			ls_Work = go_Company.GetSetting("Contact", "Telephone", "")
			PArgs.Graphics.DrawString(ls_Work, lobj_Font, lobj_Brush, lsng_Left + 170, lsng_Top + 244)

			lsng_Y = lsng_Top + 300
			PArgs.Graphics.DrawString(go_Company.Name.ToUpper, lobj_Font, lobj_Brush, lsng_Left + 20, lsng_Y)
			lsng_Y = lsng_Y + l_Height
			For l_i = 0 To go_Company.Address.Lines.GetUpperBound(0)
				PArgs.Graphics.DrawString(go_Company.Address.Lines(l_i).ToUpper, lobj_Font, lobj_Brush, lsng_Left + 20, lsng_Y)
				lsng_Y = lsng_Y + l_Height
			Next l_i

		End If

		'Section D. Employment
		'a. Month 1
		ls_Work = CStr(mu_RpEmCount.Month1)
		' Each count is right-aligned by subtracting its measured width from the column's right
		' edge (550, 660, 770).
		PArgs.Graphics.DrawString(ls_Work, lobj_Font, lobj_Brush, lsng_Left + 550 - PArgs.Graphics.MeasureString(ls_Work, lobj_Font).Width, lsng_Top + 110)
		'b. Month 2
		ls_Work = CStr(mu_RpEmCount.Month2)
		PArgs.Graphics.DrawString(ls_Work, lobj_Font, lobj_Brush, lsng_Left + 660 - PArgs.Graphics.MeasureString(ls_Work, lobj_Font).Width, lsng_Top + 110)
		'c. Month 3
		ls_Work = CStr(mu_RpEmCount.Month3)
		PArgs.Graphics.DrawString(ls_Work, lobj_Font, lobj_Brush, lsng_Left + 770 - PArgs.Graphics.MeasureString(ls_Work, lobj_Font).Width, lsng_Top + 110)

		l_i = 0
		For Each lmo_RpTax As RpTaxType In mo_RpTaxAL
			' The trailing comments name the form line each list position lands on.
			Select Case l_i
				Case 0 : lsng_Y = lsng_Top + 145 'F
				Case 1 : lsng_Y = lsng_Top + 178 '5
				Case 2 : lsng_Y = lsng_Top + 218 '6
				Case 3 : lsng_Y = lsng_Top + 248 '7
				Case 4 : lsng_Y = lsng_Top + 278 '8
				Case 5 : lsng_Y = lsng_Top + 314 '9
				Case 6 : lsng_Y = lsng_Top + 348 '9a
				Case 7 : lsng_Y = lsng_Top + 380 '9b
				Case 8 : lsng_Y = lsng_Top + 415 '10
				Case 9 : lsng_Y = lsng_Top + 452 '11
			End Select

			' Index 3 is printed only on blank forms. It is shown whole, with up to six decimals,
			' right-aligned at 728.
			If l_i = 3 Then
				'Payment Colleted
				If go_RpController.FormOption = cEnumB.RpFormOption.PrintBlankForm Then
					ls_Work = Format(lmo_RpTax.Amount, "0.00####")
					lobj_Size = PArgs.Graphics.MeasureString(ls_Work, lobj_Font)
					lsng_LeftOf_Width = lobj_Size.Width
					PArgs.Graphics.DrawString(ls_Work, lobj_Font, lobj_Brush, lsng_Left + 728 - lsng_LeftOf_Width, lsng_Y)
				Else
					'Don't do anything
				End If
			Else
				' Splits the amount at the decimal point into separate boxes. For 1234.5 the text
				' is "1234.50": "1234" is right-aligned to end at 728, and "50" starts at 745.
				ls_Work = Format(lmo_RpTax.Amount, "0.00")
				l_Amount = ls_Work.IndexOf(".")
				ls_LeftOf = ls_Work.Substring(0, l_Amount)
				lobj_Size = PArgs.Graphics.MeasureString(ls_LeftOf, lobj_Font)
				lsng_LeftOf_Width = lobj_Size.Width
				ls_Work = ls_Work.Substring(l_Amount + 1)
				PArgs.Graphics.DrawString(ls_LeftOf, lobj_Font, lobj_Brush, lsng_Left + 728 - lsng_LeftOf_Width, lsng_Y)
				PArgs.Graphics.DrawString(ls_Work, lobj_Font, lobj_Brush, lsng_Left + 745, lsng_Y)
			End If

			l_i = l_i + 1
		Next lmo_RpTax

	End Sub
#End Region

#Region "Report UC7823"
	''' <summary>
	''' Prepares a UC7823 run: builds the wage list, counts pages, looks up the due date and resets
	''' the controller's cursor.
	''' </summary>
	Private Shared Sub WI_UC7823_Generate()

		Dim ld_DueDate As Date
		Dim ls_Work As String

		' GenerateWage fills mo_RpWageAL, which every later step reads.
		GenerateWage(False)

		mu_RpData.TotalPages = 0
		' Counts ceil((Count-1)/22) pages, at 22 rows each, leaving out the final entry. For Count
		' 46 the loop visits 45, 23 and 1, giving 3 pages. For Count 1 or less it gives 0.
		For Index As Integer = mo_RpWageAL.Count - 1 To 1 Step -22
			mu_RpData.TotalPages = mu_RpData.TotalPages + 1
		Next Index

		ls_Work = "Qtr " & CStr(cGen.Quarter(go_RpController.DateEnd)) & " "
		ld_DueDate = cGenB.DueDateOfQuarter(cGen.Quarter(go_RpController.DateEnd))
		' A per-year setting keyed by quarter, such as "Qtr 2 Due Date", overrides the computed
		' due date. The text result converts implicitly to Date.
		mu_RpData.DateDue = go_Company.GetSettingYear("Report:TX_WA_StateUI", ls_Work & "Due Date", CStr(ld_DueDate))

		go_RpController.TotalPages = mu_RpData.TotalPages
		' Resetting both to Nothing (0) makes printing start at the first wage entry.
		go_RpController.PageNumber = Nothing
		go_RpController.PrintIndex = Nothing

	End Sub

	''' <summary>
	''' Prints a plain listing of SSN, name and subject wages from PrintIndex onward, including the
	''' final entry, until the page bottom is near.
	''' </summary>
	Private Shared Sub WI_UC7823_PrintWork(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, ByVal ar_Y As Single)
		Dim li_i As Integer
		Dim l_Height As Integer
		Dim l_Wage As Integer
		Dim ls_Work As String
		Dim lmo_RpWage As RpWageType
		Dim la_Formatter(5) As Single
		Dim lo_Graphic As Graphics
		Dim lsng_Y As Single
		Dim lfactor As Single

		' Column spacing scales down on pages narrower than 750 but never widens. For PageWidth
		' 600 the factor is 0.8, so columns sit at PageLeft+100, +260 and +540.
		lfactor = go_RpController.PageWidth / 750
		If lfactor > 1 Then lfactor = 1
		la_Formatter(0) = go_RpController.PageLeft + 100
		la_Formatter(1) = la_Formatter(0) + 200 * lfactor
		la_Formatter(2) = la_Formatter(1) + 350 * lfactor

		lsng_Y = ar_Y

		Dim lobj_FontH As Font = go_RpController.HeadingFont
		Dim lobj_Font As Font = go_RpController.BodyFont
		Dim lobj_Brush As Brush = New SolidBrush(Color.Black)
		l_Height = lobj_FontH.GetHeight(PArgs.Graphics)
		l_Wage = lobj_Font.GetHeight(PArgs.Graphics)

		With PArgs.Graphics
			lo_Graphic = PArgs.Graphics

			.DrawString("Social Security", lobj_FontH, lobj_Brush, la_Formatter(0), lsng_Y)
			.DrawString("Employee Name", lobj_FontH, lobj_Brush, la_Formatter(1), lsng_Y)
			ls_Work = "Gross Wages"
			.DrawString(ls_Work, lobj_FontH, lobj_Brush, la_Formatter(2) - lo_Graphic.MeasureString(ls_Work, lobj_FontH).Width, lsng_Y)
			' A gap of 1.2 heading-line heights separates the header from the first row.
			lsng_Y = lsng_Y + (l_Height * 1.2)

			' PrintIndex is advanced in place, so the next page call resumes at the first
			' unprinted entry.
			Do While go_RpController.PrintIndex <= (mo_RpWageAL.Count - 1)
				lmo_RpWage = CType(mo_RpWageAL.Item(go_RpController.PrintIndex), RpWageType)

				.DrawString(lmo_RpWage.SSAN, lobj_Font, lobj_Brush, la_Formatter(0), lsng_Y)
				ls_Work = cGen.FormatName(cEnum.FormatName.LastFirstMName_COMMA, lmo_RpWage.FirstName, lmo_RpWage.MiddleName, lmo_RpWage.LastName, lmo_RpWage.Prefix, lmo_RpWage.Suffix)
				.DrawString(ls_Work, lobj_Font, lobj_Brush, la_Formatter(1), lsng_Y)
				ls_Work = Format(lmo_RpWage.SubjectWages, "0.00")
				.DrawString(ls_Work, lobj_Font, lobj_Brush, la_Formatter(2) - lo_Graphic.MeasureString(ls_Work, lobj_Font).Width, lsng_Y)

				lsng_Y = lsng_Y + l_Wage

				go_RpController.PrintIndex = go_RpController.PrintIndex + 1

				' Stops 75 units above the page bottom. A real print that has reached ToPage ends
				' the job; otherwise another page is requested. When the list runs out first,
				' HasMorePages is left unchanged.
				If lsng_Y > go_RpController.PageBottom - 75 Then
					If go_RpController.MeasurePages = False Then
						If go_RpController.PageNumber >= go_RpController.ToPage Then
							PArgs.HasMorePages = False
							Exit Do
						End If
					End If
					PArgs.HasMorePages = True
					Exit Do
				End If

			Loop
			lo_Graphic = Nothing
		End With

	End Sub

	''' <summary>
	''' Prints one UC7823 page: an optional header, up to 22 wage rows, the page and report totals,
	''' and the page counter.
	''' </summary>
	Private Shared Sub WI_UC7823_PrintForm(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs) 'Wage MED Cont Part A

		Dim lstr_SubjectWages As String
		Dim ls_Work As String
		Dim lsng_Left As Single
		Dim lsng_Top As Single
		Dim lsng_Y As Single
		Dim lmo_RpWage As RpWageType
		Dim l_Height As Integer
		Dim ldec_Total As Decimal
		Const lsng_WW_Y_Increment As Single = 1000 / 30

		Dim lobj_Font As Font = go_RpController.BodyFont
		Dim lobj_Brush As Brush = New SolidBrush(Color.Black)
		Dim lobj_Size As SizeF
		l_Height = lobj_Font.GetHeight(PArgs.Graphics)

		lsng_Left = go_RpController.LeftRight
		lsng_Top = go_RpController.UpDown

		PArgs.HasMorePages = False

		'Continuation page
		If go_RpController.PagePause Then
			' With PagePause set, the user confirms each page. Answering No cancels the whole
			' print and marks the controller, and the brush is disposed before the early exit.
			ls_Work = MessageBox.Show("Are you ready to print page number " & CStr(go_RpController.PageNumber) & "?", "Print " & go_RpController.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
			If ls_Work = System.Windows.Forms.DialogResult.No Then
				go_RpController.PrintIsCanceled = True
				PArgs.Cancel = True
				lobj_Brush.Dispose()
				Exit Sub
			End If
		End If

		'Top Form Information
		With PArgs.Graphics
			' Header fields print on blank stock, or on continuation pages when FormOptionCont is
			' set. Page 1 of a preprinted form is skipped.
			If go_RpController.FormOption = cEnumB.RpFormOption.PrintBlankForm Or _
			  (go_RpController.FormOptionCont And Not go_RpController.PageNumber = 1) Then
				'Section A. Employment Security Number
				'3. Employment Security Number
				ls_Work = clsCoState.GetAccountUI(go_RpController.State)
				.DrawString(ls_Work, lobj_Font, lobj_Brush, lsng_Left + 20, lsng_Top + 85)
				'4. Quarter - Year
				ls_Work = CStr(cGen.Quarter(go_RpController.DateEnd) + 1)
				.DrawString(ls_Work, lobj_Font, lobj_Brush, lsng_Left + 200, lsng_Top + 85)
				'5. Leave

				'Form Type
				.DrawString("06", lobj_Font, lobj_Brush, lsng_Left + 265, lsng_Top + 85)

				'Section B. Employer Identification Number WA EIN  XXXXXXX-XXXX
				'0015ln - WA EIN
				ls_Work = Format(mu_RpData.DateDue, go_Company.DateFormat)
				.DrawString(ls_Work, lobj_Font, lobj_Brush, lsng_Left + 20, lsng_Top + 140)
				ls_Work = go_Company.GetSetting("Federal", "EIN", "")
				.DrawString(ls_Work, lobj_Font, lobj_Brush, lsng_Left + 185, lsng_Top + 140)

				'Leave

				'Section D. Name
				'0015ln - Company Name
				.DrawString(go_Company.Name.ToUpper, lobj_Font, lobj_Brush, lsng_Left + 310, lsng_Top + 140)

			End If

			'Section E. Contribution
			'0032cm - *Total wages paid during the quarter for employeement subject to Washington Unemployment
			'         Compensation (including severance and other special payments).
			lsng_Y = lsng_Top + 255
			' Slot index 0 allows a full 22 rows. The result is the subject-wage sum of this
			' page's rows only.
			ldec_Total = WI_UC7823_PrintFormCommon(PArgs, lsng_Y, 0)

			lsng_Y = (lsng_Top + 255) + 733.3326
			' The final list entry is never printed as a row. Its SubjectWages goes at 400 as the
			' report figure, beside this page's total at 770.
			lmo_RpWage = CType(mo_RpWageAL.Item(mo_RpWageAL.Count - 1), RpWageType)
			'0032cm - *Total wages paid during the quarter for employeement subject to Washington Unemployment
			lstr_SubjectWages = Format(lmo_RpWage.SubjectWages, "0.00")
			.DrawString(lstr_SubjectWages, lobj_Font, lobj_Brush, lsng_Left + 400 - .MeasureString(lstr_SubjectWages, lobj_Font).Width, lsng_Y)

			ls_Work = Format(ldec_Total, "0.00")
			' A page total covers only the rows this call drew, so each page shows its own sum.
			.DrawString(ls_Work, lobj_Font, lobj_Brush, lsng_Left + 770 - .MeasureString(ls_Work, lobj_Font).Width, lsng_Y)

			'Section H. Pagination
			'0659cm - Enter the last page print number, the lst page of the report.
			.DrawString(CStr(go_RpController.PageNumber), lobj_Font, lobj_Brush, lsng_Left + 685, lsng_Top + 1040)
			'0020ctr - Total number of pages, range 1 to 99 
			.DrawString(CStr(mu_RpData.TotalPages), lobj_Font, lobj_Brush, lsng_Left + 750, lsng_Top + 1040)

		End With

		' When pausing on an undisplayed print, each job produces a single page.
		If go_RpController.IsDisplayed = False And go_RpController.PagePause = True Then
			PArgs.HasMorePages = False
		End If
		' Once PrintIndex passes Count-2, every row has been printed. This clears the True that
		' PrintFormCommon sets when the last page is exactly full, such as a list of 23 entries.
		If go_RpController.PrintIndex > mo_RpWageAL.Count - 2 Then PArgs.HasMorePages = False
		lobj_Brush.Dispose()

	End Sub

	''' <summary>
	''' Draws wage rows starting at slot ai_Index and advances the shared PrintIndex. It returns the
	''' sum of SubjectWages it drew, and sets HasMorePages True only when slot 22 is reached.
	''' </summary>
	Private Shared Function WI_UC7823_PrintFormCommon(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, ByVal ar_Y As Single, ByVal ai_Index As Integer) As Decimal

		Dim lobj_Font As Font = go_RpController.BodyFont
		Dim lobj_Brush As Brush = New SolidBrush(Color.Black)
		Dim ls_Work As String
		Dim lmo_RpWage As RpWageType
		Dim ldec_Total As Decimal
		Const lsng_SSAN_LeftOf As Single = 130
		Dim lsng_Left As Single
		Dim lobj_Size As SizeF

		With PArgs.Graphics
			lsng_Left = go_RpController.LeftRight

			ldec_Total = 0

			'Section F. 
			Do While go_RpController.PrintIndex <= mo_RpWageAL.Count - 2
				lmo_RpWage = CType(mo_RpWageAL.Item(go_RpController.PrintIndex), RpWageType)

				' SSNs print without hyphens, starting 130 units in.
				ls_Work = lmo_RpWage.SSAN.Replace("-", "")
				.DrawString(ls_Work, lobj_Font, lobj_Brush, lsng_Left + lsng_SSAN_LeftOf, ar_Y)

				ls_Work = lmo_RpWage.LastName.ToUpper
				.DrawString(ls_Work, lobj_Font, lobj_Brush, lsng_Left + 300, ar_Y)

				ls_Work = lmo_RpWage.FirstName.ToUpper
				.DrawString(ls_Work, lobj_Font, lobj_Brush, lsng_Left + 480, ar_Y)

				ls_Work = Format(lmo_RpWage.SubjectWages, "0.00")
				.DrawString(ls_Work, lobj_Font, lobj_Brush, lsng_Left + 770 - PArgs.Graphics.MeasureString(ls_Work, lobj_Font).Width, ar_Y)

				ldec_Total = ldec_Total + lmo_RpWage.SubjectWages
				' Each row is 1000/30 (about 33.33) units below the previous one. Both Y and the
				' index are ByVal, so the caller's values do not change.
				ar_Y = ar_Y + (1000 / 30.0#)

				ai_Index = ai_Index + 1

				go_RpController.PrintIndex = go_RpController.PrintIndex + 1

				' The limit is 22 slots in total, not 22 rows, so a start at 11 stops after 11
				' rows.
				If ai_Index >= 22 Then
					PArgs.HasMorePages = True
					Exit Do
				End If
			Loop
		End With

		' Returns 0 when PrintIndex is already past the last row.
		Return ldec_Total

	End Function
#End Region

End Class
