Imports System.Drawing.Printing
Imports RenbeTix.Support

''' <summary>
''' Generate loads closed pay dates into the shared list and PrintPage draws them down columns
''' across pages. The list stays loaded between PrintPage calls, which resume from the controller's
''' PrintIndex.
''' </summary>
Public Class clsRpPD_PayDates

    Private Shared mo_RpDataAL As New ArrayList                 'all data is contained here ready to print - no more data access once array list is loaded

    Friend Shared Sub Generate(ByVal ae_Identifier As RenbeTix.Support.cEnumR.RpIdentifier)

        '---Security

        If ae_Identifier = cEnumR.RpIdentifier.RpPM_PayrollAccrualDetail Then
            ' PermissionOK is stored on the controller so PrintPage prints a no-permission page
            ' instead. A refused run exits before clearing the list, and PrintPage checks the flag
            ' first.
            If go_Permissions.Checked(RenbeTix.Support.cEnumB.UserPermission.AccessPM) Then
                go_RpController.PermissionOK = True
            Else
                go_RpController.PermissionOK = False
                Exit Sub
            End If
        Else
            If go_Permissions.Checked(RenbeTix.Support.cEnumB.UserPermission.AccessPD) Then
                go_RpController.PermissionOK = True
            Else
                go_RpController.PermissionOK = False
                Exit Sub
            End If
        End If

        '---End Security

        Dim loCmd As OleDb.OleDbCommand
        Dim loDR As OleDb.OleDbDataReader
        Dim lcCmd As String

        If ae_Identifier = cEnumR.RpIdentifier.RpPM_PayrollAccrualDetail Then
            ' The Form 1099 pay-date list reads the 1099 payments (aPa) and the payroll one the
            ' pays (aPy). Only closed records are read, each date once, oldest first.
            lcCmd = "SELECT DISTINCT PayDate FROM aPa WHERE Status = " & CInt(cEnumB.PayrollStatus.Closed) & " ORDER BY PayDate"
        Else
            lcCmd = "SELECT DISTINCT PayDate FROM aPy WHERE Status = " & CInt(cEnumB.PayrollStatus.Closed) & " ORDER BY PayDate"
        End If

        loCmd = New OleDb.OleDbCommand(lcCmd, go_Company.Connection)
        loDR = loCmd.ExecuteReader

        ' The list is shared, so it is cleared here or a second run would append to the first.
        mo_RpDataAL.Clear()

        While loDR.Read
            ' Dates are stored already formatted, so PrintPage draws the strings as they are.
            mo_RpDataAL.Add(Format(CDate(loDR("PayDate")), go_Company.DateFormat))
        End While

        loDR.Close()

    End Sub

    Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)

        Dim Idx As Integer
        Dim Col As Integer
        Dim loFont As Font
        Dim loBrush As Brush
        Dim IndentX(8) As Single
        Dim FontMult As Single
        Dim loStartY As Single

        If go_RpController.PermissionOK = False Then
            loStartY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, loStartY)
            Exit Sub
        End If

        '--- Set the font for the body of the report

        loFont = go_RpController.BodyFont
        loBrush = Brushes.Black

        '--- Calculate page units (Mult) based on avilable page width

        FontMult = go_RpController.PageWidth / 750
        ' Columns are 100 units apart, scaled down on narrow pages and never widened. A width of
        ' 600 gives 0.8, so columns are 80 apart; a width of 900 is capped at 100 apart.
        If FontMult > 1 Then FontMult = 1
        IndentX(0) = go_RpController.PageLeft

        For Idx = 1 To 8
            IndentX(Idx) = IndentX(Idx - 1) + (100 * FontMult)
        Next

        '--- Set HasMorePages to False, we'll change this during print if necessary

        PArgs.HasMorePages = False

        ' With no data, one page is still counted and printed with the heading and a message. Col
        ' is still 0 here.
        If mo_RpDataAL.Count = 0 Then                   'no report data, print heading and message

            go_RpController.PageNumber += 1
            go_RpController.TotalPages += 1
            go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
            loStartY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
            loStartY += loFont.GetHeight(PArgs.Graphics)
            PArgs.Graphics.DrawString("No Payroll Data", loFont, loBrush, IndentX(Col), loStartY)

        Else

            '--- Enter the print loop until out of data or end of page, first handle a new report

            If go_RpController.PrintIndex <= mo_RpDataAL.Count - 1 Then
                ' Each call prints one page. PageStartIndex records the first item of each page by
                ' page number.
                go_RpController.PageNumber += 1
                go_RpController.TotalPages += 1
                go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
                loStartY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
                Col = 0
            End If

            ' Every column starts again just below the heading.
            Dim loContinueY As Single = loStartY 'save spot

            '--- Print a page of data

            Dim lcData As String

            While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1

                loStartY += loFont.GetHeight(PArgs.Graphics)

                lcData = CType(mo_RpDataAL(go_RpController.PrintIndex), String)

                PArgs.Graphics.DrawString(lcData, loFont, loBrush, IndentX(Col), loStartY)
                ' The index advances before the bottom test, so the next page resumes with the
                ' item after the last one drawn.
                go_RpController.PrintIndex += 1

                'Test for bottom of print area

                If loStartY > go_RpController.PageBottom - 75 Then
                    ' Past 75 units above the bottom, printing moves to the next column. If there
                    ' is no next column or it starts within 75 units of the right edge, the page
                    ' ends and another is requested when data remains.
                    Col += 1
                    loStartY = loContinueY
                    If Col > 8 OrElse IndentX(Col) > go_RpController.PageRight - 75 Then
                        PArgs.HasMorePages = go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
                        Exit Sub
                    End If
                End If

                'End test for bottom of print area
            End While
        End If 'test on no data

    End Sub

End Class 'end class clsRpPD_PayDates
