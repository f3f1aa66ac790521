''' <summary>
''' Prints a stored array of preformatted report lines, one line per row, through the print-page
''' event. Generate must run first, because it stores the controller and the data in shared fields
''' that PrintPage reads on every page event. Elements 0 and 1 of the data feed the page heading,
''' and elements from index 2 onward are drawn as body rows. The controller's PrintIndex carries the
''' position from one page to the next. During a measuring pass, the first line index of each page
''' is recorded in FirstIndex so that a later pass can stop after page ToPage.
''' </summary>
Public Class clsRpMC_MMLog
    '------------------------------------------------------------------------------------
    'Report Printer
    '------------------------------------------------------------------------------------
    Shared ms_RpData() As String
    Shared mo_RpCtrl As clsRpController
    '----------------------------------------------------------------------------
    '  Generate()
    '       build report data and set printer parameters.
    '----------------------------------------------------------------------------
    Friend Shared Sub Generate(ByVal ao_RpCtrl As clsRpController, _
                                      ByVal as_Data() As String)
        mo_RpCtrl = ao_RpCtrl
        ms_RpData = as_Data
    End Sub
    '----------------------------------------------------------------------------
    '  PrintPage()
    '       print report lines to current page(s), row by row.
    '----------------------------------------------------------------------------
    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        Dim li_HeadingHi, li_BodyHi As Integer
        Dim lfnt_Heading, lfnt_Body As Font
        Dim liar_ColLeft(8) As Single
        Dim lbrh_Body As Brush
        Dim lpen_Body As Pen
        Dim lf_Ratio As Single
        Dim lf_Top As Single
        Dim ls_Line As String

        ' Without permission, only the company heading and a no-permission notice are printed, and
        ' HasMorePages is left untouched here.
        If Not mo_RpCtrl.PermissionOK Then
            lf_Top = clsRpSupport.Heading(PArgs, mo_RpCtrl, go_Company.Name, mo_RpCtrl.Title, mo_RpCtrl.DateString)
            clsRpSupport.NoPermission(PArgs, lf_Top)
            Exit Sub
        End If

        lfnt_Heading = mo_RpCtrl.HeadingFont
        lfnt_Body = mo_RpCtrl.BodyFont
        lbrh_Body = New SolidBrush(Color.Black)
        lpen_Body = New Pen(Color.Black)
        li_HeadingHi = CInt(lfnt_Heading.GetHeight(PArgs.Graphics))
        li_BodyHi = CInt(lfnt_Body.GetHeight(PArgs.Graphics))
        ' Column offsets assume a layout 750 units wide and shrink on narrower pages but never
        ' grow; for example, a PageWidth of 600 gives a ratio of 0.8, which puts column 1 at 184
        ' units right of PageLeft.
        lf_Ratio = CSng(mo_RpCtrl.PageWidth / 750)
        If lf_Ratio > 1 Then lf_Ratio = 1
        '
        liar_ColLeft(0) = mo_RpCtrl.PageLeft
        liar_ColLeft(1) = CSng(liar_ColLeft(0) + 230 * lf_Ratio)
        liar_ColLeft(2) = CSng(liar_ColLeft(1) + 80 * lf_Ratio)
        liar_ColLeft(3) = CSng(liar_ColLeft(2) + 80 * lf_Ratio)
        liar_ColLeft(4) = CSng(liar_ColLeft(3) + 110 * lf_Ratio)
        liar_ColLeft(5) = CSng(liar_ColLeft(4) + 210 * lf_Ratio)
        '-----------------------------------------------------------------------------------
        'Print Heading
        If mo_RpCtrl.PrintIndex <= ms_RpData.GetUpperBound(0) Then
            mo_RpCtrl.PageNumber += 1
            If mo_RpCtrl.MeasurePages Then
                mo_RpCtrl.TotalPages += 1
                ' FirstIndex is indexed by the 1-based page count, so element 0 is never written
                ' here.
                mo_RpCtrl.FirstIndex(mo_RpCtrl.TotalPages) = mo_RpCtrl.PrintIndex
            End If
            lf_Top = clsRpSupport.Heading(PArgs, mo_RpCtrl, ms_RpData(0), mo_RpCtrl.Title, ms_RpData(1))
            lf_Top += 10
        End If
        PArgs.HasMorePages = False
        '-----------------------------------------------------------------------------------
        'Print body
        If mo_RpCtrl.PrintIndex < 2 Then mo_RpCtrl.PrintIndex = 2

        Do While mo_RpCtrl.PrintIndex <= ms_RpData.GetUpperBound(0)
            ls_Line = ms_RpData(mo_RpCtrl.PrintIndex)
            PArgs.Graphics.DrawString(ls_Line, lfnt_Body, lbrh_Body, liar_ColLeft(0), lf_Top)
            lf_Top += li_BodyHi

            mo_RpCtrl.PrintIndex += 1
            ' The page ends once the next row would start within 75 units of PageBottom.
            If lf_Top > mo_RpCtrl.PageBottom - 75 Then
                If Not mo_RpCtrl.MeasurePages Then
                    ' A PrintIndex past the first line of ToPage means page ToPage has just been
                    ' printed, so the job ends there.
                    If mo_RpCtrl.PrintIndex > mo_RpCtrl.FirstIndex(mo_RpCtrl.ToPage) Then
                        PArgs.HasMorePages = False
                        Exit Do
                    End If
                End If
                PArgs.HasMorePages = True
                Exit Do
            End If
        Loop

        lbrh_Body.Dispose()
        lpen_Body.Dispose()
    End Sub
End Class
