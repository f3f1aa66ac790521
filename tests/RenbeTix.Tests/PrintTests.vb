Imports System.Drawing
Imports System.Xml
Imports RenbeTix.Print

''' <summary>
''' 010 Print: the page printers the report base (014 cRxBase.PrintPage) hands a page's Graphics
''' and report XML to.
''' </summary>
<Collection("Windows")>
Public Class PrintTests

  ''' <summary>
  ''' The report XML as cRxBase and cRxTX_ME_941C1 build it, with the "Test Data" setting on (the
  ''' fields print as X and 9 placeholders).
  ''' </summary>
  Private Shared Function Report941C1(ByVal ab_Permission As Boolean) As XmlDocument
    Dim lo_Xml As New XmlDocument()
    lo_Xml.LoadXml("<Report><Title>Form 941/C1-ME</Title><Permission>" & ab_Permission.ToString() & "</Permission>" &
      "<Company><Name>Acme Manufacturing</Name></Company>" &
      "<ReportPeriod><Year>2006</Year><Quarter>1</Quarter><DateStart>2006-01-01</DateStart><DateEnd>2006-03-31</DateEnd>" &
      "<Display>First Quarter 2006</Display></ReportPeriod>" &
      "<Layout><TitleStyle>0</TitleStyle><IncludePageNumber>False</IncludePageNumber><IncludeDateStamp>False</IncludeDateStamp>" &
      "<DateFormat>MM/dd/yyyy</DateFormat><PaperSize>1</PaperSize><Landscape>False</Landscape>" &
      "<FontName_Title>Arial</FontName_Title><FontSize_Title>12</FontSize_Title><FontStyle_Title>1</FontStyle_Title>" &
      "<FontName_Heading>Arial</FontName_Heading><FontSize_Heading>9</FontSize_Heading><FontStyle_Heading>1</FontStyle_Heading>" &
      "<FontName_Body>Arial</FontName_Body><FontSize_Body>9</FontSize_Body><FontStyle_Body>0</FontStyle_Body>" &
      "<LeftMargin>25</LeftMargin><RightMargin>25</RightMargin><TopMargin>25</TopMargin><BottomMargin>25</BottomMargin>" &
      "<PageWidth>850</PageWidth></Layout><TestData>True</TestData>" &
      "<Page1><PageType>Form941C1</PageType></Page1></Report>")
    Return lo_Xml
  End Function

  Private Shared Function PrintPage(ByVal ab_Permission As Boolean) As Bitmap
    Dim lo_Page As New Bitmap(850, 1100)
    Dim lu_Args As New cPrBase.PrArgsType
    Using lo_Graphics As Graphics = Graphics.FromImage(lo_Page)
      lo_Graphics.Clear(Color.White)
      lu_Args.Graphics = lo_Graphics
      lu_Args.RpXML = Report941C1(ab_Permission)
      lu_Args.Page = 1
      lu_Args.IsDisplayed = True
      Dim lo_Print As New cPrTX_ME_941C1(lu_Args)
      lo_Print.Print()
    End Using
    Return lo_Page
  End Function

  Private Shared Function IsDark(ByVal ao_Color As Color) As Boolean
    Return ao_Color.GetBrightness() < 0.5
  End Function

  ''' <summary>
  ''' The Maine 941/C1 page: the form art with its Code 39 barcode at the top right, drawn through
  ''' the barcode control.
  ''' </summary>
  <Fact>
  Public Sub Maine941C1PagePrintsTheFormWithItsBarcode()
    Dim li_Edges As Integer
    Dim li_Dark As Integer
    Using lo_Page As Bitmap = PrintPage(True)
      ' With margins of 25 the form art starts at (1, 9); the barcode at (593, 55), 26 x 1.35 high.
      For li_X As Integer = 593 To 840
        If IsDark(lo_Page.GetPixel(li_X, 70)) <> IsDark(lo_Page.GetPixel(li_X - 1, 70)) Then li_Edges += 1
      Next
      ' Nine Code 39 characters (the code between its start and stop characters) are 45 bars.
      Assert.True(li_Edges >= 80, "bar edges across the barcode: " & li_Edges)
      ' The bars run down the whole bar height.
      For li_X As Integer = 593 To 840
        If IsDark(lo_Page.GetPixel(li_X, 60)) AndAlso IsDark(lo_Page.GetPixel(li_X, 85)) Then li_Dark += 1
      Next
      Assert.True(li_Dark > 40)
    End Using
  End Sub

  ''' <summary>
  ''' Without the report permission the page has the title and the no-permission note, and none of
  ''' the form.
  ''' </summary>
  <Fact>
  Public Sub WithoutPermissionNoFormIsDrawn()
    Using lo_Page As Bitmap = PrintPage(False)
      For li_X As Integer = 593 To 790
        Assert.False(IsDark(lo_Page.GetPixel(li_X, 70)), "barcode at " & li_X)
      Next
      For li_Y As Integer = 120 To 1099
        Assert.False(IsDark(lo_Page.GetPixel(425, li_Y)), "form at " & li_Y)
      Next
    End Using
  End Sub

  ''' <summary>
  ''' The layout preview's seven columns end at the right margin (page width 850, margins 25).
  ''' </summary>
  <Fact>
  Public Sub LayoutPreviewColumnsEndAtTheRightMargin()
    Dim lu_Args As New cPrBase.PrArgsType
    Using lo_Page As New Bitmap(850, 1100)
      Using lo_Graphics As Graphics = Graphics.FromImage(lo_Page)
        lo_Graphics.Clear(Color.White)
        lu_Args.Graphics = lo_Graphics
        lu_Args.RpXML = Report941C1(True)
        lu_Args.Page = 1
        lu_Args.IsDisplayed = True
        Dim lo_Print As New cPrMC_Preview(lu_Args)
        lo_Print.Print()
      End Using
      Dim li_Right As Integer
      For li_X As Integer = 0 To 849
        For li_Y As Integer = 0 To 1099 Step 2
          If IsDark(lo_Page.GetPixel(li_X, li_Y)) Then li_Right = li_X
        Next
      Next
      Assert.InRange(li_Right, 780, 826)
    End Using
  End Sub

End Class
