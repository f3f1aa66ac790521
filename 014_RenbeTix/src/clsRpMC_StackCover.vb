' Draws a one-page cover for a report stack: centered blocks for the organization name, mailing
' address, stack name and print date, then an optional left-aligned list of the stack's item
' titles, each block switched on by one bit of the stack's CoverOptions. PrintPage gets its fonts
' from GetFont. Whichever centered block prints first uses the title level, and the following
' blocks use the heading level. The page always ends the print job.
Imports RenbeTix.Support

Public Class clsRpMC_StackCover

  ''' <summary>
  ''' Maps a level to one of the controller's shared fonts: 3 title, 2 heading, 1 body. Any other
  ''' level gets a new 8-point regular Arial.
  ''' </summary>
  Private Shared Function GetFont(ByVal ai_Level As Integer) As Font
    Select Case ai_Level
      Case 3
        Return go_RpController.TitleFont
      Case 2
        Return go_RpController.HeadingFont
      Case 1
        Return go_RpController.BodyFont
      Case Else
        Return New Font("Arial", 8, FontStyle.Regular)
    End Select
  End Function

  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    Dim ldo_Brush As New System.Drawing.SolidBrush(System.Drawing.Color.Black)
    ' Horizontal middle of the printable area. Each centered line starts half its measured width
    ' to the left of it; e.g. a center of 400 and a text width of 120 give X = 340.
    Dim lf_CenterX As Single = go_RpController.PageLeft + go_RpController.PageWidth / 2
    Dim lf_PosX As Single 'location to start printing text
    ' Cover text starts at a fixed 250 units down, whatever the page top is.
    Dim lf_PosY As Single = 250
    ' Loads the stack named by the controller's current item id; its CoverOptions bits decide
    ' which blocks appear.
    Dim lu_RpStack As New clsRpStack(go_RpController.IdItem)
    Dim ldo_Font As Font
    Dim ls_Text As String
    Dim li_Level As Integer = 3 ' 3 = Title Font

    ldo_Font = GetFont(li_Level)

    ' *** Organization Name ***
    If cGen.BitCheck(lu_RpStack.CoverOptions, 1) = True Then
      ' Bits are tested in the order 1, 5, 2, 3, 4, which is also the top-to-bottom order on the
      ' page.
      ls_Text = go_Company.Name
      lf_PosX = lf_CenterX - PArgs.Graphics.MeasureString(ls_Text, ldo_Font).Width / 2
      PArgs.Graphics.DrawString(ls_Text, ldo_Font, ldo_Brush, lf_PosX, lf_PosY)
      lf_PosY += ldo_Font.Height
      ' The step down from title to heading level happens once only, after the first block that
      ' prints. So if the name is off, the address takes the title font instead.
      If li_Level = 3 Then
        li_Level = 2
        ldo_Font = GetFont(li_Level)
      End If
    End If

    ' *** Organization Mailing Address ***
    If cGen.BitCheck(lu_RpStack.CoverOptions, 5) = True Then
      ' Only the first two formatted address lines are printed.
      ls_Text = go_Company.Address.Lines2(0)
      lf_PosX = lf_CenterX - PArgs.Graphics.MeasureString(ls_Text, ldo_Font).Width / 2
      PArgs.Graphics.DrawString(ls_Text, ldo_Font, ldo_Brush, lf_PosX, lf_PosY)
      lf_PosY += ldo_Font.Height
      ls_Text = go_Company.Address.Lines2(1)
      lf_PosX = lf_CenterX - PArgs.Graphics.MeasureString(ls_Text, ldo_Font).Width / 2
      PArgs.Graphics.DrawString(ls_Text, ldo_Font, ldo_Brush, lf_PosX, lf_PosY)
      ' The second address line advances two lines, leaving a blank gap before the next block.
      lf_PosY += ldo_Font.Height * 2
      If li_Level = 3 Then
        li_Level = 2
        ldo_Font = GetFont(li_Level)
      End If
    End If

    ' *** Report Title ***
    If cGen.BitCheck(lu_RpStack.CoverOptions, 2) = True Then
      ls_Text = lu_RpStack.Name
      lf_PosX = lf_CenterX - PArgs.Graphics.MeasureString(ls_Text, ldo_Font).Width / 2
      PArgs.Graphics.DrawString(ls_Text, ldo_Font, ldo_Brush, lf_PosX, lf_PosY)
      lf_PosY += ldo_Font.Height
      If li_Level = 3 Then
        li_Level = 2
        ldo_Font = GetFont(li_Level)
      End If
    End If

    ' *** Date printed ***
    If cGen.BitCheck(lu_RpStack.CoverOptions, 3) = True Then
      ' The date block leaves the font level alone; the list below sets its own font.
      ls_Text = go_RpController.DateString
      lf_PosX = lf_CenterX - PArgs.Graphics.MeasureString(ls_Text, ldo_Font).Width / 2
      PArgs.Graphics.DrawString(ls_Text, ldo_Font, ldo_Brush, lf_PosX, lf_PosY)
      lf_PosY += ldo_Font.Height
    End If

    ' *** Include reports list ***
    If cGen.BitCheck(lu_RpStack.CoverOptions, 4) = True Then
      ' The item list uses the body font, starts 100 units below the last block and is indented
      ' 200 units from PageLeft. All titles go on this same page.
      ldo_Font = GetFont(1)
      lf_PosY += 100
      For Each lo_Item As clsRpStackItem In lu_RpStack.ItemAL
        ls_Text = lo_Item.Title
        lf_PosX = go_RpController.PageLeft + 200
        PArgs.Graphics.DrawString(ls_Text, ldo_Font, ldo_Brush, lf_PosX, lf_PosY)
        lf_PosY += ldo_Font.Height
      Next
    End If

    ldo_Brush.Dispose()
    ' The cover is always a single page.
    PArgs.HasMorePages = False

  End Sub

End Class
