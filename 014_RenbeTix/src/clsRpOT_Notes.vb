' Builds and prints a notes report for company, EM or RC records. Generate runs first with a type
' code. It checks the user's permission and sets the controller's PermissionOK flag. It also
' splits the chosen notes into tokens and stores them, with a heading name, in shared fields. The
' print event then calls PrintPage once per page. PrintPage reads those shared fields and the
' controller's PrintIndex to word-wrap the tokens across pages, so PrintIndex carries progress
' from one page to the next.
Option Strict On

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Public Class clsRpOT_Notes

#Region "Private Attributes"

    ''' <summary>
    ''' Name printed in the page heading; left empty for company notes.
    ''' </summary>
    Private Shared ms_Name As String
    ''' <summary>
    ''' Notes text split on single spaces; a token ending in vbNewLine marks where a printed line
    ''' must end.
    ''' </summary>
    Private Shared ms_Notes() As String

#End Region

    '------------------------------------------------------------------------------
    ' Load the notes to print and check the permissions
    '------------------------------------------------------------------------------
    Public Shared Sub Generate(ByVal as_Type As String)

        Dim ls_Notes As String
        Dim ls_From As String = vbNewLine
        Dim ls_To As String = vbNewLine & " "

        Select Case as_Type
            Case "CO"
                ' For a program mode other than Penpoint or Standard, PermissionOK keeps whatever
                ' value it already had and the notes still load.
                If go_Program.ProgramMode = cEnum.ProgramMode.Penpoint Then
                    If go_Permissions.Checked(cEnumB.UserPermission.RpOT_Notes) Then
                        go_RpController.PermissionOK = True
                    Else
                        go_RpController.PermissionOK = False
                        Exit Sub
                    End If
                ElseIf go_Program.ProgramMode = cEnum.ProgramMode.Standard Then
                    If go_Permissions.Checked(cEnumB.UserPermission.CoNotes) Then
                        go_RpController.PermissionOK = True
                    Else
                        go_RpController.PermissionOK = False
                        Exit Sub
                    End If
                End If
                ls_Notes = go_Company.GetMemo("Company Setup", "Notes", "")
                ' A space after each line break makes the split keep the break on the preceding
                ' word, e.g. "a" & vbNewLine & "b" becomes tokens "a" & vbNewLine and "b".
                ls_Notes = Replace(ls_Notes, ls_From, ls_To)
                ms_Notes = Split(ls_Notes, Space(1))
                ms_Name = ""

            Case "EM"
                Dim lo_Em As New clsEm(go_RpController.IdItem, True)
                If Not clsCMain.IsPermissionGranted(go_Permissions, lo_Em.Group, cEnumB.UserPermission.EmNotes) Then
                    ' On denial a one-element array is left so that UBound is 0, which PrintPage
                    ' treats as a page needing a heading.
                    ReDim ms_Notes(0)
                    go_RpController.PermissionOK = False
                Else
                    ls_Notes = Replace(lo_Em.Notes, ls_From, ls_To)
                    ms_Notes = Split(ls_Notes, Space(1))
                    go_RpController.PermissionOK = True
                End If
                ' The name is set even when permission is denied.
                ms_Name = lo_Em.Name.FormattedAs(FormatName.LastCommaAndFML)

            Case "RC"
                Dim lo_Rc As New clsRc(go_RpController.IdItem)
                If Not clsCMain.IsPermissionGranted(go_Permissions, lo_Rc.Group, cEnumB.UserPermission.RcNotes) Then
                    ReDim ms_Notes(0)
                    go_RpController.PermissionOK = False
                Else
                    ls_Notes = Replace(lo_Rc.Notes, ls_From, ls_To)
                    ms_Notes = Split(ls_Notes, Space(1))
                    go_RpController.PermissionOK = True
                End If
                ms_Name = lo_Rc.Name.FormattedAs(go_Company.NameFormat)

        End Select

    End Sub

    '------------------------------------------------------------------------------
    ' Print the Data
    '------------------------------------------------------------------------------
    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

        Dim ls_Line As String
        Dim li_LineHeight As Integer
        Dim lf_LineWidth As Single
        Dim lf_PageWidth As Single
        Dim lf_Y As Single
        Dim lo_Font As System.Drawing.Font
        Dim lo_Brush As System.Drawing.Brush
        Dim lf_Size As SizeF

        ' Without permission only the heading and a no-permission message are drawn, and
        ' HasMorePages keeps its incoming value.
        If Not go_RpController.PermissionOK Then
            lf_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
            clsRpSupport.NoPermission(PArgs, lf_Y)
            Exit Sub
        End If

        lo_Font = go_RpController.BodyFont
        lo_Brush = Brushes.Black
        li_LineHeight = CInt(lo_Font.GetHeight(PArgs.Graphics))

        ' A heading starts the page while tokens remain, or when the array has a single element.
        If go_RpController.PrintIndex <= UBound(ms_Notes) Or UBound(ms_Notes) = 0 Then
            go_RpController.PageNumber += 1
            ' In a measuring pass, each page's starting token index is stored in the controller
            ' under its page number, for later comparison with ToPage.
            If go_RpController.MeasurePages Then
                go_RpController.TotalPages += 1
                go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
            End If
            lf_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, ms_Name)
            lf_Y += 10
        End If

        PArgs.HasMorePages = False
        lf_PageWidth = go_RpController.PageRight - go_RpController.PageLeft

        If go_RpController.PermissionOK Then
            PArgs.HasMorePages = False
            ls_Line = ""

            ' Words are packed onto a line until adding the next one would exceed the page width.
            Do While go_RpController.PrintIndex <= UBound(ms_Notes)
                If go_RpController.PrintIndex = 0 Then
                    ls_Line = ms_Notes(0) & Space(1)
                Else
                    ' Measures the current line plus the next token; if too wide, the current line
                    ' is drawn and the token starts a new line.
                    lf_Size = PArgs.Graphics.MeasureString(ls_Line & ms_Notes(go_RpController.PrintIndex), lo_Font)
                    lf_LineWidth = lf_Size.Width
                    If lf_LineWidth > lf_PageWidth Then
                        PArgs.Graphics.DrawString(ls_Line, lo_Font, lo_Brush, go_RpController.PageLeft, lf_Y)
                        lf_Y += li_LineHeight
                        ls_Line = ""
                    End If
                    ls_Line &= ms_Notes(go_RpController.PrintIndex) & Space(1)
                End If
                ' A token ending in vbNewLine flushes the line at once, keeping the original line
                ' breaks.
                If Right(ms_Notes(go_RpController.PrintIndex), 2) = vbNewLine Then
                    PArgs.Graphics.DrawString(ls_Line, lo_Font, lo_Brush, go_RpController.PageLeft, lf_Y)
                    lf_Y += li_LineHeight
                    ls_Line = ""
                End If
                go_RpController.PrintIndex += 1

                ' Stops 75 units above PageBottom. When not measuring, printing ends once
                ' PrintIndex has passed the start index recorded for ToPage; otherwise another
                ' page is requested.
                If lf_Y > go_RpController.PageBottom - 75 Then
                    If Not go_RpController.MeasurePages Then
                        If go_RpController.PrintIndex > go_RpController(go_RpController.ToPage) Then
                            PArgs.HasMorePages = False
                            Exit Do
                        End If
                    End If
                    PArgs.HasMorePages = True
                    Exit Do
                End If
            Loop

            ' Draws any partial line left when the loop ends at the page bottom or at the end of
            ' the notes.
            PArgs.Graphics.DrawString(ls_Line, lo_Font, lo_Brush, go_RpController.PageLeft, lf_Y)
        Else
            clsRpSupport.NoPermission(PArgs, lf_Y)
        End If

    End Sub

End Class
