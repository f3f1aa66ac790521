' Builds a per-employee FUTA wage list from final pay records in the controller's date range, then
' prints it or writes it as delimited text. Generate fills the shared list with one row per
' employee, followed by a totals row. PrintPage and SendToFile_Text both read that list afterward,
' so Generate must run first. PrintPage is called once per printed page and resumes from the
' controller's PrintIndex. Generate and PrintPage share the permission result through
' go_RpController.PermissionOK.
Imports RenbeTix.Support

Public Class clsRpTX_Form940_WageList
  ''' <summary>
  ''' One report row, with the employee id and the amounts that are filled in per employee; the same
  ''' shape is reused for the totals row, whose IdEm stays zero.
  ''' </summary>
  Private Structure RpDataType
    Dim IdEm As Int32
    Dim Name As String
    Dim SSAN As String
    Dim Total As Decimal
    Dim Exempt As Decimal
    Dim Excess As Decimal
    Dim Taxable As Decimal
  End Structure
  ''' <summary>
  ''' Shared between Generate and the output methods; after a permitted Generate, every entry except
  ''' the last is an employee row and the last is the totals row.
  ''' </summary>
  Private Shared mo_RpDataAL As New ArrayList

  ''' <summary>
  ''' Fills mo_RpDataAL in two passes: first the employees and SSANs, then each employee's amounts
  ''' from two queries against that employee's final pays.
  ''' </summary>
  Public Shared Sub Generate()
    ' A denied permission returns before the list is cleared, so a later print shows the
    ' no-permission page rather than stale rows.
    If go_Permissions(cEnumB.UserPermission.Report_Form_940) Then
      go_RpController.PermissionOK = True
    Else
      go_RpController.EnableFileButton = False
      go_RpController.PermissionOK = False
      Return
    End If
    Cursor.Current = Cursors.WaitCursor
    mo_RpDataAL.Clear()
    Dim lCmd As New OleDb.OleDbCommand
    lCmd.Connection = go_Company.Connection
    ' Looks up the id of the deduction anchored as FUTA; later steps use it both as a deduction id
    ' and as the value passed to cGen.BitCheck against the Flags columns.
    lCmd.CommandText = "SELECT Id FROM aCoDed WHERE Anchor = " & cEnumB.Anchors.FUTA
    Dim lFutaId As Int32 = lCmd.ExecuteScalar
    ' The WHERE on aPy.Status drops the LEFT JOIN's unmatched rows, so only employees with at
    ' least one final pay of any date are listed; those with no pays in the range still get a row
    ' of zeros.
    lCmd.CommandText = "SELECT DISTINCT aEm.Id, SSAN, ListPosition FROM aEm LEFT JOIN aPy ON aEm.Id = aPy.IdEm " & _
                            "WHERE aPy.Status = " & clsPY.PayHeader.StatusTypes.Final & _
                            " ORDER BY aEm.ListPosition"
    Dim lRdr As OleDb.OleDbDataReader
    lRdr = lCmd.ExecuteReader
    Dim lData As RpDataType
    While lRdr.Read
      Dim lIdEm As Int32 = lRdr("Id")
      lData = New RpDataType
      With lData
        .IdEm = lIdEm
        .SSAN = lRdr("SSAN")
        mo_RpDataAL.Add(lData)
      End With
    End While
    lRdr.Close()

    ' The totals row accumulates each employee's amounts and is appended last, with an empty SSAN
    ' so the printed line shows only the label.
    Dim lTotals As New RpDataType
    lTotals.SSAN = ""
    lTotals.Name = "Totals:"
    fMain.ProgressStart("Generating Report:", mo_RpDataAL.Count)
    For lX As Int32 = 0 To mo_RpDataAL.Count - 1
      fMain.ProgressUpdate(lX, "")
      Dim lEx, lEm, lTx, lTot As Decimal
      lTot = 0
      lEx = 0
      lEm = 0
      lTx = 0
      lData = mo_RpDataAL.Item(lX)
      lData.Name = clsEm.GetName(lData.IdEm, go_Company.NameFormat)
      ' Only incomes on final pays in the date range that also carry a FUTA deduction line are
      ' read here.
      lCmd.CommandText = "SELECT aPyInc.Amount, aPyInc.Flags, aCoInc.ReportCode FROM " & _
                              "(aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy) " & _
                              "INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
                              "WHERE aPy.Status = " & clsPY.PayHeader.StatusTypes.Final & _
                              " AND PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & _
                              " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & _
                              " AND aPyDed.IdCoDed = " & lFutaId & _
                              " AND aPy.IdEm = " & lData.IdEm
      lRdr = lCmd.ExecuteReader
      While lRdr.Read
        ' Incomes whose ReportCode has bit 32 set are left out of Total but can still count toward
        ' the excess.
        If (lRdr("ReportCode") And 32) <> 32 Then
          lTot += lRdr("Amount")
        End If
        ' Incomes flagged for the FUTA id add to the running excess amount.
        If cGen.BitCheck(lRdr("Flags"), lFutaId) Then
          lEm += lRdr("Amount")
        End If
      End While
      lRdr.Close()
      ' Reads every deduction of the employee's final pays in the range, not just the FUTA one.
      lCmd.CommandText = "SELECT aPyDed.Pot, aPyDed.Amount, aPyDed.Flags, aPyDed.IdCoDed " & _
                              "FROM aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
                              "WHERE aPy.Status = " & clsPY.PayHeader.StatusTypes.Final & _
                              " AND PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & _
                              " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & _
                              " AND aPy.IdEm = " & lData.IdEm
      lRdr = lCmd.ExecuteReader
      While lRdr.Read
        ' The Pot of the FUTA deduction line is the taxable wage.
        If lRdr("IdCoDed") = lFutaId Then
          lTx += lRdr("Pot")
        End If
        ' Deductions flagged for the FUTA id reduce the excess base.
        If cGen.BitCheck(lRdr("Flags"), lFutaId) Then
          lEm -= lRdr("Amount")
        End If
      End While
      lRdr.Close()
      ' Excess is the flagged wages left after taxable wages. Example: flagged incomes of 950
      ' minus flagged deductions of 50 gives 900, and with Taxable 700 the excess is 200.
      lEm = lEm - lTx
      ' A negative excess is clamped before Exempt is computed, so Total = Exempt + Excess +
      ' Taxable holds per row.
      If lEm < 0 Then
        lEm = 0
      End If
      ' Exempt is whatever of Total is neither taxable nor excess. Continuing the example with
      ' Total 1000: 1000 - 700 - 200 = 100.
      lEx = lTot - lTx - lEm
      With lData
        .Total = lTot
        .Exempt = lEx
        .Excess = lEm
        .Taxable = lTx
      End With
      ' RpDataType is a structure, so the edited copy must be written back into the list.
      mo_RpDataAL.Item(lX) = lData
      lTotals.Total += lData.Total
      lTotals.Exempt += lData.Exempt
      lTotals.Excess += lData.Excess
      lTotals.Taxable += lData.Taxable
    Next
    mo_RpDataAL.Add(lTotals)
    fMain.ProgressEnd()
    Cursor.Current = Cursors.Default
  End Sub
  ''' <summary>
  ''' Draws one page. go_RpController.PrintIndex carries the next row between calls, and while pages
  ''' are being measured the first row index of each page is recorded.
  ''' </summary>
  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
    Dim X, Y As Single
    Dim lWk As Single
    Dim lX, LinesPerPage As Int32
    Dim lNextLine As Int32
    Dim HeadingFont, BodyFont As Font
    Dim Brush As Brush
    Dim lPenLines As Pen
    Dim lData As RpDataType
    Dim lStr As String
    Dim lHeadingSize As SizeF
    Dim lPos(8) As Single

    If Not go_RpController.PermissionOK Then
      X = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
      clsRpSupport.NoPermission(PArgs, X)
      Return
    End If
    HeadingFont = go_RpController.HeadingFont
    BodyFont = go_RpController.BodyFont
    Brush = New SolidBrush(Color.Black)
    lPenLines = New Pen(Color.Black)
    ' LinesPerPage actually holds the heading font height and is used as the gap below the heading
    ' row.
    LinesPerPage = HeadingFont.GetHeight(PArgs.Graphics)
    lNextLine = BodyFont.GetHeight(PArgs.Graphics)

    ' Column offsets are designed for a 750-unit width and shrink but never grow. Example:
    ' PageWidth 600 gives 0.8, so Name starts at left+80 and Total ends at left+360.
    lWk = go_RpController.PageWidth / 750
    If lWk > 1 Then lWk = 1
    lPos(0) = go_RpController.PageLeft
    lPos(1) = lPos(0) + (100 * lWk)
    lPos(2) = lPos(1) + (350 * lWk)
    lPos(3) = lPos(2) + (100 * lWk)
    lPos(4) = lPos(3) + (100 * lWk)
    lPos(5) = lPos(4) + (100 * lWk)

    ' The heading is drawn only when rows remain, so a call after the last row draws nothing.
    If go_RpController.PrintIndex <= mo_RpDataAL.Count - 1 Then
      go_RpController.PageNumber += 1
      If go_RpController.MeasurePages Then
        go_RpController.TotalPages += 1
        ' Stores this page's starting row under its page number; the ToPage check below reads
        ' these entries.
        go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
      End If

      Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
      Y += 10
      lStr = "SSAN"
      PArgs.Graphics.DrawString(lStr, HeadingFont, Brush, lPos(0), Y)
      lStr = "Name"
      PArgs.Graphics.DrawString(lStr, HeadingFont, Brush, lPos(1), Y)
      lStr = "Total"
      ' Numeric columns are right-aligned by ending the text at the column position.
      X = lPos(2) - PArgs.Graphics.MeasureString(lStr, HeadingFont).Width
      PArgs.Graphics.DrawString(lStr, HeadingFont, Brush, X, Y)
      lStr = "Exempt"
      X = lPos(3) - PArgs.Graphics.MeasureString(lStr, HeadingFont).Width
      PArgs.Graphics.DrawString(lStr, HeadingFont, Brush, X, Y)
      lStr = "Excess"
      X = lPos(4) - PArgs.Graphics.MeasureString(lStr, HeadingFont).Width
      PArgs.Graphics.DrawString(lStr, HeadingFont, Brush, X, Y)
      lStr = "Taxable"
      X = lPos(5) - PArgs.Graphics.MeasureString(lStr, HeadingFont).Width
      PArgs.Graphics.DrawString(lStr, HeadingFont, Brush, X, Y)
      Y += LinesPerPage
      PArgs.Graphics.DrawLine(lPenLines, lPos(0), Y, lPos(0) + 80, Y)
      PArgs.Graphics.DrawLine(lPenLines, lPos(1), Y, lPos(1) + 200, Y)
      PArgs.Graphics.DrawLine(lPenLines, lPos(2) - 80, Y, lPos(2), Y)
      PArgs.Graphics.DrawLine(lPenLines, lPos(3) - 80, Y, lPos(3), Y)
      PArgs.Graphics.DrawLine(lPenLines, lPos(4) - 80, Y, lPos(4), Y)
      PArgs.Graphics.DrawLine(lPenLines, lPos(5) - 80, Y, lPos(5), Y)
      ' A third of a body line separates the underlines from the first data row.
      Y += lNextLine / 3
    End If

    ' Stays False when the loop runs out of rows, which ends the print job.
    PArgs.HasMorePages = False
    Do While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
      lData = mo_RpDataAL.Item(go_RpController.PrintIndex)
      lStr = lData.SSAN
      PArgs.Graphics.DrawString(lStr, BodyFont, Brush, lPos(0), Y)
      lStr = lData.Name
      PArgs.Graphics.DrawString(lStr, BodyFont, Brush, lPos(1), Y)
      lStr = Format(lData.Total, "0.00")
      X = lPos(2) - PArgs.Graphics.MeasureString(lStr, BodyFont).Width
      PArgs.Graphics.DrawString(lStr, BodyFont, Brush, X, Y)
      lStr = Format(lData.Exempt, "0.00")
      X = lPos(3) - PArgs.Graphics.MeasureString(lStr, BodyFont).Width
      PArgs.Graphics.DrawString(lStr, BodyFont, Brush, X, Y)
      lStr = Format(lData.Excess, "0.00")
      X = lPos(4) - PArgs.Graphics.MeasureString(lStr, BodyFont).Width
      PArgs.Graphics.DrawString(lStr, BodyFont, Brush, X, Y)
      lStr = Format(lData.Taxable, "0.00")
      X = lPos(5) - PArgs.Graphics.MeasureString(lStr, BodyFont).Width
      PArgs.Graphics.DrawString(lStr, BodyFont, Brush, X, Y)
      Y += lNextLine
      go_RpController.PrintIndex += 1
      ' After each row, a page is considered full once the next line would fall within 75 units of
      ' the bottom margin.
      If Y > go_RpController.PageBottom - 75 Then
        ' Outside measuring, printing stops once PrintIndex passes the first row recorded for
        ' ToPage.
        If (Not go_RpController.MeasurePages) AndAlso go_RpController.PrintIndex > go_RpController(go_RpController.ToPage) Then
          PArgs.HasMorePages = False
        Else
          PArgs.HasMorePages = True
        End If
        Return
      End If
    Loop
  End Sub

  ''' <summary>
  ''' Shows the file dialog; the text output itself is produced by SendToFile_Text.
  ''' </summary>
  Public Shared Sub SendToFile()
    Dim lForm As New frmRpToFile
    lForm.ShowDialog()
  End Sub
  ''' <summary>
  ''' Writes the list to the file in clsRpFile's settings, with an optional heading line and an
  ''' optional totals row.
  ''' </summary>
  Public Shared Sub SendToFile_Text()
    Dim lRpFile As New clsRpFile(go_RpController.Identifier)
    Dim lDelimiter As String
    Dim lQuote As String
    ' An unrecognised delimiter setting gives no separator, so the fields run together.
    Select Case lRpFile.Delimiter
      Case Support.cEnumB.RpDelimiter.Tab
        lDelimiter = vbTab
      Case Support.cEnumB.RpDelimiter.Comma
        lDelimiter = ","
      Case Support.cEnumB.RpDelimiter.Semicolon
        lDelimiter = ";"
      Case Support.cEnumB.RpDelimiter.Space
        lDelimiter = " "
      Case Else
        lDelimiter = ""
    End Select
    ' Quotes wrap each field as given; quote characters inside values are not escaped.
    If lRpFile.OptionQuotes Then
      lQuote = """"
    Else
      lQuote = ""
    End If

    Dim lStrm As New System.IO.StreamWriter(lRpFile.FileSpec)

    If lRpFile.OptionHeading Then
      lStrm.Write(lQuote) : lStrm.Write("SSAN") : lStrm.Write(lQuote)
      lStrm.Write(lDelimiter)
      lStrm.Write(lQuote) : lStrm.Write("Name") : lStrm.Write(lQuote)
      lStrm.Write(lDelimiter)
      lStrm.Write(lQuote) : lStrm.Write("Total") : lStrm.Write(lQuote)
      lStrm.Write(lDelimiter)
      lStrm.Write(lQuote) : lStrm.Write("Exempt") : lStrm.Write(lQuote)
      lStrm.Write(lDelimiter)
      lStrm.Write(lQuote) : lStrm.Write("Excess") : lStrm.Write(lQuote)
      lStrm.Write(lDelimiter)
      lStrm.Write(lQuote) : lStrm.Write("Taxable") : lStrm.Write(lQuote)
      lStrm.WriteLine("")
    End If

    ' lRunto is the last index to write; when totals are excluded it stops one short of the final
    ' entry.
    Dim lRunto, lX As Int32
    If lRpFile.OptionTotals Then
      If mo_RpDataAL.Count = 0 Then
        lRunto = 0
      Else
        lRunto = mo_RpDataAL.Count - 1
      End If
    Else
      ' A single entry is only the totals row, so no data lines are written, though the heading
      ' may already be in the file.
      If mo_RpDataAL.Count = 1 Then
        GoTo SkipAll
      Else
        lRunto = mo_RpDataAL.Count - 2
      End If
    End If
    Dim lData As RpDataType
    Dim lStr As String
    For lX = 0 To lRunto
      lData = mo_RpDataAL.Item(lX)
      lStrm.Write(lQuote) : lStrm.Write(lData.SSAN) : lStrm.Write(lQuote)
      lStrm.Write(lDelimiter)
      lStrm.Write(lQuote) : lStrm.Write(lData.Name) : lStrm.Write(lQuote)
      lStrm.Write(lDelimiter)
      lStrm.Write(lQuote) : lStrm.Write(Format(lData.Total, "0.00")) : lStrm.Write(lQuote)
      lStrm.Write(lDelimiter)
      lStrm.Write(lQuote) : lStrm.Write(Format(lData.Exempt, "0.00")) : lStrm.Write(lQuote)
      lStrm.Write(lDelimiter)
      lStrm.Write(lQuote) : lStrm.Write(Format(lData.Excess, "0.00")) : lStrm.Write(lQuote)
      lStrm.Write(lDelimiter)
      lStrm.Write(lQuote) : lStrm.Write(Format(lData.Taxable, "0.00")) : lStrm.Write(lQuote)
      lStrm.WriteLine("")
    Next
SkipAll:
    lStrm.Close()
    lStr = "The report file has been created successfully."
    MessageBox.Show(lStr, "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)
  End Sub
End Class
