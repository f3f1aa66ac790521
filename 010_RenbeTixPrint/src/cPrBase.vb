' Draws the shared parts of a printed or displayed report from settings held in an XML document.
' Callers fill mu_PrArgs with a Graphics surface, the settings XML, the page number and the
' offsets, then call Initialize. Initialize reads margins, page size, fonts and the date format
' into protected fields and sets the form origin (fX, fY) and data origin (dX, dY). PrintTitle and
' PrintNoPermission then draw with those fields, so they must run after Initialize and on the
' Graphics stored in mu_PrArgs. PrintTitle returns the Y coordinate just below the title block for
' the next section to start from.
Imports RenbeTix.Print.RenbeTix.Support

Public Class cPrBase

#Region " Initialization Related Functions "
	''' <summary>
	''' Must be set before Initialize runs. Initialize reads RpXML, IsDisplayed and the four offsets
	''' from it, and PrintTitle reads Graphics, RpXML and Page.
	''' </summary>
	Protected mu_PrArgs As cPrBase.PrArgsType
	''' <summary>
	''' Filled from the //Permission node by Initialize. The members shown here only set it;
	''' PrintNoPermission does not read it.
	''' </summary>
	Protected mb_HasPermission As Boolean

	''' <summary>
	''' Form and data origins both start at the left/top margin and differ only by the form or data
	''' offset, so either layer can be shifted on its own. With margin 50, OffsetX_Form 0 and
	''' OffsetX_Data 3, a displayed page gets fX 50 and dX 53; a printed one gets 25 and 28.
	''' </summary>
	Protected fX As Single			 'Formula X
	Protected fY As Single			 'Formula Y
	Protected dX As Single			 'Data X
	Protected dY As Single			 'Data Y

	''' <summary>
	''' Line heights of the body and heading fonts, set at the end of Initialize from
	''' Font.GetHeight() with no Graphics argument.
	''' </summary>
	Protected mr_BVert As Single
	Protected mr_HVert As Single
	Protected mr_PageWidth As Single
	''' <summary>
	''' If the XML has no PageHeight node, this keeps its earlier value, which is 0 on a new object,
	''' and usable height becomes minus the top and bottom margins.
	''' </summary>
	Protected mr_PageHeight As Single
	Protected mr_UsableWidth As Single
	Protected mr_UsableHeight As Single

	Protected mo_TitleFont As Font
	Protected mo_HeadingFont As Font
	Protected mo_BodyFont As Font
	Protected mo_Brush As Brush
	Protected mo_Pen As Pen
	''' <summary>
	''' Format string passed to VB Format for the date stamp in PrintTitle.
	''' </summary>
	Protected ms_DateFormat As String

	''' <summary>
	''' A Structure, so assigning one copies all its fields, while Graphics and RpXML remain
	''' references to the same objects.
	''' </summary>
	Public Structure PrArgsType
		Public Graphics As Graphics
		Public RpXML As System.Xml.XmlDocument
		Public Page As Integer
		Public IsDisplayed As Boolean
		Public Form_Generate As Boolean
		Public Form_PrintLabelData As Boolean
		Public Form_PrintOtherData As Boolean
		Public OffsetX_Data As Single
		Public OffsetY_Data As Single
		Public OffsetX_Form As Single
		Public OffsetY_Form As Single
		Public Shading As Single
	End Structure

	''' <summary>
	''' Every node read here but PageHeight must exist. SelectSingleNode returns Nothing for a
	''' missing path, and reading InnerText then throws. CBool accepts "True"/"False" or a
	''' number, and CSng parses with the current culture's decimal separator.
	''' </summary>
	Friend Sub Initialize()
		'Capture permissions
		mb_HasPermission = _
		 CBool(mu_PrArgs.RpXML.SelectSingleNode("//Permission").InnerText)
		'Capture layout settings
		Dim v_PaperSize As String = _
		 mu_PrArgs.RpXML.SelectSingleNode("//Layout/PaperSize").InnerText
		Dim v_Landscape As Boolean = _
		 CBool(mu_PrArgs.RpXML.SelectSingleNode("//Layout/Landscape").InnerText)
		mr_PageWidth = _
		 CSng(mu_PrArgs.RpXML.SelectSingleNode("//Layout/PageWidth").InnerText)
		Dim v_LMargin As Single = _
		 CSng(mu_PrArgs.RpXML.SelectSingleNode("//Layout/LeftMargin").InnerText)
		' Displayed output uses the margins as given. Printed output moves both origins 25 units
		' left, and further down 14 units up.
		If mu_PrArgs.IsDisplayed Then
			fX = v_LMargin + mu_PrArgs.OffsetX_Form
			dX = v_LMargin + mu_PrArgs.OffsetX_Data
		Else
			fX = v_LMargin + mu_PrArgs.OffsetX_Form - 25
			dX = v_LMargin + mu_PrArgs.OffsetX_Data - 25
		End If
		' Usable width is page width minus both side margins, for example 850 - 50 - 50 = 750.
		' PrintTitle spans exactly this width.
		mr_UsableWidth = mr_PageWidth - _
		 v_LMargin - CSng(mu_PrArgs.RpXML.SelectSingleNode("//Layout/RightMargin").InnerText)
		Dim v_TMargin As Single = _
		 CSng(mu_PrArgs.RpXML.SelectSingleNode("//Layout/TopMargin").InnerText)
		If mu_PrArgs.IsDisplayed Then
			fY = v_TMargin + mu_PrArgs.OffsetY_Form
			dY = v_TMargin + mu_PrArgs.OffsetY_Data
		Else
			fY = v_TMargin + mu_PrArgs.OffsetY_Form - 14
			dY = v_TMargin + mu_PrArgs.OffsetY_Data - 14
		End If
		' PageHeight is the one layout node read here that may be absent.
		Dim lo_PageHeight As System.Xml.XmlNode = mu_PrArgs.RpXML.SelectSingleNode("//Layout/PageHeight")
		If lo_PageHeight IsNot Nothing Then mr_PageHeight = CSng(lo_PageHeight.InnerText)
		mr_UsableHeight = mr_PageHeight - _
		 v_TMargin - CSng(mu_PrArgs.RpXML.SelectSingleNode("//Layout/BottomMargin").InnerText)
		Dim v_FontName As String
		Dim v_FontSize As Single
		Dim v_FontStyle As FontStyle
		'Set all required Fonts and Brushes
		v_FontName = mu_PrArgs.RpXML.SelectSingleNode("//Layout/FontName_Title").InnerText
		v_FontSize = CSng(mu_PrArgs.RpXML.SelectSingleNode("//Layout/FontSize_Title").InnerText)
		' The integer is cast straight to the FontStyle flags, so 3 means Bold plus Italic and 0
		' means Regular.
		v_FontStyle = CType(CInt(mu_PrArgs.RpXML.SelectSingleNode("//Layout/FontStyle_Title").InnerText), FontStyle)
		mo_TitleFont = New Font(v_FontName, v_FontSize, v_FontStyle)

		v_FontName = mu_PrArgs.RpXML.SelectSingleNode("//Layout/FontName_Heading").InnerText
		v_FontSize = CSng(mu_PrArgs.RpXML.SelectSingleNode("//Layout/FontSize_Heading").InnerText)
		v_FontStyle = CType(CInt(mu_PrArgs.RpXML.SelectSingleNode("//Layout/FontStyle_Heading").InnerText), FontStyle)
		mo_HeadingFont = New Font(v_FontName, v_FontSize, v_FontStyle)

		v_FontName = mu_PrArgs.RpXML.SelectSingleNode("//Layout/FontName_Body").InnerText
		v_FontSize = CSng(mu_PrArgs.RpXML.SelectSingleNode("//Layout/FontSize_Body").InnerText)
		v_FontStyle = CType(CInt(mu_PrArgs.RpXML.SelectSingleNode("//Layout/FontStyle_Body").InnerText), FontStyle)
		mo_BodyFont = New Font(v_FontName, v_FontSize, v_FontStyle)

		' Brush and pen stay owned by this object and are reused by every drawing call. Nothing
		' shown disposes them.
		mo_Brush = New SolidBrush(Color.Black)
		mo_Pen = New Pen(Color.Black)
		' These must follow the font creation above, since they measure those fonts.
		mr_HVert = mo_HeadingFont.GetHeight()
		mr_BVert = mo_BodyFont.GetHeight()
		ms_DateFormat = mu_PrArgs.RpXML.SelectSingleNode("//Layout/DateFormat").InnerText
	End Sub
#End Region

#Region " Generic Report Sections "
	''' <summary>
	''' Draws three title lines at (dX, dY) in the style named by //Layout/TitleStyle, optionally
	''' with a right-aligned page number and date/time stamp, and returns the Y for the next
	''' section. The block height lrLn1 is three title lines plus 10, and the return value adds a
	''' per-style gap, lrSpace. With a line height of 20 and BoxShadow, the result is dY + 70 + 20.
	''' </summary>
	Friend Function PrintTitle(ByVal as_Line1 As String, ByVal as_Line2 As String, _
	 ByVal as_Line3 As String) As Single
		Dim v_IncludePg, v_IncludeDs As Boolean
		Dim v_NextDate As Date
		Dim v_RpTitleStyle As cEnumR.RpTitleStyle
		v_RpTitleStyle = CType(CInt(mu_PrArgs.RpXML.SelectSingleNode("//Layout/TitleStyle").InnerText), cEnumR.RpTitleStyle)
		v_IncludePg = CBool(mu_PrArgs.RpXML.SelectSingleNode("//Layout/IncludePageNumber").InnerText)
		v_IncludeDs = CBool(mu_PrArgs.RpXML.SelectSingleNode("//Layout/IncludeDateStamp").InnerText)
		' Now is read once, so the printed date and time come from the same instant.
		v_NextDate = Now()

        Dim loBrGray As New SolidBrush(Color.LightGray)
        Dim loBrDkGray As New SolidBrush(Color.DarkGray)
        Dim loBrWhite As New SolidBrush(Color.White)
        Dim lrVert, lrLeft, lrTop As Single, lrSpace As Single
        Dim lrMarge, lrOffset As Single
        Dim loTitleFont As Font
        '>> Initialize font small
        Dim lrSmall As Single = 10.0!
        If mo_TitleFont.Size < 10.0! Then
            lrSmall = mo_TitleFont.Size
        End If
        loTitleFont = New Font(mo_TitleFont.Name, lrSmall, FontStyle.Regular)
        '>> Step through the potential lines
        If as_Line1 = "" Then as_Line1 = mu_PrArgs.RpXML.SelectSingleNode("//Company").InnerText
        If as_Line2 = "" Then as_Line2 = mu_PrArgs.RpXML.SelectSingleNode("//Title").InnerText
        If as_Line3 = "None" Then
            as_Line3 = ""
        ElseIf as_Line3 = "" Then
            as_Line3 = mu_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Display").InnerText
        End If
        '>> Back to Business
		Dim lrLn1 As Single, lrWidth As Single

		With mu_PrArgs.Graphics
            '>> Measure/Adapt to amount of lines
            lrVert = .MeasureString(as_Line1, mo_TitleFont).Height
            lrLn1 = lrVert * 3 + 10
            Select Case v_RpTitleStyle
                Case cEnumR.RpTitleStyle.BoxDouble
                    .DrawRectangle(mo_Pen, dX, dY, mr_UsableWidth, lrLn1)
                    .DrawRectangle(mo_Pen, dX + 3, dY + 3, mr_UsableWidth - 6, lrLn1 - 6)
                    lrLeft = dX + 8
                    lrTop = dY + 8
                    .DrawString(as_Line1, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrTop += lrVert
                    .DrawString(as_Line2, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrTop += lrVert
                    .DrawString(as_Line3, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrMarge = 8
                    lrOffset = 8
                    lrSpace = 10
                Case cEnumR.RpTitleStyle.BoxShadow
                    ' The shadow styles draw a dark rectangle offset by 10 first, then cover it
                    ' with a box 10 narrower, leaving a dark strip along the right and bottom.
                    .FillRectangle(loBrDkGray, dX + 10, dY + 10, mr_UsableWidth - 10, lrLn1)
                    .FillRectangle(loBrWhite, dX, dY, mr_UsableWidth - 10, lrLn1)
                    .DrawRectangle(mo_Pen, dX, dY, mr_UsableWidth - 10, lrLn1)
                    lrLeft = dX + 5
                    lrTop = dY + 5
                    .DrawString(as_Line1, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrTop += lrVert
                    .DrawString(as_Line2, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrTop += lrVert
                    .DrawString(as_Line3, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrMarge = 15
                    lrOffset = 5
                    lrSpace = 20
                Case cEnumR.RpTitleStyle.GrayBox
                    .FillRectangle(loBrGray, dX, dY, mr_UsableWidth, lrLn1)
                    .DrawRectangle(mo_Pen, dX, dY, mr_UsableWidth, lrLn1)
                    lrLeft = dX + 5
                    lrTop = dY + 5
                    .DrawString(as_Line1, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrTop += lrVert
                    .DrawString(as_Line2, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrTop += lrVert
                    .DrawString(as_Line3, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrMarge = 5
                    lrOffset = 5
                    lrSpace = 10
                Case cEnumR.RpTitleStyle.GrayBoxDouble
                    .FillRectangle(loBrGray, dX, dY, mr_UsableWidth, lrLn1)
                    .DrawRectangle(mo_Pen, dX, dY, mr_UsableWidth, lrLn1)
                    .DrawRectangle(mo_Pen, dX + 3, dY + 3, mr_UsableWidth - 6, lrLn1 - 6)
                    lrLeft = dX + 8
                    lrTop = dY + 8
                    .DrawString(as_Line1, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrTop += lrVert
                    .DrawString(as_Line2, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrTop += lrVert
                    .DrawString(as_Line3, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrMarge = 8
                    lrOffset = 8
                    lrSpace = 10
                Case cEnumR.RpTitleStyle.GrayBoxShadow
                    .FillRectangle(loBrDkGray, dX + 10, dY + 10, mr_UsableWidth - 10, lrLn1)
                    .FillRectangle(loBrGray, dX, dY, mr_UsableWidth - 10, lrLn1)
                    .DrawRectangle(mo_Pen, dX, dY, mr_UsableWidth - 10, lrLn1)
                    lrLeft = dX + 5
                    lrTop = dY + 5
                    .DrawString(as_Line1, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrTop += lrVert
                    .DrawString(as_Line2, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrTop += lrVert
                    .DrawString(as_Line3, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrMarge = 15
                    lrOffset = 5
                    lrSpace = 20
                Case cEnumR.RpTitleStyle.Classic
                    lrTop = dY
                    ' Each line is centred on the middle of the usable width: with dX 50 and width
                    ' 750, mid is 425, and a 200-wide line starts at 325. Classic styles draw no
                    ' frame and add no gap.
                    Dim lrMid As Single = dX + mr_UsableWidth / 2
                    lrWidth = .MeasureString(as_Line1, mo_TitleFont).Width
                    lrLeft = lrMid - lrWidth / 2
                    .DrawString(as_Line1, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrTop += lrVert
                    lrMid = dX + mr_UsableWidth / 2
                    lrWidth = .MeasureString(as_Line2, mo_TitleFont).Width
                    lrLeft = lrMid - lrWidth / 2
                    .DrawString(as_Line2, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrTop += lrVert
                    lrMid = dX + mr_UsableWidth / 2
                    lrWidth = .MeasureString(as_Line3, mo_TitleFont).Width
                    lrLeft = lrMid - lrWidth / 2
                    .DrawString(as_Line3, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrMarge = 0
                    lrOffset = 0
                    lrSpace = 0
                Case cEnumR.RpTitleStyle.ClassicLine
                    lrTop = dY
                    Dim lrMid As Single = dX + mr_UsableWidth / 2
                    lrWidth = .MeasureString(as_Line1, mo_TitleFont).Width
                    lrLeft = lrMid - lrWidth / 2
                    .DrawString(as_Line1, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrTop += lrVert
                    lrMid = dX + mr_UsableWidth / 2
                    lrWidth = .MeasureString(as_Line2, mo_TitleFont).Width
                    lrLeft = lrMid - lrWidth / 2
                    .DrawString(as_Line2, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrTop += lrVert
                    lrMid = dX + mr_UsableWidth / 2
                    lrWidth = .MeasureString(as_Line3, mo_TitleFont).Width
                    lrLeft = lrMid - lrWidth / 2
                    .DrawString(as_Line3, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrTop += lrVert
                    .DrawLine(mo_Pen, dX, lrTop + 2, dX + mr_UsableWidth, lrTop + 2)
                    lrMarge = 0
                    lrOffset = 0
                    lrSpace = 0
                Case cEnumR.RpTitleStyle.ClassicDoubleLine
                    lrTop = dY
                    .DrawLine(mo_Pen, dX, lrTop, dX + mr_UsableWidth, lrTop)
                    .DrawLine(mo_Pen, dX, lrTop + 3, dX + mr_UsableWidth, lrTop + 3)
                    ' This style draws past lrLn1: with line height 20 the last rule sits at dY +
                    ' 7 + 60 + 5 = dY + 72, so lrSpace 12 puts the returned dY + 82 below it.
                    lrTop += 7
                    Dim lrMid As Single = dX + mr_UsableWidth / 2
                    lrWidth = .MeasureString(as_Line1, mo_TitleFont).Width
                    lrLeft = lrMid - lrWidth / 2
                    .DrawString(as_Line1, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrTop += lrVert
                    Dim lrMid2 As Single = dX + mr_UsableWidth / 2
                    lrWidth = .MeasureString(as_Line2, mo_TitleFont).Width
                    lrLeft = lrMid2 - lrWidth / 2
                    .DrawString(as_Line2, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrTop += lrVert
                    Dim lrMid3 As Single = dX + mr_UsableWidth / 2
                    lrWidth = .MeasureString(as_Line3, mo_TitleFont).Width
                    lrLeft = lrMid3 - lrWidth / 2
                    .DrawString(as_Line3, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrTop += lrVert
                    .DrawLine(mo_Pen, dX, lrTop + 2, dX + mr_UsableWidth, lrTop + 2)
                    .DrawLine(mo_Pen, dX, lrTop + 5, dX + mr_UsableWidth, lrTop + 5)
                    lrMarge = 0
                    lrOffset = 7
                    lrSpace = 12
                ' Handles Box and any value that is not listed above.
                Case Else
                    .DrawRectangle(mo_Pen, dX, dY, mr_UsableWidth, lrLn1)
                    lrLeft = dX + 5
                    lrTop = dY + 5
                    .DrawString(as_Line1, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrTop += lrVert
                    .DrawString(as_Line2, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrTop += lrVert
                    .DrawString(as_Line3, mo_TitleFont, mo_Brush, lrLeft, lrTop)
                    lrMarge = 5
                    lrOffset = 5
                    lrSpace = 10
            End Select
            '>> Reload left/top
            lrLeft = dX + mr_UsableWidth - lrMarge 'Marge from Right now
            lrTop = dY + lrOffset
            lrVert = .MeasureString("X", loTitleFont).Height
        End With
        If v_IncludePg Then
			Dim ls_Line As String
			' The page number is printed exactly as the caller set it in PrArgs.Page.
			ls_Line = "Page: " & CStr(mu_PrArgs.Page)
			With mu_PrArgs.Graphics
                Dim lrMargin As Single = .MeasureString(ls_Line, loTitleFont).Width
                .DrawString(ls_Line, loTitleFont, mo_Brush, _
                    lrLeft - lrMargin, lrTop)
                lrTop += lrVert
			End With
		End If
		If v_IncludeDs Then
			Dim ls_Line As String
			With mu_PrArgs.Graphics
                ' Only the date part is formatted with the layout's format. The time on the next
                ' line uses the current culture's short time pattern.
                ls_Line = Format(v_NextDate.Date, ms_DateFormat)
                Dim lrMargin As Single = .MeasureString(ls_Line, loTitleFont).Width
                .DrawString(ls_Line, loTitleFont, mo_Brush, _
                    lrLeft - lrMargin, lrTop)
                lrTop += lrVert
                ls_Line = v_NextDate.ToShortTimeString()
                lrMargin = .MeasureString(ls_Line, loTitleFont).Width
                .DrawString(ls_Line, loTitleFont, mo_Brush, _
                    lrLeft - lrMargin, lrTop)
            End With
		End If

        ' Only the local brushes and font are disposed here; the member fonts, pen and brush stay
        ' alive for later calls.
        loBrWhite.Dispose()
        loBrGray.Dispose()
        loBrDkGray.Dispose()
        loTitleFont.Dispose()
        Return dY + lrLn1 + lrSpace
	End Function

	''' <summary>
	''' Draws the fixed message at the caller's coordinates in the heading font, on the Graphics
	''' from mu_PrArgs, so Initialize must have run first.
	''' </summary>
	Friend Sub PrintNoPermission(ByVal X As Single, ByVal Y As Single)
		Dim ls_Line As String = "No Permission"
        mu_PrArgs.Graphics.DrawString(ls_Line, mo_HeadingFont, mo_Brush, X, Y)
	End Sub
#End Region
End Class
