Imports System.Drawing
Imports System.Drawing.Printing
Imports RenbeTix.Forms

''' <summary>
''' 004 Forms: the federal forms the report code draws onto its print pages.
''' </summary>
<Collection("Windows")>
Public Class FormsTests

  Private Shared Function IsDark(ByVal ao_Color As Color) As Boolean
    Return ao_Color.A > 0 AndAlso ao_Color.GetBrightness() < 0.5
  End Function

  ''' <summary>The dark pixels of the part of the area that lies on the bitmap.</summary>
  Friend Shared Function DarkPixels(ByVal ao_Bitmap As Bitmap, ByVal ao_Area As Rectangle) As Integer
    Dim li_Count As Integer
    For li_X As Integer = Math.Max(ao_Area.Left, 0) To Math.Min(ao_Area.Right, ao_Bitmap.Width) - 1
      For li_Y As Integer = Math.Max(ao_Area.Top, 0) To Math.Min(ao_Area.Bottom, ao_Bitmap.Height) - 1
        If IsDark(ao_Bitmap.GetPixel(li_X, li_Y)) Then li_Count += 1
      Next
    Next
    Return li_Count
  End Function

  ''' <summary>
  ''' A W-2 sheet of four copies, as the W-2 report's page handler prints it, onto a letter page
  ''' (850 x 1100 hundredths of an inch): each quarter of the sheet gets its copy.
  ''' </summary>
  <Fact>
  Public Sub W2SheetOfFourCopiesIsDrawnOnItsPrintPage()
    Dim lo_Handler As PrintPageEventHandler = Sub(sender As Object, PArgs As PrintPageEventArgs)
                                                clsFormW2.DrawFormW2_4Up(PArgs.Graphics, "B", New Point(0, 10), "2006")
                                                clsFormW2.DrawFormW2_4Up(PArgs.Graphics, "2", New Point(410, 10), "2006")
                                                clsFormW2.DrawFormW2_4Up(PArgs.Graphics, "C", New Point(0, 538), "2006")
                                                clsFormW2.DrawFormW2_4Up(PArgs.Graphics, "2", New Point(410, 538), "2006")
                                                PArgs.HasMorePages = False
                                              End Sub
    Using lo_Page As New Bitmap(850, 1100)
      Using lo_Graphics As Graphics = Graphics.FromImage(lo_Page)
        Dim lo_Args As New PrintPageEventArgs(lo_Graphics, New Rectangle(25, 25, 800, 1050), New Rectangle(0, 0, 850, 1100), Nothing)
        lo_Graphics.Clear(Color.White)
        lo_Args.HasMorePages = True
        lo_Handler(Nothing, lo_Args)
        Assert.False(lo_Args.HasMorePages)
      End Using
      For Each lo_Quadrant As Rectangle In {New Rectangle(0, 0, 405, 528), New Rectangle(405, 0, 405, 528),
                                            New Rectangle(0, 528, 405, 528), New Rectangle(405, 528, 405, 528)}
        Assert.True(DarkPixels(lo_Page, lo_Quadrant) > 2000, "a W-2 copy in " & lo_Quadrant.ToString)
      Next
      ' Nothing beyond the four copies.
      Assert.Equal(0, DarkPixels(lo_Page, New Rectangle(0, 1060, 850, 40)))
    End Using
  End Sub

  ''' <summary>
  ''' The copy grid sits at the offset given: a 390 x 475 box with the year in its top row.
  ''' </summary>
  <Fact>
  Public Sub W2CopyIsDrawnAtItsOffset()
    Using lo_Bitmap As New Bitmap(420, 540)
      Using lo_Graphics As Graphics = Graphics.FromImage(lo_Bitmap)
        lo_Graphics.Clear(Color.White)
        clsFormW2.DrawFormW2_4Up(lo_Graphics, "B", New Point(10, 20), "2006")
      End Using

      ' The box's top and left edges, and nothing above or left of it.
      Assert.True(IsDark(lo_Bitmap.GetPixel(200, 20)))
      Assert.True(IsDark(lo_Bitmap.GetPixel(10, 300)))
      Assert.True(IsDark(lo_Bitmap.GetPixel(400, 300)))
      Assert.Equal(0, DarkPixels(lo_Bitmap, New Rectangle(0, 0, 420, 19)))
      Assert.Equal(0, DarkPixels(lo_Bitmap, New Rectangle(0, 20, 9, 470)))
      ' The year between the divider at 270 and the OMB number at 340.
      Assert.True(DarkPixels(lo_Bitmap, New Rectangle(10 + 275, 21, 60, 23)) > 30)
    End Using
  End Sub

  ''' <summary>
  ''' Form 940 page 2, Part II line 5 takes the amount from Part I, line 7 (the total page 1 says
  ''' goes there): the label on the page is that text in the 9-point font at its place.
  ''' </summary>
  <Fact>
  Public Sub Form940Line5PointsToPartILine7()
    Using lo_Page As New Bitmap(850, 1100), lo_Label As New Bitmap(850, 1100)
      Using lo_Graphics As Graphics = Graphics.FromImage(lo_Page)
        lo_Graphics.Clear(Color.White)
        clsForm940.DrawForm940_Page2(lo_Graphics, New Point(0, 0), "2006")
      End Using
      Using lo_Graphics As Graphics = Graphics.FromImage(lo_Label), lo_Font As New Font("Arial", 9, FontStyle.Regular)
        lo_Graphics.Clear(Color.White)
        ' Page 2 origin (15, 6); the label sits at x + 36, y + 20 + 20 rows of 16.66667.
        lo_Graphics.DrawString("Enter the amount from Part I, line 7:", lo_Font, Brushes.Black, 15 + 36, 6 + 20 + (16.66667F * 20))
      End Using

      ' The label's line, up to where its dotted leader starts at x 255.
      Dim li_Differ As Integer
      For li_X As Integer = 48 To 245
        For li_Y As Integer = 357 To 375
          If lo_Page.GetPixel(li_X, li_Y).ToArgb <> lo_Label.GetPixel(li_X, li_Y).ToArgb Then li_Differ += 1
        Next
      Next
      Assert.True(DarkPixels(lo_Label, New Rectangle(48, 357, 198, 19)) > 100)
      Assert.Equal(0, li_Differ)
    End Using
  End Sub

  ''' <summary>
  ''' Schedule H page 2, line 15 has its dotted leader between the end of its text and the
  ''' entry box at x 465.
  ''' </summary>
  <Fact>
  Public Sub ScheduleHLine15HasItsDottedLeader()
    Using lo_Page As New Bitmap(850, 1100)
      Using lo_Graphics As Graphics = Graphics.FromImage(lo_Page)
        lo_Graphics.Clear(Color.White)
        clsScheduleH.DrawScheduleH_Page2(lo_Graphics, New Point(0, 0), "2006")
      End Using
      ' Row 13 (y 15 + 13 rows of 16.66667), right of the text ending near x 430.
      Assert.True(DarkPixels(lo_Page, New Rectangle(434, 232, 29, 17)) > 0)
    End Using
  End Sub

End Class
