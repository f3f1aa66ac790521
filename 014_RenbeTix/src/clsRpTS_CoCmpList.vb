' Prints the compensation type list report in two stages. Generate reads every Id from aCoCmp in
' ListPosition order into the shared mo_DataAL. PrintPage is then called once per page. Each call
' builds a clsCoCmp for each id from go_RpController.PrintIndex onward, draws it as a three-column
' block, and leaves PrintIndex on the next unprinted id so the following call resumes there. The
' same code serves both the measuring pass (MeasurePages True), which records where pages start,
' and the real print.
Imports System.Data.OleDb
Public Class clsRpTS_CoCmpList

	'local variable(s) to hold property value(s)
	Private Shared mo_DataAL As New ArrayList

	' * Loads the Compensation Type ids for the report
	Public Shared Sub Generate()

		Dim loCmd As New OleDbCommand
		Dim loReader As OleDbDataReader

		' Clearing first means a repeat call replaces the earlier list rather than appending to
		' it.
		mo_DataAL.Clear()

		loCmd.Connection = go_Company.Connection

		'get data---------------------------------------------------------------------
		loCmd.CommandText = "SELECT Id FROM aCoCmp ORDER BY ListPosition"
		' Only the Id values are kept, in list order; PrintPage converts each one with CInt and
		' loads the full record as it prints it.
		loReader = loCmd.ExecuteReader

		'setup controlinfos ArrayList

		While loReader.Read

			'load control arraylist
			mo_DataAL.Add(loReader.Item("Id"))
		End While
		loReader.Close()

	End Sub

	' * Formats/prints a Compensation Type List report page
	' *
	' * @param	PArgs			PrintPageEventArgs object
	Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

		Dim lo_Font As System.Drawing.Font
		Dim lo_FontBold As System.Drawing.Font
		Dim lo_Brush As System.Drawing.Brush
		Dim lsa_Str(6) As String
		Dim ln_X(10) As Single
		Dim ls_Str As String
		Dim i, ln_Y, ln_LineHeight, ln_ScaleFactor, ln_ScaleY As Single
		Dim lo_Item As clsCoCmp

		'setup fonts an printing resources--------------------------------------------

		'get printing objects from controller
		lo_FontBold = go_RpController.HeadingFont
		lo_Font = go_RpController.BodyFont

		'create the printing brushes
		lo_Brush = System.Drawing.Brushes.Black

		'calc the bottom-most position used
		ln_LineHeight = CInt(lo_Font.GetHeight(PArgs.Graphics))

		'--calculated page resources---------------

		'to see how much smaller or bigger, the sample page is at printing time
		ln_ScaleFactor = go_RpController.PageWidth / 750.0!
		'don't blow up
		If ln_ScaleFactor > 1.0! Then ln_ScaleFactor = 1.0!

		' Offsets are set for a 750-unit page and shrunk by PageWidth / 750, capped at 1. For a
		' PageWidth of 600 the factor is 0.8, so the title column sits 20 units right of PageLeft
		' and the ratetype column 64 units after that.
		ln_X(0) = go_RpController.PageLeft	'id
		ln_X(1) = ln_X(0) + (25 * ln_ScaleFactor)	'title
		ln_X(2) = ln_X(1) + (80 * ln_ScaleFactor)	'ratetype
		ln_X(3) = ln_X(2) + (100 * ln_ScaleFactor)	'anchor
		ln_X(4) = ln_X(3) + (80 * ln_ScaleFactor)
		ln_X(5) = ln_X(4) + (120 * ln_ScaleFactor)

		'ldr1 page------------------------------------------------------------------------

		'page heading for first page
		If go_RpController.PrintIndex <= (mo_DataAL.Count - 1) Then
			' The heading and page counting happen only while ids remain, so a call after the last
			' id draws nothing. In the measuring pass each page also stores in FirstIndex the
			' first id index printed on it.
			go_RpController.PageNumber += 1
			If go_RpController.MeasurePages = True Then
				go_RpController.TotalPages += 1
				go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
			End If
			ln_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
		End If

		PArgs.HasMorePages = False	'default stop
		While go_RpController.PrintIndex <= (mo_DataAL.Count - 1)

			lo_Item = New clsCoCmp(CInt(mo_DataAL(go_RpController.PrintIndex)))

			'first line
			ln_Y += ln_LineHeight
			' ln_ScaleY keeps the record's top row so the second column and the flag column can
			' both restart from it.
			ln_ScaleY = ln_Y
			ls_Str = CStr(lo_Item.Id)
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(0), ln_Y)

			ls_Str = lo_Item.Title
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = lo_Item.Abbreviation
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "Status:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
			ls_Str = Support.cGenB.StatusAsString(lo_Item.Status)
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(2), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "Anchor:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
			ls_Str = CStr(lo_Item.Anchor)
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(2), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "Rate:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
			' The format keeps two to six decimals: 5 prints as 5.00 and 0.0765 prints as 0.0765.
			ls_Str = Format(lo_Item.Rate, "0.00####")
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(2), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "Basis:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
			ls_Str = Format(lo_Item.Basis, "0.00")
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(2), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = Support.cGenB.Form1099BoxAsString(lo_Item.Box)
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)

			'Calculations
			ln_Y = ln_ScaleY
			ls_Str = "Calc:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
			ls_Str = Support.cGenB.CmpCalculationAsString(lo_Item.Calculation)
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "Form Type:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
			With lo_Item
				' Form types other than the four listed print blank.
				Select Case .FormType
					Case Support.cEnum.Form1099Type.Misc : ls_Str = "MISC"
					Case Support.cEnum.Form1099Type.Interest : ls_Str = "INT"
					Case Support.cEnum.Form1099Type.Dividends : ls_Str = "DIV"
					Case Support.cEnum.Form1099Type.Retirement : ls_Str = "R"
					Case Else : ls_Str = ""
				End Select
			End With
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "Rec Type:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
			ls_Str = CStr(lo_Item.RecordType)
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "SAnchor:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
			ls_Str = CStr(lo_Item.SAnchor)
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)

			ln_Y += ln_LineHeight
			ls_Str = "Rpt Code:"
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
			ls_Str = CStr(lo_Item.ReportCode)
			PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)

			'flags
			ln_Y = ln_ScaleY
			' FlagString must supply indexes 0 to 6. The left column ends on row 6 (Box), and this
			' loop leaves ln_Y on row 7, so the next record's opening step leaves one blank row
			' between records.
			lsa_Str = clsRpSupport.FlagString(lo_Item.Flags)
			For i = 0 To 6
				PArgs.Graphics.DrawString(lsa_Str(i), lo_Font, lo_Brush, ln_X(5), ln_Y)
				ln_Y += ln_LineHeight
			Next

			' PrintIndex advances before the page-full test so the next call starts at the
			' following record. Past PageBottom less seven line heights, the real pass stops once
			' PrintIndex has passed FirstIndex(ToPage). Otherwise it asks for another page. If the
			' list runs out, HasMorePages stays False.
			go_RpController.PrintIndex += 1
			If ln_Y > go_RpController.PageBottom - (7 * ln_LineHeight) Then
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
