' Implements the database and company pages of a conversion wizard: each Show_ routine sizes its
' panel to mo_Size and mo_location, fills the controls from mo_Converter and records
' ms_CurrentPage and ms_HelpTopic, and each Save_ routine writes the controls back into
' mo_Converter and hides the panel. The database pages either create a SQL common database, copy a
' JET common file or copy a SQL common database; on success they persist provider settings through
' go_Program, open the common connection, run the common-data conversion and build go_User. The
' company pages then fill mo_Converter.CoAL from the chosen old-year companies and step through it
' with IndexCurrentCompany. GetOldCoData loads the current entry, Show_CoConvert advances the
' index after a successful conversion, and once the index runs past the list the setup pages go to
' Show_Done.
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cGen
Imports RenbeTix.Common
Imports RenbeTix.Common.cEnumC
Imports RenbeTix.Database
Imports System.IO
Imports System.Data.OleDb

Partial Public Class frmWizard
    Inherits System.Windows.Forms.Form

#Region "Page: SQLServer"

    Private Sub Save_SQLServer()
        ' Only the server name is taken from this page; the trimmed text is what CreateSQL and
        ' SQLDB_Copy later receive through NEW_SQLSetup.
        mo_Converter.NEW_SQLSetup.ServerName = cboSQLServer.Text.Trim

        Me.pnlSQLServer.Visible = False
    End Sub

#End Region

