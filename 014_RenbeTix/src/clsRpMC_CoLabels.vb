' Builds one block of text lines for each selected company and prints the blocks as labels, three
' across and ten down, on successive pages. Generate must run first: for each selected item it
' opens the company, follows the controller's ordered RpItemAL to choose the lines for its label,
' stores them in the shared ma_RpDataAL and sets PrintCount. PrintPage is then called once per
' page and reads from that list. The controller's PrintIndex is the cursor shared between calls,
' so each page resumes where the previous one stopped. The first page may start part way down a
' sheet, at slot MiscIntB.
Imports RenbeTix.Support

Public Class clsRpMC_CoLabels

#Region " Declarations "

    ''' <summary>
    ''' One label's text. LineCount equals the number of entries in Line; it is 0, with Line left
    ''' Nothing, when no report item produced a line.
    ''' </summary>
    Private Structure RpData
        Public LineCount As Integer
        Public Line() As String
    End Structure

    ''' <summary>
    ''' Holds one RpData per selected company, in the order of go_RpController.Items. Generate fills
    ''' it and PrintPage reads it by PrintIndex.
    ''' </summary>
    Private Shared ma_RpDataAL As New ArrayList

#End Region

#Region " Generate "

    ''' <summary>
    ''' Rebuilds the label data from scratch, so calling it again discards the previous run's
    ''' labels.
    ''' </summary>
    Public Shared Sub Generate()
        ' Empty the array list
        ma_RpDataAL.Clear()

        ' Variables
        Dim i As Integer
        Dim lo_Co As clsCo
        Dim lo_Item As cListItem
        Dim lo_RpItem As clsRpItem

        ' Setup Connection
        Dim lo_Setup As New RenbeTix.Database.cSQLSetup
        ' The connection settings come from persisted program options and are reused for every
        ' company opened below.
        lo_Setup.ServerName = go_Program.Persisted.SQLServer
        lo_Setup.PasswordOption = go_Program.Persisted.SQLPasswordOption
        lo_Setup.UserName = go_Program.Persisted.SQLUserName
        lo_Setup.Password = go_Program.Persisted.SQLPassword

        Dim lo_Data As RpData
        For Each lo_Item In go_RpController.Items

            ' Open the selected companies
            lo_Co = New clsCo(go_Program.Connection, go_Program.Persisted.Provider, lo_Setup)
            lo_Co.Open(lo_Item.Id)

            ' Resetting to Nothing drops the Line array left from the previous company, so ReDim
            ' Preserve starts a fresh array. j is the index of the last line written, and -1 means
            ' none yet.
            lo_Data = Nothing
            Dim j As Integer = -1
            ' Lines appear in the order of RpItemAL. An item whose family or IdItem matches no
            ' case adds nothing.
            For Each lo_RpItem In go_RpController.RpItemAL
                Select Case lo_RpItem.Family
                    Case cEnumB.RpItemFamily.Address
                        Select Case lo_RpItem.IdItem
                            ' IdItem 0 inserts a single-space line, which gives a blank spacer
                            ' row.
                            Case 0
                                j = j + 1
                                ReDim Preserve lo_Data.Line(j)
                                lo_Data.Line(j) = " "
                            Case 1
                                ' IdItem 1 copies every address line, so this one item can add
                                ' several lines.
                                For i = 0 To lo_Co.Address.Lines.GetUpperBound(0)
                                    j = j + 1
                                    ReDim Preserve lo_Data.Line(j)
                                    lo_Data.Line(j) = lo_Co.Address.Lines(i)
                                Next i
                        End Select
                    Case cEnumB.RpItemFamily.Contact
                        Select Case lo_RpItem.IdItem
                            Case 2 ' Company
                                j = j + 1
                                ReDim Preserve lo_Data.Line(j)
                                lo_Data.Line(j) = lo_Co.Name
                            Case 33 ' Contact Name
                                j = j + 1
                                ReDim Preserve lo_Data.Line(j)
                                lo_Data.Line(j) = lo_Co.GetSetting("Contact", "Name", "")
                            Case 100 ' Telephone
                                j = j + 1
                                ReDim Preserve lo_Data.Line(j)
                                lo_Data.Line(j) = lo_Co.GetSetting("Contact", "Telephone", "")
                            Case 101 ' Fax
                                j = j + 1
                                ReDim Preserve lo_Data.Line(j)
                                lo_Data.Line(j) = lo_Co.GetSetting("Contact", "Fax", "")
                            Case 35 ' Email
                                j = j + 1
                                ReDim Preserve lo_Data.Line(j)
                                lo_Data.Line(j) = lo_Co.GetSetting("Contact", "Email", "")
                            Case 6 ' FEIN
                                j = j + 1
                                ReDim Preserve lo_Data.Line(j)
                                lo_Data.Line(j) = lo_Co.GetSetting("Federal", "EIN", "")
                            Case 102 ' Legal Name
                                j = j + 1
                                ReDim Preserve lo_Data.Line(j)
                                lo_Data.Line(j) = lo_Co.GetSetting("Federal", "Legal Name", "")
                        End Select
                End Select
            Next lo_RpItem

            ' Example: a blank line, a three-line address and the company name leave j at 4, so
            ' LineCount is 5.
            lo_Data.LineCount = j + 1
            ' Adding the structure boxes a copy, so reassigning lo_Data for the next company does
            ' not change this entry.
            ma_RpDataAL.Add(lo_Data)

            ' Close this co
            lo_Co.Close(False)
        Next lo_Item

        ' PrintCount tells PrintPage how many entries exist.
        go_RpController.PrintCount = ma_RpDataAL.Count

    End Sub

#End Region

