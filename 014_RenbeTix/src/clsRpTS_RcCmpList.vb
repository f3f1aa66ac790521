Option Explicit On

Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports RenbeTix.Support

''' <summary>
''' Same paging as the tax list, but the second block is a column of seven flag lines.
''' </summary>
Public Class clsRpTS_RcCmpList
  '  Generates &Print a list of companies.

  ' Array list of data values.
  Private Shared mo_DataAL As New ArrayList
  '  Name pertaining to list of taxes or companies.
  Private Shared ms_Name As String
  '*********************************************
  '  Reads values into report data ArrayList.
  '   ai_Id = cash receipt Id.
  '*********************************************
  Public Shared Sub Generate(ByVal ai_IdRc As Int32)
    ' The list is cleared so a second Generate replaces it instead of adding to it.
    mo_DataAL.Clear()

    'Get header name of Rc. 
    ms_Name = clsRc.GetName(ai_IdRc, go_Company.NameFormat)

    ' Create command object from connection
    Dim lo_Cmd As New OleDbCommand()
    lo_Cmd.Connection = go_Company.Connection
    ' The inner join leaves out receipt companies that have no matching aCoCmp row. The ?
    ' placeholder is bound by position.
    lo_Cmd.CommandText = _
      "SELECT aRcCmp.Id FROM aCoCmp INNER JOIN aRcCmp ON aCoCmp.Id = aRcCmp.IdCoCmp " & _
      "WHERE aRcCmp.IdRc = ?" & _
      " ORDER BY ListPosition"
    lo_Cmd.Parameters.AddWithValue("@IdRc", ai_IdRc)

    ' Define data reader
    Dim lo_DR As OleDbDataReader = lo_Cmd.ExecuteReader()

    ' Do while we find table rows.
    Do While lo_DR.Read()
      mo_DataAL.Add(lo_DR("Id"))
    Loop

    ' Close data reader
    lo_DR.Close()

  End Sub
  '*********************************************
  '  Produces 1 page of a multi page report.
  '*********************************************
  Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)

    ' Link to heading & body font.
    Dim fo_HeadFont As Font = go_RpController.HeadingFont
    Dim fo_BodyFont As Font = go_RpController.BodyFont

    ' Compute brushes.
    Dim fo_Brush As Brush = New SolidBrush(Color.Black)

    ' Compute line height.
    Dim fl_LineH As Integer = CType(fo_BodyFont.GetHeight(PArgs.Graphics), Int32)

    'Message defaults after the form was designed at 750 pix on monitor
    'If it is less than 750 pix, we will set factor less then one.
    Dim fl_Factor As Single = go_RpController.PageWidth / 750
    If fl_Factor > 1 Then
      fl_Factor = 1
    End If

    ' Define column positions. (11 columns)
    Dim fla_CX(10) As Single
    fla_CX(0) = go_RpController.PageLeft
    ' At factor 1 the offsets are 40, 80, 100, 80 and 80. Only column 5 is used for the flags.
    fla_CX(1) = fla_CX(0) + 40 * fl_Factor
    fla_CX(2) = fla_CX(1) + 80 * fl_Factor
    fla_CX(3) = fla_CX(2) + 100 * fl_Factor
    fla_CX(4) = fla_CX(3) + 80 * fl_Factor
    fla_CX(5) = fla_CX(4) + 80 * fl_Factor


    Dim fl_Y, fl_Base As Single
    Dim fs_Text As String

    ' Define column heading (7 rows).
    Dim fsa_Labels(6) As String

    ' Used to hold record value.
    Dim lo_Rec As clsRcCmp

    Dim fi_Line As Int32

    ' See if there is new page.
    If go_RpController.PrintIndex <= mo_DataAL.Count - 1 Then

      ' Page is greater than one, update page counters.
      go_RpController.PageNumber += 1
      If go_RpController.MeasurePages Then
        go_RpController.TotalPages += 1
        go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
      End If

      ' Print heading.
      fl_Y = clsRpSupport.Heading(PArgs, go_RpController, _
        go_Company.Name, go_RpController.Title, ms_Name)

    End If

    PArgs.HasMorePages = False

    '---------------------------------
    ' Do while page is not complete.
    '---------------------------------
    Do While go_RpController.PrintIndex <= mo_DataAL.Count - 1

      'Build a record aobut each cmp.
      lo_Rec = New clsRcCmp(CType(mo_DataAL(go_RpController.PrintIndex), Int32))

      '-----------------------------------------------

      fl_Y += fl_LineH
      ' The record's top row is kept so the flag lines start level with the title.
      fl_Base = fl_Y

      '-----------------------------------------------
      '1st column.
      '-----------------------------------------------
      fs_Text = CStr(lo_Rec.Id)
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(0), fl_Y)

      'Cmp title
      fs_Text = CStr(lo_Rec.Title)
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(1), fl_Y)

      'IdCoCmp
      fl_Y += fl_LineH
      fs_Text = "Co Id:"
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(1), fl_Y)

      fs_Text = CStr(lo_Rec.IdCoCmp)
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(2), fl_Y)

      'calc 4
      fl_Y += fl_LineH
      fs_Text = "Calc:"
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(1), fl_Y)

      fs_Text = cGenB.CmpCalculationAsString(lo_Rec.Calculation)
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(2), fl_Y)


      'Rate
      fl_Y += fl_LineH
      fs_Text = "Rate:"
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(1), fl_Y)

      ' The rate shows at least two and up to six decimals: 5 shows as "5.00".
      fs_Text = Format(lo_Rec.Rate, "0.00####")
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(2), fl_Y)

      'basis 
      fl_Y += fl_LineH
      fs_Text = "Basis:"
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(1), fl_Y)

      fs_Text = Format(lo_Rec.Basis, "0.00")
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(2), fl_Y)

      ' The flag column goes back up to the record's top row.
      fl_Y = fl_Base

      '-----------------------------------------------
      '2nd column.
      '-----------------------------------------------

      'Flags (Taxable, Part N Load) 
      fsa_Labels = clsRpSupport.FlagString(lo_Rec.Flags)

      ' Seven flag rows are longer than the five rows of column one. This leaves fl_Y at top + 7
      ' lines, so the next record starts at top + 8 with one blank line between.
      For fi_Line = 0 To 6
        PArgs.Graphics.DrawString(fsa_Labels(fi_Line), fo_BodyFont, fo_Brush, _
            fla_CX(5), fl_Y)
        fl_Y += fl_LineH
      Next

      go_RpController.PrintIndex += 1

      ' See if at end of page.
      If fl_Y > go_RpController.PageBottom - 7 * fl_LineH Then
        ' At end of page.

        ' See if just measuring.
        If Not go_RpController.MeasurePages Then
          ' This is printing report & we have found all pages.
          If go_RpController.PrintIndex > go_RpController(go_RpController.ToPage) Then
            PArgs.HasMorePages = False
            Exit Do
          End If
        End If

        ' Get here, we need to prepare for next page.
        PArgs.HasMorePages = True
        Exit Do

      End If

    Loop

    fo_Brush.Dispose()

  End Sub

End Class
