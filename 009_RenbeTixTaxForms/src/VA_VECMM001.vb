''' <summary>
''' Describes and draws a Virginia magnetic media transmittal. Description returns fixed identifying
''' text, and Print sends page 1 to Print_Page1 and every other page number to Print_PageX. Page 1
''' draws the form text and rules according to the print option, then the submitter details, account
''' rows from the Page1 node, the inventory number, the quarter and year, and a media mark. Later
''' pages draw a longer account grid and fill it from the matching Page node without checking the
''' print option. Captions are raised by ROW_ADJUST so they sit above their rules.
''' </summary>
Public Class VA_VECMM001
	''' <summary>
	''' Returns a new info object on each call; Number and Approval are empty, and RevisionAlt
	''' copies Revision.
	''' </summary>
	Public Shared Function Description() As FormSupport.FormInfoType

		Dim llReturn As New FormSupport.FormInfoType
		llReturn.Government  = "Virginia"
		llReturn.Abbreviation  = "VA"
		llReturn.Agency  = "VEC"
		llReturn.Number  = ""
        llReturn.Title = "Magnetic Media - Transmittal Form"
        llReturn.Revision = "(2002)"
        llReturn.RevisionAlt = llReturn.Revision
        llReturn.Approval = ""

		Return llReturn

	End Function
	''' <summary>
	''' Any page other than 1, including 0 or a negative number, goes to the continuation layout,
	''' which then looks up a Page node for that number.
	''' </summary>
	Public Shared Sub Print(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As System.Xml.XmlDocument, ByVal ai_Page As Integer)

		If ai_Page = 1 Then
			Print_Page1(ao_Control, ao_Data)
		Else
			Print_PageX(ao_Control, ao_Data, ai_Page)
		End If

	End Sub
	Public Shared Sub Print_Page1(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As System.Xml.XmlDocument)

        ' Text y positions subtract this from the y of their rule, so text drawn from its top-left
        ' point sits above the line; the company name caption goes at 241 and its rule at 258.
        Const ROW_ADJUST As Single = 17

		Dim llOriginX As Single = 0 + ao_Control.FormOffset.X
		Dim llOriginY As Single = 0 + ao_Control.FormOffset.Y
		Dim lnDataX As Single = 0 + ao_Control.DataOffset.X
		Dim lnDataY As Single = 0 + ao_Control.DataOffset.Y
		Dim lnX, lnY As Single
		Dim lnRow As Integer

		Dim lo_Pen As New System.Drawing.Pen(Drawing.Color.Black)
		Dim lo_Brush As Drawing.Brush = New SolidBrush(Drawing.Color.Black)
		' Starts as the regular form font; both print-option branches replace it, and the final
		' disposal releases whichever font is current.
		Dim lo_Font As New Drawing.Font("Courier New", 11, FontStyle.Regular)

        With ao_Control.Surface

            ' Only FormOnly and FormAndData draw the form here. DataWithLabel matches neither
            ' selection in this method, so page 1 draws nothing for it.
            Select Case ao_Control.PrintOption

                Case FormSupport.PrintOption.FormOnly, FormSupport.PrintOption.FormAndData

                    lnX = llOriginX + 300 : lnY = llOriginY + 90 - ROW_ADJUST
                    .DrawString("MAGNETIC MEDIA TRANSMITTAL", lo_Font, lo_Brush, lnX, lnY)

                    lnX = llOriginX + 253 : lnY = llOriginY + 108 - ROW_ADJUST
                    .DrawString("FOR REPORTING QUARTERLY WAGES TO THE", lo_Font, lo_Brush, lnX, lnY)

                    lnX = llOriginX + 270 : lnY = llOriginY + 126 - ROW_ADJUST
                    .DrawString("VIRGINIA EMPLOYMENT COMMISSION", lo_Font, lo_Brush, lnX, lnY)

                    lnX = llOriginX + 100 : lnY = llOriginY + 174 - ROW_ADJUST
                    .DrawString("ADDRESS TO BE USED FOR RETURNING MAGNETIC MEDIA/MEMOS/LETTERS", lo_Font, lo_Brush, lnX, lnY)

                    lnX = llOriginX + 120 : lnY = llOriginY + 207 - ROW_ADJUST
                    .DrawString("IS THIS A CHANGE OF ADDRESS?  YES (  )   NO (  )", lo_Font, lo_Brush, lnX, lnY)


                    lnX = llOriginX + 100 : lnY = llOriginY + 258 - ROW_ADJUST
                    .DrawString("COMPANY NAME:", lo_Font, lo_Brush, lnX, lnY)
                    ' Answer rules start at x 393 and are 312 units long, so with equal offsets
                    ' the data written at lnDataX + 410 sits over them.
                    lnX = llOriginX + 393 : lnY = llOriginY + 258
                    .DrawLine(lo_Pen, lnX, lnY, lnX + 312, lnY)

                    lnX = llOriginX + 100 : lnY = llOriginY + 291 - ROW_ADJUST
                    .DrawString("STREET ADDRESS:", lo_Font, lo_Brush, lnX, lnY)
                    lnX = llOriginX + 393 : lnY = llOriginY + 291
                    .DrawLine(lo_Pen, lnX, lnY, lnX + 312, lnY)

                    lnX = llOriginX + 100 : lnY = llOriginY + 324 - ROW_ADJUST
                    .DrawString("CITY, STATE, ZIP CODE:", lo_Font, lo_Brush, lnX, lnY)
                    lnX = llOriginX + 393 : lnY = llOriginY + 324
                    .DrawLine(lo_Pen, lnX, lnY, lnX + 312, lnY)

                    lnX = llOriginX + 100 : lnY = llOriginY + 357 - ROW_ADJUST
                    .DrawString("CONTACT PERSON:", lo_Font, lo_Brush, lnX, lnY)
                    lnX = llOriginX + 393 : lnY = llOriginY + 357
                    .DrawLine(lo_Pen, lnX, lnY, lnX + 312, lnY)

                    lnX = llOriginX + 100 : lnY = llOriginY + 390 - ROW_ADJUST
                    .DrawString("TELEPHONE NUMBER:", lo_Font, lo_Brush, lnX, lnY)
                    lnX = llOriginX + 393 : lnY = llOriginY + 390
                    .DrawLine(lo_Pen, lnX, lnY, lnX + 312, lnY)


                    lnX = llOriginX + 100 : lnY = llOriginY + 423 - ROW_ADJUST
                    .DrawString("VEC ACCOUNT NUMBER:", lo_Font, lo_Brush, lnX, lnY)

                    lnX = llOriginX + 403 : lnY = llOriginY + 423 - ROW_ADJUST
                    .DrawString("FEDERAL ID:", lo_Font, lo_Brush, lnX, lnY)

                    ' Four pairs of rules, 33 units apart from y 458 to 557, give room for four
                    ' account and federal ID rows on page 1.
                    For lnRow = 0 To 3
                        lnX = llOriginX + 100 : lnY = llOriginY + 458 + (lnRow * 33)
                        .DrawLine(lo_Pen, lnX, lnY, lnX + 205, lnY)

                        lnX = llOriginX + 403
                        .DrawLine(lo_Pen, lnX, lnY, lnX + 195, lnY)
                    Next

                    lnX = llOriginX + 100 : lnY = llOriginY + 590 - ROW_ADJUST
                    .DrawString("(continue on the back of this form if necessary)", lo_Font, lo_Brush, lnX, lnY)


                    lnX = llOriginX + 100 : lnY = llOriginY + 640 - ROW_ADJUST
                    .DrawString("NUMBER OF MEDIA SUBMITTED:", lo_Font, lo_Brush, lnX, lnY)
                    lnX = llOriginX + 375 : lnY = llOriginY + 640
                    .DrawLine(lo_Pen, lnX, lnY, lnX + 330, lnY)

                    lnX = llOriginX + 100 : lnY = llOriginY + 675 - ROW_ADJUST
                    .DrawString("ENCLOSED MEDIA IDENTIFICATION NUMBER :", lo_Font, lo_Brush, lnX, lnY)
                    lnX = llOriginX + 490 : lnY = llOriginY + 675
                    .DrawLine(lo_Pen, lnX, lnY, lnX + 225, lnY)


                    lnX = llOriginX + 100 : lnY = llOriginY + 707 - ROW_ADJUST
                    .DrawString("QUARTER AND YEAR BEING REPORTED:", lo_Font, lo_Brush, lnX, lnY)
                    lnX = llOriginX + 434 : lnY = llOriginY + 707
                    .DrawLine(lo_Pen, lnX, lnY, lnX + 272, lnY)


                    lnX = llOriginX + 100 : lnY = llOriginY + 740 - ROW_ADJUST
                    .DrawString("TYPE OF MEDIA:    3490 CARTRIDGE (  )", lo_Font, lo_Brush, lnX, lnY)

                    lnX = llOriginX + 272 : lnY = llOriginY + 774 - ROW_ADJUST
                    .DrawString("3½ INCH DISK  (  )", lo_Font, lo_Brush, lnX, lnY)

                    lnX = llOriginX + 272 : lnY = llOriginY + 808 - ROW_ADJUST
                    .DrawString("CD            (  )", lo_Font, lo_Brush, lnX, lnY)

                    ' The labeling note is bold; the regular font is restored afterwards for the
                    ' form number.
                    lo_Font.Dispose()
                    lo_Font = New Drawing.Font("Courier New", 11, FontStyle.Bold)
                    lnX = llOriginX + 100 : lnY = llOriginY + 842 - ROW_ADJUST
                    .DrawString("Please externally label your tape/cartridge with your company", lo_Font, lo_Brush, lnX, lnY)

                    lnX = llOriginX + 100 : lnY = llOriginY + 876 - ROW_ADJUST
                    .DrawString("name, VEC account number, and quarter/year.  If you are submitting", lo_Font, lo_Brush, lnX, lnY)

                    lnX = llOriginX + 100 : lnY = llOriginY + 910 - ROW_ADJUST
                    .DrawString("multiples, please label them Vol ____ of  ____.", lo_Font, lo_Brush, lnX, lnY)

                    lo_Font.Dispose()
                    lo_Font = New Drawing.Font("Courier New", 11, FontStyle.Regular)
                    lnX = llOriginX + 595 : lnY = llOriginY + 959 - ROW_ADJUST
                    .DrawString("VEC-MM-001(2002)", lo_Font, lo_Brush, lnX, lnY)


            End Select

            Select Case ao_Control.PrintOption

                Case FormSupport.PrintOption.DataOnly, FormSupport.PrintOption.FormAndData

                    ' Disposes the font left by the form branch, or the original regular font in
                    ' DataOnly mode, before switching to Arial for the data.
                    lo_Font.Dispose()
                    lo_Font = New Drawing.Font("Arial", 10, FontStyle.Regular)
            
                    Dim ls_Line As String
                    lnX = lnDataX + 410 : lnY = lnDataY + 257 - ROW_ADJUST
                    ls_Line = ao_Data.SelectSingleNode("//Submitter/Name").InnerText
                    .DrawString(ls_Line, lo_Font, lo_Brush, lnX, lnY)

                    lnX = lnDataX + 410 : lnY = lnDataY + 290 - ROW_ADJUST
                    ls_Line = ao_Data.SelectSingleNode("//Submitter/Location").InnerText
                    .DrawString(ls_Line, lo_Font, lo_Brush, lnX, lnY)

                    lnX = lnDataX + 410 : lnY = lnDataY + 323 - ROW_ADJUST
                    ls_Line = ao_Data.SelectSingleNode("//Submitter/City").InnerText
                    ' City, state and postal code share one line, separated by single spaces.
                    ls_Line = ls_Line & " " & ao_Data.SelectSingleNode("//Submitter/State").InnerText
                    ls_Line = ls_Line & " " & ao_Data.SelectSingleNode("//Submitter/PostalCode").InnerText
                    .DrawString(ls_Line, lo_Font, lo_Brush, lnX, lnY)

                    lnX = lnDataX + 410 : lnY = lnDataY + 356 - ROW_ADJUST
                    ls_Line = ao_Data.SelectSingleNode("//Submitter/Contact").InnerText
                    .DrawString(ls_Line, lo_Font, lo_Brush, lnX, lnY)

                    lnX = lnDataX + 410 : lnY = lnDataY + 389 - ROW_ADJUST
                    ls_Line = ao_Data.SelectSingleNode("//Submitter/Telephone").InnerText
                    ' The extension follows the phone number after two spaces; an empty extension
                    ' leaves only trailing spaces.
                    ls_Line = ls_Line & "  " & ao_Data.SelectSingleNode("//Submitter/Extension").InnerText
                    .DrawString(ls_Line, lo_Font, lo_Brush, lnX, lnY)


                    Dim lo_Page As System.Xml.XmlNode
                    Dim lo_Companies As System.Xml.XmlNodeList
                    Dim lo_Company As System.Xml.XmlNode
                    Dim li_Company As Integer

                    ' Page 1 always reads the Page1 node; if that node is absent, lo_Page is
                    ' Nothing and SelectNodes throws.
                    lo_Page = ao_Data.SelectSingleNode("//Page1")
                    li_Company = 0

                    lo_Companies = lo_Page.SelectNodes("Company")
                    For Each lo_Company In lo_Companies

                        ' Rows step 33 units like the rules. With equal offsets, company 0 prints
                        ' at y 440, 18 units above its rule at 458, and company 1 prints at 473.
                        lnX = lnDataX + 120 : lnY = lnDataY + 440 + (li_Company * 33)
                        ' Each company node must contain UIAccount and FEIN children, or reading
                        ' InnerText on Nothing throws.
                        ls_Line = lo_Company.SelectSingleNode("UIAccount").InnerText
                        .DrawString(ls_Line, lo_Font, lo_Brush, lnX, lnY)

                        lnX = lnDataX + 420
                        ls_Line = lo_Company.SelectSingleNode("FEIN").InnerText
                        .DrawString(ls_Line, lo_Font, lo_Brush, lnX, lnY)

                        li_Company = li_Company + 1
                    Next

                    lnX = lnDataX + 550 : lnY = lnDataY + 673 - ROW_ADJUST
                    ls_Line = ao_Data.SelectSingleNode("//Setup/InventoryNumber").InnerText
                    .DrawString(ls_Line, lo_Font, lo_Brush, lnX, lnY)

                    lnX = lnDataX + 550 : lnY = lnDataY + 706 - ROW_ADJUST
                    ls_Line = ao_Data.SelectSingleNode("//Setup/Quarter").InnerText
                    ls_Line = ls_Line & " / " & ao_Data.SelectSingleNode("//Setup/Year").InnerText
                    .DrawString(ls_Line, lo_Font, lo_Brush, lnX, lnY)

                    ls_Line = ao_Data.SelectSingleNode("//Setup/Media").InnerText
                    ' Only the value "Disk" marks the disk box; any other value, including an
                    ' empty one, marks the CD box, and nothing here marks the cartridge box. The x
                    ' offsets 420 and 418 place the mark inside each box's parentheses.
                    If ls_Line = "Disk" Then
                        lnX = lnDataX + 420 : lnY = lnDataY + 774 - ROW_ADJUST
                    Else
                        lnX = lnDataX + 418 : lnY = lnDataY + 808 - ROW_ADJUST
                    End If

                    .DrawString("X", lo_Font, lo_Brush, lnX, lnY)


            End Select

        End With

        ' Disposes the data font in data modes, or the last form font in FormOnly mode.
        lo_Font.Dispose()
        lo_Pen.Dispose()
        lo_Brush.Dispose()
    End Sub
    ''' <summary>
    ''' Draws a continuation page. The column captions and 25 ruled rows are always drawn, followed
    ''' by the account data for the requested page, whatever the print option.
    ''' </summary>
    Public Shared Sub Print_PageX(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As System.Xml.XmlDocument, ByVal ai_Page As Integer)

        Const ROW_ADJUST As Single = 17

		Dim llOriginX As Single = 0 + ao_Control.FormOffset.X
		Dim llOriginY As Single = 0 + ao_Control.FormOffset.Y
		Dim lnDataX As Single = 0 + ao_Control.DataOffset.X
		Dim lnDataY As Single = 0 + ao_Control.DataOffset.Y
		Dim lnX, lnY As Single
		Dim lnRow As Integer

		Dim lo_Pen As New System.Drawing.Pen(Drawing.Color.Black)
		Dim lo_Brush As Drawing.Brush = New SolidBrush(Drawing.Color.Black)

        With ao_Control.Surface

            ' Declared inside the With block, the Courier font serves only the two captions and is
            ' disposed before the data font replaces it.
            Dim lo_Font As New Drawing.Font("Courier New", 11, FontStyle.Regular)


                    lnX = llOriginX + 100 : lnY = llOriginY + 100 - ROW_ADJUST
                    .DrawString("VEC ACCOUNT NUMBER:", lo_Font, lo_Brush, lnX, lnY)

                    lnX = llOriginX + 403 : lnY = llOriginY + 100 - ROW_ADJUST
                    .DrawString("FEDERAL ID:", lo_Font, lo_Brush, lnX, lnY)
                    lo_Font.Dispose()

                    ' Twenty-five rule pairs run from y 140 to 140 + 24*33 = 932, much longer than
                    ' the four rows page 1 offers.
                    For lnRow = 0 To 24
                        lnX = llOriginX + 100 : lnY = llOriginY + 140 + (lnRow * 33)
                        .DrawLine(lo_Pen, lnX, lnY, lnX + 205, lnY)

                        lnX = llOriginX + 403
                        .DrawLine(lo_Pen, lnX, lnY, lnX + 195, lnY)
                    Next


                    lo_Font = New Drawing.Font("Arial", 10, FontStyle.Regular)

                    Dim lo_Page As System.Xml.XmlNode
                    Dim lo_Companies As System.Xml.XmlNodeList
                    Dim lo_Company As System.Xml.XmlNode
                    Dim li_Company As Integer
                    Dim ls_Line As String

                    ' Selects the Page node named from ai_Page; a page number without such a node
                    ' leaves lo_Page as Nothing, and SelectNodes throws.
                    lo_Page = ao_Data.SelectSingleNode("//Page" & CStr(ai_Page))
                    li_Company = 0

                    lo_Companies = lo_Page.SelectNodes("Company")
                    For Each lo_Company In lo_Companies

                        ' Data rows start at 122, 18 units above the rule at 140, the same gap as
                        ' on page 1; company n prints at 122 + 33n.
                        lnX = lnDataX + 120 : lnY = lnDataY + 122 + (li_Company * 33)
                            ls_Line = lo_Company.SelectSingleNode("UIAccount").InnerText
                        .DrawString(ls_Line, lo_Font, lo_Brush, lnX, lnY)

                        lnX = lnDataX + 420
                            ls_Line = lo_Company.SelectSingleNode("FEIN").InnerText
                        .DrawString(ls_Line, lo_Font, lo_Brush, lnX, lnY)

                        li_Company = li_Company + 1
                    Next


            ' Releases the Arial data font; the pen and brush follow after the With block.
            lo_Font.Dispose()
        End With

		lo_Pen.Dispose()
		lo_Brush.Dispose()
	End Sub
End Class