#Region " Print Page "

    ''' <summary>
    ''' Draws labels from PrintIndex onward into slots on one page. It stops when the list runs out
    ''' or the 30th slot is filled.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        ' Variables
        Dim i As Integer
        Dim lo_Brush As Brush
        Dim lo_BodyFont As Font
        Dim j As Integer
        Dim lf_X, lf_Y As Single
        Dim lf_MoreY As Single
        Dim lo_Data As RpData
        Dim ls_AskMS As String
        Dim li_EndJ As Integer

        ' Setup
        lo_Brush = System.Drawing.Brushes.Black
        lo_BodyFont = go_RpController.BodyFont

        ' Increment page number
        go_RpController.PageNumber += 1
        ' When pages are being measured, records at the controller's page index the PrintIndex
        ' this page starts from.
        If go_RpController.MeasurePages Then
            go_RpController.TotalPages += 1
            go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
        End If

        ' Get starting label number
        If go_RpController.PageNumber = 1 Then
            ' Only the first page uses the starting slot in MiscIntB, which lets a partly used
            ' sheet be finished. Later pages start at slot 0.
            j = go_RpController.MiscIntB
        Else
            j = 0
        End If

        ' Default
        PArgs.HasMorePages = False

        ' Page pause
        If Not go_RpController.IsDisplayed And go_RpController.PagePause Then
            ls_AskMS = "Are you ready to print page " & Convert.ToString(go_RpController.PageNumber) & "?"
            ls_AskMS = ls_AskMS & "   "
            If MessageBox.Show(ls_AskMS, go_RpController.Title, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then
                PArgs.Cancel = True
                Exit Sub
            End If
        End If

        ' Print each label in PrintCount
        Do Until go_RpController.PrintIndex > go_RpController.PrintCount - 1

            ' Setup coordinates
            Select Case j
                Case 0
                    lf_X = 0
                    lf_Y = 0
                Case 1
                    lf_X = 275
                    lf_Y = 0
                Case 2
                    lf_X = 550
                    lf_Y = 0
                Case 3
                    lf_X = 0
                    lf_Y = 100
                Case 4
                    lf_X = 275
                    lf_Y = 100
                Case 5
                    lf_X = 550
                    lf_Y = 100
                Case 6
                    lf_X = 0
                    lf_Y = 200
                Case 7
                    lf_X = 275
                    lf_Y = 200
                Case 8
                    lf_X = 550
                    lf_Y = 200
                Case 9
                    lf_X = 0
                    lf_Y = 300
                Case 10
                    lf_X = 275
                    lf_Y = 300
                Case 11
                    lf_X = 550
                    lf_Y = 300
                Case 12
                    lf_X = 0
                    lf_Y = 400
                Case 13
                    lf_X = 275
                    lf_Y = 400
                Case 14
                    lf_X = 550
                    lf_Y = 400
                Case 15
                    lf_X = 0
                    lf_Y = 500
                Case 16
                    lf_X = 275
                    lf_Y = 500
                Case 17
                    lf_X = 550
                    lf_Y = 500
                Case 18
                    lf_X = 0
                    lf_Y = 600
                Case 19
                    lf_X = 275
                    lf_Y = 600
                Case 20
                    lf_X = 550
                    lf_Y = 600
                Case 21
                    lf_X = 0
                    lf_Y = 700
                Case 22
                    lf_X = 275
                    lf_Y = 700
                Case 23
                    lf_X = 550
                    lf_Y = 700
                Case 24
                    lf_X = 0
                    lf_Y = 800
                Case 25
                    lf_X = 275
                    lf_Y = 800
                Case 26
                    lf_X = 550
                    lf_Y = 800
                Case 27
                    lf_X = 0
                    lf_Y = 900
                Case 28
                    lf_X = 275
                    lf_Y = 900
                Case 29
                    lf_X = 550
                    lf_Y = 900
            End Select
            ' Every slot is shifted by a fixed 25 and 50 margin, plus the page origin and the user
            ' adjustments LeftRight and UpDown.
            lf_X += 25 + go_RpController.PageLeft + go_RpController.LeftRight
            lf_Y += 50 + go_RpController.PageTop + go_RpController.UpDown
            ' lf_MoreY keeps the label's top, so the line loop can cap the label at 100 units
            ' tall.
            lf_MoreY = lf_Y

            ' Get data
            lo_Data = CType(ma_RpDataAL(go_RpController.PrintIndex), RpData)

            ' Print lines
            li_EndJ = lo_Data.LineCount - 1
            For i = 0 To li_EndJ
                PArgs.Graphics.DrawString(lo_Data.Line(i), lo_BodyFont, lo_Brush, lf_X, lf_Y)
                lf_Y += lo_BodyFont.GetHeight(PArgs.Graphics)
                ' After each line, the loop stops if the next line would end more than 100 units
                ' below the label's top. With a font height of 15, six lines print and any further
                ' lines are dropped.
                If lf_Y + lo_BodyFont.GetHeight(PArgs.Graphics) > lf_MoreY + 100 Then
                    Exit For
                End If
            Next i

            ' Increment index
            go_RpController.PrintIndex += 1

            ' Increment j
            j += 1
            ' After slot 29 the page is full. When printing with page pause, HasMorePages stays
            ' False, so the print document ends after this page; otherwise another page is
            ' requested.
            If j > 29 Then
                If Not go_RpController.IsDisplayed And go_RpController.PagePause Then
                    PArgs.HasMorePages = False
                Else
                    PArgs.HasMorePages = True
                End If
                Exit Sub
            End If

        Loop

        ' Starting label
        If Not go_RpController.IsDisplayed And go_RpController.MiscIntC = 0 Then
            go_RpController.MiscIntB = j
        End If

    End Sub

#End Region

End Class
