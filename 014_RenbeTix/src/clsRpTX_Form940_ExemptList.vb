' Builds a list of employees who have exempt income for one deduction within the report's date
' range, and ends it with a totals row. Generate fills the shared list mo_RpDataAL from the
' company database. PrintPage and SendToFile_Text then read that same list, so Generate must run
' first. PrintPage works through the list page by page, keeping its place in
' go_RpController.PrintIndex between calls. SendToFile_Text writes the list as delimited text and
' treats the final entry as the totals row.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support

Public Class clsRpTX_Form940_ExemptList

#Region " Report Data Members and Methods "

    '+---------------------------------------+
    '| Report Data Members and Methods      |
    '+---------------------------------------+
    Private Structure RpDataType
        Dim IdEm As Integer
        Dim Name As String
        Dim SSAN As String
        Dim Exempt As Decimal
    End Structure

    ''' <summary>
    ''' Generation, printing and file output all share this list. After a completed Generate, its
    ''' last entry is the totals row. When the permission check fails, Generate exits before
    ''' clearing, so the list keeps whatever it held before.
    ''' </summary>
    Private Shared mo_RpDataAL As New ArrayList
#End Region

#Region " Report Generation "

    '+---------------------------------------+
    '| Report Generation                   |
    '+---------------------------------------+
    Public Shared Sub Generate()

        '+------------------------------------+
        '| Check User Permission             |
        '+------------------------------------+
        If go_Permissions.Checked(65) Then
            go_RpController.PermissionOK = True
        Else
            go_RpController.EnableFileButton = False
            go_RpController.PermissionOK = False
            Exit Sub
        End If

        ' The list is Shared and outlives each run, so it is emptied here to stop rows from an
        ' earlier report being carried over.
        mo_RpDataAL.Clear()

        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_Reader As OleDb.OleDbDataReader

        Dim li_IdCoDed As Integer

        Dim li_Ind As Integer
        Dim li_IdEm As Integer
        Dim lo_Row As RpDataType

        Dim l_Exempt As Decimal
        Dim l_Income As Decimal
        Dim l_QtdSubject As Decimal
        Dim l_QtdTax As Decimal

        lo_Cmd.Connection = go_Company.Connection
        ' This is the Id of the deduction whose Anchor is 8. It filters aPyDed rows below and is
        ' also the bit position tested in the Flags strings.
        lo_Cmd.CommandText = "SELECT Id FROM aCoDed WHERE Anchor = " & 8
        li_IdCoDed = CInt(lo_Cmd.ExecuteScalar)

        'Create AL of employees
        lo_Cmd.CommandText = "SELECT DISTINCT aEm.Id, SSAN, ListPosition FROM aEm" &
            " LEFT JOIN aPy ON aEm.Id = aPy.IdEm" &
            " WHERE aPy.Status = " & 1 &
            " ORDER BY aEm.ListPosition"

        ' Each employee with a pay record of Status 1 is listed once, in ListPosition order.
        ' Because the WHERE clause tests aPy.Status, employees with no pay record at all are left
        ' out despite the LEFT JOIN.
        lo_Reader = lo_Cmd.ExecuteReader
        While lo_Reader.Read
            li_IdEm = CInt(lo_Reader.Item("Id"))
            lo_Row = New RpDataType
            With lo_Row
                .IdEm = li_IdEm
                .SSAN = CStr(lo_Reader.Item("SSAN"))
            End With

            '+------------------------------------+
            '| 3. Add Row to AL                   |
            '+------------------------------------+
            mo_RpDataAL.Add(lo_Row)
        End While
        lo_Reader.Close()

        'Then loop from the end
        With go_RpController
            Dim lo_Totals As New RpDataType
            lo_Totals.SSAN = ""
            lo_Totals.Name = "Totals:"
            ' Walking from the end means RemoveAt only shifts entries that have already been
            ' processed. A forward loop would skip the row after each removed one.
            For li_Ind = mo_RpDataAL.Count - 1 To 0 Step -1
                l_Exempt = 0
                l_Income = 0
                l_QtdSubject = 0
                l_QtdTax = 0

                ' RpDataType is a structure, so this is a copy. Changes only reach the list when
                ' the row is stored back by index.
                lo_Row = mo_RpDataAL.Item(li_Ind)
                lo_Row.Name = clsEm.GetName(lo_Row.IdEm, go_Company.NameFormat)

                'First, get exempt income from aPyInc
                lo_Cmd.CommandText = "SELECT aPyInc.Amount, aPyInc.Flags, aCoInc.ReportCode FROM (aPy" &
                    " INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy)" &
                    " INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy" &
                    " WHERE aPy.Status = " & 1 &
                    " AND PayDate BETWEEN " & DTCHAR & .DateStart & DTCHAR & " AND " & DTCHAR & .DateEnd & DTCHAR &
                    " AND aPyDed.IdCoDed = " & li_IdCoDed &
                    " AND aPy.IdEm = " & lo_Row.IdEm

                lo_Reader = lo_Cmd.ExecuteReader
                While lo_Reader.Read
                    ' Income lines whose ReportCode has bit 32 set are left out of the income
                    ' total.
                    If (CInt(lo_Reader.Item("ReportCode")) And 32) <> 32 Then
                        l_Income += CDec(lo_Reader.Item("Amount"))
                    End If

                    ' An income line counts toward the subject total when its Flags string has the
                    ' bit for this deduction set.
                    If cGen.BitCheck(CStr(lo_Reader.Item("Flags")), li_IdCoDed) Then
                        l_QtdSubject += CDec(lo_Reader.Item("Amount"))
                    End If
                End While
                lo_Reader.Close()

                'Next, get the excess tax
                lo_Cmd.CommandText = "SELECT aPyDed.Pot, aPyDed.Amount, aPyDed.Flags, aPyDed.IdCoDed" &
                    " FROM aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy" &
                    " WHERE aPy.Status = " & 1 &
                    " AND PayDate BETWEEN " & DTCHAR & .DateStart & DTCHAR & " AND " & DTCHAR & .DateEnd & DTCHAR &
                    " AND aPy.IdEm = " & lo_Row.IdEm

                lo_Reader = lo_Cmd.ExecuteReader
                While lo_Reader.Read
                    ' Only this deduction's rows add their Pot to the tax total. Other deductions
                    ' can still lower the subject total through their Flags.
                    If CInt(lo_Reader.Item("IdCoDed")) = li_IdCoDed Then
                        l_QtdTax += CDec(lo_Reader.Item("Pot"))
                    End If

                    If cGen.BitCheck(CStr(lo_Reader.Item("Flags")), li_IdCoDed) Then
                        l_QtdSubject -= CDec(lo_Reader.Item("Amount"))
                    End If
                End While
                lo_Reader.Close()

                l_QtdSubject -= l_QtdTax

                ' Worked example: income 1000, flagged income 700, flagged deduction amounts 100
                ' and Pot 50 give a subject total of 700 - 100 - 50 = 550. Exempt is then 1000 -
                ' 50 - 550 = 400.
                l_Exempt = l_Income - l_QtdTax - l_QtdSubject
                'Keep only people with exempt income
                If l_Exempt <> 0 Then
                    lo_Row.Exempt = l_Exempt
                    mo_RpDataAL.Item(li_Ind) = lo_Row
                    lo_Totals.Exempt += lo_Row.Exempt
                Else
                    ' Rows whose exempt amount nets to zero are dropped, so only employees with
                    ' exempt income are reported or totalled.
                    mo_RpDataAL.RemoveAt(li_Ind)
                End If


            Next li_Ind
            ' The totals row is added after the loop so it is always last. SendToFile_Text depends
            ' on that position when choosing whether to write it.
            mo_RpDataAL.Add(lo_Totals)

        End With

    End Sub
#End Region

#Region "Report Printing"

    '+---------------------------------------+
    '| Report Printing                      |
    '+---------------------------------------+
    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        Dim l_FontHeight As Integer
        Dim l_HeadingHeight As Integer
        Dim l_Line As Single

        Dim la_ColumnX(8) As Single

        Dim l_ColumnWidth, l_TextX As Single

        Dim lo_HeadingFont As Font
        Dim lo_BodyFont As Font
        Dim lo_Brush As System.Drawing.Brush
        Dim lo_Pen As System.Drawing.Pen

        Dim lo_Row As RpDataType
        Dim ls_FieldText As String

        If Not go_RpController.PermissionOK Then
            l_Line = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, l_Line)
            Exit Sub
        End If

        With go_RpController
            lo_HeadingFont = .HeadingFont
            lo_BodyFont = .BodyFont
            lo_Brush = New SolidBrush(Color.Black)
            lo_Pen = New Pen(Color.Black)

            l_HeadingHeight = CInt(lo_HeadingFont.GetHeight(PArgs.Graphics))
            l_FontHeight = CInt(lo_BodyFont.GetHeight(PArgs.Graphics))

            ' Column offsets are scaled down for narrow pages but never stretched. A PageWidth of
            ' 600 gives 0.8, while 900 is capped at 1.
            l_ColumnWidth = .PageWidth / 750
            If l_ColumnWidth > 1 Then l_ColumnWidth = 1

            la_ColumnX(0) = .PageLeft + (1 * 100)
            la_ColumnX(1) = la_ColumnX(0) + (120 * l_ColumnWidth)
            la_ColumnX(2) = la_ColumnX(1) + (370 * l_ColumnWidth)

            ' The page number and heading are only produced when rows remain to print.
            If .PrintIndex <= mo_RpDataAL.Count - 1 Then
                .PageNumber += 1
                If .MeasurePages Then
                    .TotalPages += 1
                    ' While pages are being measured, the first row index of each page is recorded
                    ' so a page range can be stopped later.
                    .FirstIndex(.TotalPages) = .PrintIndex
                End If

                l_Line = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
                l_Line += 10

                ls_FieldText = "SSAN"
                PArgs.Graphics.DrawString(ls_FieldText, lo_HeadingFont, lo_Brush, la_ColumnX(0), l_Line)
                ls_FieldText = "Name"
                PArgs.Graphics.DrawString(ls_FieldText, lo_HeadingFont, lo_Brush, la_ColumnX(1), l_Line)
                ls_FieldText = "Exempt Income"
                ' The amount column is right-aligned by starting the text its own measured width
                ' left of the column edge.
                l_TextX = la_ColumnX(2) - PArgs.Graphics.MeasureString(ls_FieldText, lo_HeadingFont).Width
                PArgs.Graphics.DrawString(ls_FieldText, lo_HeadingFont, lo_Brush, l_TextX, l_Line)
                l_Line += l_HeadingHeight

                'Line off the columns
                PArgs.Graphics.DrawLine(lo_Pen, la_ColumnX(0), l_Line, la_ColumnX(0) + 80, l_Line)
                PArgs.Graphics.DrawLine(lo_Pen, la_ColumnX(1), l_Line, la_ColumnX(1) + 200, l_Line)
                PArgs.Graphics.DrawLine(lo_Pen, la_ColumnX(2) - 110, l_Line, la_ColumnX(2), l_Line)
                l_Line += l_FontHeight / 3

            End If

            ' This is cleared first and only set again when the bottom margin interrupts the rows.
            PArgs.HasMorePages = False

            Do While .PrintIndex <= mo_RpDataAL.Count - 1
                lo_Row = mo_RpDataAL.Item(.PrintIndex)

                ls_FieldText = lo_Row.SSAN
                PArgs.Graphics.DrawString(ls_FieldText, lo_BodyFont, lo_Brush, la_ColumnX(0), l_Line)

                ls_FieldText = lo_Row.Name
                PArgs.Graphics.DrawString(ls_FieldText, lo_BodyFont, lo_Brush, la_ColumnX(1), l_Line)

                ls_FieldText = Format(lo_Row.Exempt, "0.00")
                l_TextX = la_ColumnX(2) - PArgs.Graphics.MeasureString(ls_FieldText, lo_BodyFont).Width
                PArgs.Graphics.DrawString(ls_FieldText, lo_BodyFont, lo_Brush, l_TextX, l_Line)
                l_Line += l_FontHeight
                .PrintIndex += 1

                'So we don't go past the bottom margin
                If l_Line > .PageBottom - 75 Then
                    ' When measuring, every overflow requests another page. When actually
                    ' printing, output stops once PrintIndex has passed the first row of page
                    ' ToPage.
                    If Not .MeasurePages Then
                        If .PrintIndex > .FirstIndex(.ToPage) Then
                            PArgs.HasMorePages = False
                            Exit Do
                        End If
                    End If

                    PArgs.HasMorePages = True
                    Exit Do
                End If

            Loop

        End With

        ' The brush and pen are created on every call, so they are released here. The fonts belong
        ' to the controller and are not disposed.
        lo_Brush.Dispose()
        lo_Pen.Dispose()

    End Sub
#End Region

#Region "Send to File"
    Public Shared Sub SendToFile()

        ' The dialog collects the file options that SendToFile_Text later reads through clsRpFile.
        Dim lo_Form As New frmRpToFile
        lo_Form.ShowDialog()

    End Sub

    Public Shared Sub SendToFile_Text()

        Dim lo_Options As clsRpFile
        Dim li_StopIndex As Integer
        Dim li_Ind As Integer
        Dim lo_Row As RpDataType
        Dim ls_Q, ls_D As String
        Dim lo_File As System.IO.StreamWriter
        Dim ls_Msg As String

        ' The options are looked up by the controller's report Identifier.
        lo_Options = New clsRpFile(go_RpController.Identifier)

        If lo_Options.OptionQuotes Then
            ls_Q = Chr(34)
        Else
            ls_Q = ""
        End If

        Select Case lo_Options.Delimiter
            Case cEnumB.RpDelimiter.Tab
                ls_D = vbTab
            Case cEnumB.RpDelimiter.Comma
                ls_D = Chr(44)
            Case cEnumB.RpDelimiter.Semicolon
                ls_D = Chr(59)
            Case cEnumB.RpDelimiter.Space
                ls_D = Chr(32)
            ' An unrecognised delimiter writes fields with nothing between them.
            Case Else
                ls_D = ""
        End Select

        'Open a file to write
        lo_File = New System.IO.StreamWriter(lo_Options.FileSpec)

        ' The header row has the same quoting and delimiting as the data, with no delimiter after
        ' the last field.
        If lo_Options.OptionHeading Then
            lo_File.Write(ls_Q)
            lo_File.Write("SSAN")
            lo_File.Write(ls_Q)
            lo_File.Write(ls_D)

            lo_File.Write(ls_Q)
            lo_File.Write("Name")
            lo_File.Write(ls_Q)
            lo_File.Write(ls_D)

            lo_File.Write(ls_Q)
            lo_File.Write("Exempt")
            lo_File.Write(ls_Q)
            lo_File.WriteLine("")
        End If

        'Now for the data
        If lo_Options.OptionTotals Then
            ' The totals row is the last entry, so leaving it out means stopping one index early.
            ' A list holding only the totals row gives -1 and writes no data lines.
            If mo_RpDataAL.Count = 0 Then
                li_StopIndex = 0
            Else
                li_StopIndex = mo_RpDataAL.Count - 1
            End If
        Else
            If mo_RpDataAL.Count = 1 Then
                li_StopIndex = -1
            Else
                li_StopIndex = mo_RpDataAL.Count - 2
            End If
        End If
        For li_Ind = 0 To li_StopIndex
            lo_Row = mo_RpDataAL.Item(li_Ind)
            lo_File.Write(ls_Q)
            lo_File.Write(lo_Row.SSAN)
            lo_File.Write(ls_Q)
            lo_File.Write(ls_D)
            lo_File.Write(ls_Q)
            lo_File.Write(lo_Row.Name)
            lo_File.Write(ls_Q)
            lo_File.Write(ls_D)

            lo_File.Write(ls_Q)
            ' The amount uses the same two-decimal format as the printed report.
            lo_File.Write(Format(lo_Row.Exempt, "0.00"))
            lo_File.Write(ls_Q)

            lo_File.WriteLine("")
        Next li_Ind

        ' The message is shown only after the file is closed. If an earlier write throws, the
        ' message is not reached.
        lo_File.Close()
        ls_Msg = "The report file has been created successfully."
        MessageBox.Show(ls_Msg, "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
#End Region

End Class
