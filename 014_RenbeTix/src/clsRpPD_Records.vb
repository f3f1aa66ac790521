' Builds and prints a report of pay records from aPy whose PayDate lies in the controller's date
' range, each with income, tax and deduction sums and net pay. Generate must run before printing.
' It stores the EmProfileRead permission result on go_RpController, loads one RpData per record
' into the shared list in PayDate, Id order, then completes each entry with a name and three
' scalar sums. PrintPage is called once per page through PrintPageEventArgs. It reads that list
' from the controller's PrintIndex, counts pages in measuring mode, and sets HasMorePages to ask
' for the next page.
#Region " Imports "
Imports System.Drawing.Printing
Imports RenbeTix.Support
#End Region

''' <summary>
''' All state is Shared, so every caller sees the same list, and each successful Generate call
''' replaces what PrintPage will read.
''' </summary>
Public Class clsRpPD_Records

  '*******************************************************************************
  '*
  '* Class: clsRpPD_Records
  '* Date:  Mar-2007
  '*
  '* Keys:
  '*    Company/PayDate/Id
  '*
  '*******************************************************************************

  Private Structure RpData
    ''' <summary>
    ''' Record key: printed in the Rec column and appended to each per-record query as IdPy.
    ''' </summary>
    Dim Id As Integer
    ''' <summary>
    ''' Passed to clsEm.GetName to fill Name during the second pass of Generate.
    ''' </summary>
    Dim IdEm As Integer
    ''' <summary>
    ''' Active rows print in black and every other status prints in gray.
    ''' </summary>
    Dim Status As cEnum.Status
    Dim PayDate As Date
    ''' <summary>
    ''' Together with PayByTime this picks the J/T marker; for example PayByJob True and PayByTime
    ''' False prints X/0.
    ''' </summary>
    Dim PayByJob As Boolean
    Dim PayByTime As Boolean
    ''' <summary>
    ''' Name and the three totals are not in the main SELECT; they are filled record by record
    ''' afterwards, and a total stays 0 when its query throws.
    ''' </summary>
    Dim Name As String
    Dim TotalInc As Decimal
    Dim TotalTax As Decimal
    Dim TotalDed As Decimal
    ''' <summary>
    ''' Read directly from the record's own column, not computed from the three totals.
    ''' </summary>
    Dim NetPay As Decimal
  End Structure

  ''' <summary>
  ''' Boxed RpData values in PayDate, Id order; Generate fills it and PrintPage reads it by the
  ''' controller's PrintIndex.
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

    If Not go_Permissions.Checked(cEnumB.UserPermission.EmProfileRead) Then
      ' PrintPage checks this flag and then draws only the heading and a no-permission notice;
      ' Generate returns before touching the list.
      go_RpController.PermissionOK = False : Exit Sub
    Else
      go_RpController.PermissionOK = True
    End If

    Cursor.Current = Cursors.WaitCursor

    '-------------------------------------------------------------------------------
    '// Main Table.
    '-------------------------------------------------------------------------------

    i_CommandText = "SELECT Id, Status, PayDate, PayByJob, PayByTime, IdEm, NetPay FROM aPy "
    ' The controller's start and end dates are concatenated between DTCHAR marks, and BETWEEN
    ' includes both end dates.
    i_CommandText += "WHERE PayDate BETWEEN " + DTCHAR + go_RpController.DateStart + DTCHAR + " AND " + DTCHAR + go_RpController.DateEnd + DTCHAR + " "
    ' This order is the print order, and the page start indexes stored in FirstIndex refer to
    ' positions in it.
    i_CommandText += "ORDER BY PayDate, Id;"
    o_Command = New OleDb.OleDbCommand(i_CommandText, go_Company.Connection)
    o_DataReader = o_Command.ExecuteReader
    ' Cleared only after the permission check passes, so each run starts from an empty list.
    mo_RpDataAL.Clear()
    Do While o_DataReader.Read
      ' Fields the SELECT does not supply keep their default values until the second pass sets
      ' them.
      Dim l_RpData As New RpData
      With l_RpData
        .Id = CInt(o_DataReader.Item("Id"))
        .IdEm = CInt(o_DataReader.Item("IdEm"))
        .Status = CType(o_DataReader.Item("Status"), cEnum.Status)
        .PayByJob = CBool(o_DataReader.Item("PayByJob"))
        .PayByTime = CBool(o_DataReader.Item("PayByTime"))
        .PayDate = CDate(o_DataReader.Item("PayDate"))
        .NetPay = CDec(o_DataReader.Item("NetPay"))
      End With
      mo_RpDataAL.Add(l_RpData)
    Loop
    ' The reader is closed before the per-record commands run on the same go_Company.Connection.
    o_DataReader.Close()

    '-------------------------------------------------------------------------------
    '// Taxes and Deductions. Setup commands.
    '-------------------------------------------------------------------------------

    Dim i_BasicCommandText_T As String
    Dim i_BasicCommandText_D As String

    ' The tax and deduction texts differ only in TaxDed: 1 feeds TotalTax and 2 feeds TotalDed.
    ' Both also require Payer = 1 and end with IdPy = so the record Id can be appended.
    i_BasicCommandText_T = "SELECT SUM(Amount) AS TotalTax "
    i_BasicCommandText_T += "FROM aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed "
    i_BasicCommandText_T += "WHERE aCoDed.TaxDed = " + CStr(1) + " "
    i_BasicCommandText_T += "AND aCoDed.Payer = " + CStr(1) + " "
    i_BasicCommandText_T += "AND aPyDed.IdPy = "

    i_BasicCommandText_D = "SELECT SUM(Amount) AS TotalDed "
    i_BasicCommandText_D += "FROM aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed "
    i_BasicCommandText_D += "WHERE aCoDed.TaxDed = " + CStr(2) + " "
    i_BasicCommandText_D += "AND aCoDed.Payer = " + CStr(1) + " "
    i_BasicCommandText_D += "AND aPyDed.IdPy = "

    '-------------------------------------------------------------------------------
    '// Taxes and Deductions. Read Information.
    '-------------------------------------------------------------------------------

    Dim i_Index As Integer

    ' Progress counts one step per record, from 0 to Count - 1.
    fMain.ProgressStart("Records Report", mo_RpDataAL.Count)

    ' Each pass costs one name lookup and three scalar queries, so 200 records mean 600 queries.
    For i_Index = 0 To mo_RpDataAL.Count - 1

      '------------------------------------------------------------------------------
      '// Get RpData.
      '------------------------------------------------------------------------------

      Dim l_RpData As RpData
      fMain.ProgressUpdate(i_Index, "")
      ' RpData is a structure, so CType unboxes a copy. The name and totals set below reach the
      ' list only when the copy is stored back at the end of the pass.
      l_RpData = CType(mo_RpDataAL.Item(i_Index), RpData)

      l_RpData.Name = clsEm.GetName(l_RpData.IdEm, cEnum.FormatName.LastCommaFirstMiddle)

      '------------------------------------------------------------------------------
      '// Read Total Income Information.
      '-------------------------------------------------------------------------------

      i_CommandText = "SELECT SUM(Amount) AS TotalInc FROM aPyInc WHERE IdPy = " + CStr(l_RpData.Id)
      o_Command = New OleDb.OleDbCommand(i_CommandText, go_Company.Connection)
      ' SUM over no matching rows returns DBNull, and CDec cannot convert it. The empty Catch then
      ' leaves TotalInc at 0, so a record with no income rows prints 0.00.
      Try
        l_RpData.TotalInc = CDec(o_Command.ExecuteScalar)
      Catch
      End Try

      '------------------------------------------------------------------------------
      '// Read Total Tax Information.
      '-------------------------------------------------------------------------------

      i_CommandText = i_BasicCommandText_T + CStr(l_RpData.Id)
      ' The record Id is appended to the prepared tax text; an error or no matching rows leaves
      ' TotalTax at 0 in the same way.
      o_Command = New OleDb.OleDbCommand(i_CommandText, go_Company.Connection)
      Try
        l_RpData.TotalTax = CDec(o_Command.ExecuteScalar)
      Catch
      End Try

      '------------------------------------------------------------------------------
      '// Read Total Ded Information.
      '-------------------------------------------------------------------------------

      i_CommandText = i_BasicCommandText_D + CStr(l_RpData.Id)
      ' Same pattern for deductions; TotalDed stays 0 when the scalar cannot be converted.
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

    ' Closes the progress display once every entry has been completed and written back.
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
    ' Nine tab stops: 0 to 4 are the left edges of Rec, Stat, Date, J/T and Name, and 5 to 8 are
    ' the right edges the amount columns align to.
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

      ' Without permission each page gets the standard heading and the notice below it, and the
      ' method returns before any record is read.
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

    ' Brushes and pen are created on every call and disposed at the end of the method.
    l_PrintColor_Active = New SolidBrush(Color.Black)
    l_PrintColor_Closed = New SolidBrush(Color.Gray)
    l_Pen = New Pen(Color.Black)

    ' CInt rounds the font heights to whole units; the row and heading spacing below uses these
    ' values.
    l_LineHeight_Head = CInt(l_Font_Head.GetHeight(PArgs.Graphics))
    l_LineHeight_Body = CInt(l_Font_Body.GetHeight(PArgs.Graphics))

    '-----------------------------------------------------------------------------
    '// Set up tabs.
    '-----------------------------------------------------------------------------

    l_PcntActive = go_RpController.PageWidth / 750
    ' Column scale is PageWidth / 750, capped at 1 so columns never grow past their base widths.
    ' With PageWidth 600 the factor is 0.8.
    If l_PcntActive > 1 Then l_PcntActive = 1

    ' With factor 0.8 and PageLeft 50, the stops are 50, 90, 130, 170, 220, 444, 516, 588 and 660.
    ' The J/T step stays 50 at every scale.
    l_LineX(0) = go_RpController.PageLeft
    l_LineX(1) = l_LineX(0) + (50 * l_PcntActive)     '// ID
    l_LineX(2) = l_LineX(1) + (50 * l_PcntActive)     '// Status
    l_LineX(3) = l_LineX(2) + (50 * l_PcntActive)     '// Date
    l_LineX(4) = l_LineX(3) + (50 * 1)                '// Name
    l_LineX(5) = l_LineX(4) + (280 * l_PcntActive)    '// Total Income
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
      ' In measuring mode each page that has rows adds to TotalPages and records the index its
      ' first row prints. For example, a third page starting at record 80 stores FirstIndex(3) =
      ' 80.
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
      ' Headings are drawn only while records remain, so once the list is exhausted nothing is
      ' drawn. Left-hand titles start at their stops.
      PArgs.Graphics.DrawString(l_Str, l_Font_Head, l_PrintColor_Active, l_LineX(0), l_y)

      l_Str = "Stat"
      PArgs.Graphics.DrawString(l_Str, l_Font_Head, l_PrintColor_Active, l_LineX(1), l_y)

      l_Str = "Date"
      PArgs.Graphics.DrawString(l_Str, l_Font_Head, l_PrintColor_Active, l_LineX(2), l_y)

      l_Str = "J/T"
      PArgs.Graphics.DrawString(l_Str, l_Font_Head, l_PrintColor_Active, l_LineX(3), l_y)

      l_Str = "Name"
      PArgs.Graphics.DrawString(l_Str, l_Font_Head, l_PrintColor_Active, l_LineX(4), l_y)

      l_Str = "Income"
      ' Amount titles are right-aligned: the measured width is subtracted from the right stop, so
      ' a 60-wide Income title at stop 444 starts at 384.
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

      ' The underlines are 40 units long from each left stop and 180 for Name; for each amount
      ' they are 80 units ending at the right stop.
      PArgs.Graphics.DrawLine(l_Pen, l_LineX(0), l_y, l_LineX(0) + 40, l_y)
      PArgs.Graphics.DrawLine(l_Pen, l_LineX(1), l_y, l_LineX(1) + 40, l_y)
      PArgs.Graphics.DrawLine(l_Pen, l_LineX(2), l_y, l_LineX(2) + 40, l_y)
      PArgs.Graphics.DrawLine(l_Pen, l_LineX(3), l_y, l_LineX(3) + 40, l_y)
      PArgs.Graphics.DrawLine(l_Pen, l_LineX(4), l_y, l_LineX(4) + 180, l_y)
      PArgs.Graphics.DrawLine(l_Pen, l_LineX(5) - 80, l_y, l_LineX(5), l_y)
      PArgs.Graphics.DrawLine(l_Pen, l_LineX(6) - 80, l_y, l_LineX(6), l_y)
      PArgs.Graphics.DrawLine(l_Pen, l_LineX(7) - 80, l_y, l_LineX(7), l_y)
      PArgs.Graphics.DrawLine(l_Pen, l_LineX(8) - 80, l_y, l_LineX(8), l_y)

      ' A third of a body line separates the underline from the first row.
      l_y += (l_LineHeight_Body / 3.0F)

    End If

    '-----------------------------------------------------------------------------
    '// While in bounds, Print a page of data.
    '-----------------------------------------------------------------------------

    PArgs.HasMorePages = False
    l_Index = 0

    ' Resumes at the controller's PrintIndex, which carries over from the previous page, so each
    ' call continues where the last one broke.
    Do While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1

      '---------------------------------------------------------------------------
      '// Colors based on Period Status.
      '---------------------------------------------------------------------------

      Dim l_RpData As RpData
      l_RpData = CType(mo_RpDataAL.Item(go_RpController.PrintIndex), RpData)
      ' Colour is chosen per row from the record's Status.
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

      ' Only month and day are printed; the year does not appear.
      l_Str = Format(l_RpData.PayDate, "MM/dd")
      PArgs.Graphics.DrawString(l_Str, l_Font_Body, l_PrintColor, l_LineX(2), l_y)

      ' X marks a set flag, job first and time second, so a record paid only by time shows 0/X and
      ' one with neither shows 0/0.
      If l_RpData.PayByJob And l_RpData.PayByTime Then
        l_Str = "X/X"
      ElseIf l_RpData.PayByJob Then
        l_Str = "X/0"
      ElseIf l_RpData.PayByTime Then
        l_Str = "0/X"
      Else
        l_Str = "0/0"
      End If
      PArgs.Graphics.DrawString(l_Str, l_Font_Body, l_PrintColor, l_LineX(3), l_y)

      l_Str = l_RpData.Name
      PArgs.Graphics.DrawString(l_Str, l_Font_Body, l_PrintColor, l_LineX(4), l_y)

      ' Amounts use the 0.00 format and align right on stops 5 to 8 like their titles; 1234.5
      ' prints as 1234.50.
      l_Str = Format(l_RpData.TotalInc, "0.00")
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
      ' l_y and PrintIndex have already moved past the row just drawn. With PageBottom 1000 the
      ' page ends once l_y passes 925, and the next call starts at the following record.
      If l_y > go_RpController.PageBottom - 75 Then

        '----------------------------------------------------------------------
        '// More Pages if printing.
        '----------------------------------------------------------------------

        If Not go_RpController.MeasurePages Then
          ' When printing rather than measuring, the job ends once PrintIndex passes the first
          ' record of page ToPage. Later pages are not produced even though records remain.
          If go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then
            PArgs.HasMorePages = False
            Exit Do
          End If
        End If

        '----------------------------------------------------------------------
        '// More Pages.
        '----------------------------------------------------------------------

        PArgs.HasMorePages = True
        ' Otherwise another page is requested, and the next call picks up from the saved
        ' PrintIndex.
        Exit Do

      End If

    Loop

    ' Reached on every path that created these objects; the no-permission branch returns before
    ' they exist.
    l_PrintColor_Active.Dispose()
    l_PrintColor_Closed.Dispose()
    l_Pen.Dispose()

  End Sub

End Class
