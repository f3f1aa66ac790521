' Builds the company list report from companies whose status is active or archived, for printing
' or for export to a text file. Generate turns three saved report options into the controller's
' MiscIntA (database), MiscIntB (status) and MiscIntC (Id) flags, loads the matching rows into a
' shared list, and closes the connection. PrintPage and SendToFile_Text read that list and those
' flags, so Generate must run before either of them. PrintPage handles one page per call,
' advancing the controller's PrintIndex through the list; a measuring pass records where each page
' starts so a later printing pass can stop at the last requested page.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports RenbeTix.Support

Public Class clsRpOT_CoList

    ''' <summary>
    ''' Holds one company row, copied field by field from the data reader.
    ''' </summary>
    Private Structure RpDataType
        Dim Id As Integer
        Dim Name As String
        Dim Status As cEnum.Status
        Dim FileSpec As String
    End Structure
    ''' <summary>
    ''' Filled by Generate and read by PrintPage and SendToFile_Text; each Add stores a boxed copy
    ''' of the structure.
    ''' </summary>
    Private Shared mo_RpDataAL As New ArrayList

    Public Shared Sub Generate()
        ' Each setting is stored as a string and CBool converts it, so both "1" and "True" turn
        ' the option on; by default the database column is on and status and Id are off.
        If CBool(go_Program.GetSetting("Reports:OT_CoList", "Include Data Base", "1")) Then
            go_RpController.MiscIntA = 1
        Else
            go_RpController.MiscIntA = 0
        End If
        If CBool(go_Program.GetSetting("Reports:OT_CoList", "Include Status", "0")) Then
            go_RpController.MiscIntB = 1
        Else
            go_RpController.MiscIntB = 0
        End If
        If CBool(go_Program.GetSetting("Reports:OT_CoList", "Include Id", "0")) Then
            go_RpController.MiscIntC = 1
        Else
            go_RpController.MiscIntC = 0
        End If

        ' Clearing first keeps a second run from appending to the rows of the previous one.
        mo_RpDataAL.Clear()
        go_Program.Connection.Open()

        Dim lo_Command As OleDbCommand
        Dim lo_DataReader As OleDbDataReader
        Dim lo_RpData As RpDataType
        Dim ls_SQL As String

        'Note that the company list file only lists active or (temporarily) archived companies.
        '1 = Active
        '2 = Inactive (permanently archived), not used
        '3 = Archived (temporarily)
        ls_SQL = "SELECT * FROM aCompany WHERE Status = " & cEnum.Status.Active & _
                 " OR Status = " & cEnum.Status.Archived & _
                 " ORDER BY Status, ListPosition"
        lo_Command = New OleDbCommand(ls_SQL, go_Program.Connection)
        lo_DataReader = lo_Command.ExecuteReader
        While lo_DataReader.Read
            lo_RpData = Nothing
            With lo_RpData
                .Id = CInt(lo_DataReader.Item("Id"))
                .Name = CStr(lo_DataReader.Item("Name"))
                ' Converts the numeric Status column to the enum so the Select Case blocks below
                ' can match it.
                .Status = CType(lo_DataReader.Item("Status"), cEnum.Status)
                .FileSpec = CStr(lo_DataReader.Item("FileSpec"))
            End With
            ' Boxing copies the structure, so reusing lo_RpData on the next row leaves the stored
            ' item unchanged.
            mo_RpDataAL.Add(lo_RpData)
        End While
        lo_DataReader.Close()
        ' With no matching rows, one default record (Id 0, no name) is added so that PrintPage
        ' still passes its index check and prints a heading page.
        If mo_RpDataAL.Count = 0 Then
            lo_RpData = Nothing
            mo_RpDataAL.Add(lo_RpData)
        End If

        'Close the Connection

        If go_Program.Connection.State = ConnectionState.Open Then go_Program.Connection.Close()
    End Sub

    Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
        Dim lsng_LineTop As Single
        Dim li_Advance As Integer
        Dim li_HeadingAdvance As Integer
        Dim lo_HeadingFont As Font
        Dim lo_BodyFont As Font
        Dim lo_BrushBlack As Brush
        Dim ls_Data As String
        Dim lo_RpData As RpDataType

        lo_HeadingFont = go_RpController.HeadingFont
        lo_BodyFont = go_RpController.BodyFont
        lo_BrushBlack = New SolidBrush(Color.Black)

        'Calculate line advance.
        li_HeadingAdvance = CInt(lo_HeadingFont.GetHeight(PArgs.Graphics))
        li_Advance = CInt(lo_BodyFont.GetHeight(PArgs.Graphics))

        ' In tech support mode the heading shows where the data lives, either the JET file spec or
        ' the SQL Server name; otherwise that heading text is empty.
        If go_Program.TechSupport Then
            If go_Program.Persisted.Provider = cEnumB.Provider.JET Then
                ls_Data = go_Program.JETCommonFileSpec
            Else
                ls_Data = go_Program.Persisted.SQLServer
            End If
        Else
            ls_Data = ""
        End If

        'Print the heading.
        If go_RpController.PrintIndex <= mo_RpDataAL.Count - 1 Then
            ' The heading and page count are only produced while records remain to print.
            go_RpController.PageNumber += 1

            ' The measuring pass records the first record index of each page in FirstIndex.
            If go_RpController.MeasurePages Then
                go_RpController.TotalPages += 1
                ' FirstIndex(n) holds the list index of the first record on page n, with pages
                ' counted from 1.
                go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
            End If
            ' Heading returns the vertical position below the heading, and 10 more units leave a
            ' gap before the first name.
            lsng_LineTop = clsRpSupport.Heading(PArgs, go_RpController, go_Program.Name & " " & go_Program.Year, "Company List", ls_Data)
            'Allow an extra line.
            lsng_LineTop += 10
        End If

        'Loop until we reach the bottom of the page or Print Index is > number of items in the array.
        PArgs.HasMorePages = False
        Do While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
            'Get the data.
            lo_RpData = mo_RpDataAL.Item(go_RpController.PrintIndex)
            ' Each company name goes on its own line in the heading font, and the position moves
            ' down by one heading line before drawing.
            ls_Data = lo_RpData.Name
            'Print the data.
            lsng_LineTop += li_HeadingAdvance
            PArgs.Graphics.DrawString(ls_Data, lo_HeadingFont, lo_BrushBlack, go_RpController.PageLeft, lsng_LineTop)

            'Now print Id, Status, and file spec.
            ls_Data = "    "
            ' The detail line is built as Id, then status, then file spec after a four-space
            ' indent; for example Id 7, Active, with the database option on gives "    7    Active
            ' " followed by the file spec.
            If go_RpController.MiscIntC = 1 Then ls_Data &= CStr(lo_RpData.Id) & "    " 'Include Id.
            If go_RpController.MiscIntB = 1 Then 'Include Status.
                Select Case lo_RpData.Status
                    Case cEnum.Status.Active
                        ls_Data &= "Active  "
                    Case cEnum.Status.Archived
                        ls_Data &= "Archived  "
                    Case Else
                        ls_Data &= ""
                End Select
            End If
            If go_RpController.MiscIntA = 1 Then ls_Data &= lo_RpData.FileSpec
            ' The detail line is drawn only when at least one option is on, and it is followed by
            ' one blank body line.
            If go_RpController.MiscIntA = 1 Or go_RpController.MiscIntB = 1 Or go_RpController.MiscIntC = 1 Then
                'Just so it looks good.
                lsng_LineTop += li_Advance
                PArgs.Graphics.DrawString(ls_Data, lo_BodyFont, lo_BrushBlack, go_RpController.PageLeft, lsng_LineTop)
                lsng_LineTop += li_Advance
            End If

            'Increment the print index.
            go_RpController.PrintIndex += 1

            'Check to see if we have reached the bottom of the page.
            If lsng_LineTop > go_RpController.PageBottom - 75 Then
                ' When printing a page range, the run ends at page ToPage. For example, with
                ' FirstIndex(2) = 20, page 1 ends at PrintIndex 20, which is not greater than 20,
                ' so printing goes on; page 2 ends past 20, so printing stops there.
                If go_RpController.MeasurePages = False Then  'Printing.
                    If go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then 'PageIndex starts with 1, not 0.
                        PArgs.HasMorePages = False
                        Exit Sub
                    End If
                End If
                'Otherwise
                PArgs.HasMorePages = True
                Exit Sub
            End If
        Loop
    End Sub

    Public Shared Sub SendToFile()
        ' Shows frmRpToFile modally; this method returns after the dialog closes.
        Dim lfrmRpToFile As New frmRpToFile()
        lfrmRpToFile.ShowDialog()
    End Sub

    Public Shared Sub SendToFile_Text()
        ' clsRpFile, created from the report identifier, supplies the quote option, the delimiter
        ' and the output file spec.
        Dim lo_RpFile As New clsRpFile(go_RpController.Identifier)
        Dim ls_Delimiter As String
        Dim ls_Qualifier As String
        Dim li_I As Integer
        Dim lo_RpData As RpDataType

        'Setup the delimiters.
        If lo_RpFile.OptionQuotes = True Then
            ' When quotes are on, a double quote character goes before and after every field
            ' written below.
            ls_Qualifier = Chr(34)
        Else
            ls_Qualifier = ""
        End If
        Select Case lo_RpFile.Delimiter
            Case cEnumB.RpDelimiter.Tab
                'This is a tab, vbTab seems to work better than cGenB.Tab().
                ls_Delimiter = vbTab

            Case cEnumB.RpDelimiter.Comma
                ls_Delimiter = ","
            Case cEnumB.RpDelimiter.Semicolon
                ls_Delimiter = ";"
            Case cEnumB.RpDelimiter.Space
                ls_Delimiter = " "
            Case Else
                ' An unknown delimiter leaves the fields written next to each other with nothing
                ' between them.
                ls_Delimiter = ""
        End Select


        ' The writer creates the file, or overwrites it if it exists.
        Dim lo_StreamWriter As New System.IO.StreamWriter(lo_RpFile.FileSpec)
        Dim ls_Status As String

        ' Columns are written as name, then status, then file spec. The Id is not written here
        ' whatever the Include Id setting is.
        For li_I = 0 To mo_RpDataAL.Count - 1
            lo_RpData = mo_RpDataAL.Item(li_I)
            lo_StreamWriter.Write(ls_Qualifier)
            lo_StreamWriter.Write(lo_RpData.Name)
            lo_StreamWriter.Write(ls_Qualifier)
            ' The delimiter after the name is always written. With commas and quotes, status on
            ' and database off, a line reads "Acme","Active", and ends with a comma.
            lo_StreamWriter.Write(ls_Delimiter)
            If go_RpController.MiscIntB = 1 Then 'Include Status.
                Select Case lo_RpData.Status
                    Case cEnum.Status.Active
                        ls_Status = "Active"
                    Case cEnum.Status.Archived
                        ls_Status = "Archived"
                End Select
                lo_StreamWriter.Write(ls_Qualifier)
                lo_StreamWriter.Write(ls_Status)
                lo_StreamWriter.Write(ls_Qualifier)
                lo_StreamWriter.Write(ls_Delimiter)
            End If
            If go_RpController.MiscIntA = 1 Then
                lo_StreamWriter.Write(ls_Qualifier)
                lo_StreamWriter.Write(lo_RpData.FileSpec)
                lo_StreamWriter.Write(ls_Qualifier)
            End If
            'Write a carriage return.
            lo_StreamWriter.WriteLine("")
        Next

        'Close the file.
        lo_StreamWriter.Close()

        'Tell user we are done.
        ls_Status = "The report file has been created successfully."
        MessageBox.Show(ls_Status, "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
