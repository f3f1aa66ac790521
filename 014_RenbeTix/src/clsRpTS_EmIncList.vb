' Prints one employee's income setups, one block per record, through the shared report controller.
' Generate must run first: it caches the employee name and the ordered record ids in shared
' fields, which PrintPage then reads on every page callback. PrintPage draws records starting at
' the controller's PrintIndex, advances that index once per record and asks for another page when
' the last block ends too close to the bottom margin. During a measuring pass it also stores each
' page's starting PrintIndex in the controller, which the real pass compares against when deciding
' where to stop.
Imports System.Data.OleDb
Imports RenbeTix.Support

Public Class clsRpTS_EmIncList

#Region " Private Data "
  Private Shared ms_Name As String
  ''' <summary>
  ''' Ids of the employee income rows in print order; the list is shared and reused across reports,
  ''' so Generate clears it before each fill.
  ''' </summary>
  Private Shared mo_DataAL As New ArrayList
#End Region

#Region " Generate "

  Public Shared Sub Generate(ByVal ai_IdEm As Integer)
    ' clear generation time dependent variables
    mo_DataAL.Clear()

    ' get the employee name
    ms_Name = clsEm.GetName(ai_IdEm, go_Company.NameFormat)

    Dim llo_Cmd As New OleDbCommand
    Dim llo_DR As OleDbDataReader

    ' set up the command
    llo_Cmd.Connection = go_Company.Connection
    ' The inner join keeps only employee income rows whose IdCoInc matches a company income row,
    ' and ListPosition sets the print order.
    llo_Cmd.CommandText = _
    "SELECT aEmInc.Id FROM aCoInc INNER JOIN aEmInc ON aCoInc.Id = aEmInc.IdCoInc WHERE aEmInc.IdEm = " & _
    CStr(ai_IdEm) & " ORDER BY ListPosition"

    ' execute the command
    llo_DR = llo_Cmd.ExecuteReader

    ' loop the list
    While llo_DR.Read
      mo_DataAL.Add(llo_DR("Id"))
    End While

    ' close the reader
    llo_DR.Close()
  End Sub

#End Region

