' Builds and prints a report of payment records from aPa whose PayDate lies in the controller's
' date range, each with compensation, tax and deduction sums and net pay. Generate must run first.
' It stores the RcProfileRead permission result on go_RpController, fills the shared list in
' PayDate, Id order, then completes each entry with a name and three scalar sums. PrintPage is
' called once per page and walks that list from the controller's PrintIndex, counting pages in
' measuring mode and stopping after page ToPage when printing. Tab stop 3 is reserved, but nothing
' is drawn there.
#Region " Imports "
Imports System.Drawing.Printing
Imports RenbeTix.Support
#End Region

''' <summary>
''' All members are Shared, so the list built by Generate is the one every later PrintPage call
''' reads, until the next Generate replaces it.
''' </summary>
Public Class clsRpPD_Records_1099

  '*******************************************************************************
  '*
  '* Class: clsRpPD_Records_1099
  '* Date:  Mar-2016
  '*
  '* Keys:
  '*    Company/PayDate/Id
  '*
  '*******************************************************************************

  Private Structure RpData
    ''' <summary>
    ''' Record key printed under Rec and appended as IdPa to the compensation, tax and deduction
    ''' queries.
    ''' </summary>
    Dim Id As Integer
    ''' <summary>
    ''' Passed to clsRc.GetName to build Name.
    ''' </summary>
    Dim IdRc As Integer
    ''' <summary>
    ''' Active prints black and any other value prints gray.
    ''' </summary>
    Dim Status As cEnum.Status
    Dim PayDate As Date
    ''' <summary>
    ''' Name and the three totals are filled after the main read; a total whose query throws stays
    ''' at 0.
    ''' </summary>
    Dim Name As String
    ''' <summary>
    ''' Sum of aPaCmp amounts for this record, printed under the Compensation heading.
    ''' </summary>
    Dim TotalCmp As Decimal
    Dim TotalTax As Decimal
    Dim TotalDed As Decimal
    ''' <summary>
    ''' Taken directly from the aPa row, not derived from the other totals.
    ''' </summary>
    Dim NetPay As Decimal
  End Structure

  ''' <summary>
  ''' Holds boxed RpData values in print order, indexed by the controller's PrintIndex during
  ''' printing.
  ''' </summary>
  Private Shared mo_RpDataAL As New ArrayList

  '*******************************************************************************
  '*
  '* Generate report data.
  '*
  '*******************************************************************************

  Public Shared Sub Generate()

    Dim i_CommandText As String
    Dim o_Command As OleDb.OleDbCommand
    Dim o_DataReader As OleDb.OleDbDataReader

    '===============================================================================
    '-------------------------------------------------------------------------------
    '( Main Processs )
    '-------------------------------------------------------------------------------
    '===============================================================================

    If Not go_Permissions.Checked(cEnumB.UserPermission.RcProfileRead) Then
      ' On failure the flag makes PrintPage draw only the heading and a notice, and the list is
      ' not rebuilt.
      go_RpController.PermissionOK = False : Exit Sub
    Else
      go_RpController.PermissionOK = True
    End If

    Cursor.Current = Cursors.WaitCursor

    '-------------------------------------------------------------------------------
    '// Main Table.
    '-------------------------------------------------------------------------------

    i_CommandText = "SELECT Id, Status, PayDate, IdRc, NetPay FROM aPa "
    ' Dates are concatenated between DTCHAR marks; BETWEEN keeps records on both the start and the
    ' end date.
    i_CommandText += "WHERE PayDate BETWEEN " + DTCHAR + go_RpController.DateStart + DTCHAR + " AND " + DTCHAR + go_RpController.DateEnd + DTCHAR + " "
    ' Rows print in this order, and the page start indexes saved in FirstIndex point into it.
    i_CommandText += "ORDER BY PayDate, Id;"

    o_Command = New OleDb.OleDbCommand(i_CommandText, go_Company.Connection)
    o_DataReader = o_Command.ExecuteReader
    ' Emptied only after the permission check, so stale entries never mix with a new run.
    mo_RpDataAL.Clear()
    Do While o_DataReader.Read
      ' Fresh structure per row; Name and the totals stay at their defaults until the loop below.
      Dim l_RpData As New RpData
      With l_RpData
        .Id = CInt(o_DataReader.Item("Id"))
        .IdRc = CInt(o_DataReader.Item("IdRc"))
        .Status = CType(o_DataReader.Item("Status"), cEnum.Status)
        .PayDate = CDate(o_DataReader.Item("PayDate"))
        .NetPay = CDec(o_DataReader.Item("NetPay"))
      End With
      mo_RpDataAL.Add(l_RpData)
    Loop
    ' Closed before the same connection runs the per-record scalar queries.
    o_DataReader.Close()

    '-------------------------------------------------------------------------------
    '// Taxes and Deductions. Setup commands.
    '-------------------------------------------------------------------------------

    Dim i_BasicCommandText_Tax As String
    Dim i_BasicCommandText_Ded As String

    ' Both texts join aCoTax to aPaTax and differ only in TaxDed: 1 gives TotalTax and 2 gives
    ' TotalDed. Neither has a Payer condition, and each ends at IdPa = for the record Id.
    i_BasicCommandText_Tax = "SELECT SUM(Amount) AS TotalTax "
    i_BasicCommandText_Tax += "FROM aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax "
    i_BasicCommandText_Tax += "WHERE aCoTax.TaxDed = " + CStr(1) + " "
    i_BasicCommandText_Tax += "AND aPaTax.IdPa = "

    i_BasicCommandText_Ded = "SELECT SUM(Amount) AS TotalDed "
    i_BasicCommandText_Ded += "FROM aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax "
    i_BasicCommandText_Ded += "WHERE aCoTax.TaxDed = " + CStr(2) + " "
    i_BasicCommandText_Ded += "AND aPaTax.IdPa = "

    '-------------------------------------------------------------------------------
    '// Taxes and Deductions. Read Information.
    '-------------------------------------------------------------------------------

    Dim i_Index As Integer

    ' One progress step per list entry.
    fMain.ProgressStart("Records Report", mo_RpDataAL.Count)

    ' Three scalar queries and one name lookup per record; 50 records mean 150 queries.
    For i_Index = 0 To mo_RpDataAL.Count - 1

      '------------------------------------------------------------------------------
      '// Get RpData.
      '------------------------------------------------------------------------------

      Dim l_RpData As RpData
      fMain.ProgressUpdate(i_Index, "")
      ' Unboxing gives a copy of the structure, so the updates made in this pass take effect only
      ' when it is assigned back to the list.
      l_RpData = CType(mo_RpDataAL.Item(i_Index), RpData)

      ' The name is formatted last name first, as the FormatName value indicates.
      l_RpData.Name = clsRc.GetName(l_RpData.IdRc, cEnum.FormatName.LastCommaFirstMiddle)

      '------------------------------------------------------------------------------
      '// Read Total Pay Information.
      '-------------------------------------------------------------------------------

      i_CommandText = "SELECT SUM(Amount) AS TotalCmp FROM aPaCmp WHERE IdPa = " + CStr(l_RpData.Id)
      o_Command = New OleDb.OleDbCommand(i_CommandText, go_Company.Connection)
      ' With no aPaCmp rows, SUM yields DBNull and CDec throws; the empty Catch leaves TotalCmp at
      ' 0, which prints as 0.00.
      Try
        l_RpData.TotalCmp = CDec(o_Command.ExecuteScalar)
      Catch
      End Try

      '------------------------------------------------------------------------------
      '// Read Total Tax Information.
      '-------------------------------------------------------------------------------

      i_CommandText = i_BasicCommandText_Tax + CStr(l_RpData.Id)
      ' The tax query for this record follows the same rule: no rows or an error leaves TotalTax
      ' at 0.
      o_Command = New OleDb.OleDbCommand(i_CommandText, go_Company.Connection)
      Try
        l_RpData.TotalTax = CDec(o_Command.ExecuteScalar)
      Catch
      End Try

      '------------------------------------------------------------------------------
      '// Read Total Ded Information.
      '-------------------------------------------------------------------------------

      i_CommandText = i_BasicCommandText_Ded + CStr(l_RpData.Id)
      ' The deduction query likewise leaves TotalDed at 0 when its scalar cannot be converted.
      o_Command = New OleDb.OleDbCommand(i_CommandText, go_Company.Connection)
      Try
        l_RpData.TotalDed = CDec(o_Command.ExecuteScalar)
      Catch
      End Try

      '------------------------------------------------------------------------------
      '// Update the report List.
      '------------------------------------------------------------------------------

      mo_RpDataAL.Item(i_Index) = l_RpData

    Next

    ' Ends progress after the last entry has been written back.
    fMain.ProgressEnd()

  End Sub

  '*******************************************************************************
  '*
  '* Print report data to page.
  '*
  '*******************************************************************************

  Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)

    Dim l_Font_Body As Font
    Dim l_Font_Head As Font
    Dim l_Index As Integer
    Dim l_LineHeight_Body As Integer
    Dim l_LineHeight_Head As Integer
    ' Stops 0 to 4 are left edges; stops 5 to 8 are right edges for Compensation, Taxes,
    ' Deductions and Net Pay.
    Dim l_LineX(8) As Single
    Dim l_PcntActive As Single
    Dim l_PrintColor As Brush
    Dim l_PrintColor_Active As Brush
    Dim l_PrintColor_Closed As Brush
    Dim l_Str As String
    Dim l_SizeF As SizeF
    Dim l_x As Single, l_y As Single
    Dim l_Pen As Pen

    '===============================================================================
    '-------------------------------------------------------------------------------
    '( Main Processs )
    '-------------------------------------------------------------------------------
    '===============================================================================

    '-----------------------------------------------------------------------------
    '// No Permission.
    '-----------------------------------------------------------------------------

    If Not go_RpController.PermissionOK Then

      ' A denied report still gets a heading on its page, followed by the notice, and nothing else
      ' is drawn.
      l_y = clsRpSupport.Heading(PArgs, _
             go_RpController, _
             go_Company.Name, _
             go_RpController.Title, _
             go_RpController.DateString)
      clsRpSupport.NoPermission(PArgs, l_y)
      Exit Sub

    End If

    '-----------------------------------------------------------------------------
    '// Set up colors and font.
    '-----------------------------------------------------------------------------

    l_Font_Head = go_RpController.HeadingFont
    l_Font_Body = go_RpController.BodyFont

    ' Created per call and disposed at the end, so each page allocates its own brushes and pen.
    l_PrintColor_Active = New SolidBrush(Color.Black)
    l_PrintColor_Closed = New SolidBrush(Color.Gray)
    l_Pen = New Pen(Color.Black)

    ' Heights are rounded by CInt and drive the row step and the heading underline position.
    l_LineHeight_Head = CInt(l_Font_Head.GetHeight(PArgs.Graphics))
    l_LineHeight_Body = CInt(l_Font_Body.GetHeight(PArgs.Graphics))

    '-----------------------------------------------------------------------------
    '// Set up tabs.
    '-----------------------------------------------------------------------------

    l_PcntActive = go_RpController.PageWidth / 750
    ' Width factor is PageWidth / 750, capped at 1; a 450-wide page gives 0.6.
    If l_PcntActive > 1 Then l_PcntActive = 1

    ' With factor 0.6 and PageLeft 40, the stops are 40, 70, 100, 130, 180, 348, 402, 456 and 510.
    ' Stop 3 gets a fixed 50 and no column uses it here.
    l_LineX(0) = go_RpController.PageLeft
    l_LineX(1) = l_LineX(0) + (50 * l_PcntActive)     '// ID
    l_LineX(2) = l_LineX(1) + (50 * l_PcntActive)     '// Status
    l_LineX(3) = l_LineX(2) + (50 * l_PcntActive)     '// Date
    l_LineX(4) = l_LineX(3) + (50 * 1)                '// Name
    l_LineX(5) = l_LineX(4) + (280 * l_PcntActive)    '// Total Compensation
    l_LineX(6) = l_LineX(5) + (90 * l_PcntActive)     '// Total Tax
    l_LineX(7) = l_LineX(6) + (90 * l_PcntActive)     '// Total Deductions
    l_LineX(8) = l_LineX(7) + (90 * l_PcntActive)     '// Net Pay

    '-----------------------------------------------------------------------------
    '// Begin printing with data.
    '-----------------------------------------------------------------------------

    If go_RpController.PrintIndex <= mo_RpDataAL.Count - 1 Then

      '---------------------------------------------------------------------------
      '// Update page info.
      '---------------------------------------------------------------------------

      go_RpController.PageNumber += 1
      ' While measuring, each page with rows increments TotalPages and saves its first PrintIndex,
      ' which the printing pass later compares against.
      If go_RpController.MeasurePages Then
        go_RpController.TotalPages += 1
        go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
      End If

      '------------------------------------------------------------------------------
      '// Print Heading.
      '------------------------------------------------------------------------------

      l_y = clsRpSupport.Heading(PArgs, _
             go_RpController, _
             go_Company.Name, _
             go_RpController.Title, _
             go_RpController.DateString)

      '------------------------------------------------------------------------------
      '// Column Headings.
      '------------------------------------------------------------------------------

      l_y += 10

      l_Str = "Rec"
      ' Headings appear only when records remain, so an exhausted list produces no headings or
      ' rows.
      PArgs.Graphics.DrawString(l_Str, l_Font_Head, l_PrintColor_Active, l_LineX(0), l_y)

      l_Str = "Stat"
      PArgs.Graphics.DrawString(l_Str, l_Font_Head, l_PrintColor_Active, l_LineX(1), l_y)

      l_Str = "Date"
      PArgs.Graphics.DrawString(l_Str, l_Font_Head, l_PrintColor_Active, l_LineX(2), l_y)

      l_Str = "Name"
      PArgs.Graphics.DrawString(l_Str, l_Font_Head, l_PrintColor_Active, l_LineX(4), l_y)

      l_Str = "Compensation"
      ' Compensation is right-aligned: its measured width is subtracted from stop 5, so a 90-wide
      ' title at stop 348 starts at 258.
      l_SizeF = PArgs.Graphics.MeasureString(l_Str, l_Font_Head)
      l_x = l_LineX(5) - l_SizeF.Width
      PArgs.Graphics.DrawString(l_Str, l_Font_Head, l_PrintColor_Active, l_x, l_y)

      l_Str = "Taxes"
      l_SizeF = PArgs.Graphics.MeasureString(l_Str, l_Font_Head)
      l_x = l_LineX(6) - l_SizeF.Width
      PArgs.Graphics.DrawString(l_Str, l_Font_Head, l_PrintColor_Active, l_x, l_y)

      l_Str = "Deductions"
      l_SizeF = PArgs.Graphics.MeasureString(l_Str, l_Font_Head)
      l_x = l_LineX(7) - l_SizeF.Width
      PArgs.Graphics.DrawString(l_Str, l_Font_Head, l_PrintColor_Active, l_x, l_y)

      l_Str = "Net Pay"
      l_SizeF = PArgs.Graphics.MeasureString(l_Str, l_Font_Head)
      l_x = l_LineX(8) - l_SizeF.Width
      PArgs.Graphics.DrawString(l_Str, l_Font_Head, l_PrintColor_Active, l_x, l_y)

      l_y += l_LineHeight_Head

      ' The Name underline runs 180 units; the other left columns get 40, and the amount columns
      ' get 80 ending at their right stop.
      PArgs.Graphics.DrawLine(l_Pen, l_LineX(0), l_y, l_LineX(0) + 40, l_y)
      PArgs.Graphics.DrawLine(l_Pen, l_LineX(1), l_y, l_LineX(1) + 40, l_y)
      PArgs.Graphics.DrawLine(l_Pen, l_LineX(2), l_y, l_LineX(2) + 40, l_y)
      PArgs.Graphics.DrawLine(l_Pen, l_LineX(4), l_y, l_LineX(4) + 180, l_y)
      PArgs.Graphics.DrawLine(l_Pen, l_LineX(5) - 80, l_y, l_LineX(5), l_y)
      PArgs.Graphics.DrawLine(l_Pen, l_LineX(6) - 80, l_y, l_LineX(6), l_y)
      PArgs.Graphics.DrawLine(l_Pen, l_LineX(7) - 80, l_y, l_LineX(7), l_y)
      PArgs.Graphics.DrawLine(l_Pen, l_LineX(8) - 80, l_y, l_LineX(8), l_y)

      ' Leaves a third of a body line before the first row.
      l_y += (l_LineHeight_Body / 3.0F)

    End If

    '-----------------------------------------------------------------------------
    '// While in bounds, Print a page of data.
    '-----------------------------------------------------------------------------

    PArgs.HasMorePages = False
    l_Index = 0

    ' Continues from the PrintIndex left by the previous call; HasMorePages was set False just
    ' above, so finishing the list ends the job.
    Do While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1

      '---------------------------------------------------------------------------
      '// Colors based on Period Status.
      '---------------------------------------------------------------------------

      Dim l_RpData As RpData
      l_RpData = CType(mo_RpDataAL.Item(go_RpController.PrintIndex), RpData)
      ' Any status other than Active greys out the whole row.
      If l_RpData.Status = cEnum.Status.Active Then
        l_PrintColor = l_PrintColor_Active
      Else
        l_PrintColor = l_PrintColor_Closed
      End If

      '------------------------------------------------------------------------
      '// Print Columns.
      '------------------------------------------------------------------------

      l_Str = CStr(l_RpData.Id)
      PArgs.Graphics.DrawString(l_Str, l_Font_Body, l_PrintColor, l_LineX(0), l_y)

      l_Str = cGenB.StatusAsShortString(l_RpData.Status)
      PArgs.Graphics.DrawString(l_Str, l_Font_Body, l_PrintColor, l_LineX(1), l_y)

      ' Printed as month/day with no year.
      l_Str = Format(l_RpData.PayDate, "MM/dd")
      PArgs.Graphics.DrawString(l_Str, l_Font_Body, l_PrintColor, l_LineX(2), l_y)

      l_Str = l_RpData.Name
      PArgs.Graphics.DrawString(l_Str, l_Font_Body, l_PrintColor, l_LineX(4), l_y)

      ' Two decimals, right-aligned on stop 5; 75 prints as 75.00.
      l_Str = Format(l_RpData.TotalCmp, "0.00")
      l_SizeF = PArgs.Graphics.MeasureString(l_Str, l_Font_Body)
      l_x = l_LineX(5) - l_SizeF.Width
      PArgs.Graphics.DrawString(l_Str, l_Font_Body, l_PrintColor, l_x, l_y)

      l_Str = Format(l_RpData.TotalTax, "0.00")
      l_SizeF = PArgs.Graphics.MeasureString(l_Str, l_Font_Body)
      l_x = l_LineX(6) - l_SizeF.Width
      PArgs.Graphics.DrawString(l_Str, l_Font_Body, l_PrintColor, l_x, l_y)

      l_Str = Format(l_RpData.TotalDed, "0.00")
      l_SizeF = PArgs.Graphics.MeasureString(l_Str, l_Font_Body)
      l_x = l_LineX(7) - l_SizeF.Width
      PArgs.Graphics.DrawString(l_Str, l_Font_Body, l_PrintColor, l_x, l_y)

      l_Str = Format(l_RpData.NetPay, "0.00")
      l_SizeF = PArgs.Graphics.MeasureString(l_Str, l_Font_Body)
      l_x = l_LineX(8) - l_SizeF.Width
      PArgs.Graphics.DrawString(l_Str, l_Font_Body, l_PrintColor, l_x, l_y)

      '------------------------------------------------------------------------
      '// Check if the next item will fit...
      '------------------------------------------------------------------------

      l_y += l_LineHeight_Body
      go_RpController.PrintIndex += 1
      ' The row has already been counted and l_y advanced. With PageBottom 800 a break occurs once
      ' l_y exceeds 725, and the next row opens the following page.
      If l_y > go_RpController.PageBottom - 75 Then

        '----------------------------------------------------------------------
        '// More Pages if printing.
        '----------------------------------------------------------------------

        If Not go_RpController.MeasurePages Then
          ' In a print pass the job ends once PrintIndex passes FirstIndex(ToPage), so pages
          ' beyond ToPage are skipped even when records remain.
          If go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then
            PArgs.HasMorePages = False
            Exit Do
          End If
        End If

        '----------------------------------------------------------------------
        '// More Pages.
        '----------------------------------------------------------------------

        PArgs.HasMorePages = True
        Exit Do

      End If

    Loop

    ' These objects are created only after the permission branch, so disposing them here covers
    ' every path that made them.
    l_PrintColor_Active.Dispose()
    l_PrintColor_Closed.Dispose()
    l_Pen.Dispose()

  End Sub

End Class
