Option Explicit On

Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports RenbeTix.Support

''' <summary>
''' Generate(receipt id) has to run before PrintPage. The list holds only aRcTax ids, and each
''' record is loaded again as it is printed.
''' </summary>
Public Class clsRpTS_RcTaxList
  '  Generates &Print a list of taxes.

  ' Array list of data values.
  Private Shared mo_DataAL As New ArrayList
  '  Name pertaining to list of taxes or companies.
  Private Shared ms_Name As String
  '*********************************************
  '  Reads values into report data ArrayList.
  '   ai_Id = cash receipt Id.
  '*********************************************
  Public Shared Sub Generate(ByVal ai_IdRc As Int32)
    ' The list is cleared so a second Generate for another receipt replaces the list instead of
    ' adding to it.
    mo_DataAL.Clear()

    'Get header name of Rc. 
    ms_Name = clsRc.GetName(ai_IdRc, go_Company.NameFormat)

    ' Create command object from connection
    Dim lo_Cmd As New OleDbCommand()
    lo_Cmd.Connection = go_Company.Connection
    ' The inner join leaves out receipt taxes that have no matching aCoTax row. The ? placeholder
    ' is bound by position, not by the parameter name.
    lo_Cmd.CommandText = _
      "SELECT aRcTax.Id FROM aCoTax INNER JOIN aRcTax ON aCoTax.Id = aRcTax.IdCoTax " & _
      "WHERE aRcTax.IdRc = ?" & _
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
    ' At factor 1 the offsets are 40, 80, 180 and 80. Column 3 holds the second block's labels.
    fla_CX(1) = fla_CX(0) + 40 * fl_Factor
    fla_CX(2) = fla_CX(1) + 80 * fl_Factor
    fla_CX(3) = fla_CX(2) + 180 * fl_Factor
    fla_CX(4) = fla_CX(3) + 80 * fl_Factor


    Dim fl_Y, fl_Base As Single
    Dim fs_Text As String

    ' Define column heading (7 rows).
    Dim fsa_Labels(6) As String

    ' Used to hold record value.
    Dim lo_Rec As clsRcTax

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

      'Build a record aobut each tax.
      lo_Rec = New clsRcTax(CType(mo_DataAL(go_RpController.PrintIndex), Int32))

      '-----------------------------------------------

      fl_Y += fl_LineH
      ' The record's top row is kept so the second block can start level with the first.
      fl_Base = fl_Y

      '-----------------------------------------------
      '1st column.
      '-----------------------------------------------
      fs_Text = CStr(lo_Rec.Id)
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(0), fl_Y)

      'Tax title
      fs_Text = CStr(lo_Rec.Title)
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(1), fl_Y)

      'IdCoTax
      fl_Y += fl_LineH
      fs_Text = "Co Id:"
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(1), fl_Y)

      fs_Text = CStr(lo_Rec.IdCoTax)
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(2), fl_Y)

      'calc 4
      fl_Y += fl_LineH
      fs_Text = "Calc:"
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(1), fl_Y)

      fs_Text = cGenB.TaxCalculationAsString(lo_Rec.Calculation)
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(2), fl_Y)


      'Rate
      fl_Y += fl_LineH
      fs_Text = "Rate:"
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(1), fl_Y)

      ' The rate shows at least two and up to six decimals: 5 shows as "5.00" and 0.0725 as
      ' "0.0725".
      fs_Text = Format(lo_Rec.Rate, "0.00####")
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(2), fl_Y)

      'basis 5
      fl_Y += fl_LineH
      fs_Text = "Basis:"
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(1), fl_Y)

      fs_Text = Format(lo_Rec.Basis, "0.00")
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(2), fl_Y)

      ' The second block goes back up to the record's top row.
      fl_Y = fl_Base

      '-----------------------------------------------
      '2nd column.
      '-----------------------------------------------

      'cutoff( Use Cutoff From Structure Record)
      fs_Text = "Use Cutoff:"
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(3), fl_Y)

      If lo_Rec.UseCutoff Then
        fs_Text = "Yes"
      Else
        fs_Text = "No"
      End If

      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(4), fl_Y)

      fl_Y += fl_LineH
      fs_Text = "Cutoff:"
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(3), fl_Y)

      fs_Text = Format(lo_Rec.Cutoff, "0.00")
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(4), fl_Y)

      'carry(Carry_Forward From Structure Record) 
      fl_Y += fl_LineH
      fs_Text = "Carry:"
      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(3), fl_Y)

      If lo_Rec.CarryForward Then
        fs_Text = "Yes"
      Else
        fs_Text = "No"
      End If

      PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
        fla_CX(4), fl_Y)

      ' Column one takes five rows. Adding 3 here and 1 at the top of the loop leaves one blank
      ' line before the next record.
      fl_Y += fl_LineH * 3

      go_RpController.PrintIndex += 1

      ' See if at end of page.
      If fl_Y > go_RpController.PageBottom - 5 * fl_LineH Then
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