#Region " Print Page "

  Public Shared Sub PrintPage(ByVal PArgs As Printing.PrintPageEventArgs)
    Dim lo_HeadingFont As System.Drawing.Font
    Dim lo_BodyFont As System.Drawing.Font
    Dim lo_SolidBrush As System.Drawing.SolidBrush
    Dim lo_EmInc As clsEmInc

    Dim lf_Width As Single
    Dim lf_Col(10) As Single
    Dim lf_Y As Single

    Dim ls_Flags(6) As String

    Dim lf_SaveY As Single
    Dim ls_Temp As String
    Dim li_I As Integer

    Dim li_BodyHeight As Integer

    ' get the fonts and brushes
    lo_HeadingFont = go_RpController.HeadingFont
    lo_BodyFont = go_RpController.BodyFont
    lo_SolidBrush = New SolidBrush(Color.Black)
    ' GetHeight returns a Single; storing it in an Integer rounds it, e.g. 14.6 becomes 15, so
    ' every row step is a whole number of units.
    li_BodyHeight = lo_BodyFont.GetHeight(PArgs.Graphics)

    ' reduce the size if the page does not fit on the window
    lf_Width = go_RpController.PageWidth / 750
    ' Scale factor for the column offsets: a 600-wide page gives 0.8, putting column 1 at PageLeft
    ' plus 32; pages 750 or wider keep the full-size offsets.
    If lf_Width > 1 Then
      lf_Width = 1
    End If

    ' tabs
    lf_Col(0) = go_RpController.PageLeft
    lf_Col(1) = lf_Col(0) + (40 * lf_Width)
    lf_Col(2) = lf_Col(1) + (80 * lf_Width)
    lf_Col(3) = lf_Col(2) + (140 * lf_Width)
    lf_Col(4) = lf_Col(3) + (80 * lf_Width)
    lf_Col(5) = lf_Col(4) + (80 * lf_Width)

    ' now check to see if we are ready for a new page
    If go_RpController.PrintIndex <= mo_DataAL.Count - 1 Then

      ' increment the page
      go_RpController.PageNumber += 1

      ' increment the page counter for measurment pass
      If go_RpController.MeasurePages Then
        go_RpController.TotalPages += 1
        ' The controller's default property keeps, under the new page number, the PrintIndex that
        ' page starts at.
        go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
      End If

      ' print the heading 
      lf_Y = clsRpSupport.Heading(PArgs, go_RpController, _
        go_Company.Name, go_RpController.Title, ms_Name)

    End If

    ' set the default value in case there are no lines on the page
    PArgs.HasMorePages = False

    ' When the list is empty or fully printed, no heading is drawn, this loop never runs and no
    ' further page is requested.
    While go_RpController.PrintIndex <= mo_DataAL.Count - 1

      ' get the next line item 
      lo_EmInc = New clsEmInc(CType(mo_DataAL(go_RpController.PrintIndex), Integer))

      ' get the starting position
      lf_Y += li_BodyHeight
      ' Each record is three columns that all start at this row: detail rows at columns 1 and 2,
      ' shift rows at columns 3 and 4, and seven flag rows at column 5.
      lf_SaveY = lf_Y

      ' id title
      ls_Temp = CStr(lo_EmInc.Id)
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(0), lf_Y)

      ls_Temp = lo_EmInc.Title
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(1), lf_Y)
      lf_Y += li_BodyHeight

      ' id co inc
      ls_Temp = "Co Id:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(1), lf_Y)

      ls_Temp = CStr(lo_EmInc.IdCoInc)
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(2), lf_Y)
      lf_Y += li_BodyHeight

      ' calculation
      ls_Temp = "Calc:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(1), lf_Y)

      ls_Temp = cGenB.IncCalculationAsString(lo_EmInc.Calculation)
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(2), lf_Y)
      lf_Y += li_BodyHeight

      ' rate
      ls_Temp = "Rate:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(1), lf_Y)

      ' 0.00#### prints two to six decimals, e.g. 7.5 becomes 7.50 and 1.2345678 becomes 1.234568.
      ls_Temp = Format(lo_EmInc.Rate, "0.00####")
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(2), lf_Y)
      lf_Y += li_BodyHeight

      ' basis
      ls_Temp = "Basis:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(1), lf_Y)

      ls_Temp = Format(lo_EmInc.Basis, "0.00")
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(2), lf_Y)

      lf_Y = lf_SaveY

      ' shift id
      ls_Temp = "Shift Id:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(3), lf_Y)

      ls_Temp = CStr(lo_EmInc.ShiftIdCoInc)
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(4), lf_Y)
      lf_Y += li_BodyHeight

      ' shift rate
      ls_Temp = "Shift Rate:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(3), lf_Y)

      ls_Temp = Format(lo_EmInc.ShiftRate, "0.00####")
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(4), lf_Y)
      lf_Y += li_BodyHeight

      ' shift method
      ls_Temp = "Method:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(3), lf_Y)

      Select Case lo_EmInc.ShiftMethod
        Case cEnum.ShiftMethod.Add
          ls_Temp = "Add"
        Case Else
          ' Every shift method other than Add is printed as Multiply.
          ls_Temp = "Multiply"
      End Select
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(4), lf_Y)

      lf_Y = lf_SaveY

      ls_Flags = clsRpSupport.FlagString(lo_EmInc.Flags)

      For li_I = 0 To 6
        ' lf_Y ends seven rows below the record's first row, the tallest column, so the flags set
        ' where the next record starts.
        PArgs.Graphics.DrawString(ls_Flags(li_I), lo_BodyFont, lo_SolidBrush, lf_Col(5), lf_Y)
        lf_Y += li_BodyHeight
      Next

      ' increment the index
      go_RpController.PrintIndex += 1

      ' leave room for the diagnostic info
      If lf_Y > go_RpController.PageBottom - (7 * li_BodyHeight) Then
        ' The test runs only after a whole record is drawn, keeping seven body rows free. In the
        ' real pass printing stops once PrintIndex passes the index stored for ToPage; in the
        ' measuring pass another page is always requested.
        If go_RpController.MeasurePages = False AndAlso go_RpController.PrintIndex > go_RpController(go_RpController.ToPage) Then
          PArgs.HasMorePages = False
        Else
          PArgs.HasMorePages = True
        End If
        Exit While
      End If

    End While

    lo_SolidBrush.Dispose()

  End Sub

#End Region

End Class
