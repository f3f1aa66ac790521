' Builds a deposit requirement report for the controller's date range and then prints it or writes
' it to a delimited text file. Generate adds up pay data through clsRpTax.PaAddup and turns it
' into a shared list of typed lines: net pay, taxes, deductions and a final grand total. PrintPage
' and SendToFile_Text only read that list, so Generate must run before either of them. PrintPage
' keeps its position in go_RpController.PrintIndex between calls, and it reads PermissionOK, which
' Generate sets.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Web.Mail
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports RenbeTix.Support

Public Class clsRpPD_Deposit_1099

	'-- The ArrayList to hold the report data in memory.
	Private Shared mo_RpDataAL As ArrayList

	'-- The representation of one line of data in this report.
	Private Enum ppLine
		SingleItem = 1
		SubItem = 2
		SubTotal = 3
		GrandTotal = 4
	End Enum

	Private Structure RpDataType
		Public LineType As ppLine
		Public Name As String
		Public Amount As Decimal
	End Structure

	''' <summary>
	''' l_Total takes exactly one figure from each group, either its SingleItem or its SubTotal, and
	''' never the SubItems. Example: net pay 1000, taxes 200 and 50, and one deduction of 30 give a
	''' grand total of 1000 + 250 + 30 = 1280.
	''' </summary>
	Public Shared Sub Generate()

		' Without permission the list is not rebuilt and the method returns early; PrintPage then
		' prints only the heading and the no-permission notice.
		If go_Permissions.Checked(cEnumB.UserPermission.PaDeposit1099Report) Then
			go_RpController.PermissionOK = True
		Else
			go_RpController.EnableFileButton = False
			go_RpController.PermissionOK = False
			Exit Sub
		End If


		Dim l_Total As Decimal

		Dim l_Row As Integer
		Dim l_Found As Boolean
		Dim l_Subtotal As Decimal
		Dim l_ItemCount As Integer

		Dim mo_Hold As clsRpTax.PaAddupType
		Dim l_Item As RpDataType
		Cursor.Current = Cursors.WaitCursor
		mo_RpDataAL = New ArrayList

		'-- Add up the data for the period
		mo_Hold = clsRpTax.PaAddup(go_RpController.DateStart, go_RpController.DateEnd, False)

		'-- Add Net Pay
		If mo_Hold.TotalNegativeNet = 0 Then
			l_Item = New RpDataType
			With l_Item
				.LineType = ppLine.SingleItem
				.Name = "Net Pay"
				.Amount = mo_Hold.TotalNet
				mo_RpDataAL.Add(l_Item)
				l_Total += .Amount
			End With
		Else
			l_Item = New RpDataType
			With l_Item
				.LineType = ppLine.SubItem
				.Name = "Net Pay"
				.Amount = mo_Hold.TotalNet
				mo_RpDataAL.Add(l_Item)
			End With
			l_Item = New RpDataType
			With l_Item
				.LineType = ppLine.SubItem
				.Name = "Negative Net Pay Amount"
				.Amount = Math.Abs(mo_Hold.TotalNegativeNet)
				mo_RpDataAL.Add(l_Item)
			End With
			l_Item = New RpDataType
			With l_Item
				.LineType = ppLine.SubTotal
				.Name = "Total Net to Be Deposited"
				.Amount = mo_Hold.TotalNet + Math.Abs(mo_Hold.TotalNegativeNet)
				mo_RpDataAL.Add(l_Item)
				l_Total += .Amount
			End With
		End If

		'-- Add Taxes
		l_Found = False
		l_Subtotal = 0
		l_ItemCount = 0
		' Only rows of the Tax kind that have data in pay are listed. The row index doubles as the
		' key for clsCoTax.GetTitle, so TaxData order must match the title lookup.
		For l_Row = 0 To mo_Hold.TaxData.GetUpperBound(0)
			If mo_Hold.TaxData(l_Row).TaxDed = cEnum.TaxDed.Tax Then
				If mo_Hold.TaxData(l_Row).HasTaxDataInPay Then
					l_Item = New RpDataType
					With l_Item
						.LineType = ppLine.SubItem
						.Name = clsCoTax.GetTitle(l_Row)
						.Amount = mo_Hold.TaxData(l_Row).Amount
						mo_RpDataAL.Add(l_Item)
						l_Subtotal += .Amount
						l_Found = True
						l_ItemCount += 1
					End With
				End If
			End If
		Next l_Row
		' A single tax gets no subtotal. The last line added is relabelled SingleItem so that it
		' prints in both columns, and its amount goes into the total here because the loop did not
		' add it.
		If l_Found Then
			If l_ItemCount = 1 Then

				'-- If there is only one item.
				l_Item = CType(mo_RpDataAL.Item(mo_RpDataAL.Count - 1), RpDataType)
				l_Item.LineType = ppLine.SingleItem
				mo_RpDataAL.Item(mo_RpDataAL.Count - 1) = l_Item
				l_Total += l_Item.Amount
			Else
				l_Item = New RpDataType
				With l_Item
					.LineType = ppLine.SubTotal
					.Name = "Taxes"
					.Amount = l_Subtotal
					mo_RpDataAL.Add(l_Item)
					l_Total += .Amount
				End With
			End If
		End If

		'-- Add Deds
		l_Found = False
		l_Subtotal = 0
		l_ItemCount = 0
		' Same pattern as taxes, but for rows of the Ded kind, with "Deductions" as the subtotal
		' label.
		For l_Row = 0 To mo_Hold.TaxData.GetUpperBound(0)
			If mo_Hold.TaxData(l_Row).TaxDed = cEnum.TaxDed.Ded Then
				If mo_Hold.TaxData(l_Row).HasTaxDataInPay Then
					l_Item = New RpDataType
					With l_Item
						.LineType = ppLine.SubItem
						.Name = clsCoTax.GetTitle(l_Row)
						.Amount = mo_Hold.TaxData(l_Row).Amount
						mo_RpDataAL.Add(l_Item)
						l_Subtotal += .Amount
						l_Found = True
						l_ItemCount += 1
					End With
				End If
			End If
		Next l_Row
		If l_Found Then
			If l_ItemCount = 1 Then

				'-- If there is only one item.
				l_Item = CType(mo_RpDataAL.Item(mo_RpDataAL.Count - 1), RpDataType)
				l_Item.LineType = ppLine.SingleItem
				mo_RpDataAL.Item(mo_RpDataAL.Count - 1) = l_Item
				l_Total += l_Item.Amount
			Else
				l_Item = New RpDataType
				With l_Item
					.LineType = ppLine.SubTotal
					.Name = "Deductions"
					.Amount = l_Subtotal
					mo_RpDataAL.Add(l_Item)
					l_Total += .Amount
				End With
			End If
		End If

		'-- Add Total
		l_Item = New RpDataType
		With l_Item
			.LineType = ppLine.GrandTotal
			.Name = "Total Deposit Requirement"
			.Amount = l_Total
			mo_RpDataAL.Add(l_Item)
		End With

		Cursor.Current = Cursors.Default

	End Sub

	''' <summary>
	''' Drawing starts at go_RpController.PrintIndex and advances it past every line drawn.
	''' HasMorePages is only ever set False, so all remaining lines go on this page.
	''' </summary>
	Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)

		Dim i As Integer

		Dim l_LineHeight As Integer
		Dim l_HeadingLH As Integer
		Dim l_StringWidth As Single
		Dim l_Heading As Font
		Dim l_Body As Font
		Dim l_BodyBrush As Brush
		Dim l_HeadingPen As Pen
		Dim l_ColTable(3) As Single
		Dim l_MinMoveDown As Single
		Dim l_Multiplyer As Single

		Dim l_ItemLine As RpDataType
		Dim l_StringToPrint As String
		Dim l_SFmt As StringFormat
		Dim l_Size As SizeF
		Dim l_G As Graphics
		Dim l_Y As Single

		'-- If there is no permission...
		'------------------------------------------------------------------------------------
		If go_RpController.PermissionOK = False Then			'--Permission not OK
			l_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
			clsRpSupport.NoPermission(PArgs, l_Y)
			Exit Sub
		End If

		'-- Set the fonts.
		'-----------------------------------------------------------------------------------
		l_Heading = go_RpController.HeadingFont
		l_Body = go_RpController.BodyFont
		l_BodyBrush = New SolidBrush(Color.Black)
		l_HeadingPen = New Pen(Color.Black)

		l_HeadingLH = CInt(l_Heading.GetHeight(PArgs.Graphics))
		l_LineHeight = CInt(l_Body.GetHeight(PArgs.Graphics))
		' Scale factor for the column offsets, capped at 1. Example: a page width of 600 gives
		' 0.8, and a width of 900 gives 1.
		l_MinMoveDown = go_RpController.PageWidth / 750
		If l_MinMoveDown > 1 Then l_MinMoveDown = 1

		' Column 0 holds item names, column 1 holds indented subtotal labels, and columns 2 and 3
		' are the right edges of Amount and Subtotal. Example: with PageLeft 50 and factor 1 they
		' are 130, 150, 530 and 680.
		l_ColTable(0) = go_RpController.PageLeft + 80
		l_ColTable(1) = l_ColTable(0) + (20 * l_MinMoveDown)
		l_ColTable(2) = l_ColTable(0) + (400 * l_MinMoveDown)
		l_ColTable(3) = l_ColTable(2) + (150 * l_MinMoveDown)

		' The page count and heading are handled only while lines remain. In measuring mode, the
		' controller's indexed property records the PrintIndex each page starts at, keyed by page
		' number. If no lines remain, l_Y stays 0.
		If go_RpController.PrintIndex <= mo_RpDataAL.Count - 1 Then
			'-- If this is the first print, increament the Page counter.
			go_RpController.PageNumber += 1
			If go_RpController.MeasurePages = True Then
				go_RpController.TotalPages += 1
				'-- Update the Page Table.
				go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
			End If
			l_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
			l_Y = l_Y + 10
		End If

		'-- If there is more to print than fits on the page, set this to
		'-- True before leaving.
		'------------------------------------------------------------------------------------
		PArgs.HasMorePages = False

		With PArgs.Graphics

			'-- Print the column headings.
			'-------------------------------------------------------------------------------
			.DrawString("Item", l_Heading, l_BodyBrush, l_ColTable(0), l_Y)
			l_StringToPrint = "Amount"
			l_Size = .MeasureString(l_StringToPrint, l_Heading)
			l_StringWidth = l_Size.Width
			' Text is right-aligned by subtracting its measured width from the column's right
			' edge.
			.DrawString(l_StringToPrint, l_Heading, l_BodyBrush, l_ColTable(2) - l_StringWidth, l_Y)
			l_StringToPrint = "Subtotal"
			l_Size = .MeasureString(l_StringToPrint, l_Heading)
			l_StringWidth = l_Size.Width
			.DrawString(l_StringToPrint, l_Heading, l_BodyBrush, l_ColTable(3) - l_StringWidth, l_Y)

			l_Y = l_Y + l_LineHeight

			'-- Draw the line that separates the headings from the data.
			'-------------------------------------------------------------------------------
			.DrawLine(l_HeadingPen, l_ColTable(0), l_Y, l_ColTable(0) + 150, l_Y)
			.DrawLine(l_HeadingPen, l_ColTable(2) - 80, l_Y, l_ColTable(2), l_Y)
			.DrawLine(l_HeadingPen, l_ColTable(3) - 80, l_Y, l_ColTable(3), l_Y)

			'-- Add a little more space before the data begins.
			'-------------------------------------------------------------------------------
			l_Y = l_Y + (0.3 * l_LineHeight)

			' SingleItem and SubTotal lines advance two line heights, leaving a gap after each
			' group. SubItem lines advance one. GrandTotal does not advance because it is the last
			' line.
			While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1

				'-- Get the data to output.
				'-----------------------------------------------------------------------------
				l_ItemLine = CType(mo_RpDataAL.Item(go_RpController.PrintIndex), RpDataType)

				Select Case l_ItemLine.LineType
					Case ppLine.SingleItem
						.DrawString(l_ItemLine.Name, l_Body, l_BodyBrush, l_ColTable(0), l_Y)
						l_StringToPrint = VB.Format(l_ItemLine.Amount, "0.00")
						l_Size = .MeasureString(l_StringToPrint, l_Body)
						l_StringWidth = l_Size.Width
						.DrawString(l_StringToPrint, l_Body, l_BodyBrush, l_ColTable(2) - l_StringWidth, l_Y)
						.DrawString(l_StringToPrint, l_Body, l_BodyBrush, l_ColTable(3) - l_StringWidth, l_Y)
						l_Y = l_Y + (2 * l_LineHeight)
					Case ppLine.SubItem
						.DrawString(l_ItemLine.Name, l_Body, l_BodyBrush, l_ColTable(0), l_Y)
						l_StringToPrint = VB.Format(l_ItemLine.Amount, "0.00")
						l_Size = .MeasureString(l_StringToPrint, l_Body)
						l_StringWidth = l_Size.Width
						.DrawString(l_StringToPrint, l_Body, l_BodyBrush, l_ColTable(2) - l_StringWidth, l_Y)
						l_Y = l_Y + l_LineHeight
					Case ppLine.SubTotal
						.DrawString(l_ItemLine.Name, l_Body, l_BodyBrush, l_ColTable(1), l_Y)
						l_StringToPrint = VB.Format(l_ItemLine.Amount, "0.00")
						l_Size = .MeasureString(l_StringToPrint, l_Body)
						l_StringWidth = l_Size.Width
						.DrawString(l_StringToPrint, l_Body, l_BodyBrush, l_ColTable(3) - l_StringWidth, l_Y)
						l_Y = l_Y + (2 * l_LineHeight)
					Case ppLine.GrandTotal
						.DrawString(l_ItemLine.Name, l_Body, l_BodyBrush, l_ColTable(0), l_Y)
						l_StringToPrint = VB.Format(l_ItemLine.Amount, "0.00")
						l_Size = .MeasureString(l_StringToPrint, l_Body)
						l_StringWidth = l_Size.Width
						.DrawString(l_StringToPrint, l_Body, l_BodyBrush, l_ColTable(3) - l_StringWidth, l_Y)
				End Select

				' This shared index is what lets a later call resume, and what stops the heading
				' branch above once the list is exhausted.
				go_RpController.PrintIndex += 1

			End While


		End With

		l_BodyBrush.Dispose()
		l_HeadingPen.Dispose()

	End Sub

	Public Shared Sub SendToFile()

		' Shows the frmRpToFile dialog modally and returns when it closes.
		Dim lform_Temp As New frmRpToFile
		lform_Temp.ShowDialog()

	End Sub

	''' <summary>
	''' Writes the list as three delimited columns (Item, Amount, Subtotal) to the FileSpec held by
	''' the clsRpFile settings for this report's Identifier.
	''' </summary>
	Public Shared Sub SendToFile_Text()

		Dim l_Row As Integer
		Dim o_Writer As IO.StreamWriter
		Dim l_ItemLine As RpDataType

		Dim l_Delimiter As String

		'-- Get the File settings
		'-------------------------------------------------------------------------------
		Dim o_RpFile As New clsRpFile(go_RpController.Identifier)
		Dim l_OptionQuotes As String
		' When OptionQuotes is set, every field, including empty ones, is wrapped in double
		' quotes.
		If o_RpFile.OptionQuotes Then
			l_OptionQuotes = Chr(34)
		Else
			l_OptionQuotes = ""
		End If
		Select Case o_RpFile.Delimiter
			Case cEnumB.RpDelimiter.tab
				l_Delimiter = Chr(9)
			Case cEnumB.RpDelimiter.comma
				l_Delimiter = ","
			Case cEnumB.RpDelimiter.semicolon
				l_Delimiter = ";"
			Case cEnumB.RpDelimiter.space
				l_Delimiter = Chr(32)
			Case Else
				' An unrecognised delimiter setting writes the fields with nothing between them.
				l_Delimiter = ""
		End Select

		o_Writer = New IO.StreamWriter(o_RpFile.FileSpec)

		'-- Write the Headings.
		If o_RpFile.OptionHeading Then
			o_Writer.Write(l_OptionQuotes)
			o_Writer.Write("Item")
			o_Writer.Write(l_OptionQuotes)
			o_Writer.Write(l_Delimiter)

			o_Writer.Write(l_OptionQuotes)
			o_Writer.Write("Amount")
			o_Writer.Write(l_OptionQuotes)
			o_Writer.Write(l_Delimiter)

			o_Writer.Write(l_OptionQuotes)
			o_Writer.Write("Subtotal")
			o_Writer.Write(l_OptionQuotes)

			o_Writer.WriteLine("")
		End If

		' The loop stops at Count - 2, so the grand total is left out. When it ends, l_Row equals
		' Count - 1, and the totals block uses that to read the last line. Example: with 5 lines,
		' rows 0 to 3 are written and l_Row ends at 4.
		For l_Row = 0 To mo_RpDataAL.Count - 2

			l_ItemLine = CType(mo_RpDataAL.Item(l_Row), RpDataType)

			o_Writer.Write(l_OptionQuotes)
			o_Writer.Write(l_ItemLine.Name)
			o_Writer.Write(l_OptionQuotes)
			o_Writer.Write(l_Delimiter)

			' The columns mirror the printed layout: a SingleItem repeats its amount, a SubItem
			' leaves Subtotal empty, and totals leave Amount empty.
			Select Case l_ItemLine.LineType
				Case ppLine.SingleItem
					o_Writer.Write(l_OptionQuotes)
					o_Writer.Write(VB.Format(l_ItemLine.Amount, "0.00"))
					o_Writer.Write(l_OptionQuotes)
					o_Writer.Write(l_Delimiter)
					o_Writer.Write(l_OptionQuotes)
					o_Writer.Write(VB.Format(l_ItemLine.Amount, "0.00"))
					o_Writer.Write(l_OptionQuotes)
				Case ppLine.SubItem
					o_Writer.Write(l_OptionQuotes)
					o_Writer.Write(VB.Format(l_ItemLine.Amount, "0.00"))
					o_Writer.Write(l_OptionQuotes)
					o_Writer.Write(l_Delimiter)
					o_Writer.Write(l_OptionQuotes)
					o_Writer.Write("")
					o_Writer.Write(l_OptionQuotes)
				Case ppLine.SubTotal, ppLine.GrandTotal
					o_Writer.Write(l_OptionQuotes)
					o_Writer.Write("")
					o_Writer.Write(l_OptionQuotes)
					o_Writer.Write(l_Delimiter)
					o_Writer.Write(l_OptionQuotes)
					o_Writer.Write(VB.Format(l_ItemLine.Amount, "0.00"))
					o_Writer.Write(l_OptionQuotes)
			End Select

			o_Writer.WriteLine("")

		Next

		'-- Add the Grand Total.
		'-------------------------------------------------------------------------------
		If o_RpFile.OptionTotals Then
			l_ItemLine = CType(mo_RpDataAL.Item(l_Row), RpDataType)
			o_Writer.Write(l_OptionQuotes)
			o_Writer.Write(l_ItemLine.Name)
			o_Writer.Write(l_OptionQuotes)
			o_Writer.Write(l_Delimiter)
			o_Writer.Write(l_OptionQuotes)
			o_Writer.Write("")
			o_Writer.Write(l_OptionQuotes)
			o_Writer.Write(l_Delimiter)
			o_Writer.Write(l_OptionQuotes)
			o_Writer.Write(VB.Format(l_ItemLine.Amount, "0.00"))
			o_Writer.Write(l_OptionQuotes)
		End If

		' Closing the writer flushes the buffered text to the file.
		o_Writer.Close()

		' This message is shown whenever the method gets past Close, whatever the content written.
		MessageBox.Show("The report file has been created successfully.", "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)

	End Sub

End Class
