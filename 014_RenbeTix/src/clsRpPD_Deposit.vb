' Builds a payroll deposit report for the controller's date range: net pay, tax groups and
' deductions, ending in a grand total of the amount to be deposited. Generate checks the deposit
' permission, sums pay data through clsRpTax.PyAddup and fills the shared list mo_RpDataAL with
' typed rows in a fixed order, with the grand-total row added last. PrintPage walks that list page
' by page from the controller's PrintIndex. SendToFile_Text writes the same rows to a delimited
' text file. Both outputs read the rows Generate left behind and treat the final row as the grand
' total.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports System.IO

Public Class clsRpPD_Deposit

#Region "CreateReport"

  ''' <summary>
  ''' One report row. Rows are stored boxed in an ArrayList, so changing a stored row means reading
  ''' a copy, editing it and writing it back into the same slot.
  ''' </summary>
  Private Structure RpDataType
    Dim LineType As ppLine
    Dim Name As String
    Dim Amount As Decimal
  End Structure

  ''' <summary>
  ''' Chooses the layout of a row. SingleItem shows its amount in both columns, SubItem only in the
  ''' Amount column, SubTotal indented in the Subtotal column, and GrandTotal in the Subtotal column
  ''' with no spacing after it.
  ''' </summary>
  Private Enum ppLine
    SingleItem = 1
    SubItem
    SubTotal
    GrandTotal
  End Enum

  ''' <summary>
  ''' Shared by Generate, PrintPage and SendToFile_Text. Generate replaces it on each run that
  ''' passes the permission check.
  ''' </summary>
  Private Shared mo_RpDataAL As ArrayList


  ''' <summary>
  ''' Rows are appended in this order: net pay, federal and company taxes, FUTA, each state, local
  ''' taxes, deductions, then the grand total. Only SingleItem and SubTotal amounts are added to the
  ''' grand total. Sub-items reach it through their subtotal, so no amount is counted twice.
  ''' </summary>
  Public Shared Sub Generate()

    Dim mcy_GrandTotalCurrent As Decimal
    Dim mcy_SubTotal As Decimal
    Dim mb_FoundDeduction As Boolean
    Dim o_Sum As clsRpTax.PyAddupType
    Dim i As Integer
    Dim i_DedSubTotalDsc As Integer

    ' With PermissionOK False, PrintPage prints only the no-permission notice. The method returns
    ' before the wait cursor is set or the list is rebuilt.
    If go_Permissions.Checked(UserPermission.Deposit) Then
      go_RpController.PermissionOK = True
    Else
      go_RpController.EnableFileButton = False
      go_RpController.PermissionOK = False
      Exit Sub
    End If

    Cursor.Current = Cursors.WaitCursor

    mo_RpDataAL = New ArrayList

    ' get the totals
    o_Sum = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, True, True)

    ' Totals
    If o_Sum.TotalNegativeNet = 0 Then
      Dim o_RpData As New RpDataType

      With o_RpData
        .LineType = ppLine.SingleItem
        .Name = "Net Pay"
        .Amount = o_Sum.TotalNet
        mo_RpDataAL.Add(o_RpData)
        mcy_GrandTotalCurrent = mcy_GrandTotalCurrent + .Amount
      End With

    Else
      Dim o_RpData As New RpDataType

      With o_RpData
        .LineType = ppLine.SubItem
        .Name = "Net Pay"
        .Amount = o_Sum.TotalNet
        mo_RpDataAL.Add(o_RpData)

        o_RpData = New RpDataType
        .LineType = ppLine.SubItem
        .Name = "Negative Net Pay Amount"
        .Amount = Math.Abs(o_Sum.TotalNegativeNet)
        mo_RpDataAL.Add(o_RpData)

        o_RpData = New RpDataType
        .LineType = ppLine.SubTotal
        .Name = "Total Net to Be Deposited"
        .Amount = o_Sum.TotalNet + Math.Abs(o_Sum.TotalNegativeNet)
        mo_RpDataAL.Add(o_RpData)
        mcy_GrandTotalCurrent = mcy_GrandTotalCurrent + .Amount
      End With

    End If

    ' Each pass over the deduction data restarts the progress bar sized to DedData, and i tracks
    ' the 1-based position.
    fMain.ProgressStart("Generating Report", o_Sum.DedData.GetUpperBound(0) + 1)
    mb_FoundDeduction = False
    mcy_SubTotal = 0.0
    i = 0

    ' The DedData index is also the index passed to clsCoDed.GetTitle, so both must follow the
    ' same deduction order.
    For i_DedSubTotalDsc = 0 To o_Sum.DedData.GetUpperBound(0)
      i = i + 1
      fMain.ProgressUpdate(i, "")

      ' The listed anchors fall through to the code below the Select. Any other anchor jumps to
      ' NextDedSub and is left out of this group.
      Select Case o_Sum.DedData(i_DedSubTotalDsc).Anchor

        Case DedAnchor.SDI, DedAnchor.SUI, DedAnchor.MediCompany, DedAnchor.FedERTC,
                  DedAnchor.FedI, DedAnchor.FICA, DedAnchor.Medicare, DedAnchor.FICACompany,
                  DedAnchor.FedEIC, DedAnchor.PenComp

        Case Else
          GoTo NextDedSub

      End Select


      If o_Sum.DedData(i_DedSubTotalDsc).HasDedDataInPay Then
        Dim o_RpData As New RpDataType

        With o_RpData
          .LineType = ppLine.SubItem
          .Name = clsCoDed.GetTitle(i_DedSubTotalDsc)
          .Amount = o_Sum.DedData(i_DedSubTotalDsc).Amount
          mo_RpDataAL.Add(o_RpData)
          mcy_SubTotal = mcy_SubTotal + .Amount
        End With

        mb_FoundDeduction = True

      End If

