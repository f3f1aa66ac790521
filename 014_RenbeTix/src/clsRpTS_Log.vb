Imports RenbeTix.Support

''' <summary>
''' Prints the totals from a direct deposit account order check on the first page, then the names
''' whose order could not be determined.
''' </summary>
Public Class clsRpTS_Log

#Region " Structures "

  ''' <summary>
  ''' Items must not be Nothing, because its Count is read on every page. Each entry is read back as
  ''' a TSLogItemType.
  ''' </summary>
  Public Structure TSLogType
    Public TotalCount As Integer
    Public TotalBad As Integer
    Public TotalFixed As Integer
    Public Items As ArrayList
  End Structure

  Friend Structure TSLogItemType
    Public Name As String
    Public Status As cEnum.Status
  End Structure

#End Region

#Region " Private Data "

  Private Shared mu_TSLog As clsRpTS_Log.TSLogType

#End Region

#Region " Generate "

  ''' <summary>
  ''' The structure is copied, but Items is an ArrayList reference, so later changes by the caller
  ''' to that list show up in the report.
  ''' </summary>
  Public Shared Sub Generate(ByVal au_TSLog As TSLogType)
    ' the log starts on a single page
    go_RpController.TotalPages = 1

    ' store for printing
    mu_TSLog = au_TSLog

  End Sub

#End Region

#Region " Print Page "

  Public Shared Sub PrintPage(ByVal PArgs As Printing.PrintPageEventArgs)
    Dim li_BodyHeight As Integer
    Dim li_HdrHeight As Integer

    ' fonts and pens
    Dim lo_HeadingFont As Drawing.Font
    Dim lo_BodyFont As Drawing.Font
    Dim lo_SolidBrush As Drawing.SolidBrush
    Dim lo_Pen As Drawing.Pen

    Dim lf_X(8) As Single
    Dim lf_Y As Single

    Dim lf_CompressAmount As Single

    Dim lo_G As System.Drawing.Graphics
    Dim lo_TSLogItem As clsRpTS_Log.TSLogItemType

    ' get the fonts and brushes
    lo_HeadingFont = go_RpController.HeadingFont
    lo_BodyFont = go_RpController.BodyFont
    lo_SolidBrush = New SolidBrush(Color.Black)
    lo_Pen = New Pen(Color.Black)

    ' find the space utilized by the heading information
    li_HdrHeight = lo_HeadingFont.GetHeight(PArgs.Graphics)
    li_BodyHeight = lo_BodyFont.GetHeight(PArgs.Graphics)

    ' reduce the size if the page does not fit.
    lf_CompressAmount = go_RpController.PageWidth / 750
    ' A page width of 600 gives 0.8. The name column is then 120 units wide before the status
    ' column.
    If (lf_CompressAmount > 1) Then lf_CompressAmount = 1

    ' left tab stops for each column
    ' currently these stops apply to the left side and the right side
    ' name, status
    lf_X(0) = go_RpController.PageLeft
    lf_X(1) = lf_X(0) + (150 * lf_CompressAmount)


    ' increment the page, used temporarily for measurements
    go_RpController.PageNumber += 1

    ' increment the page counter for measurment pass
    If go_RpController.MeasurePages Then
      go_RpController.TotalPages += 1
      go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
    End If

    ' print the heading 
    lf_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)

    ' leave an extra line after the heading
    lf_Y = lf_Y + 10
    PArgs.HasMorePages = False

    lo_G = PArgs.Graphics
    ' print the first page totals
    If go_RpController.PageNumber = 1 Then
      ' total count
      lo_G.DrawString("Total Employees Checked: " & CStr(mu_TSLog.TotalCount), lo_BodyFont, lo_SolidBrush, lf_X(0), lf_Y)
      lf_Y = lf_Y + li_BodyHeight
      ' total identified
      lo_G.DrawString("Total with Direct Deposit Accounts in Ambiguous Order: " & CStr(mu_TSLog.TotalBad), lo_BodyFont, lo_SolidBrush, lf_X(0), lf_Y)
      lf_Y = lf_Y + li_BodyHeight
      ' total fixed
      lo_G.DrawString("Total Corrected: " & CStr(mu_TSLog.TotalFixed), lo_BodyFont, lo_SolidBrush, lf_X(0), lf_Y)
      lf_Y = lf_Y + li_BodyHeight

      ' skip a line if there are names to come
      If mu_TSLog.Items.Count > 0 Then
        lf_Y = lf_Y + li_BodyHeight
        ' message explaining the names list
        lo_G.DrawString("The correct order for the following employees could not be determined.", lo_BodyFont, lo_SolidBrush, lf_X(0), lf_Y)
        lf_Y = lf_Y + li_BodyHeight
        lo_G.DrawString("The setup for these employees should be confirmed by opening the", lo_BodyFont, lo_SolidBrush, lf_X(0), lf_Y)
        lf_Y = lf_Y + li_BodyHeight
        lo_G.DrawString("employee setup window, confirming the order of the direct deposit", lo_BodyFont, lo_SolidBrush, lf_X(0), lf_Y)
        lf_Y = lf_Y + li_BodyHeight
        lo_G.DrawString("accounts and then saving the employee setup by clicking the OK button.", lo_BodyFont, lo_SolidBrush, lf_X(0), lf_Y)
        lf_Y = lf_Y + li_BodyHeight
      End If
    End If

    ' leave a space after other stuff that was printed
    lf_Y = lf_Y + li_BodyHeight

    ' PrintIndex indexes Items directly, so each page continues where the previous one stopped.
    While go_RpController.PrintIndex <= mu_TSLog.Items.Count - 1

      lo_TSLogItem = mu_TSLog.Items(go_RpController.PrintIndex)

      ' name
      lo_G.DrawString(lo_TSLogItem.Name, lo_BodyFont, lo_SolidBrush, lf_X(0), lf_Y)
      ' status
      lo_G.DrawString(cGenB.StatusAsString(lo_TSLogItem.Status), lo_BodyFont, lo_SolidBrush, lf_X(1), lf_Y)

      lf_Y = lf_Y + li_BodyHeight

      ' increment the index
      go_RpController.PrintIndex += 1

      ' PrintIndex moves before this check, so the name just drawn is not repeated. A page ends
      ' once fewer than three body lines remain, and ToPage is not consulted here.
      If lf_Y > go_RpController.PageBottom - (3 * li_BodyHeight) AndAlso go_RpController.PrintIndex <= mu_TSLog.Items.Count - 1 Then
        PArgs.HasMorePages = True
        Exit While
      End If

    End While

    ' This only clears the local reference. The Graphics object still belongs to PArgs.
    lo_G = Nothing
    lo_SolidBrush.Dispose()
    lo_Pen.Dispose()

  End Sub

#End Region

End Class
