' Prints the company deposit list report, where each deposit is followed by its lines. Generate
' builds each clsCoDpo up front, in aCoDpo ListPosition order, and stores the objects themselves
' in mo_DataAL. PrintPage keeps a two-level cursor on go_RpController: PrintIndex picks the
' deposit and PrintSubIndex picks the line within it, so a deposit's lines can continue across
' page breaks. The deposit's header block is drawn only while PrintSubIndex is 0. Pages that
' continue a deposit resume with bare lines.
Imports System.Data.OleDb
Public Class clsRpTS_CoDpoList

	'local variable(s) to hold property value(s)
	Private Shared mo_DataAL As New ArrayList

	' * Loads the Company Deposit items for the report
	Public Shared Sub Generate()

		Dim loCmd As New OleDbCommand
		Dim loAdapter As New OleDbDataAdapter
		Dim loDataTable As New System.Data.DataTable
		Dim loItem As clsCoDpo
		Dim loRow As DataRow

		' Clearing first makes a repeat call rebuild the list rather than add to it.
		mo_DataAL.Clear()

		loCmd.Connection = go_Company.Connection

		'get data---------------------------------------------------------------------

		'fill a datatable with the data from the database;
		'use the command to obtain the data
		loCmd.CommandText = "SELECT Id FROM aCoDpo ORDER BY ListPosition"
		loAdapter.SelectCommand = loCmd
		' Fill loads all ids into the table. A clsCoDpo is then built for each row in the same
		' order, so every record of the report is read here, before printing starts.
		loAdapter.Fill(loDataTable)

		'setup controlinfos ArrayList

		'load control arraylist
		For Each loRow In loDataTable.Rows
			loItem = New clsCoDpo(CInt(loRow.Item("Id")))
			mo_DataAL.Add(loItem)
		Next

	End Sub

	' * Formats/prints a Company Deposit List report page
	' *
	' * @param	PArgs			PrintPageEventArgs object
	Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

		Dim lo_Font As Font
		Dim lo_FontBold As Font
		Dim lo_Brush As Brush
		Dim lsa_Str(6) As String
		Dim ln_X(16) As Single
		Dim ls_Str As String
		Dim i, ln_Y, ln_ScaleFactor, ln_ScaleY, ln_W As Single
		Dim lo_Item As clsCoDpo
		Dim lo_Line As clsCoDpoLine

		'setup fonts an printing resources--------------------------------------------

		'get printing objects from controller
		lo_FontBold = go_RpController.HeadingFont
		lo_Font = go_RpController.BodyFont

		'use the stock printing brush
		lo_Brush = Brushes.Black

		'--calculated page resources---------------

		'to see how much smaller or bigger, the sample page is at printing time
		ln_ScaleFactor = go_RpController.PageWidth() / 750.0!
		'don't blow up
		If ln_ScaleFactor > 1.0! Then ln_ScaleFactor = 1.0!

		' Each offset is the base step times the scale (PageWidth / 750, capped at 1), rounded
		' with CInt before it is added. At a factor of 0.8 the title column is 20 units right of
		' PageLeft, abbrev 72 further and anchor 120 further. Entries 10 to 12 place the line
		' rows: they start at the title column and repeat the 25 and 90 unit steps.
		ln_X(0) = go_RpController.PageLeft	'id
		ln_X(1) = ln_X(0) + CInt(25 * ln_ScaleFactor)	'title
		ln_X(2) = ln_X(1) + CInt(90 * ln_ScaleFactor)	'abbrev
		ln_X(3) = ln_X(2) + CInt(150 * ln_ScaleFactor)	'anchor
		ln_X(4) = ln_X(3) + CInt(90 * ln_ScaleFactor)
		ln_X(5) = ln_X(4) + CInt(120 * ln_ScaleFactor)
		ln_X(6) = ln_X(5) + CInt(90 * ln_ScaleFactor)
		ln_X(10) = ln_X(1)	'lines indent
		ln_X(11) = ln_X(10) + CInt(25 * ln_ScaleFactor)	'title
		ln_X(12) = ln_X(11) + CInt(90 * ln_ScaleFactor)	'abbrev

		'ldr1 page------------------------------------------------------------------------

		'page heading for first page
		If go_RpController.PrintIndex <= (mo_DataAL.Count - 1) Then
			' In the measuring pass FirstIndex records the deposit index current when the page
			' starts, even when that deposit began on an earlier page.
			go_RpController.PageNumber += 1
			If go_RpController.MeasurePages = True Then
				go_RpController.TotalPages += 1
				go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
			End If
			ln_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
		End If

		PArgs.HasMorePages = False	'default stop
		While go_RpController.PrintIndex <= (mo_DataAL.Count - 1)

			' mo_DataAL holds clsCoDpo objects built in Generate, so this cast reads no data.
			lo_Item = CType(mo_DataAL(go_RpController.PrintIndex), clsCoDpo)

			' A deposit with an empty LineAL skips this loop. Its id and title are printed after
			' the loop instead.
			While go_RpController.PrintSubIndex <= (lo_Item.LineAL.Count - 1)

				lo_Line = CType(lo_Item.LineAL(go_RpController.PrintSubIndex), clsCoDpoLine)

				'first line
				If go_RpController.PrintSubIndex = 0 Then
					' The header block is drawn only before the deposit's first line. Its left
					' column takes nine rows from ln_ScaleY (Id and Title down to Ck Act). The
					' extra step after Ck Act leaves ln_Y one row below it.
					ln_Y += lo_Font.GetHeight(PArgs.Graphics)
					ln_ScaleY = ln_Y
					ls_Str = CStr(lo_Item.Id)
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(0), ln_Y)
					ls_Str = lo_Item.Title
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
					ln_Y += lo_Font.GetHeight(PArgs.Graphics)
					ls_Str = "Anchor:"
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
					ls_Str = CStr(lo_Item.Anchor)
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(2), ln_Y)
					ln_Y += lo_Font.GetHeight(PArgs.Graphics)
					ls_Str = "Status:"
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
					ls_Str = Support.cGenB.StatusAsString(lo_Item.Status)
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(2), ln_Y)
					ln_Y += lo_Font.GetHeight(PArgs.Graphics)
					ls_Str = "Rec Type:"
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
					' At this point lo_Line is LineAL(0), so the header's Rec Type comes from the
					' deposit's first line.
					ls_Str = CStr(lo_Line.RecordType)
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(2), ln_Y)
					ln_Y += lo_Font.GetHeight(PArgs.Graphics)
					ls_Str = "Mode:"
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
					' Only the Form1099 mode prints Form 1099; every other mode prints Payroll.
					If lo_Item.ProgramMode = Support.cEnum.ProgramMode.Form1099 _
					Then ls_Str = "Form 1099" Else ls_Str = "Payroll"
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(2), ln_Y)
					ln_Y += lo_Font.GetHeight(PArgs.Graphics)
					ls_Str = "Tax/Ded:"
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
					If lo_Item.TaxDed = Support.cEnum.TaxDed.Tax _
					Then ls_Str = "Tax" Else ls_Str = "Ded"
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(2), ln_Y)
					ln_Y += lo_Font.GetHeight(PArgs.Graphics)
					ls_Str = "Tax State:"
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
					ls_Str = lo_Item.TaxState
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(2), ln_Y)
					ln_Y += lo_Font.GetHeight(PArgs.Graphics)
					ls_Str = "SAnchor:"
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
					ls_Str = CStr(lo_Item.SAnchor)
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(2), ln_Y)
					ln_Y += lo_Font.GetHeight(PArgs.Graphics)
					ls_Str = "Ck Act:"
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(1), ln_Y)
					ls_Str = CStr(lo_Item.IdCkAct)
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(2), ln_Y)
					ln_Y += lo_Font.GetHeight(PArgs.Graphics)

					'second column
					ln_W = ln_Y
					' ln_W keeps the bottom of the left column so drawing can resume there after
					' the second and third columns, which both restart from the header's top row.
					ln_Y = ln_ScaleY
					ls_Str = "Memo Option:"
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
					ls_Str = CStr(lo_Item.CheckMemoOption)
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)
					ln_Y += lo_Font.GetHeight(PArgs.Graphics)
					ls_Str = "Memo:"
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
					ls_Str = lo_Item.CheckMemo
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)
					ln_Y += lo_Font.GetHeight(PArgs.Graphics)
					ls_Str = "UI State:"
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
					ls_Str = lo_Item.CheckMemoUI
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)
					ln_Y += lo_Font.GetHeight(PArgs.Graphics)
					ls_Str = "W/H State:"
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
					ls_Str = lo_Item.CheckMemoWH
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)
					ln_Y += lo_Font.GetHeight(PArgs.Graphics)
					ls_Str = "DD ACH:"
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
					ls_Str = lo_Item.DDBankACH
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)
					ln_Y += lo_Font.GetHeight(PArgs.Graphics)
					ls_Str = "DD Account:"
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
					ls_Str = lo_Item.DDAccount
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)
					ln_Y += lo_Font.GetHeight(PArgs.Graphics)
					ls_Str = "DD Code:"
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
					' DD Code puts the active flag and the transaction code in one cell, as True
					' or False followed by a space and the code.
					If lo_Item.DDIsActive = True Then
						ls_Str = "True "
					Else
						ls_Str = "False "
					End If
					ls_Str &= CStr(lo_Item.DDTransactionCode)
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)
					ln_Y += lo_Font.GetHeight(PArgs.Graphics)
					ls_Str = "Msg Option:"
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
					ls_Str = CStr(lo_Item.MsgOption)
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)
					ln_Y += lo_Font.GetHeight(PArgs.Graphics)
					ls_Str = "Msg File:"
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
					ls_Str = lo_Item.MsgFile
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)

					'third column
					ln_Y = ln_ScaleY
					ls_Str = lo_Item.Payee
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(5), ln_Y)
					' The third column takes one row for the payee, one for each entry of
					' Address.Lines and one for the email, so its height depends on the address.
					For i = 0 To lo_Item.Address.Lines.GetUpperBound(0)
						ln_Y += lo_Font.GetHeight(PArgs.Graphics)
						ls_Str = lo_Item.Address.Lines(i)
						PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(5), ln_Y)
					Next i
					ln_Y += lo_Font.GetHeight(PArgs.Graphics)
					ls_Str = lo_Item.EmailAddress
					PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(5), ln_Y)

					' The cursor returns to below the left column, so the lines that follow start
					' from there.
					ln_Y = ln_W

				End If

				' These margins are fixed units, not multiples of the line height. Stopping here
				' leaves PrintSubIndex unchanged, so this line prints on the next page. If it is
				' the first line, the header is drawn again there. A deposit can run over several
				' pages, so the last page asked for is told by its number, not by the deposit index
				' stored for it.
				If ln_Y > go_RpController.PageBottom - 50 Then
					If go_RpController.MeasurePages = False _
					And go_RpController.PageNumber >= go_RpController.ToPage Then
						PArgs.HasMorePages = False
						Exit Sub
					Else
						PArgs.HasMorePages = True
						Exit Sub
					End If
				End If

				' Each line takes three rows: Id and Title at the indented columns, then two rows
				' of label and value pairs across three column pairs.
				ln_Y += lo_Font.GetHeight(PArgs.Graphics)
				ln_ScaleY = ln_Y

				ls_Str = CStr(lo_Line.Id)
				PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(10), ln_Y)
				ls_Str = lo_Line.Title
				PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(11), ln_Y)
				ln_Y += lo_Font.GetHeight(PArgs.Graphics)
				ls_Str = "Anchor:"
				PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(11), ln_Y)
				ls_Str = CStr(lo_Line.Anchor)
				PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(12), ln_Y)
				ls_Str = "Status:"
				PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
				ls_Str = Support.cGenB.StatusAsString(lo_Line.Status)
				PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)
				ls_Str = "Rec Type:"
				PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(5), ln_Y)
				ls_Str = CStr(lo_Line.RecordType)
				PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(6), ln_Y)
				ln_Y += lo_Font.GetHeight(PArgs.Graphics)
				ls_Str = "Apply:"
				PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(11), ln_Y)
				If lo_Line.ApplyToLiability = True Then ls_Str = "Yes" Else ls_Str = "No"
				PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(12), ln_Y)
				ls_Str = "Is Refund:"
				PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(3), ln_Y)
				If lo_Line.IsRefund = True Then ls_Str = "Yes" Else ls_Str = "No"
				PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(4), ln_Y)
				ls_Str = "Rp if Zero:"
				PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(5), ln_Y)
				If lo_Line.ReportIfZero = True Then ls_Str = "Yes" Else ls_Str = "No"
				PArgs.Graphics.DrawString(ls_Str, lo_Font, lo_Brush, ln_X(6), ln_Y)

				' PrintSubIndex advances before the check below. A break here therefore resumes at
				' the next line on the following page, and since PrintSubIndex is then not 0 the
				' header is not repeated. If this was the last line, the next page finds no lines
				' left and only steps on to the next deposit.
				go_RpController.PrintSubIndex += 1

				If ln_Y > go_RpController.PageBottom - 75 Then
					If go_RpController.MeasurePages = False _
					And go_RpController.PageNumber >= go_RpController.ToPage Then
						PArgs.HasMorePages = False
						Exit Sub
					Else
						PArgs.HasMorePages = True
						Exit Sub
					End If
				End If

			End While

			' Such a deposit prints only its Id and Title row, without the header fields.
			If lo_Item.LineAL.Count = 0 Then
				ln_Y += lo_Font.GetHeight(PArgs.Graphics)
				PArgs.Graphics.DrawString(CStr(lo_Item.Id), lo_Font, lo_Brush, ln_X(0), ln_Y)
				PArgs.Graphics.DrawString(lo_Item.Title, lo_Font, lo_Brush, ln_X(1), ln_Y)
			End If

			' After each deposit PrintIndex moves on and PrintSubIndex returns to 0, so the next
			' deposit opens with its header. This check has the largest margin of the three and
			' compares PrintIndex with FirstIndex(ToPage), as the other list reports do, rather
			' than using the page number.
			ln_Y += lo_Font.GetHeight(PArgs.Graphics)
			go_RpController.PrintIndex += 1
			go_RpController.PrintSubIndex = 0
			If ln_Y > go_RpController.PageBottom - 125 Then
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