NextDedSub:
    Next i_DedSubTotalDsc

    ' This group closes with a subtotal even when only one line was found. Its title comes from
    ' the deposit entry for the Taxes anchor.
    If mb_FoundDeduction Then
      Dim o_RpData As New RpDataType

      With o_RpData
        .LineType = ppLine.SubTotal
        .Name = clsCoDpo.GetTitle(clsCoDpo.GetId(DpoAnchor.Taxes, "**"))
        .Amount = mcy_SubTotal
        mo_RpDataAL.Add(o_RpData)
        mcy_GrandTotalCurrent = mcy_GrandTotalCurrent + o_RpData.Amount
      End With
    End If

    fMain.ProgressEnd()


    'employer taxes
    fMain.ProgressStart("Generating Report", o_Sum.DedData.GetUpperBound(0) + 1)
    i = 0

    ' Only the first FUTA entry that has pay data is listed, as a SingleItem added directly to the
    ' grand total. Exit For ends the scan there.
    For i_DedSubTotalDsc = 0 To o_Sum.DedData.GetUpperBound(0)
      i = i + 1
      fMain.ProgressUpdate(i, "")

      Select Case o_Sum.DedData(i_DedSubTotalDsc).Anchor

        Case DedAnchor.FUTA

          If o_Sum.DedData(i_DedSubTotalDsc).HasDedDataInPay Then
            Dim o_RpData As New RpDataType

            With o_RpData
              .LineType = ppLine.SingleItem
              .Name = clsCoDed.GetTitle(i_DedSubTotalDsc)
              .Amount = o_Sum.DedData(i_DedSubTotalDsc).Amount
              mo_RpDataAL.Add(o_RpData)
              mcy_GrandTotalCurrent = mcy_GrandTotalCurrent + .Amount
            End With

            Exit For
          End If

      End Select
    Next i_DedSubTotalDsc

    fMain.ProgressEnd()

    ' state taxes
    Dim i_CommandWk As OleDbCommand
    Dim i_ReaderWk As OleDbDataReader
    Dim i_StateSubTotals As Integer
    Dim as_StateSubTotals() As String
    Dim i_StateIndex As Integer

    ' The abbreviations from aCoState, in alphabetical order, fix the order of the state groups. A
    ' deduction whose State matches none of them is not listed in this section.
    i_CommandWk = New OleDbCommand()
    i_CommandWk.Connection = go_Company.Connection
    i_CommandWk.CommandText = "SELECT Abbreviation FROM aCoState " &
            "ORDER BY Abbreviation"
    i_ReaderWk = i_CommandWk.ExecuteReader()

    i_StateSubTotals = 0
    While i_ReaderWk.Read()
      ' The array grows by one per row read. With no rows it stays Nothing, which is why the count
      ' is checked before looping over it.
      ReDim Preserve as_StateSubTotals(i_StateSubTotals)

      as_StateSubTotals(i_StateSubTotals) = i_ReaderWk("Abbreviation")

      i_StateSubTotals = i_StateSubTotals + 1
    End While

    i_ReaderWk.Close()

    If i_StateSubTotals > 0 Then

      For i_StateIndex = 0 To as_StateSubTotals.GetUpperBound(0)
        Dim i_Ded As Integer
        Dim mi_LineCount As Integer

        mb_FoundDeduction = False
        mcy_SubTotal = 0.0
        mi_LineCount = 0

        fMain.ProgressStart("Generating Report", o_Sum.DedData.GetUpperBound(0) + 1)
        i = 0

        ' Every deduction is scanned once per state, keeping those of the current state that have
        ' pay data.
        For i_Ded = 0 To o_Sum.DedData.GetUpperBound(0)
          i = i + 1
          fMain.ProgressUpdate(i, "")

          If _
                     o_Sum.DedData(i_Ded).State = as_StateSubTotals(i_StateIndex) AndAlso
                                o_Sum.DedData(i_Ded).HasDedDataInPay Then
            Dim o_RpData As New RpDataType

            With o_RpData
              .LineType = ppLine.SubItem
              .Name = clsCoDed.GetTitle(i_Ded)
              .Amount = o_Sum.DedData(i_Ded).Amount
              mo_RpDataAL.Add(o_RpData)
              mcy_SubTotal = mcy_SubTotal + .Amount
            End With

            mb_FoundDeduction = True
            mi_LineCount = mi_LineCount + 1
          End If

        Next i_Ded

        If mb_FoundDeduction Then

          ' A single line is promoted to SingleItem instead of getting a one-line subtotal. For
          ' example, CA lines of 10 and 5 give a "CA State Taxes" subtotal of 15, while a lone 10
          ' becomes a SingleItem and adds 10 to the grand total.
          If mi_LineCount = 1 Then
            ' The last row is the one just added for this state, because the count is 1 and
            ' nothing has been appended since.
            Dim o_RpData As RpDataType = mo_RpDataAL(mo_RpDataAL.Count - 1)

            With o_RpData
              .LineType = ppLine.SingleItem
              mo_RpDataAL(mo_RpDataAL.Count - 1) = o_RpData
              mcy_GrandTotalCurrent = mcy_GrandTotalCurrent + .Amount
            End With
          Else

            Dim o_RpData As New RpDataType

            With o_RpData
              .LineType = ppLine.SubTotal
              .Name = as_StateSubTotals(i_StateIndex) & " State Taxes"
              .Amount = mcy_SubTotal
              mo_RpDataAL.Add(o_RpData)
              mcy_GrandTotalCurrent = mcy_GrandTotalCurrent + .Amount
            End With
          End If
        End If

        fMain.ProgressEnd()

      Next i_StateIndex

    End If

    ' local taxes
    mb_FoundDeduction = False
    mcy_SubTotal = 0.0

    Dim mi_LineCount2 As Integer

    mi_LineCount2 = 0

    fMain.ProgressStart("Generating Report", o_Sum.DedData.GetUpperBound(0) + 1)
    i = 0

    For i_DedSubTotalDsc = 0 To o_Sum.DedData.GetUpperBound(0)
      i = i + 1
      fMain.ProgressUpdate(i, "")

      ' Local taxes are those with an anchor of 1000 or more, marked as Tax, that have pay data.
      If _
        o_Sum.DedData(i_DedSubTotalDsc).Anchor >= 1000 And
        o_Sum.DedData(i_DedSubTotalDsc).TaxDed = TaxDed.Tax AndAlso
        o_Sum.DedData(i_DedSubTotalDsc).HasDedDataInPay Then
        Dim o_RpData As New RpDataType

        With o_RpData
          .LineType = ppLine.SubItem
          .Name = clsCoDed.GetTitle(i_DedSubTotalDsc)
          .Amount = o_Sum.DedData(i_DedSubTotalDsc).Amount
          mo_RpDataAL.Add(o_RpData)
          mcy_SubTotal = mcy_SubTotal + .Amount
        End With

        mb_FoundDeduction = True
        mi_LineCount2 = mi_LineCount2 + 1
      End If

    Next i_DedSubTotalDsc

    If mb_FoundDeduction Then

      If mi_LineCount2 = 1 Then
        Dim o_RpData As RpDataType = mo_RpDataAL(mo_RpDataAL.Count - 1)

        With o_RpData
          .LineType = ppLine.SingleItem
          mo_RpDataAL(mo_RpDataAL.Count - 1) = o_RpData
          mcy_GrandTotalCurrent = mcy_GrandTotalCurrent + .Amount
        End With
      Else

        Dim o_RpData As New RpDataType

        With o_RpData
          .LineType = ppLine.SubTotal
          .Name = "Local Taxes"
          .Amount = mcy_SubTotal
          mo_RpDataAL.Add(o_RpData)
          mcy_GrandTotalCurrent = mcy_GrandTotalCurrent + .Amount
        End With
      End If
    End If

    fMain.ProgressEnd()

    ' deductions
    mb_FoundDeduction = False
    mcy_SubTotal = 0.0

    Dim mi_LineCount3 As Integer

    mi_LineCount3 = 0

    fMain.ProgressStart("Generating Report", o_Sum.DedData.GetUpperBound(0) + 1)
    i = 0

    For i_DedSubTotalDsc = 0 To o_Sum.DedData.GetUpperBound(0)
      i = i + 1
      fMain.ProgressUpdate(i, "")

      ' Deductions are listed only if the NotDeductedFromNet bit is clear in their ReportCode.
      If _
        o_Sum.DedData(i_DedSubTotalDsc).TaxDed = TaxDed.Ded AndAlso
        o_Sum.DedData(i_DedSubTotalDsc).HasDedDataInPay _
        AndAlso (((o_Sum.DedData(i_DedSubTotalDsc).ReportCode And ReportCode.NotDeductedFromNet) =
                   ReportCode.NotDeductedFromNet) = False) Then
        Dim o_RpData As New RpDataType

        With o_RpData
          .LineType = ppLine.SubItem
          .Name = clsCoDed.GetTitle(i_DedSubTotalDsc)
          .Amount = o_Sum.DedData(i_DedSubTotalDsc).Amount
          mo_RpDataAL.Add(o_RpData)
          mcy_SubTotal = mcy_SubTotal + .Amount
        End With

        mb_FoundDeduction = True
        mi_LineCount3 = mi_LineCount3 + 1
      End If

    Next i_DedSubTotalDsc

    If mb_FoundDeduction Then

      If mi_LineCount3 = 1 Then
        Dim o_RpData As RpDataType = mo_RpDataAL(mo_RpDataAL.Count - 1)

        With o_RpData
          .LineType = ppLine.SingleItem
          mo_RpDataAL(mo_RpDataAL.Count - 1) = o_RpData
          mcy_GrandTotalCurrent = mcy_GrandTotalCurrent + .Amount
        End With
      Else

        Dim o_RpData As New RpDataType

        With o_RpData
          .LineType = ppLine.SubTotal
          .Name = "Deductions"
          .Amount = mcy_SubTotal
          mo_RpDataAL.Add(o_RpData)
          mcy_GrandTotalCurrent = mcy_GrandTotalCurrent + .Amount
        End With
      End If
    End If

    fMain.ProgressEnd()

    ' grand total
    Dim o_GrandTotalRpData As New RpDataType

    With o_GrandTotalRpData
      .LineType = ppLine.GrandTotal
      .Name = "Total Deposit Requirement"
      .Amount = mcy_GrandTotalCurrent
      mo_RpDataAL.Add(o_GrandTotalRpData)
    End With


    Cursor.Current = Cursors.Default

  End Sub

  ''' <summary>
  ''' Called once per printed page. It resumes at the controller's PrintIndex and sets HasMorePages
  ''' to request another call.
  ''' </summary>
  Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)

    Dim i_LineHeading As Integer
    Dim i_LineBody As Integer
    Dim asg_ColumnX(3) As Single
    Dim sg_Scale As Single
    Dim sg_Y As Single

    If go_RpController.PermissionOK = False Then
      sg_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
      clsRpSupport.NoPermission(PArgs, sg_Y)
      Exit Sub
    End If

    Dim dy_HeadingFont As Font = go_RpController.HeadingFont
    Dim dy_BodyFont As Font = go_RpController.BodyFont
    Dim dy_SolidBrush As New SolidBrush(Color.Black)
    Dim dy_Pen As New Pen(Color.Black)

    i_LineHeading = dy_HeadingFont.GetHeight(PArgs.Graphics)
    i_LineBody = dy_BodyFont.GetHeight(PArgs.Graphics)

    ' set up horizontal positioning
    sg_Scale = go_RpController.PageWidth / 750.0!

    If sg_Scale > 1 Then
      sg_Scale = 1
    End If

    ' X0 is the unscaled left edge for names and X1 the indent for subtotal names. X2 and X3 are
    ' the right edges of the Amount and Subtotal columns.
    asg_ColumnX(0) = go_RpController.PageLeft + 80.0!
    asg_ColumnX(1) = asg_ColumnX(0) + 20.0! * sg_Scale
    asg_ColumnX(2) = asg_ColumnX(0) + 400.0! * sg_Scale
    asg_ColumnX(3) = asg_ColumnX(2) + 150.0! * sg_Scale

    ' A page is counted only while rows remain. In the measuring pass, the first row index of each
    ' page is stored under its page number, and the ToPage check below uses it.
    If go_RpController.PrintIndex <= _
        mo_RpDataAL.Count - 1 Then
      go_RpController.PageNumber = _
        go_RpController.PageNumber + 1

      If go_RpController.MeasurePages Then
        go_RpController.TotalPages = _
          go_RpController.TotalPages + 1
        go_RpController(go_RpController.TotalPages) = _
          go_RpController.PrintIndex
      End If

      sg_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
      sg_Y = sg_Y + 10.0!

    End If

    PArgs.HasMorePages = False

    With PArgs.Graphics
      Dim s_Format As String, sg_Right As Single, dy_Size As SizeF

      .DrawString("Item", dy_HeadingFont, dy_SolidBrush, asg_ColumnX(0), sg_Y)

      s_Format = "Amount"
      dy_Size = .MeasureString(s_Format, dy_HeadingFont)
      sg_Right = dy_Size.Width
      ' Right-aligns the text by subtracting its measured width from the column's right edge.
      .DrawString(s_Format, dy_HeadingFont, dy_SolidBrush, asg_ColumnX(2) - sg_Right, sg_Y)

      s_Format = "Subtotal"
      dy_Size = .MeasureString(s_Format, dy_HeadingFont)
      sg_Right = dy_Size.Width
      .DrawString(s_Format, dy_HeadingFont, dy_SolidBrush, asg_ColumnX(3) - sg_Right, sg_Y)

      sg_Y = sg_Y + i_LineBody

      .DrawLine(dy_Pen, asg_ColumnX(0), sg_Y, asg_ColumnX(0) + 150.0!, sg_Y)
      .DrawLine(dy_Pen, asg_ColumnX(2) - 80.0!, sg_Y, asg_ColumnX(2), sg_Y)
      .DrawLine(dy_Pen, asg_ColumnX(3) - 80.0!, sg_Y, asg_ColumnX(3), sg_Y)

      sg_Y = sg_Y + i_LineBody * 0.3

      While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
        Dim o_DataType As RpDataType = mo_RpDataAL(go_RpController.PrintIndex)

        Select Case o_DataType.LineType

          ' Same formatted string in both columns, so one measured width serves both. A blank line
          ' follows.
          Case ppLine.SingleItem
            .DrawString(o_DataType.Name, dy_BodyFont, dy_SolidBrush, asg_ColumnX(0), sg_Y)

            s_Format = Format(o_DataType.Amount, "0.00")
            dy_Size = .MeasureString(s_Format, dy_BodyFont)
            sg_Right = dy_Size.Width
            .DrawString(s_Format, dy_BodyFont, dy_SolidBrush, asg_ColumnX(2) - sg_Right, sg_Y)
            .DrawString(s_Format, dy_BodyFont, dy_SolidBrush, asg_ColumnX(3) - sg_Right, sg_Y)

            sg_Y = sg_Y + (i_LineBody * 2)

          Case ppLine.SubItem
            .DrawString(o_DataType.Name, dy_BodyFont, dy_SolidBrush, asg_ColumnX(0), sg_Y)

            s_Format = Format(o_DataType.Amount, "0.00")
            dy_Size = .MeasureString(s_Format, dy_BodyFont)
            sg_Right = dy_Size.Width
            .DrawString(s_Format, dy_BodyFont, dy_SolidBrush, asg_ColumnX(2) - sg_Right, sg_Y)

            sg_Y = sg_Y + (i_LineBody)

          Case ppLine.SubTotal
            .DrawString(o_DataType.Name, dy_BodyFont, dy_SolidBrush, asg_ColumnX(1), sg_Y)

            s_Format = Format(o_DataType.Amount, "0.00")
            dy_Size = .MeasureString(s_Format, dy_BodyFont)
            sg_Right = dy_Size.Width
            .DrawString(s_Format, dy_BodyFont, dy_SolidBrush, asg_ColumnX(3) - sg_Right, sg_Y)

            sg_Y = sg_Y + (i_LineBody * 2)

          Case ppLine.GrandTotal
            .DrawString(o_DataType.Name, dy_BodyFont, dy_SolidBrush, asg_ColumnX(0), sg_Y)

            s_Format = Format(o_DataType.Amount, "0.00")
            dy_Size = .MeasureString(s_Format, dy_BodyFont)
            sg_Right = dy_Size.Width
            .DrawString(s_Format, dy_BodyFont, dy_SolidBrush, asg_ColumnX(3) - sg_Right, sg_Y)

        End Select

        ' PrintIndex is advanced before the page-break test, so the next page starts at the
        ' following row.
        go_RpController.PrintIndex = go_RpController.PrintIndex + 1

        ' Breaks when within 75 units of the page bottom. When really printing, printing stops
        ' once PrintIndex has passed the first row recorded for ToPage; otherwise another page is
        ' requested. If the rows run out first, HasMorePages stays False.
        If sg_Y > go_RpController.PageBottom - 75.0! Then

          If go_RpController.MeasurePages = False AndAlso
                     go_RpController.PrintIndex > go_RpController(go_RpController.ToPage) Then
            PArgs.HasMorePages = False
          Else
            PArgs.HasMorePages = True
          End If

          Exit While
        End If

      End While
    End With

    ' The pen and brush created here are disposed. The fonts belong to the controller and are left
    ' alone.
    dy_Pen.Dispose()
    dy_SolidBrush.Dispose()
  End Sub