#Region "Page: SQLPassword"

    Private Sub Show_SQLPassword()
        ' A True PasswordOption corresponds to the Windows radio button. Setting either radio
        ' raises the CheckedChanged handler below, which fills or clears the user name and
        ' password boxes.
        If mo_Converter.NEW_SQLSetup.PasswordOption Then
            Me.rdoSQLPassword_Windows.Checked = True
        Else
            Me.rdoSQLPassword_User.Checked = True
        End If

        Me.pnlSQLPassword.Size = mo_Size
        Me.pnlSQLPassword.Location = mo_location
        Me.pnlSQLPassword.Visible = True

        ms_CurrentPage = "SQLPassword"
        ms_HelpTopic = "SysCommonData"
    End Sub

    Private Sub Save_SQLPassword()
        ' The user name and password are saved whichever option is chosen; with the Windows option
        ' they are the empty strings the CheckedChanged handler put in the disabled boxes.
        mo_Converter.NEW_SQLSetup.PasswordOption = Me.rdoSQLPassword_Windows.Checked

        mo_Converter.NEW_SQLSetup.UserName = txtSQLPassword_UserName.Text.Trim
        mo_Converter.NEW_SQLSetup.Password = txtSQLPassword_Password.Text.Trim

        Me.pnlSQLPassword.Visible = False
    End Sub

    ''' <summary>
    ''' Although this handler is wired only to the Windows radio, it decides by testing the User
    ''' radio. Switching to the User option reloads the values last saved in NEW_SQLSetup rather
    ''' than any text typed before.
    ''' </summary>
    Private Sub rdoSQLPassword_Windows_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSQLPassword_Windows.CheckedChanged
        If Me.rdoSQLPassword_User.Checked Then
            Me.lblSQLPassword_UserName.Enabled = True
            Me.txtSQLPassword_UserName.Enabled = True
            Me.txtSQLPassword_UserName.Text = mo_Converter.NEW_SQLSetup.UserName

            Me.lblSQLPassword_Password.Enabled = True
            Me.txtSQLPassword_Password.Enabled = True
            Me.txtSQLPassword_Password.Text = mo_Converter.NEW_SQLSetup.Password
        Else
            Me.lblSQLPassword_UserName.Enabled = False
            Me.txtSQLPassword_UserName.Enabled = False
            Me.txtSQLPassword_UserName.Text = ""

            Me.lblSQLPassword_Password.Enabled = False
            Me.txtSQLPassword_Password.Enabled = False
            Me.txtSQLPassword_Password.Text = ""
        End If
    End Sub

#End Region

#Region "Page: SqlMakeDB"

    Private Sub Show_SQLMakeDatabase()
        ' The persisted SQL fields are only updated further down, and only when CreateSQL returns
        ' Success.
        go_Program.SavePersistedData()

        Me.pnlSQLMakeDatabase.Size = mo_Size
        Me.pnlSQLMakeDatabase.Location = mo_location
        Me.pnlSQLMakeDatabase.Visible = True

        ms_CurrentPage = "SQLMakeDatabase"
        ' The panel is repainted and the wait cursor shown before CreateSQL, which runs
        ' synchronously on the UI thread.
        Me.Refresh()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Only Success saves the new provider and server settings and converts the Solvino common
        ' data. AlreadyExists reuses the database as it is, with nothing persisted or converted.
        ' Any other code leaves Next disabled.
        Select Case mo_DBCommon.CreateSQL(mo_Converter.NEW_SQLSetup)
            Case cDbCommon.CommonDataReturnCode.Success
                Me.lblSQLMakeDatabase_Verbiage.Text = "The common database has been created and initialized successfully!"

                ' The settings are persisted and saved before SetCmnConnection,
                ' Convert_Common_Solvino and the cUser built on go_Program.Connection, all of
                ' which come after in this order.
                go_Program.Persisted.Provider = mo_Converter.NEW_Provider
                go_Program.Persisted.ProviderSelected = True
                go_Program.Persisted.SQLServer = mo_Converter.NEW_SQLSetup.ServerName
                go_Program.Persisted.SQLPasswordOption = mo_Converter.NEW_SQLSetup.PasswordOption
                go_Program.Persisted.SQLUserName = mo_Converter.NEW_SQLSetup.UserName
                go_Program.Persisted.SQLPassword = mo_Converter.NEW_SQLSetup.Password
                go_Program.SavePersistedData()

                go_Program.SetCmnConnection()

                Convert_Common_Solvino()

                btnNext.Enabled = True
                go_User = New cUser(1, go_Program.Connection)

            ' An existing database is accepted without persisting the new settings or running any
            ' conversion, so go_User is not rebuilt on this path.
            Case cDbCommon.CommonDataReturnCode.AlreadyExists
                Me.lblSQLMakeDatabase_Verbiage.Text = "An existing common database for RenbeTix Payroll 2006 was found and will be used."
                btnNext.Enabled = True

            Case Else
                Me.lblSQLMakeDatabase_Verbiage.Text = "Unable to initialize the database."
                btnNext.Enabled = False
        End Select

        System.Windows.Forms.Cursor.Current = Cursors.Default
        ms_HelpTopic = "SysCommonData"
    End Sub

    Private Sub Save_SQLMakeDatabase()
        Me.pnlSQLMakeDatabase.Visible = False
    End Sub

#End Region

#Region "Page: JET - Copy DB"

    Private Sub Show_JETCopyDatabase()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The old year comes from mo_Converter, while the target year is fixed, so the text reads
        ' "from <OLD_Year> to 2006."
        Me.lblJETCopyDatabase_Verbiage.Text = "Transferring common data from " & mo_Converter.OLD_Year & " to " & "2006" & "." & vbCrLf
        Me.lblJETCopyDatabase_Verbiage.Text &= "Please wait one moment..."
        Me.rdoJETCopyDatabase_UseExisting.Visible = False
        Me.rdoJETCopyDatabase_Delete.Visible = False
        Me.pnlJETCopyDatabase.Size = mo_Size
        Me.pnlJETCopyDatabase.Location = mo_location
        Me.pnlJETCopyDatabase.Visible = True
        ms_CurrentPage = "JETCopyDatabase"
        Me.Refresh()

        'Bypass making a new common folder.  Simply copy the OldCFolder to the NewCFolder
        Dim s_NewCommon As String = mo_Converter.NEW_JETCommonFolder & "\" & "N" & "06" & ".cmn"
        ' When the target already exists nothing is copied or persisted. The page only offers the
        ' use-existing and delete choices and leaves Next as it was.
        If File.Exists(s_NewCommon) Then
            Me.lblJETCopyDatabase_Verbiage.Text = "An existing common database for RenbeTix Payroll 2006 was found.  What would you like to do?"
            Me.rdoJETCopyDatabase_UseExisting.Visible = True
            Me.rdoJETCopyDatabase_Delete.Visible = True
        Else
            Try
                ' A failure anywhere in the copy, the persisting, the conversion or the cUser
                ' construction lands in the Catch. Any steps already completed, such as the copied
                ' file or the saved settings, stay in place.
                File.Copy(mo_Converter.OLD_CommonDataBase, s_NewCommon)

                go_Program.Persisted.JETCommonFolder = mo_Converter.NEW_JETCommonFolder
                go_Program.Persisted.Provider = mo_Converter.NEW_Provider
                go_Program.Persisted.ProviderSelected = True
                go_Program.SavePersistedData()

                go_Program.SetCmnConnection()

                Convert_Common_Nemesis()

                Me.lblJETCopyDatabase_Verbiage.Text = "The new common database has been initialized successfully." & vbCrLf
                Me.lblJETCopyDatabase_Verbiage.Text &= "Click Next to continue..."
                Me.btnNext.Enabled = True

                go_User = New cUser(1, go_Program.Connection)
            Catch ex As Exception
                Me.lblJETCopyDatabase_Verbiage.Text = "Unable to initialize the database." & vbCrLf & ex.Message
                Me.btnNext.Enabled = False

            End Try
        End If

        ms_HelpTopic = "SysCommonData"
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub Save_JETCopyDatabase()
        Me.pnlJETCopyDatabase.Visible = False
    End Sub

#End Region

#Region "Page: SQL - Copy DB"

    ''' <summary>
    ''' Unlike the SQL create page, this page persists the SQL settings before the copy is
    ''' attempted, so they are saved even when the copy does not succeed.
    ''' </summary>
    Private Sub Show_SQLCopyDatabase()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Me.lblSQLCopyDatabase_Verbiage.Text = "Transferring common data from " & mo_Converter.OLD_Year & " to " & "2006" & "." & vbCrLf
        Me.lblSQLCopyDatabase_Verbiage.Text &= "Please wait one moment..."
        Me.rdoSQLCopyDatabase_UseExisting.Visible = False
        Me.rdoSQLCopyDatabase_Delete.Visible = False
        Me.pnlSQLCopyDatabase.Size = mo_Size
        Me.pnlSQLCopyDatabase.Location = mo_location
        Me.pnlSQLCopyDatabase.Visible = True
        ms_CurrentPage = "SQLCopyDatabase"
        Me.Refresh()

        go_Program.Persisted.Provider = mo_Converter.NEW_Provider
        go_Program.Persisted.ProviderSelected = True
        go_Program.Persisted.SQLServer = mo_Converter.NEW_SQLSetup.ServerName
        go_Program.Persisted.SQLPasswordOption = mo_Converter.NEW_SQLSetup.PasswordOption
        go_Program.Persisted.SQLUserName = mo_Converter.NEW_SQLSetup.UserName
        go_Program.Persisted.SQLPassword = mo_Converter.NEW_SQLSetup.Password
        go_Program.SavePersistedData()

        ' Both name pairs are built the same way: with OLD_Year2 "05" the old name is "N05" and
        ' the new one is "N06".
        Select Case clsConNemesis_Support.SQLDB_Copy("N" & mo_Converter.OLD_Year2, "N06", mo_Converter.NEW_SQLSetup, "N" & mo_Converter.OLD_Year2, "N06")
            ' AlreadyExists and NotADatabase are handled alike, with the choice shown and Next
            ' enabled. Any other return code matches no Case, so the label keeps its "Please wait"
            ' text and Next is left unchanged.
            Case cDbCommon.CommonDataReturnCode.AlreadyExists, cDbCommon.CommonDataReturnCode.NotADatabase
                Me.lblSQLCopyDatabase_Verbiage.Text = "An existing common database for RenbeTix Payroll 2006 was found.  What would you like to do?"
                Me.rdoSQLCopyDatabase_UseExisting.Visible = True
                Me.rdoSQLCopyDatabase_Delete.Visible = True
                Me.btnNext.Enabled = True

            Case cDbCommon.CommonDataReturnCode.Success
                ' As on the JET page, the connection is set up before Convert_Common_Nemesis and
                ' before go_User is built on it.
                go_Program.SetCmnConnection()

                Convert_Common_Nemesis()

                Me.lblSQLCopyDatabase_Verbiage.Text = "The new common database has been initialized successfully." & vbCrLf
                Me.lblSQLCopyDatabase_Verbiage.Text &= "Click Next to continue..."
                Me.btnNext.Enabled = True

                go_User = New cUser(1, go_Program.Connection)
        End Select

        ms_HelpTopic = "SysCommonData"
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub Save_SQLCopyDatabase()
        Me.pnlSQLCopyDatabase.Visible = False
    End Sub

#End Region

#Region "Page: CoList"

    Private Sub Show_CoList()
        ' This path is used only by the non-Nemesis branch: OLD_CommonFolder joined with S plus
        ' OLD_Year2 and .SYS, for example S05.SYS.
        Dim s_File As String = mo_Converter.OLD_CommonFolder & "\" & "S" & mo_Converter.OLD_Year2 & ".SYS"
        Dim i_FileNumber As Integer = FreeFile()
        Dim o_Co As clsOldCompany
        Dim A_Co As ArrayList = New ArrayList
        Dim s_Sort As String
        Dim s_Name As String
        Dim i_CurrentRecord As Integer = 0
        ' The 128-space string is the fixed-length buffer that FileGet fills, matching the
        ' 128-byte record length used in FileOpen. The same variable is reused later for the page
        ' text.
        Dim s_Record As String = New String(" "c, 128)

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Select Case mo_Converter.DataSource
            Case DataSource.Nemesis
                Try
                    Dim ocmd As New OleDbCommand
                    ocmd.Connection = go_Program.Connection
                    ocmd.Connection.Open()

                    ' Only companies with AddedThisYear = 0 are listed.
                    ocmd.CommandText = "SELECT * FROM aCompany WHERE AddedThisYear = 0"
                    Dim orecordset As OleDbDataReader = ocmd.ExecuteReader

                    Do While orecordset.Read
                        o_Co = New clsOldCompany

                        ' ListPosition is zero-padded to five characters, so 7 becomes "00007".
                        ' This matches the five-character sort key read from the old file records,
                        ' and GetOldCoData later turns it back into a number with CInt.
                        o_Co.Sort = CInt(orecordset("ListPosition")).ToString.PadLeft(5, "0"c)
                        o_Co.Name = CStr(orecordset("Name"))
                        o_Co.Record = CInt(orecordset("Id"))
                        o_Co.FileSpec = CStr(orecordset("OldFileSpec"))

                        A_Co.Add(o_Co)
                    Loop
                    orecordset.Close()

                    ocmd.Connection.Close()

                Catch ex As Exception
                    go_Program.Connection.Close()
                    MessageBox.Show(ex.Message)
                End Try

                'grpCoListAlt
                If mo_Converter.OLD_Provider = Provider.JET Then
                    Me.grpCoListAlt.Visible = True
                End If

            Case Else
                ' The records are read in order as 1, 2, 3 and so on until EOF, and
                ' i_CurrentRecord tracks the position of each one.
                FileOpen(i_FileNumber, s_File, OpenMode.Random, , , 128)
                Do While Not EOF(i_FileNumber)
                    i_CurrentRecord += 1
                    FileGet(i_FileNumber, s_Record, i_CurrentRecord, True)

                    ' The first five characters are the sort key, and the trimmed rest is the
                    ' company's file spec.
                    s_Sort = s_Record.Substring(0, 5)
                    s_Name = s_Record.Substring(5).Trim

                    ' Records marked <DELETED> are skipped but still advance i_CurrentRecord, so
                    ' Record stays the record's position in the file.
                    If s_Name <> "<DELETED>" Then
                        o_Co = New clsOldCompany

                        o_Co.Sort = s_Sort
                        o_Co.Name = fs_file_coReadName(s_Name)
                        o_Co.Record = i_CurrentRecord
                        o_Co.FileSpec = s_Name

                        A_Co.Add(o_Co)
                    End If
                Loop
                FileClose(i_FileNumber)

                Me.grpCoListAlt.Visible = False

        End Select


        ' ArrayList.Sort uses each element's own IComparable implementation, so the order is
        ' whatever clsOldCompany defines.
        A_Co.Sort()

        ' Items stay clsOldCompany objects so that Save_CoList can copy them into CoAL;
        ' DisplayMember only controls the text shown.
        Me.lstCoList.DisplayMember = "Name"
        Me.lstCoList.Items.Clear()

        For Each o_Co In A_Co
            Me.lstCoList.Items.Add(o_Co)
        Next

        ' The first company is preselected, so Next can be pressed right away. Without the
        ' MultiCompany feature and with several companies, the list is switched to single
        ' selection; nothing here switches it back.
        If Me.lstCoList.Items.Count > 0 Then
            Me.lstCoList.SelectedIndex = 0

            If Me.lstCoList.Items.Count = 1 Then
                s_Record = "One company from " & mo_Converter.OLD_Year & " was found." & vbCrLf & vbCrLf

            ElseIf go_Program.Feature(ProgramFeature.MultiCompany) Then
                s_Record = Me.lstCoList.Items.Count & " companies from " & mo_Converter.OLD_Year & " were found.  Select one or more of the companies to transfer." & vbCrLf & vbCrLf
            Else
                s_Record = Me.lstCoList.Items.Count & " companies from " & mo_Converter.OLD_Year & " were found.  Select one and only one of the companies to transfer." & vbCrLf & vbCrLf
                Me.lstCoList.SelectionMode = SelectionMode.One
            End If
            s_Record &= "Click the Next button to continue."

            Me.lblCoList_Verbiage.Text = s_Record
            Me.lnkCoList.Enabled = True
            Me.btnNext.Enabled = True
        Else
            ' With no companies, Next and the select-all link are disabled and the explanatory
            ' label is not rewritten.
            Me.lnkCoList.Enabled = False
            Me.btnNext.Enabled = False
        End If

        Me.pnlCoList.Size = mo_Size
        Me.pnlCoList.Location = mo_location
        Me.pnlCoList.Visible = True

        ms_CurrentPage = "CoList"
        ms_HelpTopic = "SysTransferringData"
    End Sub

    Private Sub Save_CoList()
        Dim o_Co As clsOldCompany

        ' CoAL is rebuilt from the current selection each time, in list order. An empty selection
        ' sets the index to -1, which makes GetOldCoData return False so the setup pages go
        ' straight to Show_Done.
        mo_Converter.CoAL.Clear()
        For Each o_Co In Me.lstCoList.SelectedItems
            mo_Converter.CoAL.Add(o_Co)
        Next

        If mo_Converter.CoAL.Count > 0 Then
            mo_Converter.IndexCurrentCompany = 0
        Else
            mo_Converter.IndexCurrentCompany = -1
        End If

        Me.pnlCoList.Visible = False
    End Sub

    Private Sub lnkCoList_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCoList.LinkClicked
        Dim i_lbi As Integer

        ' Under single selection each SetSelected replaces the previous one, so only the last item
        ' ends up selected.
        For i_lbi = 0 To Me.lstCoList.Items.Count - 1
            Me.lstCoList.SetSelected(i_lbi, True)
        Next
    End Sub
#End Region

#Region "Page: JETCoSetup"

    Private Sub Show_JETCoSetup()
        ' When no company is left to convert, the Done page is shown instead of this one.
        If GetOldCoData() Then
            Me.txtJETCoSetup_CoName.Text = mo_Converter.CoName
            Me.lblJETCoSetup_OldFile.Text = mo_Converter.OLD_Year & " Company File:"

            Dim s_FileName As String
            If mo_Converter.DataSource = DataSource.Solvino Then
                Me.txtJETCoSetup_OldFile.Text = mo_Converter.OLD_CFileName
                ' Only the base name is kept and apostrophes are removed. For example,
                ' X\Acme's.05C becomes Acmes, giving NEW_JETCommonFolder\Acmes.D06.
                s_FileName = Path.GetFileNameWithoutExtension(mo_Converter.OLD_CFileName).Replace("'", "")
                mo_Converter.NEW_JETCoFileSpec = mo_Converter.NEW_JETCommonFolder & "\" & s_FileName & ".D" & "06"
            Else
                Me.txtJETCoSetup_OldFile.Text = mo_Converter.OLD_JETCoFileSpec
                s_FileName = Path.GetFileNameWithoutExtension(mo_Converter.OLD_JETCoFileSpec).Replace("'", "")
                mo_Converter.NEW_JETCoFileSpec = mo_Converter.NEW_JETCommonFolder & "\" & s_FileName & ".D" & "06"
            End If

            If Not mb_DoMdYrConversion Then
                Me.lblJETCoSetup_NewFile.Text = "2006 Company File:"
            Else
                Me.lblJETCoSetup_NewFile.Text = "+2006 Company File:"
            End If
            Me.txtJETCoSetup_NewFile.Text = mo_Converter.NEW_JETCoFileSpec

            Me.pnlJETCoSetup.Size = mo_Size
            Me.pnlJETCoSetup.Location = mo_location
            Me.pnlJETCoSetup.Visible = True

            ms_CurrentPage = "JETCoSetup"
        Else
            Show_Done()
        End If

        ms_HelpTopic = "SysTransferringData"
    End Sub

    Private Sub Save_JETCoSetup()
        ' The path is saved exactly as typed, without trimming, and replaces the default built in
        ' Show_JETCoSetup.
        mo_Converter.NEW_JETCoFileSpec = txtJETCoSetup_NewFile.Text

        Me.pnlJETCoSetup.Visible = False
    End Sub

#End Region

#Region "Page: SQLCoSetup"

    Private Sub Show_SQLCoSetup()
        If Not GetOldCoData() Then
            Show_Done()
            Exit Sub
        End If

        Me.txtSQLCoSetup_CoName.Text = mo_Converter.CoName
        Dim s_DBName As String
        If mo_Converter.DataSource = DataSource.Nemesis Then
            Me.lblSQLCoSetup_Verbiage.Text = "Enter the name to be used for this company's database. You can use the same name for both years."
            Me.lblSQLCoSetup_OldFile.Text = mo_Converter.OLD_Year & " Database Name:"
            ' The old database name is expected to have at least four characters. The first four
            ' are dropped for display, so N05_Acme shows as Acme.
            Me.txtSQLCoSetup_OldFile.Text = mo_Converter.OLD_SQLCoDBName.Substring(4)

            Me.lblSQLCoSetup_NewDB.Text = "2006 Database Name:"

            ' NEW_SQLCoDBNameTemp holds the user's last entry for the current company, so
            ' returning to this page shows it. An empty value means the default is derived again.
            If mo_Converter.NEW_SQLCoDBNameTemp = "" Then
                s_DBName = mo_Converter.OLD_SQLCoDBName.Substring(4)
            Else
                s_DBName = mo_Converter.NEW_SQLCoDBNameTemp
            End If

            Me.txtSQLCoSetup_NewDB.Text = s_DBName
        Else
            Me.lblSQLCoSetup_OldFile.Text = mo_Converter.OLD_Year & " Company File:"
            Me.txtSQLCoSetup_OldFile.Text = mo_Converter.OLD_CFileName

            If mo_Converter.NEW_SQLCoDBNameTemp = "" Then
                ' The default comes from the old C file's base name after FilterString has been
                ' applied with the listed characters.
                s_DBName = mo_Converter.OLD_CFileName
                s_DBName = Path.GetFileNameWithoutExtension(s_DBName)
                s_DBName = FilterString(s_DBName, " (){}[],.<>'&")
            Else
                s_DBName = mo_Converter.NEW_SQLCoDBNameTemp
            End If

            Me.lblSQLCoSetup_NewDB.Text = "2006 Database Name:"
            Me.txtSQLCoSetup_NewDB.Text = s_DBName
        End If

        Me.pnlSQLCoSetup.Size = mo_Size
        Me.pnlSQLCoSetup.Location = mo_location
        Me.pnlSQLCoSetup.Visible = True

        ms_CurrentPage = "SQLCoSetup"
        ms_HelpTopic = "SysTransferringData"
    End Sub

    Private Sub Save_SQLCoSetup()
        ' The unprefixed entry is kept in NEW_SQLCoDBNameTemp for redisplay. Only NEW_SQLCoDBName
        ' gets the N06_ prefix: Acme becomes N06_Acme, N06_Acme stays unchanged, abc becomes
        ' N06_abc, and an empty entry stays empty.
        Dim s_DBName As String = txtSQLCoSetup_NewDB.Text.Trim
        mo_Converter.NEW_SQLCoDBNameTemp = s_DBName

        If Not s_DBName.Length = 0 Then
            If s_DBName.Length < 4 OrElse s_DBName.Substring(0, 4) <> "N06_" Then
                s_DBName = "N06_" & s_DBName
            End If
        End If

        mo_Converter.NEW_SQLCoDBName = s_DBName

        Me.pnlSQLCoSetup.Visible = False
    End Sub

#End Region

    ''' <summary>
    ''' Returns False when IndexCurrentCompany is -1 or past the end of CoAL, which is how the setup
    ''' pages detect that every selected company has been handled.
    ''' </summary>
    Private Function GetOldCoData() As Boolean
        If mo_Converter.IndexCurrentCompany >= 0 AndAlso mo_Converter.IndexCurrentCompany < mo_Converter.CoAL.Count Then
            Dim o_Co As clsOldCompany = CType(mo_Converter.CoAL.Item(mo_Converter.IndexCurrentCompany), clsOldCompany)

            mo_Converter.CoName = o_Co.Name
            ' The padded sort key is turned back into a number, so "00007" gives 7.
            mo_Converter.ListPosition = CInt(o_Co.Sort)
            If mo_Converter.DataSource = DataSource.Solvino Then
                Dim s_F As String
                ' The folder and base name of FileSpec are rebuilt with four year-tagged
                ' extensions. For a base of X\Acme and OLD_Year2 "05", the names are X\Acme.05C,
                ' .05D, .05N and .05T.
                Dim s_Dir As String = Path.GetDirectoryName(o_Co.FileSpec.Trim)
                s_F = Path.GetFileNameWithoutExtension(o_Co.FileSpec.Trim)

                s_F = s_Dir & "\" & s_F

                mo_Converter.OLD_CFileName = s_F & "." & mo_Converter.OLD_Year2 & "C"
                mo_Converter.OLD_DFileName = s_F & "." & mo_Converter.OLD_Year2 & "D"
                mo_Converter.OLD_NFileName = s_F & "." & mo_Converter.OLD_Year2 & "N"
                mo_Converter.OLD_TFileName = s_F & "." & mo_Converter.OLD_Year2 & "T"

                ' Clearing the saved entry makes each Solvino company start from a name built from
                ' its own file.
                mo_Converter.NEW_SQLCoDBNameTemp = ""
            Else
                ' For other sources the same FileSpec value serves both as the old JET file spec
                ' and as the old SQL database name.
                mo_Converter.OLD_JETCoFileSpec = o_Co.FileSpec
                mo_Converter.OLD_SQLCoDBName = o_Co.FileSpec
            End If
            Return True
        Else
            Return False
        End If
    End Function

#Region "Page: CoConvert"

    Private Sub Show_CoConvert()
        ' The navigation buttons and the link are disabled while Convert_Company runs
        ' synchronously, and they are re-enabled at the end of this routine on both outcomes.
        Me.btnCancel.Enabled = False
        Me.btnPrevious.Enabled = False
        Me.btnNext.Enabled = False
        Me.lnkCoConvert.Visible = False

        Me.lblCoConvert_Verbiage.Text = ""
        Me.txtCoConvert.Clear()

        Me.pnlCoConvert.Size = mo_Size
        Me.pnlCoConvert.Location = mo_location
        Me.pnlCoConvert.Visible = True
        ms_CurrentPage = "CoConvert"

        ' Success moves to the next company and clears the saved name entry. Failure leaves the
        ' index unchanged and reopens the setup page for the same company under the new provider.
        If Convert_Company() Then
            mo_Converter.IndexCurrentCompany += 1
            mo_Converter.NEW_SQLCoDBNameTemp = ""
        Else
            Me.pnlCoConvert.Visible = False
            Select Case mo_Converter.NEW_Provider
                Case Provider.JET
                    Show_JETCoSetup()

                Case Provider.MSSQL
                    Show_SQLCoSetup()
            End Select
        End If

        Me.btnCancel.Enabled = True
        Me.btnPrevious.Enabled = True
        Me.btnNext.Enabled = True
        Me.lnkCoConvert.Visible = True

        Me.lblCoConvert_Verbiage.Text = "Click the Next button to continue..."

        ms_HelpTopic = "SysTransferringData"
    End Sub

    Private Sub Save_CoConvert()
        Me.pnlCoConvert.Visible = False
    End Sub

#End Region

#Region "Page: Done"
    ''' <summary>
    ''' No help topic is set here, so ms_HelpTopic keeps whatever value the calling page assigns.
    ''' </summary>
    Private Sub Show_Done()
        Me.pnlDone.Size = mo_Size
        Me.pnlDone.Location = mo_location
        Me.pnlDone.Visible = True

        ms_CurrentPage = "Done"
    End Sub
    Private Sub Save_Done()
        Me.pnlDone.Visible = False
    End Sub

