' Lists active employees' active course records, with optional start, completion and expiry date
' columns, either printed page by page or written to a delimited text file. Generate checks the
' personal-access permission, reads the column and sort settings, and loads every matching row
' into a shared list. PrintPage and SendToFile_Text both walk that list, so they must be called
' after Generate. PrintPage resumes from the controller's PrintIndex on each call, so each call
' continues where the last page stopped, and in measuring mode it records where each page begins.
Imports RenbeTix.Support

Public Class clsRpMN_Education

	''' <summary>
	''' These values are stored as the Sort Option setting, and each one selects an ORDER BY. Any
	''' other value falls back to employee order.
	''' </summary>
	Public Enum ppEducationSort

		Employee = 1
		Course = 2
		Start = 3
		Complete = 4
		Expire = 5

	End Enum

	''' <summary>
	''' Holds one printed or exported row. A date of 1/1/1753 is output as blank, and DateCompete
	''' holds the DateComplete column.
	''' </summary>
	Private Structure RpDataType
		Dim Name As String
		Dim Course As String
		Dim DateStart As Date
		Dim DateCompete As Date
		Dim DoesExpire As Boolean
		Dim DateExpire As Date
	End Structure

	''' <summary>
	''' Generate fills this shared state and PrintPage and SendToFile_Text read it. The include
	''' flags decide which date columns both outputs show.
	''' </summary>
	Private Shared mo_DataAL As ArrayList
	Private Shared mb_IncludeStart As Boolean
	Private Shared mb_IncludeComplete As Boolean
	Private Shared mb_IncludeExpire As Boolean

	Public Shared Sub Generate()

		Dim lo_Command As OleDb.OleDbCommand
		Dim lo_Reader As OleDb.OleDbDataReader
		Dim lo_SortItem As ppEducationSort
		Dim ls_SortOrder As String
		Dim ls_Sql As String

		' Without permission the list is not loaded and file export is disabled. PrintPage then
		' draws the heading and calls NoPermission instead of rows.
		If go_Permissions.Checked(cEnumB.UserPermission.EmployeePersonalAccess) Then
			go_RpController.PermissionOK = True
		Else
			go_RpController.EnableFileButton = False
			go_RpController.PermissionOK = False
			Exit Sub
		End If

		mo_DataAL = New ArrayList

		mb_IncludeStart = CBool(go_Program.GetSetting("Reports:Education", "Include Start", "0"))
		mb_IncludeComplete = CBool(go_Program.GetSetting("Reports:Education", "Include Complete", "1"))
		mb_IncludeExpire = CBool(go_Program.GetSetting("Reports:Education", "Include Expire", "0"))

		lo_SortItem = CInt(go_Program.GetSetting("Reports:Education", "Sort Option", CStr(ppEducationSort.Employee)))
		Select Case lo_SortItem
			Case ppEducationSort.Employee
				ls_SortOrder = "aEm.ListPosition, aEmEd.ListPosition"
			Case ppEducationSort.Course
				ls_SortOrder = "aEmEd.Course, aEm.ListPosition"
			Case ppEducationSort.Start
				ls_SortOrder = "aEmEd.DateStart, aEm.ListPosition, aEmEd.ListPosition"
			Case ppEducationSort.Complete
				ls_SortOrder = "aEmEd.DateComplete, aEm.ListPosition, aEmEd.ListPosition"
			Case ppEducationSort.Expire
				ls_SortOrder = "aEmEd.DateExpire, aEm.ListPosition, aEmEd.ListPosition"
			Case Else
				ls_SortOrder = "aEm.ListPosition, aEmEd.ListPosition"
		End Select

		lo_Command = New OleDb.OleDbCommand
		lo_Command.Connection = go_Company.Connection

		' Only active employees joined to active course records are selected, and list positions
		' serve as tie-breakers after the chosen sort key.
		ls_Sql = "SELECT Prefix, FirstName, MiddleName, LastName, Suffix, Course, " & _
			"DateStart, DateComplete, DoesExpire, DateExpire " & _
			"FROM aEm INNER JOIN aEmEd ON aEm.Id = aEmEd.IdEm " & _
			"WHERE aEm.Status = " & CStr(cEnumN.CEmployStatus.Active) & " AND aEmEd.Status = " & CStr(cEnumN.CImplementStatus.Active) & _
			" ORDER BY " & ls_SortOrder
		lo_Command.CommandText = ls_Sql
		lo_Reader = lo_Command.ExecuteReader()

		Do While lo_Reader.Read()
			Dim lo_RpData As New RpDataType
			With lo_RpData
				.Name = cGen.FormatName(go_Company.NameFormat, CStr(lo_Reader("FirstName")), CStr(lo_Reader("MiddleName")), CStr(lo_Reader("LastName")), CStr(lo_Reader("Prefix")), CStr(lo_Reader("Suffix")))
				.Course = CStr(lo_Reader("Course"))
				.DateStart = CDate(lo_Reader("DateStart"))
				.DateCompete = CDate(lo_Reader("DateComplete"))
				.DoesExpire = CBool(lo_Reader("DoesExpire"))
				.DateExpire = CDate(lo_Reader("DateExpire"))
			End With
			mo_DataAL.Add(lo_RpData)
		Loop

		lo_Reader.Close()

		' An empty result gets one blank placeholder row with 1/1/1753 dates, so printing still
		' produces a page and every date cell comes out blank.
		If mo_DataAL.Count = 0 Then
			Dim lo_RpData As New RpDataType
			With lo_RpData
				.Name = ""
				.Course = ""
				.DateStart = #1/1/1753#
				.DateCompete = #1/1/1753#
				.DateExpire = #1/1/1753#
			End With
			mo_DataAL.Add(lo_RpData)
		End If

	End Sub

	Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

		Dim ls_DateIn As String

		Dim ls_Name As String

		Dim li_RowOffset As Integer
		Dim li_ColIndex As Integer

		Dim lf_ColLeft(5) As Single
		Dim lf_YPos As Single

		Dim lf_LineOffset As Single
		Dim lo_DataFont As System.Drawing.Font
		Dim lo_LineFont As System.Drawing.Font
		Dim lo_DataBrush As System.Drawing.Brush
		Dim lp_LinePen As System.Drawing.Pen

		Dim lf_HFactor As Single

		If go_RpController.PermissionOK = False Then
			lf_YPos = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
			clsRpSupport.NoPermission(PArgs, lf_YPos)
			Exit Sub
		End If

		lo_LineFont = go_RpController.HeadingFont
		lo_DataFont = go_RpController.BodyFont
		lo_DataBrush = Brushes.Black
		lp_LinePen = Pens.Black

		' Heading rows advance by the heading font height and data rows by the body font height,
		' both truncated to whole units.
		li_RowOffset = CInt(lo_LineFont.GetHeight(PArgs.Graphics))
		lf_LineOffset = CInt(lo_DataFont.GetHeight(PArgs.Graphics))

		' Column widths scale down on pages narrower than 750 units and never scale up. A 600-wide
		' page gives a factor of 0.8, so Course starts 160 past the left margin, the first date
		' column 200 after that, and each further date column 80 apart.
		lf_HFactor = go_RpController.PageWidth / 750
		If lf_HFactor > 1 Then lf_HFactor = 1

		lf_ColLeft(0) = go_RpController.PageLeft
		lf_ColLeft(1) = lf_ColLeft(0) + 200 * lf_HFactor
		lf_ColLeft(2) = lf_ColLeft(1) + 250 * lf_HFactor
		lf_ColLeft(3) = lf_ColLeft(2) + 100 * lf_HFactor
		lf_ColLeft(4) = lf_ColLeft(3) + 100 * lf_HFactor

		' A page is started only while rows remain. In measuring mode, the controller's indexed
		' value for the new page number records the row index that page begins at, and that value
		' later limits printing to a page range.
		If go_RpController.PrintIndex <= (mo_DataAL.Count - 1) Then
			go_RpController.PageNumber += 1
			If go_RpController.MeasurePages Then
				go_RpController.TotalPages += 1
				go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
			End If
			lf_YPos = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
			lf_YPos += 10
		End If

		' Defaults to no further pages, so running out of rows ends the job.
		PArgs.HasMorePages = False

		PArgs.Graphics.DrawString("Employee", lo_LineFont, lo_DataBrush, lf_ColLeft(0), lf_YPos)
		PArgs.Graphics.DrawString("Course", lo_LineFont, lo_DataBrush, lf_ColLeft(1), lf_YPos)

		' Enabled date columns fill slots 2 to 4 in order with no gaps, so with only Expires
		' enabled it sits in slot 2. The same counting is repeated for the underlines and each
		' data row so they stay aligned.
		li_ColIndex = 1

		If mb_IncludeStart Then
			li_ColIndex += 1
			PArgs.Graphics.DrawString("Start", lo_LineFont, lo_DataBrush, lf_ColLeft(li_ColIndex), lf_YPos)
		End If

		If mb_IncludeComplete Then
			li_ColIndex += 1
			PArgs.Graphics.DrawString("Complete", lo_LineFont, lo_DataBrush, lf_ColLeft(li_ColIndex), lf_YPos)
		End If

		If mb_IncludeExpire Then
			li_ColIndex += 1
			PArgs.Graphics.DrawString("Expires", lo_LineFont, lo_DataBrush, lf_ColLeft(li_ColIndex), lf_YPos)
		End If

		lf_YPos += li_RowOffset

		' Underline lengths are fixed and are not scaled by lf_HFactor.
		PArgs.Graphics.DrawLine(lp_LinePen, lf_ColLeft(0), lf_YPos, lf_ColLeft(0) + 150, lf_YPos)
		PArgs.Graphics.DrawLine(lp_LinePen, lf_ColLeft(1), lf_YPos, lf_ColLeft(1) + 200, lf_YPos)

		li_ColIndex = 1

		If mb_IncludeStart Then
			li_ColIndex += 1
			PArgs.Graphics.DrawLine(lp_LinePen, lf_ColLeft(li_ColIndex), lf_YPos, lf_ColLeft(li_ColIndex) + 75, lf_YPos)
		End If

		If mb_IncludeComplete Then
			li_ColIndex += 1
			PArgs.Graphics.DrawLine(lp_LinePen, lf_ColLeft(li_ColIndex), lf_YPos, lf_ColLeft(li_ColIndex) + 75, lf_YPos)
		End If

		If mb_IncludeExpire Then
			li_ColIndex += 1
			PArgs.Graphics.DrawLine(lp_LinePen, lf_ColLeft(li_ColIndex), lf_YPos, lf_ColLeft(li_ColIndex) + 75, lf_YPos)
		End If

		lf_YPos += li_RowOffset * 0.3

		' Reset per page, so the first row on each page repeats the employee name, and later rows
		' for the same name leave the column blank.
		ls_Name = ""

		Do While (go_RpController.PrintIndex <= mo_DataAL.Count - 1)

			Dim lo_RpData As RpDataType = CType(mo_DataAL(go_RpController.PrintIndex), RpDataType)

			If lo_RpData.Name <> ls_Name Then
				PArgs.Graphics.DrawString(lo_RpData.Name, lo_DataFont, lo_DataBrush, lf_ColLeft(0), lf_YPos)
				ls_Name = lo_RpData.Name
			End If

			PArgs.Graphics.DrawString(lo_RpData.Course, lo_DataFont, lo_DataBrush, lf_ColLeft(1), lf_YPos)

			li_ColIndex = 1

			If mb_IncludeStart Then
				li_ColIndex += 1
				If lo_RpData.DateStart = #1/1/1753# Then
					ls_DateIn = ""
				Else
					ls_DateIn = Format(lo_RpData.DateStart, go_Company.DateFormat)
				End If
				PArgs.Graphics.DrawString(ls_DateIn, lo_DataFont, lo_DataBrush, lf_ColLeft(li_ColIndex), lf_YPos)
			End If

			If mb_IncludeComplete Then
				li_ColIndex += 1
				If lo_RpData.DateCompete = #1/1/1753# Then
					ls_DateIn = ""
				Else
					ls_DateIn = Format(lo_RpData.DateCompete, go_Company.DateFormat)
				End If
				PArgs.Graphics.DrawString(ls_DateIn, lo_DataFont, lo_DataBrush, lf_ColLeft(li_ColIndex), lf_YPos)
			End If

			If mb_IncludeExpire Then
				li_ColIndex += 1
				If lo_RpData.DateExpire = #1/1/1753# Then
					ls_DateIn = ""
				Else
					ls_DateIn = Format(lo_RpData.DateExpire, go_Company.DateFormat)
				End If
				PArgs.Graphics.DrawString(ls_DateIn, lo_DataFont, lo_DataBrush, lf_ColLeft(li_ColIndex), lf_YPos)
			End If

			lf_YPos += lf_LineOffset

			go_RpController.PrintIndex += 1

			' Stops 75 units above the page bottom. When printing rather than measuring, no
			' further pages are requested once PrintIndex passes the start index recorded for the
			' ToPage page.
			If lf_YPos > go_RpController.PageBottom - 75 Then
				If go_RpController.MeasurePages = False AndAlso _
				  go_RpController.PrintIndex > go_RpController(go_RpController.ToPage) Then
					PArgs.HasMorePages = False
				Else
					PArgs.HasMorePages = True
				End If
				Exit Do
			End If

		Loop

	End Sub

	''' <summary>
	''' Opens the report-to-file dialog modally.
	''' </summary>
	Public Shared Sub SendToFile()

		Dim lo_Dialog As New frmRpToFile

		lo_Dialog.ShowDialog()

	End Sub

	Public Shared Sub SendToFile_Text()

		Dim lo_File As clsRpFile
		Dim ls_Delimiter As String
		Dim ls_Quotes As String
		Dim lo_StreamWriter As System.IO.StreamWriter

		Dim li_Index As Integer
		Dim ls_DateIn As String

		' clsRpFile, keyed by the report identifier, supplies the path and the quoting, heading
		' and delimiter options.
		lo_File = New clsRpFile(go_RpController.Identifier)

		If lo_File.OptionQuotes Then
			ls_Quotes = """"
		Else
			ls_Quotes = ""
		End If

		' An unrecognised delimiter yields an empty separator, so fields run together.
		Select Case lo_File.Delimiter
			Case cEnumB.RpDelimiter.Tab
				ls_Delimiter = vbTab
			Case cEnumB.RpDelimiter.Comma
				ls_Delimiter = ","
			Case cEnumB.RpDelimiter.Semicolon
				ls_Delimiter = ";"
			Case cEnumB.RpDelimiter.Space
				ls_Delimiter = " "
			Case Else
				ls_Delimiter = ""
		End Select

		lo_StreamWriter = New System.IO.StreamWriter(lo_File.FileSpec)

		' The heading line lists the same optional columns, in the same order, as the data rows
		' below.
		If lo_File.OptionHeading Then

			lo_StreamWriter.Write(ls_Quotes)
			lo_StreamWriter.Write("Employee")
			lo_StreamWriter.Write(ls_Quotes)

			lo_StreamWriter.Write(ls_Delimiter)
			lo_StreamWriter.Write(ls_Quotes)
			lo_StreamWriter.Write("Course")
			lo_StreamWriter.Write(ls_Quotes)

			If mb_IncludeStart Then
				lo_StreamWriter.Write(ls_Delimiter)
				lo_StreamWriter.Write(ls_Quotes)
				lo_StreamWriter.Write("Start")
				lo_StreamWriter.Write(ls_Quotes)
			End If

			If mb_IncludeComplete Then
				lo_StreamWriter.Write(ls_Delimiter)
				lo_StreamWriter.Write(ls_Quotes)
				lo_StreamWriter.Write("Complete")
				lo_StreamWriter.Write(ls_Quotes)
			End If

			If mb_IncludeExpire Then
				lo_StreamWriter.Write(ls_Delimiter)
				lo_StreamWriter.Write(ls_Quotes)
				lo_StreamWriter.Write("Expires")
				lo_StreamWriter.Write(ls_Quotes)
			End If

			lo_StreamWriter.WriteLine("")

		End If

		' Rows are written in list order, which is the SQL sort order, including the placeholder
		' row when nothing matched.
		For li_Index = 0 To mo_DataAL.Count - 1

			Dim lo_RpData As RpDataType = CType(mo_DataAL(li_Index), RpDataType)

			lo_StreamWriter.Write(ls_Quotes)
			lo_StreamWriter.Write(lo_RpData.Name)
			lo_StreamWriter.Write(ls_Quotes)

			lo_StreamWriter.Write(ls_Delimiter)
			lo_StreamWriter.Write(ls_Quotes)
			lo_StreamWriter.Write(lo_RpData.Course)
			lo_StreamWriter.Write(ls_Quotes)

			If mb_IncludeStart Then
				' The 1/1/1753 date is written as an empty field, matching the printed report.
				If lo_RpData.DateStart = #1/1/1753# Then
					ls_DateIn = ""
				Else
					ls_DateIn = Format(lo_RpData.DateStart, go_Company.DateFormat)
				End If
				lo_StreamWriter.Write(ls_Delimiter)
				lo_StreamWriter.Write(ls_Quotes)
				lo_StreamWriter.Write(ls_DateIn)
				lo_StreamWriter.Write(ls_Quotes)
			End If

			If mb_IncludeComplete Then
				If lo_RpData.DateCompete = #1/1/1753# Then
					ls_DateIn = ""
				Else
					ls_DateIn = Format(lo_RpData.DateCompete, go_Company.DateFormat)
				End If
				lo_StreamWriter.Write(ls_Delimiter)
				lo_StreamWriter.Write(ls_Quotes)
				lo_StreamWriter.Write(ls_DateIn)
				lo_StreamWriter.Write(ls_Quotes)
			End If

			If mb_IncludeExpire Then
				If lo_RpData.DateExpire = #1/1/1753# Then
					ls_DateIn = ""
				Else
					ls_DateIn = Format(lo_RpData.DateExpire, go_Company.DateFormat)
				End If
				lo_StreamWriter.Write(ls_Delimiter)
				lo_StreamWriter.Write(ls_Quotes)
				lo_StreamWriter.Write(ls_DateIn)
				lo_StreamWriter.Write(ls_Quotes)
			End If

			lo_StreamWriter.WriteLine("")

		Next li_Index

		' Close flushes the file before the success message appears.
		lo_StreamWriter.Close()

		MessageBox.Show("The report file has been created successfully.", "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)

	End Sub

End Class
