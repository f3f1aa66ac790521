' Prints a two-column list of captions and values under a standard heading. Generate hands over an
' ArrayList of RpDataType entries, and PrintPage then draws one row per entry, all on a single
' page.
Imports RenbeTix.Support

Public Class clsRpMC_DDIntercept

#Region " Declarations "

    Public Structure RpDataType
        Public Caption As String
        Public Data As String
    End Structure

    ''' <summary>
    ''' After Generate this holds the caller's list itself, not a copy. Every entry must be an
    ''' RpDataType, or the CType in PrintPage fails.
    ''' </summary>
    Private Shared mo_RpDataAL As New ArrayList

#End Region

#Region " Generate "

    Public Shared Sub Generate(ByVal ao_DataAL As ArrayList)
        ' Move the DataAL to array list
        mo_RpDataAL = ao_DataAL
    End Sub

#End Region

    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        ' Variables
        Dim i As Integer
        Dim li_LineHt As Integer
        Dim lo_HeadingFont, lo_BodyFont As Font
        Dim lo_Brush As Brush
        Dim lo_BodyFontB As Font
        Dim ln_pen As Pen
        Dim lf_X(8) As Single
        Dim ld_YMore As Single
        Dim lo_Data As RpDataType
        Dim lo_SectionAL As ArrayList

        ' Setup
        lo_HeadingFont = go_RpController.HeadingFont
        lo_BodyFont = go_RpController.BodyFont
        lo_Brush = New SolidBrush(System.Drawing.Color.Black)
        ln_pen = New Pen(System.Drawing.Color.Black)
        li_LineHt = lo_HeadingFont.GetHeight(PArgs.Graphics)
        li_LineHt = lo_BodyFont.GetHeight(PArgs.Graphics)

        ' Save font and calculate coordinates
        Dim lf_PageFactor As Single = go_RpController.PageWidth / 750
        If lf_PageFactor > 1 Then lf_PageFactor = 1
        lf_X(0) = go_RpController.PageLeft
        lf_X(1) = lf_X(0) + 230 * lf_PageFactor
        lf_X(2) = lf_X(1) + 80 * lf_PageFactor
        lf_X(3) = lf_X(2) + 80 * lf_PageFactor
        lf_X(4) = lf_X(3) + 110 * lf_PageFactor
        lf_X(5) = lf_X(4) + 210 * lf_PageFactor

        ' Print heading on the first page
        go_RpController.PageNumber = 1
        go_RpController.TotalPages = 1
        ld_YMore = clsRpSupport.Heading(PArgs, go_RpController, go_RpController.Title, "", "")
        ld_YMore = ld_YMore + 10

        ' Default
        PArgs.HasMorePages = False

        ' Print systems in the array list
        For i = 0 To mo_RpDataAL.Count - 1
            lo_Data = CType(mo_RpDataAL(i), RpDataType)
            PArgs.Graphics.DrawString(lo_Data.Caption, lo_BodyFont, lo_Brush, lf_X(0), ld_YMore)
            PArgs.Graphics.DrawString(lo_Data.Data, lo_BodyFont, lo_Brush, lf_X(1), ld_YMore)

            ' Rows advance by the body font height, rounded to an Integer when it was assigned.
            ld_YMore = ld_YMore + li_LineHt
        Next i

        lo_Brush.Dispose()
        ln_pen.Dispose()

    End Sub


End Class
