' Prints the deduction type list report. Generate loads every Id from aCoDed in ListPosition order
' into the shared mo_DataAL. Each PrintPage call builds a clsCoDed per id starting at
' go_RpController.PrintIndex, draws one multi-column block per record, and leaves PrintIndex on
' the next unprinted id. The page state (PageNumber, TotalPages, FirstIndex, ToPage, MeasurePages)
' lives on go_RpController and links the measuring pass to the real print.
Imports System.Data.OleDb
Public Class clsRpTS_CoDedList

	'local variable(s) to hold property value(s)
	Private Shared mo_DataAL As New ArrayList

	' * Loads the Deduction Type ids for the report
	Public Shared Sub Generate()

		Dim loCmd As New OleDbCommand
		Dim loReader As OleDbDataReader

		' Clearing first makes a repeat call rebuild the list instead of appending to it.
		mo_DataAL.Clear()

		loCmd.Connection = go_Company.Connection

		'get data---------------------------------------------------------------------
		loCmd.CommandText = "SELECT Id FROM aCoDed ORDER BY ListPosition"
		' Only ids are stored; each record is loaded in PrintPage at the moment it is printed.
		loReader = loCmd.ExecuteReader

		'setup controlinfos ArrayList

		While loReader.Read

			'load control arraylist
			mo_DataAL.Add(loReader.Item("Id"))
		End While
		loReader.Close()

	End Sub

	' * Formats/prints a Deduction Type List report page
	' *
	' * @param	PArgs			PrintPageEventArgs object
	Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

		Dim lo_Font As System.Drawing.Font
		Dim lo_FontBold As System.Drawing.Font
		Dim lo_Brush As System.Drawing.Brush
		Dim lsa_Str(6) As String
		Dim ln_X(11) As Single
		Dim ls_Str As String
		Dim i, ln_Y, ln_LineHeight As Single
		Dim lo_Item As clsCoDed

		'setup fonts an printing resources--------------------------------------------

		'get printing objects from controller
		lo_FontBold = go_RpController.HeadingFont
		lo_Font = go_RpController.BodyFont

		'get the shared printing brush
		lo_Brush = System.Drawing.Brushes.Black

		'calc the bottom-most position used
		ln_LineHeight = CInt(lo_Font.GetHeight(PArgs.Graphics))

		'--calculated page resources---------------

		'to see how much smaller or bigger, the sample page is at printing time
		ln_Y = go_RpController.PageWidth / 750.0!
		'don't blow up
		If ln_Y > 1.0! Then ln_Y = 1.0!

		' Here ln_Y holds the scale factor (PageWidth / 750, capped at 1), not a vertical
		' position. The heading's return value replaces it before any row is drawn, and the loop
		' below runs only under the same condition that draws the heading. With a PageWidth of 900
		' the factor caps at 1, so the title column sits 25 units right of PageLeft.
		ln_X(0) = go_RpController.PageLeft	'id
		ln_X(1) = ln_X(0) + (25 * ln_Y)	'title
		ln_X(2) = ln_X(1) + (70 * ln_Y)	'abbrev
		ln_X(3) = ln_X(2) + (150 * ln_Y)	'anchor
		ln_X(4) = ln_X(3) + (80 * ln_Y)	'basis
		ln_X(5) = ln_X(4) + (80 * ln_Y)	'wagebase
		ln_X(6) = ln_X(5) + (70 * ln_Y)
		ln_X(7) = ln_X(6) + (70 * ln_Y)
		ln_X(8) = ln_X(7) + (80 * ln_Y)	'flags
		ln_X(9) = ln_X(8) + (30 * ln_Y)
		ln_X(10) = ln_X(9) + (50 * ln_Y)

		'ldr1 page------------------------------------------------------------------------

		'page heading for first page
		If go_RpController.PrintIndex <= (mo_DataAL.Count - 1) Then
			' In the measuring pass each page records in FirstIndex the index of its first record;
			' the real pass uses this to find where page ToPage ends.
			go_RpController.PageNumber += 1
			If go_RpController.MeasurePages = True Then
				go_RpController.TotalPages += 1
				go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
			End If
			ln_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
		End If

		PArgs.HasMorePages = False	'default stop
		While go_RpController.PrintIndex <= (mo_DataAL.Count - 1)

			lo_Item = New clsCoDed(CInt(mo_DataAL(go_RpController.PrintIndex)))

			'first line
			ln_Y += ln_LineHeight
			' The left column fills ten rows, from the record's first row (row 0, Id and Title)
			' down to Rpt Code on row 9.
			ls_Str = CStr(lo_Item.Id)
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(0), ln_Y)
			ls_Str = lo_Item.Title
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
			ln_Y += ln_LineHeight
			ls_Str = lo_Item.Abbreviation
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
			ln_Y += ln_LineHeight
			ls_Str = "Anchor:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
			' Anchor and IdHook share this cell as anchor/hook; the hook id also gets its own row
			' further down.
			ls_Str = CStr(lo_Item.Anchor) & "/" & CStr(lo_Item.IdHook)
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(2), ln_Y)
			ln_Y += ln_LineHeight
			ls_Str = "Paired:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
			If lo_Item.IsPaired Then
				ls_Str = "True"
			Else
				ls_Str = "False"
			End If
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(2), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "Hook Id:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
			ls_Str = CStr(lo_Item.IdHook)
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(2), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "Status:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
			ls_Str = Support.cGenB.StatusAsString(lo_Item.Status)
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(2), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "Dpo Id:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
			ls_Str = CStr(lo_Item.IdCoDpoLine)
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(2), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "Calc:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
			ls_Str = Support.cGenB.DedCalculationAsString(CInt(lo_Item.Calculation))
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(2), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "Rec Type:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
			ls_Str = CStr(lo_Item.RecordType)
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(2), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "Rpt Code:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
			ls_Str = CStr(lo_Item.ReportCode)
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(2), ln_Y)

			'second column
			ln_Y -= (6 * ln_LineHeight)
			' Stepping back six rows and down one puts the first row of the second column, Basis,
			' on row 4, level with Hook Id. That column then runs ten rows, down to Pat Type on
			' row 13.
			ln_Y += ln_LineHeight
			ls_Str = "Basis:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
			ls_Str = Format(lo_Item.Basis, "0.00")
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)
			ln_Y += ln_LineHeight
			ls_Str = "Wagebase:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
			' A negative Wagebase prints as None instead of an amount.
			If lo_Item.Wagebase < 0.0! Then
				ls_Str = "None"
			Else
				ls_Str = Format(lo_Item.Wagebase, "0.00")
			End If
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)
			ln_Y += ln_LineHeight
			ls_Str = "State:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
			ls_Str = lo_Item.TaxState
			' When StateSetup is True the state text gets /Set appended, and the next row repeats
			' the same flag as Yes or No.
			If lo_Item.StateSetup Then ls_Str &= "/Set"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)
			ln_Y += ln_LineHeight
			ls_Str = "State Set:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
			If lo_Item.StateSetup Then ls_Str = "Yes" Else ls_Str = "No"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "Rate 1:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
			' Rates show two to six decimals, so 5 prints as 5.00 and 0.0765 prints as 0.0765.
			ls_Str = Format(lo_Item.Rate0, "0.00####")
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)
			ln_Y += ln_LineHeight
			ls_Str = "Rate 2:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
			ls_Str = Format(lo_Item.Rate1, "0.00####")
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "Rate 3:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
			ls_Str = Format(lo_Item.Rate2, "0.00####")
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "Rate 4:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
			ls_Str = Format(lo_Item.Rate3, "0.00####")
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "Pattern:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
			ls_Str = CStr(lo_Item.Pattern)
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "Pat Type:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
			ls_Str = CStr(lo_Item.PatternType)
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)


			'flags
			ln_Y -= (7 * ln_LineHeight)
			' Stepping back seven rows from row 13 leaves the cursor on row 6. Each flag row adds
			' the font's unrounded height before drawing, so the seven flags fill about rows 7 to
			' 13 at X(5), right of the second column's values. FlagString must supply indexes 0 to
			' 6.
			lsa_Str = clsRpSupport.FlagString(lo_Item.Flags)
			For i = 0 To 6
				ln_Y += lo_Font.GetHeight(PArgs.Graphics)
				PArgs.Graphics.DrawString(lsa_Str(i), lo_Font, lo_Brush, ln_X(5), ln_Y)
			Next

			' Rows 14 to 18 hold label and value pairs spread across X(5) to X(10).
			ln_Y += ln_LineHeight
			ls_Str = "Tax/Ded:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(5), ln_Y)
			' Only a TaxDed of 1 reads as Tax; any other value prints Ded. Payer below works the
			' same way, with 1 giving Em and anything else Co.
			If lo_Item.TaxDed = 1 Then ls_Str = "Tax" Else ls_Str = "Ded"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(6), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "SAnchor:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(7), ln_Y)
			ls_Str = CStr(lo_Item.SAnchor)
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(8), ln_Y)
			ls_Str = "Mod:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(9), ln_Y)
			ls_Str = CStr(lo_Item.ModCodeC)
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(10), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "Payer:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(5), ln_Y)
			If lo_Item.Payer = 1 Then ls_Str = "Em" Else ls_Str = "Co"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(6), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "SId:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(7), ln_Y)
			ls_Str = CStr(lo_Item.SId)
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(8), ln_Y)
			ls_Str = "Is Loc:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(9), ln_Y)
			ls_Str = CStr(lo_Item.IsLocalTax)
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(10), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "Priority:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(5), ln_Y)
			' Any priority other than Always or ByState prints Never.
			If lo_Item.Priority = Support.cEnum.DedPriority.Always Then
				ls_Str = "Always"
			ElseIf lo_Item.Priority = Support.cEnum.DedPriority.ByState Then
				ls_Str = "By State"
			Else
				ls_Str = "Never"
			End If
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(6), ln_Y)
			ls_Str = "W-2 Code:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(7), ln_Y)
			ls_Str = lo_Item.W2Code
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(8), ln_Y)

			' This step leaves the cursor on row 19. The next record's opening step adds one more
			' row, so a blank row separates records.
			ln_Y += ln_LineHeight
			' PrintIndex advances before the test so the next call resumes at the following
			' record. Past PageBottom less eleven line heights, the real pass stops once
			' PrintIndex has passed FirstIndex(ToPage); otherwise it asks for another page. If the
			' list runs out, HasMorePages stays False.
			go_RpController.PrintIndex += 1
			If ln_Y > go_RpController.PageBottom - (11 * ln_LineHeight) Then
				If go_RpController.MeasurePages = False _
				And go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then
					PArgs.HasMorePages = False
				Else
					PArgs.HasMorePages = True
				End If
				Exit Sub
			End If
		End While

	End Sub


End Class