#End Region

#Region "Convert Tables"
    ''' <summary>
    ''' Called only from the SQL create page after SetCmnConnection, and runs each Solvino common
    ''' conversion in this fixed order with mo_Converter.
    ''' </summary>
    Private Sub Convert_Common_Solvino()
        Call clsConSolvino_Common.Settings(mo_Converter)
        Call clsConSolvino_Common.DDOriginators(mo_Converter)
        Call clsConSolvino_Common.MMSubmitter(mo_Converter)
        Call clsConSolvino_Common.CheckStyles(mo_Converter)
        Call clsConSolvino_Common.DefaultInvoice(mo_Converter)
        Call clsConSolvino_Common.InvoiceDB(mo_Converter)
    End Sub

    ''' <summary>
    ''' Called from both copy pages after SetCmnConnection. The three update steps take no
    ''' arguments; only InitialReSet receives mo_Converter, and UpdateStructure runs last.
    ''' </summary>
    Private Sub Convert_Common_Nemesis()
        Call clsConNemesis_Common.ApplyOldUpdates()
        Call clsConNemesis_Common.ApplyNewUpdates()
        Call clsConNemesis_Common.ApplyNewChanges()
        Call clsConNemesis_Common.InitialReSet(mo_Converter)
        Call clsConNemesis_Common.UpdateStructure()
    End Sub

    ''' <summary>
    ''' Any data source other than Nemesis goes through the Solvino path.
    ''' </summary>
    Private Function Convert_Company() As Boolean
        ' The Boolean result decides, in Show_CoConvert, whether the wizard advances to the next
        ' company or returns to the setup page.
        If mo_Converter.DataSource = DataSource.Nemesis Then
            Return Convert_Company_Nemesis()
        Else
            Return Convert_Company_Solvino()
        End If
    End Function

#End Region

End Class
