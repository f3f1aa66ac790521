' Builds a leave summary with one row per employee, as of the latest normal pay date, and renders
' it either as printed pages or as a delimited text file. Generate must run first: it fills the
' shared mo_RpDataAL list, which PrintPage and SendToFile_Text only read. PrintPage is called once
' per page and resumes from go_RpController.PrintIndex, so paging state lives on the controller
' between calls. Generate adds the totals row after every employee row, and both outputs show
' "N/A" in its Use-or-Lose column when no employee had a positive amount. MiscIntA–D on the
' controller choose the employee filters and the optional columns.
Imports RenbeTix.Support

Public Class clsRpLV_Summary

	''' <summary>
	''' One report row. The same shape is reused for the totals row, whose Name is "Totals:" and
	''' whose AccrueDate holds the 1/1/1753 marker that both outputs print as blank.
	''' </summary>
	Private Structure RpDataType
		Dim IdEm As Integer
		Dim Name As String
		Dim Beginning As Decimal
		Dim Earned As Decimal
		Dim Used As Decimal
		Dim Balance As Decimal
		Dim UseOrLose As Decimal
		Dim AccrueDate As Date
	End Structure

	''' <summary>
	''' Holds boxed RpDataType rows in ListPosition order with the totals row last. Each call to
	''' Generate replaces it, and it persists between the separate print and file calls.
	''' </summary>
	Private Shared mo_RpDataAL As ArrayList

	Public Shared Sub Generate()

		' Without permission the list is left untouched, and PrintPage then prints only the
		' heading and a no-permission notice.
		If go_Permissions.Checked(cEnumB.UserPermission.RpLvSummary) Then
			go_RpController.PermissionOK = True
		Else
			go_RpController.PermissionOK = False
			go_RpController.EnableFileButton = False
			Exit Sub
		End If

		Cursor.Current = Cursors.WaitCursor

		Dim lnIdCoLv As Integer
		Dim ldDateEnd As Date
		Dim loCmd As New OleDb.OleDbCommand
		Dim loDa As OleDb.OleDbDataAdapter
		Dim loRow As DataRow
		Dim loDt As DataTable
		Dim llAnyUseOrLose As Boolean
		Dim lcSql As String
		Dim loRpData As RpDataType
		Dim loTotals As RpDataType
		Dim loLv As clsRpLV_Calculate

		lnIdCoLv = go_RpController.IdRef

		' MAX over no matching rows yields NULL, so a fixed fallback end date is used. Otherwise
		' the query runs a second time to read the date.
		loCmd.Connection = go_Company.Connection
		loCmd.CommandText = "SELECT MAX(PayDate) AS LastDate FROM aPy " & _
			"WHERE Status = " & cEnumA.AtStatus.Normal

		If IsDBNull(loCmd.ExecuteScalar) Then
			ldDateEnd = New Date(CInt("2006"), 1, 1)
			go_RpController.DateEnd = New Date(CInt("2006"), 1, 1)
		Else
			ldDateEnd = CDate(loCmd.ExecuteScalar)
			go_RpController.DateEnd = ldDateEnd
		End If

		' Build the command to get the employees
		' Filter Employees by Company id if using Company Leave

		lcSql = "SELECT aEm.Id, Prefix, FirstName, MiddleName, LastName, Suffix "

		' Any nonzero MiscIntA joins aEmLv, but only a value of 1 adds the IdCoLv filter below.
		' The join can repeat an employee who has several aEmLv rows.
		If go_RpController.MiscIntA = 0 Then ' All Employees
			lcSql &= "FROM aEm "
		Else ' Filtering By Company
			lcSql &= "FROM aEm INNER JOIN aEmLv ON aEm.Id = aEmLv.IdEm "
		End If

		' MiscIntB 0 keeps only Normal employees. Any other value also includes employees on LOA.
		If go_RpController.MiscIntB = 0 Then ' Only Active Employees
			lcSql &= "WHERE aEm.Status = " & CStr(cEnumA.EmStatus.Normal) & " "
		Else
			lcSql &= "WHERE (aEm.Status = " & CStr(cEnumA.EmStatus.Normal) & _
				" OR aEm.Status = " & CStr(cEnumA.EmStatus.LOA) & ") "
		End If

		If go_RpController.MiscIntA = 1 Then
			lcSql &= "AND aEmLv.IdCoLv = " & CStr(go_RpController.IdRef) & " "
		End If

		lcSql &= "ORDER BY aEm.ListPosition"

		loCmd.CommandText = lcSql
		loDt = New DataTable
		loDa = New OleDb.OleDbDataAdapter
		loDa.SelectCommand = loCmd
		loDa.Fill(loDt)

		mo_RpDataAL = New ArrayList

		' Set up and add a last row of totals
		loTotals = New RpDataType
		loTotals.Name = "Totals:"
		' The 1/1/1753 date serves as the marker for "no date" on the totals row.
		loTotals.AccrueDate = #1/1/1753#

		llAnyUseOrLose = False

		' The progress maximum is the row count plus one, while updates only reach the row count
		' before ProgressEnd.
		fMain.ProgressStart("Generating Report", loDt.Rows.Count + 1)
		Dim lnIndex As Integer = 0
		For Each loRow In loDt.Rows
			lnIndex = lnIndex + 1
			fMain.ProgressUpdate(lnIndex, "")

			loRpData = New RpDataType
			With loRpData
				.IdEm = loRow.Item("Id")

				' Format the employee's name the way it is set up in company
				.Name = cGen.FormatName(go_Company.NameFormat, _
						CStr(loRow.Item("FirstName")), _
						CStr(loRow.Item("MiddleName")), CStr(loRow.Item("LastName")), _
						CStr(loRow.Item("Prefix")), CStr(loRow.Item("Suffix")))

				' Calculate Leave data for this employee

				loLv = New clsRpLV_Calculate(lnIdCoLv, .IdEm, ldDateEnd)

				' Each amount is copied into the row and added to the totals. Use-or-Lose is
				' summed only when positive, so values of 3.5, 0 and -1 give a total of 3.5.
				.Beginning = loLv.BeginningBalance
				loTotals.Beginning += loLv.BeginningBalance
				.Earned = loLv.TotalEarned
				loTotals.Earned += loLv.TotalEarned
				.Used = loLv.TotalUsed
				loTotals.Used += loLv.TotalUsed
				.Balance = loLv.Balance
				loTotals.Balance += loLv.Balance
				.UseOrLose = loLv.UseOrLose
				If loLv.UseOrLose > 0 Then
					loTotals.UseOrLose += loLv.UseOrLose
					llAnyUseOrLose = True
				End If
				.AccrueDate = loLv.AccrueDate
				mo_RpDataAL.Add(loRpData)
			End With
		Next

		' When no employee had a positive Use-or-Lose amount, -1 marks the totals cell, which
		' PrintPage shows as "N/A".
		If Not llAnyUseOrLose Then loTotals.UseOrLose = -1
		mo_RpDataAL.Add(loTotals)
		fMain.ProgressEnd()

		Cursor.Current = Cursors.Default

	End Sub

	Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

		' R(0) and R(1) are the left edges of the name and anniversary text. R(2) to R(6) are the
		' right edges that the numeric columns are right-justified against.
		Dim R(8) As Single ' To define right margin of column
		Dim loHeadingFont As Font
		Dim loBodyFont As Font
		Dim loBrush As Brush
		Dim loPen As Pen
		Dim lnHeadingHeight As Integer
		Dim lnBodyHeight As Integer
		Dim lnScalar As Single
		Dim lcStr As String
		Dim lnXPosition As Single
		Dim lnYPosition As Single
		Dim loSize As SizeF
		Dim loGraphics As Graphics

		If Not go_RpController.PermissionOK Then
			lnYPosition = clsRpSupport.Heading(PArgs, go_RpController, _
				go_Company.Name, go_RpController.Title, "")
			clsRpSupport.NoPermission(PArgs, lnYPosition)
			Exit Sub
		End If

		' Set up the font objects that we will use on the report.
		loHeadingFont = go_RpController.HeadingFont
		loBodyFont = go_RpController.BodyFont
		loBrush = New SolidBrush(Color.Black)

		' Set up the pen for the lines.
		loPen = New Pen(Color.Black)

		' Compute the rise for the fonts - we'll use them pretty often!
		lnHeadingHeight = loHeadingFont.GetHeight(PArgs.Graphics)
		lnBodyHeight = loBodyFont.GetHeight(PArgs.Graphics)

		' Scale
		lnScalar = go_RpController.PageWidth / 750
		' Capping the scale at 1 means column widths shrink on narrow pages but never grow. For
		' example, a PageWidth of 600 gives 0.8, so the 180 span becomes 144.
		If lnScalar > 1 Then lnScalar = 1

		' Assign pos of the Left margin
		R(0) = go_RpController.PageLeft

		' In the first block are reports with just a name and leave amounts
		If go_RpController.MiscIntC = 0 Then R(0) = R(0) + 50

		' Worked example with PageLeft 50, MiscIntC 0, MiscIntD 0 and a scale of 1: R0 is 100, R1
		' is 170, R2 is 350, R3 is 445, R4 is 540 and R5 is 635.
		If go_RpController.MiscIntD = 1 Then
			' Anniversary is chosen - allow more space
			R(1) = R(0) + 190 * lnScalar
		Else
			R(1) = R(0) + 70
		End If
		R(2) = R(1) + 180 * lnScalar
		R(3) = R(2) + 95 * lnScalar
		R(4) = R(3) + 95 * lnScalar
		R(5) = R(4) + 95 * lnScalar
		R(6) = R(5) + 95 * lnScalar

		loGraphics = PArgs.Graphics

		' Print Headings
		If go_RpController.PrintIndex <= mo_RpDataAL.Count Then
			' In a measuring pass, the first row index of each page is stored on the controller by
			' page number. The page-end test later compares against that stored index through
			' ToPage.
			go_RpController.PageNumber += 1

			If go_RpController.MeasurePages Then
				go_RpController.TotalPages += 1
				go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
			End If

			Dim loDate As Date

			' Print the Report Headings
			loDate = go_RpController.DateEnd
			' A DateEnd equal to the marker date leaves the "As of" line blank.
			If loDate = #1/1/1753# Then
				lcStr = ""
			Else
				lcStr = "As of: " & Format(loDate, go_Company.DateFormat)
			End If

			lnYPosition = clsRpSupport.Heading(PArgs, go_RpController, _
				go_Company.Name, go_RpController.Title, lcStr)
			lnYPosition = lnYPosition + 10
			' End of standard heading

			lcStr = "Employee"
			loGraphics.DrawString(lcStr, loHeadingFont, loBrush, R(0), lnYPosition)

			If go_RpController.MiscIntD = 1 Then
				lcStr = "Anniversary"
				loGraphics.DrawString(lcStr, loHeadingFont, loBrush, R(1), lnYPosition)
			End If

			' Print the right-justified Column Headings
			lcStr = "Beginning"
			lnXPosition = R(2) - PArgs.Graphics.MeasureString(lcStr, loHeadingFont).Width
			loGraphics.DrawString(lcStr, loHeadingFont, loBrush, lnXPosition, lnYPosition)

			lcStr = "Earned"
			lnXPosition = R(3) - PArgs.Graphics.MeasureString(lcStr, loHeadingFont).Width
			loGraphics.DrawString(lcStr, loHeadingFont, loBrush, lnXPosition, lnYPosition)

			lcStr = "Used"
			lnXPosition = R(4) - PArgs.Graphics.MeasureString(lcStr, loHeadingFont).Width
			loGraphics.DrawString(lcStr, loHeadingFont, loBrush, lnXPosition, lnYPosition)

			lcStr = "Balance"
			lnXPosition = R(5) - PArgs.Graphics.MeasureString(lcStr, loHeadingFont).Width
			loGraphics.DrawString(lcStr, loHeadingFont, loBrush, lnXPosition, lnYPosition)

			If go_RpController.MiscIntC = 1 Then
				lcStr = "Use or Lose"
				lnXPosition = R(6) - PArgs.Graphics.MeasureString(lcStr, loHeadingFont).Width
				loGraphics.DrawString(lcStr, loHeadingFont, loBrush, lnXPosition, lnYPosition)
			End If

			' Draw underlines
			lnYPosition = lnYPosition + lnHeadingHeight
			' Underline lengths are fixed and unscaled, unlike the column spacing.
			loGraphics.DrawLine(loPen, R(0), lnYPosition, R(0) + 130, lnYPosition)
			loGraphics.DrawLine(loPen, R(1), lnYPosition, R(1) + 80, lnYPosition)

			loGraphics.DrawLine(loPen, R(2) - 70, lnYPosition, R(2), lnYPosition)
			loGraphics.DrawLine(loPen, R(3) - 70, lnYPosition, R(3), lnYPosition)
			loGraphics.DrawLine(loPen, R(4) - 70, lnYPosition, R(4), lnYPosition)
			loGraphics.DrawLine(loPen, R(5) - 70, lnYPosition, R(5), lnYPosition)
			If go_RpController.MiscIntC = 1 Then
				loGraphics.DrawLine(loPen, R(6) - 80, lnYPosition, R(6), lnYPosition)
			End If
			lnYPosition = lnYPosition + lnBodyHeight / 3
		End If

		' Print data nn
		PArgs.HasMorePages = False
		' The loop includes the totals row. PrintIndex carries over between calls, so each page
		' starts where the previous one stopped.
		Do While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
			With CType(mo_RpDataAL(go_RpController.PrintIndex), RpDataType)
				' Print name
				lcStr = .Name
				loGraphics.DrawString(lcStr, loBodyFont, loBrush, R(0), lnYPosition)

				If go_RpController.MiscIntD = 1 Then
					If .AccrueDate = #1/1/1753# Then
						lcStr = ""
					Else
						lcStr = Format(.AccrueDate, go_Company.DateFormat)
					End If
					loGraphics.DrawString(lcStr, loBodyFont, loBrush, R(1), lnYPosition)
				End If

				' Print Data
				lcStr = Format(.Beginning, "0.00")
				lnXPosition = R(2) - PArgs.Graphics.MeasureString(lcStr, loBodyFont).Width
				loGraphics.DrawString(lcStr, loBodyFont, loBrush, lnXPosition, lnYPosition)

				lcStr = Format(.Earned, "0.00")
				lnXPosition = R(3) - PArgs.Graphics.MeasureString(lcStr, loBodyFont).Width
				loGraphics.DrawString(lcStr, loBodyFont, loBrush, lnXPosition, lnYPosition)

				lcStr = Format(.Used, "0.00")
				lnXPosition = R(4) - PArgs.Graphics.MeasureString(lcStr, loBodyFont).Width
				loGraphics.DrawString(lcStr, loBodyFont, loBrush, lnXPosition, lnYPosition)

				lcStr = Format(.Balance, "0.00")
				lnXPosition = R(5) - PArgs.Graphics.MeasureString(lcStr, loBodyFont).Width
				loGraphics.DrawString(lcStr, loBodyFont, loBrush, lnXPosition, lnYPosition)

				If go_RpController.MiscIntC = 1 Then
					' Only the exact -1 marker prints as "N/A" here.
					If .UseOrLose = -1 Then
						lcStr = "N/A"
					Else
						lcStr = Format(.UseOrLose, "0.00")
					End If
					lnXPosition = R(6) - PArgs.Graphics.MeasureString(lcStr, loBodyFont).Width
					loGraphics.DrawString(lcStr, loBodyFont, loBrush, lnXPosition, lnYPosition)
				End If
				lnYPosition = lnYPosition + lnBodyHeight
			End With

			' Bump to next record
			go_RpController.PrintIndex = go_RpController.PrintIndex + 1

			' Check to see if we are at the bottom of the page
			If lnYPosition > go_RpController.PageBottom - 75 Then
				If go_RpController.PrintIndex >= mo_RpDataAL.Count OrElse _
						(Not go_RpController.MeasurePages AndAlso _
						go_RpController.PrintIndex > go_RpController(go_RpController.ToPage)) Then
					PArgs.HasMorePages = False
				Else
					PArgs.HasMorePages = True
				End If
				Exit Do
			End If
		Loop

		' Only the brush and pen are created here. The fonts come from the controller and are left
		' to it.
		loBrush.Dispose()
		loPen.Dispose()
		loGraphics = Nothing

	End Sub

	Public Shared Sub SendToFile()

		Dim loForm As frmRpToFile

		loForm = New frmRpToFile
		loForm.ShowDialog()

	End Sub

	Public Shared Sub SendToFile_Text()

		Dim lnRecno As Integer
		Dim lnStop As Integer
		Dim loFile As clsRpFile
		Dim loSw As IO.StreamWriter
		Dim lcDelim As String
		Dim lcQuote As String
		Dim loData As RpDataType
		Dim lcDate As String

		' Get the Delimiter and Quote string for the report
		loFile = New clsRpFile(go_RpController.Identifier)

		If loFile.OptionQuotes Then
			lcQuote = """"
		Else
			lcQuote = ""
		End If

		' An unrecognised delimiter leaves fields run together with nothing between them.
		Select Case loFile.Delimiter
			Case cEnumB.RpDelimiter.Tab
				lcDelim = vbTab
			Case cEnumB.RpDelimiter.Comma
				lcDelim = ","
			Case cEnumB.RpDelimiter.Semicolon
				lcDelim = ";"
			Case cEnumB.RpDelimiter.Space
				lcDelim = " "
			Case Else
				lcDelim = ""
		End Select

		' Create a stream object to write to the file as text
		loSw = New IO.StreamWriter(loFile.FileSpec)

		If loFile.OptionHeading Then
			loSw.Write(lcQuote)
			loSw.Write("Name")
			loSw.Write(lcQuote)
			loSw.Write(lcDelim)

			If go_RpController.MiscIntD = 1 Then
				loSw.Write(lcQuote)
				loSw.Write("Anniversary")
				loSw.Write(lcQuote)
				loSw.Write(lcDelim)
			End If

			loSw.Write(lcQuote)
			loSw.Write("Beginning")
			loSw.Write(lcQuote)
			loSw.Write(lcDelim)

			loSw.Write(lcQuote)
			loSw.Write("Earned")
			loSw.Write(lcQuote)
			loSw.Write(lcDelim)

			loSw.Write(lcQuote)
			loSw.Write("Used")
			loSw.Write(lcQuote)
			loSw.Write(lcDelim)

			' Balance is written without a trailing delimiter. A delimiter is added before
			' Use-or-Lose only when that column is included, so no line ends with one.
			loSw.Write(lcQuote)
			loSw.Write("Balance")
			loSw.Write(lcQuote)

			If go_RpController.MiscIntC = 1 Then
				loSw.Write(lcDelim)
				loSw.Write(lcQuote)
				loSw.Write("Use-or-Lose")
				loSw.Write(lcQuote)
			End If

			loSw.WriteLine("")
		End If

		' lnStop picks the last row index to write, and without totals it drops the final row. For
		' example, with 3 employees plus totals (Count 4), totals give 0 to 3 and no totals give 0
		' to 2. A Count of 1 gives -1, so nothing is written.
		If loFile.OptionTotals Then
			If mo_RpDataAL.Count = 0 Then
				lnStop = 0
			Else
				lnStop = mo_RpDataAL.Count - 1
			End If
		Else
			If mo_RpDataAL.Count = 1 Then
				lnStop = -1
			Else
				lnStop = mo_RpDataAL.Count - 2
			End If
		End If

		For lnRecno = 0 To lnStop
			loData = CType(mo_RpDataAL(lnRecno), RpDataType)

			loSw.Write(lcQuote)
			loSw.Write(loData.Name)
			loSw.Write(lcQuote)
			loSw.Write(lcDelim)

			If go_RpController.MiscIntD = 1 Then
				If loData.AccrueDate = #1/1/1753# Then
					lcDate = ""
				Else
					lcDate = Format(loData.AccrueDate, go_Company.DateFormat)
				End If

				loSw.Write(lcQuote)
				loSw.Write(lcDate)
				loSw.Write(lcQuote)
				loSw.Write(lcDelim)
			End If

			loSw.Write(lcQuote)
			loSw.Write(Format(loData.Beginning, "0.00"))
			loSw.Write(lcQuote)
			loSw.Write(lcDelim)

			loSw.Write(lcQuote)
			loSw.Write(Format(loData.Earned, "0.00"))
			loSw.Write(lcQuote)
			loSw.Write(lcDelim)

			loSw.Write(lcQuote)
			loSw.Write(Format(loData.Used, "0.00"))
			loSw.Write(lcQuote)
			loSw.Write(lcDelim)

			loSw.Write(lcQuote)
			loSw.Write(Format(loData.Balance, "0.00"))
			loSw.Write(lcQuote)

			If go_RpController.MiscIntC = 1 Then
				loSw.Write(lcDelim)
				loSw.Write(lcQuote)
				' Any negative value is written as "N/A", which covers the -1 marker on the totals
				' row.
				If loData.UseOrLose < 0 Then
					loSw.Write("N/A")
				Else
					loSw.Write(Format(loData.UseOrLose, "0.00"))
				End If
				loSw.Write(lcQuote)
			End If

			loSw.WriteLine("")
		Next

		' Close the stream object.
		loSw.Close()

		' The message is shown only after the stream is closed and every line has been written.
		Dim lcMessage As String = "The report file has been created successfully."
		MessageBox.Show(lcMessage, "Report to File", MessageBoxButtons.OK, _
			MessageBoxIcon.Information)

	End Sub

End Class
