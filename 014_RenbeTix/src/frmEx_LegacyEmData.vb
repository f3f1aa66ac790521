' Exports the selected employees or recipients to a delimited text file in one of four layouts,
' chosen by the identifier given to the constructor: 102 and 104 are the employee complete and
' limited layouts, and 103 and 105 are the recipient ones. Load turns the identifier into a window
' title, a settings section (ms_ExportType) and a default file name, then FillList loads the
' people from the database. On Create, GetFileOptions reads the current output options from the
' settings into the form's fields. Then WriteEmployee or WriteRecipient, chosen by program mode,
' writes an optional heading row and one row per selected list item. Closing the form saves the
' inactive checkbox unless the Close button was used.
Imports System.IO
Imports RenbeTix.Support

Public Class frmEx_LegacyEmData

    ''' <summary>
    ''' Stores the layout identifier before Load runs, because Load, GetFileOptions and both write
    ''' routines branch on it. The checkbox caption follows the program mode rather than the
    ''' identifier. Any mode other than the two listed keeps the designer's caption. Setting
    ''' MdiParent to fMain opens the form as a child window of the main window.
    ''' </summary>
    Public Sub New(ByVal ai_Identifier As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        mi_Identifier = ai_Identifier

        Select Case modMain.go_Program.ProgramMode
            Case cEnum.ProgramMode.Employee
                chkInactive.Text = "Include inactive employees."
            Case cEnum.ProgramMode.Recipient
                chkInactive.Text = "Include inactive recipients."
        End Select

        Me.MdiParent = fMain

    End Sub

    ''' <summary>
    ''' Holds the selection helper built on each click of lnkSelect. Each click replaces the
    ''' previous instance.
    ''' </summary>
    Private WithEvents mo_SpSelect As clsSpSelect

    ''' <summary>
    ''' Layout identifier: 102 and 104 are the employee layouts and 103 and 105 the recipient
    ''' layouts, as mapped in Load. The write routines add their extra columns only for 102 and 103.
    ''' </summary>
    Private mi_Identifier As Integer
    ''' <summary>
    ''' Settings section name used by every GetSetting and SaveSetting call on this form. It is
    ''' assigned in Load from the identifier, so each of the four layouts keeps its own file path
    ''' and options.
    ''' </summary>
    Private ms_ExportType As String = ""
    ''' <summary>
    ''' Output path. It is read in Load and read again by every GetFileOptions call, so a path
    ''' changed in the Setup dialog takes effect. btnView opens whatever value was read last.
    ''' </summary>
    Private ms_FileName As String
    ''' <summary>
    ''' Written before and after every field. It is a single double-quote character when Use Quotes
    ''' is on, otherwise empty.
    ''' </summary>
    Private ms_Quotes As String
    ''' <summary>
    ''' Written between fields, but not after the last column of a row. It is a tab, a comma or
    ''' nothing, as derived in GetFileOptions.
    ''' </summary>
    Private ms_Delimiter As String
    ''' <summary>
    ''' Output option flags loaded by GetFileOptions. After that call exactly one of the three
    ''' delimiter flags below is True.
    ''' </summary>
    Private mb_IncHeading As Boolean
    Private mb_UseQuotes As Boolean
    Private mb_UseZero As Boolean
    Private mb_SkipNoSSAN As Boolean
    Private mb_TabDelimited As Boolean
    Private mb_CommaDelimited As Boolean
    Private mb_Undelimited As Boolean
    ''' <summary>
    ''' Set only by the Close button, so that the Closing handler skips Save. Closing the form by
    ''' any other route still saves the checkbox state.
    ''' </summary>
    Private mb_CancelChanges As Boolean = False

    ''' <summary>
    ''' Maps the identifier to a title, a settings section and a default file name: Employee.Dat for
    ''' 102 and 104, Recipient.Dat for 103 and 105, both in the executable's folder. Restoring the
    ''' checkbox can raise CheckedChanged, which already calls FillList. The explicit FillList call
    ''' below fills the list when the restored value equals the designer value and no event fires.
    ''' </summary>
    Private Sub frmEx_Legacy_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Select Case mi_Identifier
            Case 102
                Me.Text = "Employee Data Export - Complete Format"
                ms_ExportType = "LegacyExportEmComp"
                ' Each branch reads the File Spec setting of its own section, passing the same
                ' executable-folder path that GetFileOptions passes for that identifier.
                ms_FileName = go_Company.GetSetting(ms_ExportType, "File Spec", Path.GetDirectoryName(Application.ExecutablePath) & "\Employee.Dat")
            Case 104
                Me.Text = "Employee Data Export - Limited Format"
                ms_ExportType = "LegacyExportEmLtd"
                ms_FileName = go_Company.GetSetting(ms_ExportType, "File Spec", Path.GetDirectoryName(Application.ExecutablePath) & "\Employee.Dat")
            Case 103
                Me.Text = "Recipient Data Export - Complete Format"
                ms_ExportType = "LegacyExportRcComp"
                ms_FileName = go_Company.GetSetting(ms_ExportType, "File Spec", Path.GetDirectoryName(Application.ExecutablePath) & "\Recipient.Dat")
            Case 105
                Me.Text = "Recipient Data Export - Limited Format"
                ms_ExportType = "LegacyExportRcLtd"
                ms_FileName = go_Company.GetSetting(ms_ExportType, "File Spec", Path.GetDirectoryName(Application.ExecutablePath) & "\Recipient.Dat")
        End Select
        ' The stored string is converted with CBool. The "0" passed here converts to False, and
        ' the "True" or "False" text that Save writes with CStr converts back to the matching
        ' Boolean.
        chkInactive.Checked = CBool(go_Company.GetSetting(ms_ExportType, "Include Inactive", "0"))

        FillList()

    End Sub

    ''' <summary>
    ''' Places the selection helper relative to the main window, 300 pixels right and 100 pixels
    ''' down from its top-left corner. For example, a main window at (50, 20) gives the point (350,
    ''' 120). The link and the list box are passed so the helper can work on the list.
    ''' </summary>
    Private Sub lnkSelect_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked
        Dim lo_Point As Point

        lo_Point = New Point
        lo_Point.X = fMain.Left + 300
        lo_Point.Y = fMain.Top + 100
        mo_SpSelect = New clsSpSelect(lnkSelect, lst, lo_Point, cEnum.ProgramMode.Employee)
    End Sub

    ''' <summary>
    ''' Reloads the list whenever the checkbox is toggled, so inactive people appear or disappear.
    ''' FillList clears the list first, so the current selection is rebuilt from scratch.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        FillList()
    End Sub

    ''' <summary>
    ''' Reloads every export option from the settings on each call, so changes saved by the Setup
    ''' dialog apply to the next write. Returns False, after warning the user, only when the path is
    ''' blank after trimming. The write routines then stop before creating any file. On success it
    ''' also derives ms_Quotes and ms_Delimiter, which both write routines put around and between
    ''' every field.
    ''' </summary>
    Private Function GetFileOptions() As Boolean
        'Retrieve user set options.
        Select Case mi_Identifier
            Case 102
                ms_FileName = go_Company.GetSetting(ms_ExportType, "File Spec", Path.GetDirectoryName(Application.ExecutablePath) & "\Employee.Dat")
            Case 104
                ms_FileName = go_Company.GetSetting(ms_ExportType, "File Spec", Path.GetDirectoryName(Application.ExecutablePath) & "\Employee.Dat")
            Case 103
                ms_FileName = go_Company.GetSetting(ms_ExportType, "File Spec", Path.GetDirectoryName(Application.ExecutablePath) & "\Recipient.Dat")
            Case 105
                ms_FileName = go_Company.GetSetting(ms_ExportType, "File Spec", Path.GetDirectoryName(Application.ExecutablePath) & "\Recipient.Dat")
        End Select
        If ms_FileName.Trim = "" Then
            MessageBox.Show("File path can not be blank. Verify file path by clicking the Setup button.", "Invailed File Path", _
                             MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Return False
        End If

        ' Fallback values: heading off, quotes on, real record numbers, and rows without an SSAN
        ' kept.
        mb_IncHeading = CBool(go_Company.GetSetting(ms_ExportType, "Include Heading", "0"))
        mb_UseQuotes = CBool(go_Company.GetSetting(ms_ExportType, "Use Quotes", "1"))
        mb_UseZero = CBool(go_Company.GetSetting(ms_ExportType, "Zero Record Numbers", "0"))
        mb_SkipNoSSAN = CBool(go_Company.GetSetting(ms_ExportType, "Skip No SSAN", "0"))

        mb_TabDelimited = False
        mb_CommaDelimited = False
        mb_Undelimited = False
        ' "Tab" and "None" select tab and no delimiter. Any other stored text, including the
        ' "Comma" fallback, selects a comma.
        Select Case go_Company.GetSetting(ms_ExportType, "Delimiter", "Comma")
            Case "Tab"
                mb_TabDelimited = True
            Case "None"
                mb_Undelimited = True
            Case Else
                mb_CommaDelimited = True
        End Select

        ' With quotes on, each field's text is written unchanged between two double-quote
        ' characters.
        If mb_UseQuotes Then
            ms_Quotes = """"
        Else
            ms_Quotes = ""
        End If
        ' Example: with Tab and quotes on, a row begins "12"<tab>"A"<tab>"Smith". With None and
        ' quotes off, the same fields run together as 12ASmith.
        If mb_TabDelimited Then
            ms_Delimiter = vbTab
        ElseIf mb_CommaDelimited Then
            ms_Delimiter = ","
        Else
            ms_Delimiter = ""
        End If

        Return True
    End Function

    ''' <summary>
    ''' Opens the export file in Notepad, passing the path as its argument, so the user can inspect
    ''' the last file written. The path comes from the last Load or GetFileOptions call, not from a
    ''' new read. Any exception while starting the process is caught and reported with the generic
    ''' message built above.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Dim ls_Msg As String

        ls_Msg = "Unable to view the specified file. Make sure the file has been created." & vbCrLf
        ls_Msg += "Also, verify export path by clicking the Setup button."

        Try
            If ms_FileName.Trim = "" Then
                MessageBox.Show("File Path can not be blank. Verify the file path by Clicking the Setup button", "Invailed File Path", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            ' The process is started and not waited on, so the form stays usable while Notepad is
            ' open.
            Dim p As New Process()
            p.StartInfo.FileName = "Notepad"
            p.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            p.StartInfo.Arguments = ms_FileName
            p.Start()
        Catch ex As Exception
            MessageBox.Show(ls_Msg, "Invalid Viewer File Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub


    ''' <summary>
    ''' Loads the list box with the people of the current program mode. It keeps active rows, plus
    ''' inactive rows when the checkbox is ticked, ordered by ListPosition. Each row becomes a
    ''' cListItem carrying the formatted name and the record Id, which the write routines later use
    ''' to load the full record. The item whose Id equals clsPMain.IdSelected is preselected;
    ''' otherwise the first item is. Create is enabled only when the list holds at least one item.
    ''' </summary>
    Private Sub FillList()
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_DR As OleDb.OleDbDataReader
        Dim ls_Table As String
        Dim li_Id As Integer
        Dim li_Index As Integer
        Dim ls_Sql As String
        Dim ls_Display As String

        '// First determine what table we are opening the employee or recipient
        Select Case modMain.go_Program.ProgramMode
            Case cEnum.ProgramMode.Employee
                ls_Table = "aEm"
            Case cEnum.ProgramMode.Recipient
                ls_Table = "aRc"
        End Select

        '// Create the sql statement depending on case.
        ls_Sql = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix FROM " & _
                 ls_Table & " WHERE Status =" & cEnum.Status.Active & " "
        If chkInactive.Checked Then
            ls_Sql += "OR Status =" & cEnum.Status.InActive & " "
        End If
        ls_Sql += "ORDER BY ListPosition"

        '// Create the Recordset
        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
        ' Runs on the company's shared connection, which must already be open. The reader is
        ' closed after the loop so the connection can serve later commands.
        lo_DR = lo_Cmd.ExecuteReader

        '// Load the list with data, making sure to select the predefined one...
        lst.Items.Clear()
        ' The list shows each item's Display member, which is the name built below.
        lst.DisplayMember = "Display"
        Do While lo_DR.Read
            li_Id = CInt(lo_DR.Item("Id"))
            ' Builds the visible name with the company's name format from the five name columns.
            ' Each column must hold a value, because CStr of a database null raises an exception.
            ls_Display = cGen.FormatName(go_Company.NameFormat, CStr(lo_DR.Item("FirstName")), CStr(lo_DR.Item("MiddleName")), CStr(lo_DR.Item("LastName")), CStr(lo_DR.Item("Prefix")), CStr(lo_DR.Item("Suffix")))
            li_Index = lst.Items.Add(New cListItem(ls_Display, li_Id))
            ' Ids come from the table's Id column, so at most the item matching the preselected Id
            ' is selected here.
            If li_Id = clsPMain.IdSelected Then
                lst.SelectedIndex = li_Index
            End If
        Loop
        lo_DR.Close()

        ' Falls back to the first item only when nothing matched and the list is not empty, so
        ' index 0 always exists.
        If (lst.SelectedIndex = -1) AndAlso (lst.Items.Count > 0) Then
            lst.SelectedIndex = 0
        End If

        ' With no rows, Create stays disabled. When rows exist but the user clears the selection,
        ' the write routines still run and produce a file holding only the heading, if the heading
        ' is enabled.
        If lst.Items.Count = 0 Then
            btnCreate.Enabled = False
        Else
            btnCreate.Enabled = True
        End If
    End Sub

    '************************************************************************************************************************
    '** Code to write the files.
    '************************************************************************************************************************
    Private Function WriteEmployee() As Boolean
        ' Writes the employee export. GetFileOptions runs first; if it fails, Exit Function
        ' returns the Boolean default False, no file is touched and no success message appears.
        ' Otherwise the file is created or overwritten, an optional heading row is written, then
        ' one row per selected employee. Every field is ms_Quotes + value + ms_Quotes, and a
        ' delimiter follows each field except the row's last. The heading and data sections must
        ' list columns in the same order and under the same identifier tests, so adding a column
        ' means editing both.
        Dim li_FilesCreated As Integer
        Dim li_Count As Integer
        Dim li_Current As Integer
        Dim lo_Em As clsEm
        Dim lo_Ed As clsEmEd
        Dim lo_LI As cListItem
        Dim lo_SW As System.IO.StreamWriter
        Dim ls_Value As String

        ' Resets the mouse cursor to the default arrow before the export starts.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        '// Make sure we have the file parameters set correctly.
        li_Current = mi_Identifier
        If Not GetFileOptions() Then
            Exit Function
        End If
        ' The StreamWriter constructor that takes a path creates the file or overwrites an
        ' existing one and writes UTF-8 text.
        lo_SW = New System.IO.StreamWriter(ms_FileName)

        li_FilesCreated = 0
        li_Count = 0

        '// Write the heading if included.
        If mb_IncHeading Then
            lo_SW.Write(ms_Quotes)              '// Record number
            lo_SW.Write("Record Number")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                          '// Status
            lo_SW.Write("Status")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                          '// Last Name
            lo_SW.Write("Last Name")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                          '// First Name
            lo_SW.Write("First Name")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                          '// Middle Initial
            lo_SW.Write("Middle Initial")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                          '// Social Security
            lo_SW.Write("Social Security")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                          '// Employee Number
            lo_SW.Write("Employee No.")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                          '// Street Address1
            lo_SW.Write("Street Address")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            ' Street 2, Country, Contact, Race, Reason, Evaluation and Education appear only in
            ' layout 102. Layout 104 omits them to give the shorter row.
            If mi_Identifier = 102 Then ' *** Only Remove if less then 3.5
                lo_SW.Write(ms_Quotes)                          '// Street Address2
                lo_SW.Write("Street Address")
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
            End If
            lo_SW.Write(ms_Quotes)                          '// City
            lo_SW.Write("City")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                          '// State
            lo_SW.Write("State")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                          '// Zip Code
            lo_SW.Write("Zip Code")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            If mi_Identifier = 102 Then ' *** Only Remove if less then 3.5
                lo_SW.Write(ms_Quotes)                          '// Country
                lo_SW.Write("Country")
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
            End If
            lo_SW.Write(ms_Quotes)                          '// Home Telephone
            lo_SW.Write("Home Telephone")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                         '// EMergency Telephone
            lo_SW.Write("Emergency Telephone")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                          '// Sex
            lo_SW.Write("Sex")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                          '// Spouse Name
            lo_SW.Write("Spouse")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            If mi_Identifier = 102 Then ' *** Only Remove if less then 3.5
                lo_SW.Write(ms_Quotes)                          '// Contact
                lo_SW.Write("Contact")
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                             '// Race
                lo_SW.Write("Race")
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
            End If
            lo_SW.Write(ms_Quotes)                          '// Birth date
            lo_SW.Write("Birth Date")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                          '// Badge Number
            lo_SW.Write("Badge Number")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                          '// Job Title
            lo_SW.Write("Job Title")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                          '// Date Hired
            lo_SW.Write("Date Hired")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                          '// Date of Last Raise
            lo_SW.Write("Last Raise")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            If mi_Identifier = 102 Then ' *** Only Remove if less then 3.5
                lo_SW.Write(ms_Quotes)                          '// Termination
                lo_SW.Write("Termination")
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                          '// Termination Reason
                lo_SW.Write("Reason")
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                          '// Evaluation
                lo_SW.Write("Evaluation")
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                ' Education is the last column in layout 102, and Termination is the last in 104,
                ' so neither is followed by a delimiter.
                lo_SW.Write(ms_Quotes)                          '// Education
                lo_SW.Write("Education")
                lo_SW.Write(ms_Quotes)
            Else
                lo_SW.Write(ms_Quotes)                          '// Termination
                lo_SW.Write("Termination")
                lo_SW.Write(ms_Quotes)
            End If
            ' Ends the heading row with the writer's newline sequence.
            lo_SW.WriteLine("")
        End If

        ' Walks the list box's selected items in list order. Each one is read as a cListItem,
        ' whose Id identifies the employee record to load.
        For Each lo_LI In lst.SelectedItems
            lo_LI = lo_LI
            ' Loads the full employee record for the selected Id. Every field written below comes
            ' from this object, not from the list query.
            lo_Em = New clsEm(lo_LI.Id, True)

            ' A row is written when skipping is off or the SSAN is non-empty. For example, with
            ' Skip No SSAN on and an empty SSAN, both sides are False and the employee is left
            ' out; with skipping off, every selected employee is written.
            If Not mb_SkipNoSSAN Or lo_Em.SSAN <> "" Then
                ' Counts the rows written in this run.
                li_Count += 1
                '// Now write all of the necessary people to the file.
                If Not mb_UseZero Then
                    lo_SW.Write(ms_Quotes)                          '// Record number
                    lo_SW.Write(CStr(lo_Em.Id))
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                Else
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(CStr(0))
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                End If
                Select Case lo_Em.Status
                    Case cEnum.Status.Active
                        ls_Value = "A"
                    Case cEnum.Status.InActive
                        ls_Value = "I"
                    Case cEnum.Status.Removed
                        ls_Value = "R"
                End Select
                lo_SW.Write(ms_Quotes)                          '// Status
                lo_SW.Write(ls_Value)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                          '// Last Name
                lo_SW.Write(lo_Em.Name.Last)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                          '// First Name
                lo_SW.Write(lo_Em.Name.First)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                          '// Middle Initial
                lo_SW.Write(lo_Em.Name.MiddleInitial)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                          '// Social Security
                lo_SW.Write(lo_Em.SSAN)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                         '// Employee Number
                lo_SW.Write(lo_Em.EmNumber)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                          '// Street Address1
                lo_SW.Write(lo_Em.Address.Street1)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                If mi_Identifier = 102 Then ' *** Only Remove if less then 3.5
                    lo_SW.Write(ms_Quotes)                          '// Street Address2
                    lo_SW.Write(lo_Em.Address.Street2)
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                End If
                lo_SW.Write(ms_Quotes)                          '// City
                lo_SW.Write(lo_Em.Address.City)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                          '// State
                lo_SW.Write(lo_Em.Address.State)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                          '// Zip Code
                lo_SW.Write(lo_Em.Address.PostalCode)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                If mi_Identifier = 102 Then ' *** Only Remove if less then 3.5
                    lo_SW.Write(ms_Quotes)                          '// Country
                    lo_SW.Write(lo_Em.Address.Country)
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                End If
                lo_SW.Write(ms_Quotes)                          '// Home Telephone
                lo_SW.Write(lo_Em.HomePhone)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                          '// Emergency Telephone
                lo_SW.Write(lo_Em.EmergencyPhone)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                         '// Sex
                lo_SW.Write(lo_Em.Sex)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                         '// Spouse Name
                lo_SW.Write(lo_Em.SpouseName)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                If mi_Identifier = 102 Then ' *** Only Remove if less then 3.5
                    lo_SW.Write(ms_Quotes)                         '// Contact
                    lo_SW.Write(lo_Em.ContactName)
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                    lo_SW.Write(ms_Quotes)                         '// Race
                    lo_SW.Write(lo_Em.Race)
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                End If
                ' A date equal to #1/1/1753# is written as an empty field that still keeps its
                ' quotes and delimiter, so the column count stays fixed. With quotes and commas an
                ' unset birth date gives "", in the row. Other dates use the company's DateFormat
                ' through Format. The same rule applies to every date column below.
                If lo_Em.DateOfBirth <> #1/1/1753# Then
                    lo_SW.Write(ms_Quotes)                         '// Date of Birth
                    lo_SW.Write(Format(lo_Em.DateOfBirth, go_Company.DateFormat))
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                Else
                    lo_SW.Write(ms_Quotes)                         '// Date of Birth
                    lo_SW.Write("")
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                End If
                lo_SW.Write(ms_Quotes)                          '// Badge Number
                lo_SW.Write(lo_Em.Badge)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                          '// Job Title
                lo_SW.Write(lo_Em.JobTitle)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                If lo_Em.DateHired <> #1/1/1753# Then
                    lo_SW.Write(ms_Quotes)                          '// Date Hired
                    lo_SW.Write(Format(lo_Em.DateHired, go_Company.DateFormat))
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                Else
                    lo_SW.Write(ms_Quotes)                          '// Date Hired
                    lo_SW.Write("")
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                End If
                If lo_Em.DateRaise <> #1/1/1753# Then
                    lo_SW.Write(ms_Quotes)                          '// Last Raise Date
                    lo_SW.Write(Format(lo_Em.DateRaise, go_Company.DateFormat))
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                Else
                    lo_SW.Write(ms_Quotes)                          '// Date of Last Raise
                    lo_SW.Write("")
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                End If
                ' Layout 102 ends with termination date, termination reason, evaluation date and
                ' education. Layout 104 ends with the termination date alone.
                If mi_Identifier = 102 Then ' *** Only remove if less then 3.5
                    If lo_Em.DateTerminated <> #1/1/1753# Then
                        lo_SW.Write(ms_Quotes)                          '// Termination
                        lo_SW.Write(Format(lo_Em.DateTerminated, go_Company.DateFormat))
                        lo_SW.Write(ms_Quotes)
                        lo_SW.Write(ms_Delimiter)
                    Else
                        lo_SW.Write(ms_Quotes)                          '// Termination Date
                        lo_SW.Write("")
                        lo_SW.Write(ms_Quotes)
                        lo_SW.Write(ms_Delimiter)
                    End If
                    lo_SW.Write(ms_Quotes)                          '// Termination Reason
                    lo_SW.Write(lo_Em.TerminationReason)
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                    If lo_Em.DateEval <> #1/1/1753# Then
                        lo_SW.Write(ms_Quotes)                          '// Evaluation
                        lo_SW.Write(Format(lo_Em.DateEval, go_Company.DateFormat))
                        lo_SW.Write(ms_Quotes)
                        lo_SW.Write(ms_Delimiter)
                    Else
                        lo_SW.Write(ms_Quotes)                          '// Evaluation Date
                        lo_SW.Write("")
                        lo_SW.Write(ms_Quotes)
                        lo_SW.Write(ms_Delimiter)
                    End If
                    ' Education is the Course of the first active entry in EdAL that has a
                    ' non-empty course name. For example, entries inactive "BS", active "" and
                    ' active "MBA" give "MBA". With no match the field is written empty.
                    ls_Value = ""
                    If lo_Em.EdAL.Count > 0 Then
                        For Each lo_Ed In lo_Em.EdAL
                            If lo_Ed.Status = cEnum.Status.Active Then
                                If lo_Ed.Course <> "" Then
                                    ls_Value = lo_Ed.Course
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                    lo_SW.Write(ms_Quotes)                          'Education
                    lo_SW.Write(ls_Value)
                    lo_SW.Write(ms_Quotes)
                Else
                    ' In the limited layout the termination date is the last column, so no
                    ' delimiter follows it.
                    If lo_Em.DateTerminated <> #1/1/1753# Then
                        lo_SW.Write(ms_Quotes)                          '// Termination
                        lo_SW.Write(Format(lo_Em.DateTerminated, go_Company.DateFormat))
                        lo_SW.Write(ms_Quotes)
                    Else
                        lo_SW.Write(ms_Quotes)                          '// Termination Date
                        lo_SW.Write("")
                        lo_SW.Write(ms_Quotes)
                    End If
                End If
                ' Ends the employee's row.
                lo_SW.WriteLine("")
            End If
        Next

        ' Close flushes the buffered text and releases the file. True is returned whether or not
        ' any rows passed the SSAN filter.
        lo_SW.Close()
        Return True
    End Function

    ''' <summary>
    ''' Writes the recipient export with the same steps, quoting rules and date handling as
    ''' WriteEmployee, but a different column order: Social Security follows the phone columns.
    ''' Layout 103 adds Type after Status, Street 2, Country and Sex, and after the SSAN the columns
    ''' from EIN through termination reason. Layout 105 ends with Federal EIN. The heading and data
    ''' sections must stay in the same order under the same identifier tests.
    ''' </summary>
    Private Function WriteRecipient() As Boolean
        Dim li_FilesCreated As Integer
        Dim li_Count As Integer
        Dim li_Current As Integer
        Dim lo_Rc As clsRc
        Dim lo_LI As cListItem
        Dim lo_SW As System.IO.StreamWriter
        Dim ls_Value As String

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        '// Make sure we have the file parameters set correctly.
        li_Current = mi_Identifier
        ' A blank path stops the export before the file is opened, and the default False
        ' suppresses the success message.
        If Not GetFileOptions() Then
            Exit Function
        End If
        ' Creates the file or overwrites an existing one.
        lo_SW = New System.IO.StreamWriter(ms_FileName)

        li_FilesCreated = 0
        li_Count = 0

        '// Now write any headings
        If mb_IncHeading Then
            lo_SW.Write(ms_Quotes)              '// Record number
            lo_SW.Write("Record Number")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)              '// Status
            lo_SW.Write("Status")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            ' The Type column exists only in layout 103 and sits directly after Status.
            If mi_Identifier = 103 Then
                lo_SW.Write(ms_Quotes)              '// Type - Very questionable...
                lo_SW.Write("Type")
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
            End If
            lo_SW.Write(ms_Quotes)                          '// Last Name
            lo_SW.Write("Last Name")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                          '// First Name
            lo_SW.Write("First Name")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                          '// Middle Initial
            lo_SW.Write("Middle Initial")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                          '// Street Address1
            lo_SW.Write("Street Address")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            If mi_Identifier = 103 Then ' *** Only Remove if less then 3.5
                lo_SW.Write(ms_Quotes)                          '// Street Address2
                lo_SW.Write("Street Address")
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
            End If
            lo_SW.Write(ms_Quotes)                          '// City
            lo_SW.Write("City")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                          '// State
            lo_SW.Write("State")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                          '// Zip Code
            lo_SW.Write("Zip Code")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            If mi_Identifier = 103 Then ' *** Only Remove if less then 3.5
                lo_SW.Write(ms_Quotes)                         '// Country
                lo_SW.Write("Country")
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                         '// Sex
                lo_SW.Write("Sex")
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
            End If
            lo_SW.Write(ms_Quotes)                          '// Home Telephone
            lo_SW.Write("Home Telephone")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                         '// Emergency Telephone
            lo_SW.Write("Emergency Telephone")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            lo_SW.Write(ms_Quotes)                          '// Social Security
            lo_SW.Write("Social Security")
            lo_SW.Write(ms_Quotes)
            lo_SW.Write(ms_Delimiter)
            ' In layout 103 Federal EIN is followed by more columns and a delimiter. In layout 105
            ' it is the last column and has none.
            If mi_Identifier = 103 Then ' *** Only remove if less then 3.5
                lo_SW.Write(ms_Quotes)                         '// Federal EIN
                lo_SW.Write("Federal EIN")
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                          '// Date of Birth
                lo_SW.Write("Birth Date")
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                         '// Race
                lo_SW.Write("Race")
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                         '// Spouse Name
                lo_SW.Write("Spouse")
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                     '// Contact Name
                lo_SW.Write("Contact Name")
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                         '// Contract
                lo_SW.Write("Contract")
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                         '// Account
                lo_SW.Write("Account")
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                          '//  Date Start
                lo_SW.Write("Start Date")
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                         '//  Termination Date
                lo_SW.Write("Termination")
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                          '//  Termination Reason
                lo_SW.Write("Reason")
                lo_SW.Write(ms_Quotes)
            Else
                lo_SW.Write(ms_Quotes)                          '// Federal EIN
                lo_SW.Write("Federal EIN")
                lo_SW.Write(ms_Quotes)
            End If
            ' Ends the heading row.
            lo_SW.WriteLine("")
        End If

        '// Now write all of the necessary people to the file.
        For Each lo_LI In lst.SelectedItems
            lo_LI = lo_LI
            ' Loads the full recipient record for the selected list item's Id.
            lo_Rc = New clsRc(lo_LI.Id)

            ' A recipient is kept when skipping is off or either tax number is present. For
            ' example, with Skip No SSAN on, an empty SSAN and a filled Federal EIN, the row is
            ' written; with both empty, it is skipped.
            If mb_SkipNoSSAN = False Or lo_Rc.SSAN <> "" Or lo_Rc.FederalEIN <> "" Then
                li_Count += 1
                '// Now write all of the necessary people to the file.
                If Not mb_UseZero Then
                    lo_SW.Write(ms_Quotes)                          '// Record number
                    lo_SW.Write(CStr(lo_Rc.Id))
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                Else
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(CStr(0))
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                End If
                Select Case lo_Rc.Status
                    Case cEnum.Status.Active
                        ls_Value = "A"
                    Case cEnum.Status.InActive
                        ls_Value = "I"
                    Case cEnum.Status.Removed
                        ls_Value = "R"
                End Select
                lo_SW.Write(ms_Quotes)                          '// Status
                lo_SW.Write(ls_Value)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                If mi_Identifier = 103 Then
                    lo_SW.Write(ms_Quotes)                          '// Type - Very questionable...
                    ' The recipient's form type is written as text produced by
                    ' cGenB.Form1099TypeAsString.
                    lo_SW.Write(cGenB.Form1099TypeAsString(lo_Rc.FormType))
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                End If
                lo_SW.Write(ms_Quotes)                          '// Last Name
                lo_SW.Write(lo_Rc.Name.Last)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                          '// First Name
                lo_SW.Write(lo_Rc.Name.First)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                          '// Middle Initial
                lo_SW.Write(lo_Rc.Name.MiddleInitial)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                          '// Street Address1
                lo_SW.Write(lo_Rc.Address.Street1)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                If mi_Identifier = 103 Then ' *** Only Remove if less then 3.5
                    lo_SW.Write(ms_Quotes)                          '// Street Address2
                    lo_SW.Write(lo_Rc.Address.Street2)
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                End If
                lo_SW.Write(ms_Quotes)                          '// City
                lo_SW.Write(lo_Rc.Address.City)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                          '// State
                lo_SW.Write(lo_Rc.Address.State)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                          '// Zip Code
                lo_SW.Write(lo_Rc.Address.PostalCode)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                If mi_Identifier = 103 Then ' *** Only Remove if less then 3.5
                    lo_SW.Write(ms_Quotes)                          '// Country
                    lo_SW.Write(lo_Rc.Address.Country)
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                    lo_SW.Write(ms_Quotes)                          '// Sex
                    lo_SW.Write(lo_Rc.Sex)
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                End If
                lo_SW.Write(ms_Quotes)                          '// Home Telephone
                lo_SW.Write(lo_Rc.HomePhone)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                          '// Emergency Telephone
                lo_SW.Write(lo_Rc.EmergencyPhone)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                lo_SW.Write(ms_Quotes)                          '// Social Security
                lo_SW.Write(lo_Rc.SSAN)
                lo_SW.Write(ms_Quotes)
                lo_SW.Write(ms_Delimiter)
                If mi_Identifier = 103 Then ' *** Only Remove if less then 3.5
                    lo_SW.Write(ms_Quotes)                          '// Federal EIN
                    lo_SW.Write(lo_Rc.FederalEIN)
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                    ' An unset birth date (#1/1/1753#) still writes its empty quoted field and
                    ' delimiter, keeping the columns aligned. Start and termination dates follow
                    ' the same rule.
                    If lo_Rc.DateOfBirth <> #1/1/1753# Then
                        lo_SW.Write(ms_Quotes)                          '// Date of Birth
                        lo_SW.Write(Format(lo_Rc.DateOfBirth, go_Company.DateFormat))
                        lo_SW.Write(ms_Quotes)
                        lo_SW.Write(ms_Delimiter)
                    Else
                        lo_SW.Write(ms_Quotes)                         '// Date of Birth
                        lo_SW.Write("")
                        lo_SW.Write(ms_Quotes)
                        lo_SW.Write(ms_Delimiter)
                    End If
                    lo_SW.Write(ms_Quotes)                          '// Race
                    lo_SW.Write(lo_Rc.Race)
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                    lo_SW.Write(ms_Quotes)                          '// Spouse Name
                    lo_SW.Write(lo_Rc.SpouseName)
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                    lo_SW.Write(ms_Quotes)                     '// Contact Name
                    lo_SW.Write(lo_Rc.ContactName)
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                    lo_SW.Write(ms_Quotes)                          '// Contract
                    lo_SW.Write(lo_Rc.Contract)
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                    lo_SW.Write(ms_Quotes)                          '// Account
                    lo_SW.Write(lo_Rc.Account)
                    lo_SW.Write(ms_Quotes)
                    lo_SW.Write(ms_Delimiter)
                    If lo_Rc.DateStart <> #1/1/1753# Then
                        lo_SW.Write(ms_Quotes)                          '// Date Start
                        lo_SW.Write(Format(lo_Rc.DateStart, go_Company.DateFormat))
                        lo_SW.Write(ms_Quotes)
                        lo_SW.Write(ms_Delimiter)
                    Else
                        lo_SW.Write(ms_Quotes)                          '// Date Start
                        lo_SW.Write("")
                        lo_SW.Write(ms_Quotes)
                        lo_SW.Write(ms_Delimiter)
                    End If
                    If lo_Rc.DateTerminated <> #1/1/1753# Then
                        lo_SW.Write(ms_Quotes)                          '// Termination
                        lo_SW.Write(Format(lo_Rc.DateTerminated, go_Company.DateFormat))
                        lo_SW.Write(ms_Quotes)
                        lo_SW.Write(ms_Delimiter)
                    Else
                        lo_SW.Write(ms_Quotes)                          '// Termination Date
                        lo_SW.Write("")
                        lo_SW.Write(ms_Quotes)
                        lo_SW.Write(ms_Delimiter)
                    End If
                    ' Termination reason is the last column in layout 103, so no delimiter follows
                    ' it.
                    lo_SW.Write(ms_Quotes)                          '// Termination Reason
                    lo_SW.Write(lo_Rc.TerminationReason)
                    lo_SW.Write(ms_Quotes)
                Else
                    ' In the limited layout the row ends with the Federal EIN.
                    lo_SW.Write(ms_Quotes)                          '// Federal EIN
                    lo_SW.Write(lo_Rc.FederalEIN)
                    lo_SW.Write(ms_Quotes)
                End If
                ' Ends the recipient's row.
                lo_SW.WriteLine("")
            End If
        Next

        ' Flushes and releases the file. Success is reported even when the filter left out every
        ' recipient.
        lo_SW.Close()
        Return True
    End Function

    '*************************************************************************************************
    '** Help
    '*************************************************************************************************
#Region " Help "

    ''' <summary>
    ''' The Help button and F1 both lead to the same mode-dependent topic.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps the help request from being passed on to the parent
        ' controls after the topic is shown here.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' The help topic follows the program mode: ExEm_Legacy for employees, ExRc_Legacy for
    ''' recipients. Any other mode shows nothing.
    ''' </summary>
    Private Sub ShowHelp()
        Select Case modMain.go_Program.ProgramMode
            Case cEnum.ProgramMode.Employee
                cGenB.ShowHelpTopic(fMain, "ExEm_Legacy")
            Case cEnum.ProgramMode.Recipient
                cGenB.ShowHelpTopic(fMain, "ExRc_Legacy")
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' The message title follows the identifier, and Case Else covers 105. The writer, however, is
    ''' chosen by program mode, so the identifier must match the mode. For example, identifier 103
    ''' in employee mode would run WriteEmployee under the recipient settings section, without the
    ''' 102-only columns. The success message shows the path as just reread by GetFileOptions.
    ''' </summary>
    Private Sub btnCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreate.Click
        Dim ls_Msg As String

        Select Case mi_Identifier
            Case 102
                ls_Msg = "Employee Data - Complete Format"
            Case 104
                ls_Msg = "Employee Data - Limited Format"
            Case 103
                ls_Msg = "Recipient Data - Complete Format"
            Case Else
                ls_Msg = "Recipient Data - Limited Format"
        End Select

        Select Case modMain.go_Program.ProgramMode
            Case cEnum.ProgramMode.Employee
                If WriteEmployee() Then
                    MessageBox.Show("File has been created successfully." & vbCrLf & "File Path: " & ms_FileName, ls_Msg, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Case cEnum.ProgramMode.Recipient
                If WriteRecipient() Then
                    MessageBox.Show("File has been created successfully." & vbCrLf & "File Path: " & ms_FileName, ls_Msg, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Persists only the inactive checkbox, as "True" or "False", which Load reads back with CBool.
    ''' The file options are read here but not written by this form.
    ''' </summary>
    Private Sub Save()
        go_Company.SaveSetting(ms_ExportType, "Include Inactive", CStr(chkInactive.Checked))
    End Sub


    ''' <summary>
    ''' Flags the close as a cancel so the Closing handler skips Save. A checkbox change made in
    ''' this session is therefore not kept when the user leaves through this button.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        mb_CancelChanges = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the setup dialog modally for the same identifier. It is disposed explicitly because a
    ''' form shown with ShowDialog is not disposed when it closes. GetFileOptions then reloads the
    ''' options so that View opens the new path. A blank path shows its warning here, and the return
    ''' value is not checked.
    ''' </summary>
    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        Dim lfrm_Setup As frmEx_LegacyEmData_Setup

        lfrm_Setup = New frmEx_LegacyEmData_Setup(mi_Identifier)
        lfrm_Setup.ShowDialog()
        lfrm_Setup.Dispose()

        GetFileOptions()
    End Sub

    ''' <summary>
    ''' Saves the checkbox state whenever the form closes by any route other than the Close button.
    ''' </summary>
    Private Sub frmEx_LegacyEmData_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not mb_CancelChanges Then
            Save()
        End If
    End Sub

End Class
