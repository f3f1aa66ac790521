' Builds and prints quarterly state unemployment reports: an Alabama listing, a Colorado summary
' return and a Colorado wage listing. The generate routines fill shared data: mo_RpTaxAL holds the
' tax lines, mu_RpEmCount the monthly head counts, and mu_RpData the rate, wage base, due date and
' page count. The routines that finish generation also reset the controller's page and row
' counters, and CO_UITR1_GenerateFinal overlays saved company settings onto the Colorado values.
' PrintWork routines draw a plain report scaled to the page width, while PrintForm routines place
' the same values at fixed offsets on a form grid. Employee rows are tracked through
' go_RpController.PrintIndex, which the listing routines advance so that each page call resumes
' where the previous one stopped.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cGenB

Partial Public Class clsRpTX_State_XX
  
	''' <summary>
	''' Draws one page of the Alabama report starting at vertical position ar_Y. On page 1 it draws
	''' the monthly worker counts and every tax line in mo_RpTaxAL. On every page it then draws the
	''' employee heading and as many wage rows as fit, resuming from go_RpController.PrintIndex.
	''' </summary>
	Private Shared Sub AL_UCCR4_PrintWork(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, ByVal ar_Y As Single)
		Dim l_Line As Integer
		Dim l_BodyHi As Integer
		Dim l_HeadingHi As Integer
		Dim l_BodyFont As Drawing.Font
		Dim l_FontBrush As Drawing.Brush
		Dim l_HeadingFont As Drawing.Font
		Dim s_Pos(15) As Single ' X position for each column
		Dim l_SngWk1 As Single ' X positions
		Dim l_Width As Single
		Dim l_SngWk2 As Single ' Y positions
		Dim l_SizeF As SizeF
		Dim l_AR_EmData As clsRpTax.AR_EmDataType
		Dim l_RpTax As RpTaxType
		Dim l_RpWage As RpWageType
		Dim l_O As Object
		Dim l_String As String
		Dim l_GoController As clsRpController
		
		l_HeadingFont = go_RpController.HeadingFont
		l_BodyFont = go_RpController.BodyFont
		l_FontBrush = New Drawing.SolidBrush(Color.Black)
		l_HeadingHi = l_HeadingFont.GetHeight(PArgs.Graphics)
		l_BodyHi = l_BodyFont.GetHeight(PArgs.Graphics)
		
		l_SngWk2 = ar_Y
		
		' Horizontal gaps are scaled by PageWidth/750 but never enlarged; a 600-wide page gives
		' 0.8, so the amount column sits 336 rather than 420 to the right of the labels.
		l_Width = go_RpController.PageWidth / 750
		If l_Width > 1 Then
			l_Width = 1
		End If
		
		' First Column is the wages
		
		s_Pos(0) = go_RpController.PageLeft + 140
		s_Pos(1) = s_Pos(0) + (420 * l_Width)
		
		' The third month column ends where the tax amounts end, and the second and first months
		' end 80 and 160 scaled units further left; every value in these columns is right-aligned
		' by subtracting its measured width.
		s_Pos(4) = s_Pos(1)
		s_Pos(3) = s_Pos(4) - (80 * l_Width)
		s_Pos(2) = s_Pos(3) - (80 * l_Width)
		
		' s_Pos(10) to s_Pos(12) lay out the employee list: the name, the SSN, and the right edge
		' of the wage amount.
		s_Pos(10) = go_RpController.PageLeft + 100
		s_Pos(11) = s_Pos(10) + (200 * l_Width)
		s_Pos(12) = s_Pos(11) + (320 * l_Width)
		
		With PArgs.Graphics
			
			'Month Headings
			
			l_SngWk2 += l_BodyHi
			' The summary block is drawn only on page 1, so later pages go straight to the
			' employee list.
			If go_RpController.PageNumber = 1 Then
				
				l_String = "1st Month"
				l_SizeF = .MeasureString(l_String, l_BodyFont)
				l_SngWk1 = l_SizeF.Width
				.DrawString(l_String, l_BodyFont, l_FontBrush, s_Pos(2) - l_SngWk1, l_SngWk2)
				
				l_String = "2nd Month"
				l_SizeF = .MeasureString(l_String, l_BodyFont)
				l_SngWk1 = l_SizeF.Width
				.DrawString(l_String, l_BodyFont, l_FontBrush, s_Pos(3) - l_SngWk1, l_SngWk2)
				
				l_String = "3rd Month"
				l_SizeF = .MeasureString(l_String, l_BodyFont)
				l_SngWk1 = l_SizeF.Width
				.DrawString(l_String, l_BodyFont, l_FontBrush, s_Pos(4) - l_SngWk1, l_SngWk2)
				
				l_SngWk2 += l_BodyHi
				.DrawString(mu_RpEmCount.Verbiage, l_BodyFont, l_FontBrush, s_Pos(0), l_SngWk2)
				
				l_String = CStr(mu_RpEmCount.Month1)
				l_SizeF = .MeasureString(l_String, l_BodyFont)
				l_SngWk1 = l_SizeF.Width
				.DrawString(l_String, l_BodyFont, l_FontBrush, s_Pos(2) - l_SngWk1, l_SngWk2)
				
				l_String = CStr(mu_RpEmCount.Month2)
				l_SizeF = .MeasureString(l_String, l_BodyFont)
				l_SngWk1 = l_SizeF.Width
				.DrawString(l_String, l_BodyFont, l_FontBrush, s_Pos(3) - l_SngWk1, l_SngWk2)
				
				l_String = CStr(mu_RpEmCount.Month3)
				l_SizeF = .MeasureString(l_String, l_BodyFont)
				l_SngWk1 = l_SizeF.Width
				.DrawString(l_String, l_BodyFont, l_FontBrush, s_Pos(4) - l_SngWk1, l_SngWk2)
				l_SngWk2 += l_BodyHi * 2
				
				' Tax lines are spaced two body lines apart, with labels at s_Pos(0) and amounts
				' right-aligned at s_Pos(1).
				For Each l_O In mo_RpTaxAL
					l_RpTax = l_O
					.DrawString(l_RpTax.Verbiage, l_BodyFont, l_FontBrush, s_Pos(0), l_SngWk2)
					
					l_String = Format(l_RpTax.Amount, "0.00")
					
					l_SizeF = .MeasureString(l_String, l_BodyFont)
					l_SngWk1 = s_Pos(1) - l_SizeF.Width
					.DrawString(l_String, l_BodyFont, l_FontBrush, l_SngWk1, l_SngWk2)
					
					l_SngWk2 += l_BodyHi * 2
				Next 
			End If
			
			l_SngWk2 += l_BodyHi
			.DrawString("Employee Name", l_HeadingFont, l_FontBrush, s_Pos(10), l_SngWk2)
			.DrawString("Social Security", l_HeadingFont, l_FontBrush, s_Pos(11), l_SngWk2)
			
			l_String = "Total Wages"
			l_SizeF = .MeasureString(l_String, l_HeadingFont)
			l_SngWk1 = s_Pos(12) - l_SizeF.Width
			.DrawString(l_String, l_HeadingFont, l_FontBrush, l_SngWk1, l_SngWk2)
			l_SngWk2 += l_HeadingHi * 1.2
			
			' Rows are taken from PrintIndex onward, so each page continues from the row after the
			' last one printed on the previous page.
			Do While go_RpController.PrintIndex <= mo_RpWageAL.Count - 1
				
				
				l_RpWage = mo_RpWageAL(go_RpController.PrintIndex)
				
				l_String = FormatName(cEnum.FormatName.MN, l_RpWage.FirstName, l_RpWage.MiddleName, l_RpWage.LastName, l_RpWage.Prefix, l_RpWage.Suffix)
				.DrawString(l_String, l_BodyFont, l_FontBrush, s_Pos(10), l_SngWk2)
				.DrawString(l_RpWage.Ssan, l_BodyFont, l_FontBrush, s_Pos(11), l_SngWk2)
				
				l_String = Format(l_RpWage.SubjectWages, "0.00")
				
				l_SizeF = .MeasureString(l_String, l_BodyFont)
				l_SngWk1 = s_Pos(12) - l_SizeF.Width
				.DrawString(l_String, l_BodyFont, l_FontBrush, l_SngWk1, l_SngWk2)
				
				l_SngWk2 += l_BodyHi
				l_GoController = go_RpController
				' PrintIndex is advanced before the page-end test, so the next page resumes at the
				' following row even when this page stops here.
				l_GoController.PrintIndex = l_GoController.PrintIndex + 1
				' The page ends once the next row would start within 75 units of PageBottom. If
				' pages are not being measured and PrintIndex is past the first row of ToPage,
				' printing stops; otherwise another page is requested. When the list runs out,
				' this routine does not set HasMorePages.
				If l_SngWk2 > go_RpController.PageBottom - 75 Then
					If Not go_RpController.MeasurePages And go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then
						PArgs.HasMorePages = False
						Exit Do
					Else
						PArgs.HasMorePages = True
						Exit Do
					End If
				End If
			Loop 
		End With
	End Sub
	
	''' <summary>
	''' Builds the Colorado summary lines from the payroll totals for the controller's date range.
	''' It resets the head-count record, reads the CO deduction entry from PyAddup, stores its rate
	''' and wage base in mu_RpData, and appends eight tax lines to mo_RpTaxAL in form order.
	''' Positions matter: CO_UITR1_GenerateFinal overwrites items 4 to 6 by index, and
	''' CO_UITR1_PrintForm places each line by its position.
	''' </summary>
	Private Shared Sub CO_UITR1_Generate()
		
		Dim l_OleDbCommand As System.Data.OleDb.OleDbCommand
		Dim l_Code As Integer
		Dim l_RpTax As RpTaxType
		Dim l_AR_EmCount As RpEmCountType
		Dim l_RpAddup As clsRpTax.PyAddupType
		
		l_AR_EmCount = New RpEmCountType
		mu_RpEmCount = l_AR_EmCount
		With mu_RpEmCount
			.Verbiage = "Number of covered workers"
			' The month counts start empty here; CO_UITR1_GenerateFinal fills them from saved
			' settings.
			.Month1 = Nothing
			.Month2 = Nothing
			.Month3 = Nothing
		End With
		
		l_OleDbCommand = New System.Data.OleDb.OleDbCommand
		l_OleDbCommand.Connection = go_Company.Connection
		' l_Code is the CO deduction id. It is the key into the addup's DedData for subject wages,
		' taxable wages (Pot), rate, wage base and tax amount.
		l_Code = clsCoDed.GetId(cEnum.DedAnchor.CO, "CO")
		
		l_RpAddup = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)
		mu_RpData.Rate_Ui = l_RpAddup.DedData(l_Code).Rate
		mu_RpData.Wagebase_UI = l_RpAddup.DedData(l_Code).Wagebase
		
		l_RpTax = New RpTaxType
		With l_RpTax
			.Verbiage = "9. Total Colorado gross wages paid"
			.Amount = l_RpAddup.DedData(l_Code).Subject
			.Action = ppLineAction.None
			mo_RpTaxAL.Add((l_RpTax))
		End With
		
		l_RpTax = New RpTaxType
		With l_RpTax
			.Verbiage = "10. Wages in excess of " & Format(l_RpAddup.DedData(l_Code).Wagebase, "$#,##0.00")
			' Excess wages are subject wages less taxable wages; for example, 50000.00 subject
			' with 30000.00 taxable gives 20000.00.
			.Amount = l_RpAddup.DedData(l_Code).Subject - l_RpAddup.DedData(l_Code).Pot
			.Action = ppLineAction.None
			mo_RpTaxAL.Add((l_RpTax))
		End With
		
		l_RpTax = New RpTaxType
		With l_RpTax
			.Verbiage = "11. Total taxable wages"
			.Amount = l_RpAddup.DedData(l_Code).Pot
			.Action = ppLineAction.None
			mo_RpTaxAL.Add((l_RpTax))
		End With
		
		l_RpTax = New RpTaxType
		With l_RpTax
			' The rate is shown with two to six decimals and a literal percent sign, without being
			' multiplied by 100; for example, 1.7 prints as 1.70%.
			.Verbiage = "12. Taxes due at " & Format(l_RpAddup.DedData(l_Code).Rate, "#0.00####\%")
			.Amount = l_RpAddup.DedData(l_Code).Amount
			.Action = ppLineAction.Add
			mo_RpTaxAL.Add((l_RpTax))
		End With
		
		l_RpTax = New RpTaxType
		With l_RpTax
			.Verbiage = "13. Interest/penalty for late payment"
			.Amount = 0
			.Action = ppLineAction.Add
			mo_RpTaxAL.Add((l_RpTax))
		End With
		
		l_RpTax = New RpTaxType
		With l_RpTax
			.Verbiage = "14. Penalty for late report"
			.Amount = 0
			.Action = ppLineAction.Add
			mo_RpTaxAL.Add((l_RpTax))
		End With
		
		l_RpTax = New RpTaxType
		With l_RpTax
			.Verbiage = "15. Attach debit or credit statement"
			.Amount = 0
			.Action = ppLineAction.Add
			mo_RpTaxAL.Add((l_RpTax))
		End With
		
		l_RpTax = New RpTaxType
		With l_RpTax
			.Verbiage = "16. Total payment"
			.Amount = Nothing
			.Action = ppLineAction.Total
			mo_RpTaxAL.Add((l_RpTax))
		End With
		
	End Sub
	
	''' <summary>
	''' Loads user-entered values for the current quarter from the company's yearly settings, each
	''' defaulting to 0, and overlays them on the data built by CO_UITR1_Generate, which must
	''' already have run. Keys are prefixed with the quarter; for example, a report ending in
	''' quarter 2 reads "Qtr 2 Month 1 Employee Count".
	''' </summary>
	Private Shared Sub CO_UITR1_GenerateFinal()
		
		Dim l_Ck As String
		Dim l_RpTax As RpTaxType
		Dim l_Date As Date
		Dim l_SegmentS As String
		
		l_Ck = "TX_" & go_RpController.State & "_StateUI"
		l_SegmentS = "Qtr " & CStr(cGen.Quarter(go_RpController.DateEnd)) & " "
		
		' Head counts are read under a section built from the state code, while interest, penalty,
		' debit or credit and the due date use the controller's Tag as the section.
		mu_RpEmCount.Month1 = go_Company.GetSettingYear("Report:" & l_Ck, l_SegmentS & "Month 1 Employee Count", "0")
		mu_RpEmCount.Month2 = go_Company.GetSettingYear("Report:" & l_Ck, l_SegmentS & "Month 2 Employee Count", "0")
		mu_RpEmCount.Month3 = go_Company.GetSettingYear("Report:" & l_Ck, l_SegmentS & "Month 3 Employee Count", "0")
		
		l_RpTax = mo_RpTaxAL.Item(4)
		With l_RpTax
			.Amount = go_Company.GetSettingYear("Report:" & go_RpController.Tag, l_SegmentS & "Interest", "0")
			mo_RpTaxAL.Item(4) = l_RpTax
		End With
		l_RpTax = mo_RpTaxAL.Item(5)
		With l_RpTax
			.Amount = go_Company.GetSettingYear("Report:" & go_RpController.Tag, l_SegmentS & "Penalty", "0")
			mo_RpTaxAL.Item(5) = l_RpTax
		End With
		l_RpTax = mo_RpTaxAL.Item(6)
		With l_RpTax
			.Amount = go_Company.GetSettingYear("Report:" & go_RpController.Tag, l_SegmentS & "Debit or Credit", "0")
			mo_RpTaxAL.Item(6) = l_RpTax
		End With
		
		' The computed due date for the quarter is only the default; a saved Due Date setting
		' takes precedence.
		l_Date = DueDateOfQuarter(CInt(cGen.Quarter(go_RpController.DateEnd)))
		mu_RpData.DateDue = go_Company.GetSettingYear("Report:" & go_RpController.Tag, l_SegmentS & "Due Date", CStr(l_Date))
		
		' The summary always fits on one page, and the page and row counters are reset so that
		' printing starts fresh.
		mu_RpData.TotalPages = 1
		go_RpController.TotalPages = mu_RpData.TotalPages
		go_RpController.PageNumber = 0
		go_RpController.PrintIndex = 0
		
	End Sub
	
	''' <summary>
	''' Draws the plain Colorado summary starting at ar_Y. On page 1 only, it draws the monthly
	''' worker counts and each tax line with its amount. It draws no employee rows and leaves
	''' HasMorePages unchanged.
	''' </summary>
	Private Shared Sub CO_UITR1_PrintWork(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, ByVal ar_Y As Single)
		
		Dim l_Line As Integer
		Dim l_BodyHi As Integer
		Dim l_HeadingHi As Integer
		Dim l_BodyFont As Drawing.Font
		Dim l_FontBrush As Drawing.Brush
		Dim l_HeadingFont As Drawing.Font
		Dim s_Pos(15) As Single ' X position for each column
		Dim l_SngWk1 As Single ' X positions
		Dim l_Width As Single
		Dim l_SngWk2 As Single ' Y positions
		Dim l_SizeF As SizeF
		Dim l_AR_EmData As clsRpTax.AR_EmDataType
		Dim l_RpTax As RpTaxType
		Dim l_RpWage As RpWageType
		Dim l_O As Object
		Dim l_String As String
		Dim l_GoController As clsRpController
		
		l_HeadingFont = go_RpController.HeadingFont
		l_BodyFont = go_RpController.BodyFont
		l_FontBrush = New Drawing.SolidBrush(Color.Black)
		l_HeadingHi = l_HeadingFont.GetHeight(PArgs.Graphics)
		l_BodyHi = l_BodyFont.GetHeight(PArgs.Graphics)
		
		l_SngWk2 = ar_Y
		
		l_Width = go_RpController.PageWidth / 750
		If l_Width > 1 Then
			l_Width = 1
		End If
		
		' First Column is the wages
		
		s_Pos(0) = go_RpController.PageLeft + 140
		s_Pos(1) = s_Pos(0) + (420 * l_Width)
		
		s_Pos(4) = s_Pos(1)
		s_Pos(3) = s_Pos(4) - (80 * l_Width)
		s_Pos(2) = s_Pos(3) - (80 * l_Width)
		
		s_Pos(10) = go_RpController.PageLeft + 90
		s_Pos(11) = s_Pos(10) + (200 * l_Width)
		s_Pos(12) = s_Pos(11) + (320 * l_Width)
		
		With PArgs.Graphics
			
			'Month Headings
			
			If go_RpController.PageNumber = 1 Then
				
				l_String = "1st Month"
				l_SizeF = .MeasureString(l_String, l_BodyFont)
				l_SngWk1 = l_SizeF.Width
				.DrawString(l_String, l_BodyFont, l_FontBrush, s_Pos(2) - l_SngWk1, l_SngWk2)
				
				l_String = "2nd Month"
				l_SizeF = .MeasureString(l_String, l_BodyFont)
				l_SngWk1 = l_SizeF.Width
				.DrawString(l_String, l_BodyFont, l_FontBrush, s_Pos(3) - l_SngWk1, l_SngWk2)
				
				l_String = "3rd Month"
				l_SizeF = .MeasureString(l_String, l_BodyFont)
				l_SngWk1 = l_SizeF.Width
				.DrawString(l_String, l_BodyFont, l_FontBrush, s_Pos(4) - l_SngWk1, l_SngWk2)
				
				l_SngWk2 += l_BodyHi
				.DrawString(mu_RpEmCount.Verbiage, l_BodyFont, l_FontBrush, s_Pos(0), l_SngWk2)
				
				l_String = CStr(mu_RpEmCount.Month1)
				l_SizeF = .MeasureString(l_String, l_BodyFont)
				l_SngWk1 = l_SizeF.Width
				.DrawString(l_String, l_BodyFont, l_FontBrush, s_Pos(2) - l_SngWk1, l_SngWk2)
				
				l_String = CStr(mu_RpEmCount.Month2)
				l_SizeF = .MeasureString(l_String, l_BodyFont)
				l_SngWk1 = l_SizeF.Width
				.DrawString(l_String, l_BodyFont, l_FontBrush, s_Pos(3) - l_SngWk1, l_SngWk2)
				
				l_String = CStr(mu_RpEmCount.Month3)
				l_SizeF = .MeasureString(l_String, l_BodyFont)
				l_SngWk1 = l_SizeF.Width
				.DrawString(l_String, l_BodyFont, l_FontBrush, s_Pos(4) - l_SngWk1, l_SngWk2)
				l_SngWk2 += l_BodyHi * 2
				
				' Each tax line takes two body-line heights, so the eight Colorado lines span
				' sixteen.
				For Each l_O In mo_RpTaxAL
					l_RpTax = l_O
					.DrawString(l_RpTax.Verbiage, l_BodyFont, l_FontBrush, s_Pos(0), l_SngWk2)
					
					l_String = Format(l_RpTax.Amount, "0.00")
					
					l_SizeF = .MeasureString(l_String, l_BodyFont)
					l_SngWk1 = s_Pos(1) - l_SizeF.Width
					.DrawString(l_String, l_BodyFont, l_FontBrush, l_SngWk1, l_SngWk2)
					
					l_SngWk2 += l_BodyHi * 2
				Next 
			End If
			
		End With
	End Sub
	
	''' <summary>
	''' Fills in the Colorado return form page. Positions are absolute offsets from the controller's
	''' LeftRight/UpDown adjustment, and rows are counted in units of l_Step. With FormOption 3 it
	''' also draws the account, period, due date, company name and address, EIN, wage base and rate;
	''' otherwise it places only the monthly counts and tax amounts. The job always ends after this
	''' single page.
	''' </summary>
	Private Shared Sub CO_UITR1_PrintForm(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
		
		Dim l_X, l_Y As Single
		Dim l_Step As Single = 16.6667
		Dim l_CompanyRecord As clsCoState
		Dim l_RpTax As RpTaxType
		
		Dim l_Fixed As String
		Dim l_Line As String
		Dim l_Fixed2 As String
		Dim l_Int1, l_Int2 As Integer
		Dim l_Int3 As Integer
		
		Dim l_PrintFont As Drawing.Font
		Dim l_PrintBrush As Drawing.Brush
		Dim l_Height As Integer
		Dim l_LineY As Single
		Dim l_SizeF As SizeF
		Dim l_Width As Single
		Dim i As Integer
		Dim j As Integer
		Dim k As Integer
		
		l_PrintFont = go_RpController.BodyFont
		l_PrintBrush = New Drawing.SolidBrush(Color.Black)
		l_Height = l_PrintFont.GetHeight(PArgs.Graphics)
		
		l_X = 0
		l_Y = 0
		l_X += go_RpController.LeftRight
		l_Y += go_RpController.UpDown
		
		PArgs.HasMorePages = False
		
		
		' Report Header
		With PArgs.Graphics
			If go_RpController.FormOption = 3 Then
				
				l_CompanyRecord = New clsCoState(go_RpController.State)
				' Row 11 carries the UI account number, the period string and the due date; at
				' this step, row 11 lies 11 × 16.6667 ≈ 183.3 units below l_Y.
				.DrawString(l_CompanyRecord.AccountUI, l_PrintFont, l_PrintBrush, l_X + 60, l_Y + (l_Step * 11))
				
				
				l_Fixed2 = CStr(cGen.Quarter(go_RpController.DateEnd) + 1) & "/" & Format(go_RpController.DateEnd, "yyyy")
				.DrawString(l_Fixed2, l_PrintFont, l_PrintBrush, l_X + 280, l_Y + (l_Step * 11))
				.DrawString(Format(mu_RpData.DateDue, go_Company.DateFormat), l_PrintFont, l_PrintBrush, l_X + 490, l_Y + (l_Step * 11))
				l_LineY = l_Y + (l_Step * 14)
				.DrawString(go_Company.Name, l_PrintFont, l_PrintBrush, l_X + 50, l_LineY)
				l_LineY += l_Height
				' Each address line drops one font height below the previous one, starting one
				' line under the company name at row 14.
				For l_Int1 = 0 To go_Company.Address.Lines.GetUpperBound(0)
					.DrawString(go_Company.Address.Lines(l_Int1), l_PrintFont, l_PrintBrush, l_X + 50, l_LineY)
					l_LineY += l_Height
				Next 
				' Dashes in the federal EIN setting are replaced by spaces; if the setting is
				' absent, nothing is printed.
				l_Fixed = go_Company.GetSetting("Federal", "EIN", "").Replace("-", " ")
				.DrawString(l_Fixed, l_PrintFont, l_PrintBrush, l_X + 490, l_Y + (l_Step * 15))
				
				l_Fixed = Format(mu_RpData.Wagebase_UI, "0.00")
				.DrawString(l_Fixed, l_PrintFont, l_PrintBrush, l_X + 135, l_Y + (l_Step * 39))
				l_Fixed = Format(mu_RpData.Rate_Ui, "#0.00####\%")
				.DrawString(l_Fixed, l_PrintFont, l_PrintBrush, l_X + 200, l_Y + (l_Step * 43))
			End If
			' The counts are right-aligned on row 31 against x offsets 440, 560 and 670.
			l_Fixed = CStr(mu_RpEmCount.Month1)
			.DrawString(l_Fixed, l_PrintFont, l_PrintBrush, l_X + 440 - .MeasureString(l_Fixed, l_PrintFont).Width, l_Y + (l_Step * 31))
			l_Fixed = CStr(mu_RpEmCount.Month2)
			.DrawString(l_Fixed, l_PrintFont, l_PrintBrush, l_X + 560 - .MeasureString(l_Fixed, l_PrintFont).Width, l_Y + (l_Step * 31))
			l_Fixed = CStr(mu_RpEmCount.Month3)
			.DrawString(l_Fixed, l_PrintFont, l_PrintBrush, l_X + 670 - .MeasureString(l_Fixed, l_PrintFont).Width, l_Y + (l_Step * 31))
			
			j = 0
			' Each amount is split at the decimal point, with the whole part right-aligned to 731
			' and the cents starting at 739. For example, 1234.5 formats as 1234.50 and k is 4, so
			' 1234 and 50 are drawn. Line j sits at row 37 + 2j, which puts the eighth line (j =
			' 7) at row 51.
			For Each l_RpTax In mo_RpTaxAL
				l_Fixed = Format(l_RpTax.Amount, "0.00")
				k = l_Fixed.IndexOf(".")
				l_Line = l_Fixed.Substring(0, k)
				l_Width = PArgs.Graphics.MeasureString(l_Line, l_PrintFont).Width
				l_Fixed = l_Fixed.Substring(k + 1)
				.DrawString(l_Line, l_PrintFont, l_PrintBrush, l_X + 731 - l_Width, l_Y + (l_Step * 37) + (l_Step * (j * 2)))
				.DrawString(l_Fixed, l_PrintFont, l_PrintBrush, l_X + 739, l_Y + (l_Step * 37) + (l_Step * (j * 2)))
				j += 1
			Next 
			
		End With
	End Sub
	
	' CO_UITR1a_ quarterly listing
	Private Shared Sub CO_UITR1a_Generate()
		
		' Prepares the Colorado wage listing. GenerateWage(False) runs first, then the page count
		' is derived from mo_RpWageAL, the due date is resolved, and the controller's counters are
		' reset to the first row.
		Dim l_Code As Integer
		Dim l_Date As Date
		Dim l_Int1 As Integer
		Dim l_SegmentStr As String
		
		GenerateWage(False)
		
		mu_RpData.TotalPages = 0
		
		' Pages hold 14 rows each and are counted over Count - 1 entries, because
		' CO_UITR1a_PrintForm prints the last entry separately on the final page. For example,
		' with 30 entries l_Int1 takes 29, 15 and 1, giving 3 pages; with one or no entries the
		' loop does not run and TotalPages stays 0.
		For l_Int1 = mo_RpWageAL.Count - 1 To 1 Step -14
			mu_RpData.TotalPages += 1
		Next 
		
		l_SegmentStr = "Qtr " & CStr(cGen.Quarter(go_RpController.DateEnd)) & " "
		l_Date = DueDateOfQuarter(CInt(cGen.Quarter(go_RpController.DateEnd)))
		' The due date is read from the fixed section Report:TX_CO_StateUI, keyed by quarter, and
		' falls back to the computed quarter due date.
		mu_RpData.DateDue = go_Company.GetSettingYear("Report:TX_CO_StateUI", l_SegmentStr & "Due Date", CStr(l_Date))
		
		go_RpController.TotalPages = mu_RpData.TotalPages
		go_RpController.PageNumber = 0
		go_RpController.PrintIndex = 0
		
	End Sub
	
	''' <summary>
	''' Draws one page of the plain Colorado wage listing starting at ar_Y: a heading row, then wage
	''' rows from PrintIndex until the list ends or the page fills. It uses the same page-end rule
	''' as AL_UCCR4_PrintWork.
	''' </summary>
	Private Shared Sub CO_UITR1a_PrintWork(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, ByVal ar_Y As Single)
		
		
		Dim l_Line As Integer
		Dim l_BodyHi As Integer
		Dim l_HeadingHi As Integer
		Dim l_BodyFont As Drawing.Font
		Dim l_FontBrush As Drawing.Brush
		Dim l_HeadingFont As Drawing.Font
		Dim s_Pos(5) As Single ' X position for each column
		Dim l_SngWk1 As Single ' X positions
		Dim l_SngWk2 As Single ' Y positions
		Dim l_SizeF As SizeF
		Dim l_RpEmData As clsRpTax.AR_EmDataType
		Dim l_Width As Single
		Dim l_RpWage As RpWageType
		Dim l_GoController As clsRpController
		Dim l_String As String
		
		l_SngWk2 = ar_Y
		
		l_HeadingFont = go_RpController.HeadingFont
		l_BodyFont = go_RpController.BodyFont
		l_FontBrush = New Drawing.SolidBrush(Color.Black)
		l_HeadingHi = l_HeadingFont.GetHeight(PArgs.Graphics)
		l_BodyHi = l_BodyFont.GetHeight(PArgs.Graphics)
		
		l_Width = go_RpController.PageWidth / 750
		If l_Width > 1 Then
			l_Width = 1
		End If
		
		' First Column is the wages
		
		s_Pos(0) = go_RpController.PageLeft + 90
		' The columns are SSN, name, and the right edge of the wage amount, with gaps scaled by
		' PageWidth/750 and capped at 1.
		s_Pos(1) = s_Pos(0) + (200 * l_Width)
		s_Pos(2) = s_Pos(1) + (320 * l_Width)
		
		With PArgs.Graphics
			
			.DrawString("Social Security", l_HeadingFont, l_FontBrush, s_Pos(0), l_SngWk2)
			.DrawString("Employee Name", l_HeadingFont, l_FontBrush, s_Pos(1), l_SngWk2)
			
			l_String = "Wages Paid"
			l_SizeF = .MeasureString(l_String, l_HeadingFont)
			l_SngWk1 = s_Pos(2) - l_SizeF.Width
			.DrawString(l_String, l_HeadingFont, l_FontBrush, l_SngWk1, l_SngWk2)
			l_SngWk2 += l_HeadingHi * 1.2
			
			Do While go_RpController.PrintIndex <= mo_RpWageAL.Count - 1
				
				l_RpWage = mo_RpWageAL(go_RpController.PrintIndex)
				
				.DrawString(l_RpWage.Ssan, l_BodyFont, l_FontBrush, s_Pos(0), l_SngWk2)
				
				l_String = FormatName(cEnum.FormatName.LFM, l_RpWage.FirstName, l_RpWage.MiddleName, l_RpWage.LastName, l_RpWage.Prefix, l_RpWage.Suffix)
				.DrawString(l_String, l_BodyFont, l_FontBrush, s_Pos(1), l_SngWk2)
				
				l_String = Format(l_RpWage.SubjectWages, "0.00")
				
				l_SizeF = .MeasureString(l_String, l_BodyFont)
				l_SngWk1 = s_Pos(2) - l_SizeF.Width
				.DrawString(l_String, l_BodyFont, l_FontBrush, l_SngWk1, l_SngWk2)
				
				l_SngWk2 += l_BodyHi
				l_GoController = go_RpController
				l_GoController.PrintIndex = l_GoController.PrintIndex + 1
				' The page ends once the next row would fall within 75 units of PageBottom.
				' Printing then stops if pages are not being measured and PrintIndex is past the
				' first row of ToPage; otherwise another page is requested.
				If l_SngWk2 > go_RpController.PageBottom - 75 Then
					If Not go_RpController.MeasurePages And go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then
						PArgs.HasMorePages = False
						Exit Do
					Else
						PArgs.HasMorePages = True
						Exit Do
					End If
				End If
				
			Loop 
			
		End With
		
	End Sub
	
	''' <summary>
	''' Fills one page of the Colorado wage form: an optional confirmation prompt, an optional
	''' header block, up to 14 employee rows from PrintIndex with their page total, and, on the
	''' final page, the last wage entry in a separate position. Rows run from row 29 in steps of two
	''' l_Step units.
	''' </summary>
	Private Shared Sub CO_UITR1a_PrintForm(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
		
		Dim l_X, l_Y As Single
		Dim l_Step As Single = 16.6667
		Dim l_CompanyRecord As clsCoState
		Dim l_RpWage As RpWageType
		
		Dim l_Fixed As String
		Dim l_Fixed2 As String
		Dim l_Int1, l_Int2 As Integer
		Dim l_Int3 As Decimal
		
		Dim l_PrintFont As Drawing.Font
		Dim l_PrintBrush As Drawing.Brush
		Dim l_Height As Integer
		Dim l_LineY As Single
		Dim l_SizeF As SizeF
		Dim l_Width As Single
		Dim i As Integer
		Dim j As Integer
		Dim k As Integer
		Dim l_Line As String
		
		l_PrintFont = go_RpController.BodyFont
		l_PrintBrush = New Drawing.SolidBrush(Color.Black)
		l_Height = l_PrintFont.GetHeight(PArgs.Graphics)
		
		l_X = 0
		l_Y = 0
		l_X += go_RpController.LeftRight
		l_Y += go_RpController.UpDown
		
		PArgs.HasMorePages = False
		' With PagePause on, the user confirms each page; answering No marks the job as canceled
		' on both the controller and the print event, and nothing is drawn.
		If go_RpController.PagePause Then
			If CBool(MessageBox.Show("Are you ready to print page number " & CStr(go_RpController.PageNumber) & "?", "Print " & go_RpController.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No) Then
				go_RpController.PrintIsCanceled = True
				PArgs.Cancel = True
				
				Exit Sub
			End If
		End If
		
		' Report Header
		With PArgs.Graphics
			' The header is drawn when FormOption is 3, or on pages after the first when
			' FormOptionCont is set.
			If go_RpController.FormOption = 3 Or (go_RpController.FormOptionCont And Not (go_RpController.PageNumber = 1)) Then
				l_CompanyRecord = New clsCoState(go_RpController.State)
				.DrawString(l_CompanyRecord.AccountUI, l_PrintFont, l_PrintBrush, l_X + 60, l_Y + (l_Step * 11))
				l_Fixed2 = CStr(cGen.Quarter(go_RpController.DateEnd) + 1) & "/" & Format(go_RpController.DateEnd, "yyyy")
				.DrawString(l_Fixed2, l_PrintFont, l_PrintBrush, l_X + 280, l_Y + (l_Step * 11))
				.DrawString(Format(mu_RpData.DateDue, go_Company.DateFormat), l_PrintFont, l_PrintBrush, l_X + 490, l_Y + (l_Step * 11))
				l_LineY = l_Y + (l_Step * 14)
				.DrawString(go_Company.Name, l_PrintFont, l_PrintBrush, l_X + 50, l_LineY)
				l_LineY += l_Height
				For l_Int1 = 0 To go_Company.Address.Lines.GetUpperBound(0)
					.DrawString(go_Company.Address.Lines(l_Int1), l_PrintFont, l_PrintBrush, l_X + 50, l_LineY)
					l_LineY += l_Height
				Next 
				l_Fixed = go_Company.GetSetting("Federal", "EIN", "").Replace("-", " ")
				.DrawString(l_Fixed, l_PrintFont, l_PrintBrush, l_X + 490, l_Y + (l_Step * 15))
			End If
			l_LineY = l_Y + (l_Step * 29)
			l_Int3 = 0
			' The loop stops one short of the last entry, which is kept for a separate position on
			' the final page. i counts the rows on this page and ends the page at 14, matching the
			' page size that CO_UITR1a_Generate assumes.
			Do While go_RpController.PrintIndex <= mo_RpWageAL.Count - 2
				l_RpWage = mo_RpWageAL(go_RpController.PrintIndex)
				l_Fixed = l_RpWage.Ssan.Replace("-", "")
				.DrawString(l_Fixed, l_PrintFont, l_PrintBrush, l_X + 30, l_LineY)
				' The SSN is drawn without dashes and the name in upper case. Wages are split at
				' the decimal point, with the whole part right-aligned to 741 and the cents
				' starting at 749.
				l_Fixed = UCase(FormatName(cEnum.FormatName.LFM, l_RpWage.FirstName, l_RpWage.MiddleName, l_RpWage.LastName, l_RpWage.Prefix, l_RpWage.Suffix))
				.DrawString(l_Fixed, l_PrintFont, l_PrintBrush, l_X + 200, l_LineY)
				
				l_Fixed = Format(l_RpWage.SubjectWages, "0.00")
				l_Int2 = l_Fixed.IndexOf(".")
				l_Line = l_Fixed.Substring(0, l_Int2)
				l_SizeF = PArgs.Graphics.MeasureString(l_Line, l_PrintFont)
				l_Width = l_SizeF.Width
				l_Fixed = l_Fixed.Substring(l_Int2 + 1)
				.DrawString(l_Line, l_PrintFont, l_PrintBrush, l_X + 741 - l_Width, l_LineY)
				.DrawString(l_Fixed, l_PrintFont, l_PrintBrush, l_X + 749, l_LineY)
				' l_Int3 is a Decimal that sums only the wages drawn on this page; the total is
				' printed at row 57 after the loop.
				l_Int3 += l_RpWage.SubjectWages
				
				l_LineY += l_Step * 2
				i += 1
				' Do we have a full page to print
				go_RpController.PrintIndex += 1
				If i >= 14 Then
					PArgs.HasMorePages = True
					Exit Do
				End If
			Loop 
			
			' The page total uses the same whole/cents split, on row 57.
			l_Fixed = Format(l_Int3, "0.00")
			l_Int2 = l_Fixed.IndexOf(".")
			l_Line = l_Fixed.Substring(0, l_Int2)
			l_SizeF = PArgs.Graphics.MeasureString(l_Line, l_PrintFont)
			l_Width = l_SizeF.Width
			l_Fixed = l_Fixed.Substring(l_Int2 + 1)
			.DrawString(l_Line, l_PrintFont, l_PrintBrush, l_X + 741 - l_Width, l_Y + (l_Step * 57))
			.DrawString(l_Fixed, l_PrintFont, l_PrintBrush, l_X + 749, l_Y + (l_Step * 57))
			
			' For the last page, print the final wage entry in the left transfer column
			If go_RpController.PageNumber = mu_RpData.TotalPages Then
				' The last entry is read directly at Count - 1 and right-aligned to 286 on row 57,
				' beside the page total; it appears only when PageNumber equals
				' mu_RpData.TotalPages.
				l_RpWage = mo_RpWageAL.Item(mo_RpWageAL.Count - 1)
				l_Fixed = Format(l_RpWage.SubjectWages, "0.00")
				l_Int2 = l_Fixed.IndexOf(".")
				l_Line = l_Fixed.Substring(0, l_Int2)
				l_SizeF = PArgs.Graphics.MeasureString(l_Line, l_PrintFont)
				l_Width = l_SizeF.Width
				l_Fixed = l_Fixed.Substring(l_Int2 + 1)
				.DrawString(l_Line, l_PrintFont, l_PrintBrush, l_X + 286 - l_Width, l_Y + (l_Step * 57))
				.DrawString(l_Fixed, l_PrintFont, l_PrintBrush, l_X + 292, l_Y + (l_Step * 57))
			End If
			
		End With
		' When pausing is on and the output is not being displayed, this page always ends the job,
		' overriding any HasMorePages request from the row loop.
		If Not go_RpController.IsDisplayed And go_RpController.PagePause Then
			PArgs.HasMorePages = False
		End If
	End Sub
	
End Class