#End Region

#Region "FileReport"

  ''' <summary>
  ''' Shows frmRpToFile modally and returns when the dialog closes.
  ''' </summary>
  Public Shared Sub SendToFile()
    Dim o_Form As New frmRpToFile()
    o_Form.ShowDialog()
  End Sub

  ''' <summary>
  ''' Writes the rows from the last Generate run to the file, quoting and delimiting them as the
  ''' clsRpFile options for this report identifier set.
  ''' </summary>
  Public Shared Sub SendToFile_Text()
    Dim i_FileWk As New clsRpFile(go_RpController.Identifier)
    Dim s_Quote As String
    Dim s_Delimiter As String

    If i_FileWk.OptionQuotes Then
      s_Quote = """"
    Else
      s_Quote = ""
    End If

    ' An unrecognised delimiter becomes an empty string, so the fields run together.
    Select Case i_FileWk.Delimiter
      Case RpDelimiter.Tab
        s_Delimiter = Chr(9)
      Case RpDelimiter.Comma
        s_Delimiter = ","
      Case RpDelimiter.Semicolon
        s_Delimiter = ";"
      Case RpDelimiter.Space
        s_Delimiter = " "
      Case Else
        s_Delimiter = ""
    End Select

    ' A StreamWriter opened on a path creates the file, or overwrites it if it exists.
    Dim o_File As New System.IO.StreamWriter(i_FileWk.FileSpec)

    If i_FileWk.OptionHeading Then

      With o_File
        .Write(s_Quote)
        .Write("Item")
        .Write(s_Quote)
        .Write(s_Delimiter)

        .Write(s_Quote)
        .Write("Amount")
        .Write(s_Quote)
        .Write(s_Delimiter)

        .Write(s_Quote)
        .Write("Subtotal")
        .Write(s_Quote)

        .WriteLine("")
      End With

    End If

    Dim i As Integer

    ' Stops one row short, so the grand total is written only when OptionTotals is set. After the
    ' loop, i equals Count - 1, the grand-total index. For example, with 6 rows the loop runs 0 to
    ' 4 and i ends at 5.
    For i = 0 To mo_RpDataAL.Count - 2
      Dim o_DataType As RpDataType = mo_RpDataAL(i)

      With o_File
        .Write(s_Quote)
        .Write(o_DataType.Name)
        .Write(s_Quote)
        .Write(s_Delimiter)

        ' The two value columns mirror the printed Amount and Subtotal columns for each line type.
        Select Case o_DataType.LineType

          Case ppLine.SingleItem
            .Write(s_Quote)
            .Write(Format(o_DataType.Amount, "0.00"))
            .Write(s_Quote)
            .Write(s_Delimiter)
            .Write(s_Quote)
            .Write(Format(o_DataType.Amount, "0.00"))
            .Write(s_Quote)

          Case ppLine.SubItem
            .Write(s_Quote)
            .Write(Format(o_DataType.Amount, "0.00"))
            .Write(s_Quote)
            .Write(s_Delimiter)
            .Write(s_Quote)
            .Write("")
            .Write(s_Quote)

          Case ppLine.SubTotal, ppLine.GrandTotal
            .Write(s_Quote)
            .Write("")
            .Write(s_Quote)
            .Write(s_Delimiter)
            .Write(s_Quote)
            .Write(Format(o_DataType.Amount, "0.00"))
            .Write(s_Quote)

        End Select

        .WriteLine("")
      End With

    Next i

    ' The grand-total line is written without a trailing line terminator.
    If i_FileWk.OptionTotals Then
      Dim o_DataType As RpDataType = mo_RpDataAL(i)

      With o_File
        .Write(s_Quote)
        .Write(o_DataType.Name)
        .Write(s_Quote)
        .Write(s_Delimiter)
        .Write(s_Quote)
        .Write("")
        .Write(s_Quote)
        .Write(s_Delimiter)
        .Write(s_Quote)
        .Write(Format(o_DataType.Amount, "0.00"))
        .Write(s_Quote)
      End With

    End If

    ' Closing flushes buffered text to the file before the confirmation message is shown.
    o_File.Close()

    MessageBox.Show( _
        "The report file has been created successfully.", _
        "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)
  End Sub

#End Region

End Class
