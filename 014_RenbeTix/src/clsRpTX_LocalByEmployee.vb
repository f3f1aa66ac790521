' Builds a per-employee report of one company deduction's totals over paid pay records in a date
' range, then prints it page by page or writes it to a delimited text file. Generate must run
' first: it checks the report permission, queries the database and fills the shared row list with
' one row per employee, followed by a final totals row. PrintPage reads that list starting at the
' controller's PrintIndex and draws rows until the page bottom. It uses controller state
' (PageNumber, MeasurePages, FirstIndex, ToPage) to set HasMorePages. SendToFile shows the
' frmRpToFile dialog modally, and SendToFile_Text writes the same list using options read from
' clsRpFile, optionally leaving out the last (totals) row.
Imports System.IO
Imports System.Data.OleDb
Imports RenbeTix.Support
Public Class clsRpTX_LocalByEmployee
  'local data structures
  Private Structure RpDataType
    Dim Name As String
    Dim SSAN As String
    ''' <summary>
    ''' Pot holds the summed Pot column and is shown under "Subject Wages". Amount holds the summed
    ''' Amount column and is shown under "Tax Withheld".
    ''' </summary>
    Dim Pot As Decimal
    Dim Amount  As Decimal
  End Structure

  'local storage
  Private Shared mo_RowDataAL As ArrayList

  '********************************************************************************
  '*  Generate
  '********************************************************************************
  Public Shared Sub Generate()
    Dim lo_Command As OleDbCommand, lo_DataReader As OleDbDataReader
    Dim lo_Data As RpDataType
    Dim lo_TotalsData As RpDataType

    ' Without permission, PermissionOK is False, so PrintPage prints only a no-permission notice.
    ' The row list is not rebuilt and keeps whatever an earlier call left in it.
    If go_Permissions.Checked(cEnumB.UserPermission.Payroll_Can_View_Reports) Then
      go_RpController.PermissionOK = True
    Else
      go_RpController.EnableFileButton = False
      go_RpController.PermissionOK = False
      Exit Sub
    End If

    'initialize storage
    mo_RowDataAL = New ArrayList

    'Totals
    lo_TotalsData = New RpDataType
    ' The totals row is appended after every employee row. PrintPage prints it like any other row,
    ' and SendToFile_Text can drop it because of that last position.
    lo_TotalsData.Name = "Totals:"
    lo_TotalsData.SSAN = ""
    lo_TotalsData.Pot = 0D
    lo_TotalsData.Amount = 0D

    'get the database records, order by employee list position
    lo_Command = New OleDbCommand
    lo_Command.Connection = go_Company.Connection
    ' Returns one row per employee, with Pot and Amount summed over paid pay records for deduction
    ' IdRef whose PayDate lies between DateStart and DateEnd, each date wrapped in DTCHAR.
    ' Grouping by aEm.Id keeps two employees with identical names apart. ListPosition must also be
    ' grouped so the rows can be ordered by it.
    lo_Command.CommandText = "SELECT aEm.Prefix, aEm.FirstName, aEm.MiddleName, aEm.LastName, aEm.Suffix, aEm.SSAN, " & _
                             "SUM(Pot) AS TotalPot, SUM(Amount) AS TotalAmount " & _
                             "FROM (aEm INNER JOIN aPy ON aEm.Id=aPy.IdEm) INNER JOIN aPyDed ON aPy.Id=aPyDed.IdPy " & _
                             "WHERE aPyDed.IdCoDed = " & CStr(go_RpController.IdRef) & _
                             " AND aPy.Status = " & CStr(cEnumB.PayStatus.Paid) & _
                             " AND aPy.PayDate BETWEEN " & _
                                   DTCHAR & go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & _
                             " GROUP BY aEm.Id, aEm.Prefix, aEm.FirstName, aEm.MiddleName, aEm.LastName, aEm.Suffix, aEm.SSAN, aEm.ListPosition ORDER BY aEm.ListPosition"

    lo_DataReader = lo_Command.ExecuteReader

    'build the report data collection
    Do While lo_DataReader.Read
      'add data to the report data collection
      lo_Data = New RpDataType
      ' The display name is assembled by cGen.FormatName in the company's name format from the
      ' five name columns.
      lo_Data.Name = cGen.FormatName(go_Company.NameFormat, _
                                 CStr(lo_DataReader("FirstName")), _
                                 CStr(lo_DataReader("MiddleName")), _
                                 CStr(lo_DataReader("LastName")), _
                                 CStr(lo_DataReader("Prefix")), _
                                 CStr(lo_DataReader("Suffix")))
      lo_Data.SSAN = CStr(lo_DataReader("SSAN"))
      lo_Data.Pot = CDec(lo_DataReader("TotalPot"))
      lo_Data.Amount = CDec(lo_DataReader("TotalAmount"))
      mo_RowDataAL.Add(lo_Data)

      'update totals variables
      lo_TotalsData.Pot = lo_TotalsData.Pot + CDec(lo_DataReader("TotalPot"))
      lo_TotalsData.Amount = lo_TotalsData.Amount + CDec(lo_DataReader("TotalAmount"))
    Loop
    lo_DataReader.Close()

    ' The totals row is added even when the query returns nothing, so a permitted Generate always
    ' leaves at least one entry in the list.
    mo_RowDataAL.Add(lo_TotalsData)
  End Sub

  '********************************************************************************
  '*  PrintPage
  '********************************************************************************
  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
    Dim lo_Font As Font, lo_FontHeading As Font, lo_Brush As Brush, lo_Pen As Pen
    Dim lo_Data As RpDataType
    Dim lf_X(8) As Single, lf_Y As Single, lf_RowX As Single
    Dim lf_WidthFactor As Single
    Dim li_LineHeightHead As Integer, li_LineHeightBody As Integer
    Dim ls_Temp As String
    Dim lo_Size As SizeF

    If go_RpController.PermissionOK = False Then
      lf_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
      clsRpSupport.NoPermission(PArgs, lf_Y)
      Exit Sub
    End If

    'set the print font
    lo_FontHeading = go_RpController.HeadingFont
    lo_Font = go_RpController.BodyFont
    lo_Brush = New SolidBrush(Color.Black)
    lo_Pen = New Pen(Color.Black)

    'get the point height of the print font
    li_LineHeightHead = CInt(lo_FontHeading.GetHeight(PArgs.Graphics))
    li_LineHeightBody = CInt(lo_Font.GetHeight(PArgs.Graphics))

    'determine the width change ratio based on the original stored page width
    lf_WidthFactor = go_RpController.PageWidth / 750
    If lf_WidthFactor > 1 Then lf_WidthFactor = 1

    'calculate tab stops
    lf_X(0) = (go_RpController.PageLeft + 25)
    lf_X(1) = lf_X(0) + (250 * lf_WidthFactor)
    lf_X(2) = lf_X(1) + (300 * lf_WidthFactor)
    lf_X(3) = lf_X(2) + (120 * lf_WidthFactor)

    With PArgs.Graphics

      ' The heading block is drawn for each page. While pages are being measured, it also counts
      ' the page and records in FirstIndex, keyed by page number, the row index that page starts
      ' at.
      If go_RpController.PrintIndex <= mo_RowDataAL.Count Then
        go_RpController.PageNumber += 1
        If go_RpController.MeasurePages Then
          go_RpController.TotalPages += 1
          go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
        End If

        'heading
        lf_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)

        'print column headings
        lf_Y += 10
        ls_Temp = "Employee"
        .DrawString(ls_Temp, lo_FontHeading, lo_Brush, lf_X(0), lf_Y)
        ls_Temp = "SSAN"
        .DrawString(ls_Temp, lo_FontHeading, lo_Brush, lf_X(1), lf_Y)
        ls_Temp = "Subject Wages"
        lo_Size = PArgs.Graphics.MeasureString(ls_Temp, lo_FontHeading)
        ' Headings are right-aligned by subtracting their measured width from the column's right
        ' edge, matching the amounts drawn below them.
        lf_RowX = lf_X(2) - lo_Size.Width
        .DrawString(ls_Temp, lo_FontHeading, lo_Brush, lf_RowX, lf_Y)
        ls_Temp = "Tax Withheld"
        lo_Size = PArgs.Graphics.MeasureString(ls_Temp, lo_FontHeading)
        lf_RowX = lf_X(3) - lo_Size.Width
        .DrawString(ls_Temp, lo_FontHeading, lo_Brush, lf_RowX, lf_Y)
        lf_Y += li_LineHeightHead

        ' The text columns get 130-unit underlines starting at their left edge. The amount columns
        ' get 100-unit underlines ending at their right edge.
        .DrawLine(lo_Pen, lf_X(0), lf_Y, lf_X(0) + 130, lf_Y)
        .DrawLine(lo_Pen, lf_X(1), lf_Y, lf_X(1) + 130, lf_Y)
        .DrawLine(lo_Pen, lf_X(2) - 100, lf_Y, lf_X(2), lf_Y)
        .DrawLine(lo_Pen, lf_X(3) - 100, lf_Y, lf_X(3), lf_Y)
        ' Adds a gap of one third of a body line between the underline and the first data row.
        lf_Y += li_LineHeightBody \ 3
      End If

      ' HasMorePages stays False unless the page fills while rows remain.
      PArgs.HasMorePages = False
      Do While go_RpController.PrintIndex <= mo_RowDataAL.Count - 1
        lo_Data = mo_RowDataAL.Item(go_RpController.PrintIndex)

        'print out a line of data
        ls_Temp = lo_Data.Name
        .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X(0), lf_Y)
        ls_Temp = lo_Data.SSAN
        .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X(1), lf_Y)
        ' Amounts always show two decimals, e.g. 1234.5 prints as 1234.50, right-aligned at the
        ' column edge.
        ls_Temp = Format(lo_Data.Pot, "0.00")
        lo_Size = PArgs.Graphics.MeasureString(ls_Temp, lo_Font)
        lf_RowX = lf_X(2) - lo_Size.Width
        .DrawString(ls_Temp, lo_Font, lo_Brush, lf_RowX, lf_Y)
        ls_Temp = Format(lo_Data.Amount, "0.00")
        lo_Size = PArgs.Graphics.MeasureString(ls_Temp, lo_Font)
        lf_RowX = lf_X(3) - lo_Size.Width
        .DrawString(ls_Temp, lo_Font, lo_Brush, lf_RowX, lf_Y)

        'increment the vertical postion by line height
        lf_Y += li_LineHeightBody
        go_RpController.PrintIndex += 1

        ' A page break happens once the next row would start within 75 units of PageBottom. During
        ' real printing (not measuring), no further pages are requested once PrintIndex has passed
        ' the first row recorded for page ToPage. Otherwise more pages follow while any rows
        ' remain.
        If lf_Y > go_RpController.PageBottom - 75 Then
          If Not go_RpController.MeasurePages AndAlso _
             go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then
            PArgs.HasMorePages = False
          Else
            PArgs.HasMorePages = go_RpController.PrintIndex <= mo_RowDataAL.Count - 1
          End If
          Exit Do
        End If
      Loop
    End With
    ' Only the brush and pen are created here, so only they are disposed. The fonts belong to the
    ' controller.
    lo_Brush.Dispose()
    lo_Pen.Dispose()
  End Sub

  '********************************************************************************
  '*  Send data to a file
  '********************************************************************************
  Public Shared Sub SendToFile()
    Dim lo_FileOption As New frmRpToFile

    lo_FileOption.ShowDialog()
  End Sub

  '********************************************************************************
  '*  SendToFile_Text, send report to a TAB, COMMA, SEMI-COLON, SPACE Delimited file
  '********************************************************************************
  Public Shared Sub SendToFile_Text()
    Dim lo_RpFile As New clsRpFile(go_RpController.Identifier), lo_Data As RpDataType
    Dim li_Row As Integer, ls_Delimiter As String, ls_Quals As String, ls_Temp As String
    Dim lo_Writer As StreamWriter, li_To As Integer

    'set the file characteristics
    If lo_RpFile.OptionQuotes = True Then
      ls_Quals = Chr(34)
    Else
      ls_Quals = ""
    End If
    Select Case lo_RpFile.Delimiter
      Case cEnumB.RpDelimiter.TAB ' Chr(9)
        ls_Delimiter = Chr(9)
      Case cEnumB.RpDelimiter.COMMA
        ls_Delimiter = ","
      Case cEnumB.RpDelimiter.SEMICOLON
        ls_Delimiter = ";"
      Case cEnumB.RpDelimiter.SPACE
        ls_Delimiter = " "
      ' An unrecognised delimiter setting writes the fields with nothing between them.
      Case Else
        ls_Delimiter = ""
    End Select

    'open the file
    lo_Writer = New StreamWriter(lo_RpFile.FileSpec)

    'column headings
    If lo_RpFile.OptionHeading Then
      lo_Writer.Write(ls_Quals)
      lo_Writer.Write("Employee")
      lo_Writer.Write(ls_Quals)
      lo_Writer.Write(ls_Delimiter)
      lo_Writer.Write(ls_Quals)
      lo_Writer.Write("SSAN")
      lo_Writer.Write(ls_Quals)
      lo_Writer.Write(ls_Delimiter)
      lo_Writer.Write(ls_Quals)
      lo_Writer.Write("Subject Wages")
      lo_Writer.Write(ls_Quals)
      lo_Writer.Write(ls_Delimiter)
      lo_Writer.Write(ls_Quals)
      lo_Writer.Write("Tax Withheld")
      lo_Writer.Write(ls_Quals)
      lo_Writer.WriteLine("")
    End If

    ' li_To is the index of the last row written. For example, three employees give a Count of 4:
    ' with totals, rows 0 to 3 are written, and without totals, rows 0 to 2. With only the totals
    ' row present and totals off, li_To is -1, so no rows are written.
    If lo_RpFile.OptionTotals Then
      If mo_RowDataAL.Count = 0 Then
        li_To = 0
      Else
        li_To = mo_RowDataAL.Count - 1
      End If
    Else
      If mo_RowDataAL.Count = 1 Then
        li_To = -1
      Else
        li_To = mo_RowDataAL.Count - 2
      End If
    End If

    'employee rows
    For li_Row = 0 To li_To
      lo_Data = mo_RowDataAL.Item(li_Row)

      lo_Writer.Write(ls_Quals)
      lo_Writer.Write(lo_Data.Name)
      lo_Writer.Write(ls_Quals)
      lo_Writer.Write(ls_Delimiter)
      lo_Writer.Write(ls_Quals)
      lo_Writer.Write(lo_Data.SSAN)
      lo_Writer.Write(ls_Quals)
      lo_Writer.Write(ls_Delimiter)
      lo_Writer.Write(ls_Quals)
      lo_Writer.Write(Format(lo_Data.Pot, "0.00"))
      lo_Writer.Write(ls_Quals)
      lo_Writer.Write(ls_Delimiter)
      lo_Writer.Write(ls_Quals)
      lo_Writer.Write(Format(lo_Data.Amount, "0.00"))
      lo_Writer.Write(ls_Quals)
      lo_Writer.WriteLine("")
    Next

    ' Closing the writer flushes buffered text to disk before the success message appears.
    lo_Writer.Close()

    ls_Temp = "The report file has been created successfully."
    MessageBox.Show(ls_Temp, "Report to File", _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
  End Sub
End Class
