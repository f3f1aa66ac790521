' Restores a company data file from a zip backup. On load, the form reads Backup.xml from the
' archive to show the company name, the backup date and the stored file path. When the checkbox is
' set, that path is moved into the common JET folder. On OK it checks the target name, the
' single-company limit and any name clash with an existing file. It then extracts the archive
' through a rename callback that points the output at the chosen path, registers and opens the
' company, and copies program identification settings into it.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports RenbeTix.Support

Public Class frmUtRestore
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' as_FileName is the backup archive path; it is stored before Load runs Fill, which reads it.
    ''' </summary>
    Public Sub New(ByVal as_FileName As String)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        MdiParent = fMain  'Required for toolbars

        ms_BackupFile = as_FileName
        ' 216 is the collapsed height, matching chkAdvanced starting unchecked;
        ' chkAdvanced_CheckedChanged switches between this and 232.
        Me.Height = 216

    End Sub

#End Region

    ''' <summary>
    ''' Stays False until Fill finishes once, so chk_Click only refills after the first load.
    ''' </summary>
    Private mb_FillFlag As Boolean
    Private ms_BackupFile As String

    Private Sub frmUtRestore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mb_FillFlag = False
        ' Closing saves the value as "True" or "False", while the default here is "0"; CBool reads
        ' both forms.
        chk.Checked = CBool(go_Program.GetSetting("Utilities", "Restore to Common", "0"))
        Call Fill()
    End Sub

    Private Sub Fill()

        Dim lo_Zip As CDUnZipNET
        Dim ls_XML As String
        Dim li_Start, li_End As Integer
        Dim lo_XML As Xml.XmlDocument
        Dim lo_Node As Xml.XmlNode
        Dim lo_List As Xml.XmlNodeList

        txtBackupFile.Text = ms_BackupFile

        lo_Zip = New CDUnZipNET
        lo_Zip.QuietFlag = True
        lo_Zip.ZIPFile = ms_BackupFile
        lo_Zip.Filespec = "Backup.xml"
        lo_Zip.UnZIPStringSize = 1000
        lo_Zip.UnZIPStringOffset = 0
        ' The action runs when ActionDZ is assigned, and ErrorCode is read right after to see
        ' whether Backup.xml could be read into UnZIPString.
        lo_Zip.ActionDZ = CDUnZipNET.DUZACTION.DUZ_UNZIP_STRING

        If lo_Zip.ErrorCode = CDUnZipNET.UNZIPRESPONSE.UNZ_OK Then
            ls_XML = lo_Zip.UnZIPString
            ' The extracted string is cut to the span from the XML declaration through the closing
            ' tag, whose length is 18 characters. Example: with the declaration at 3 and the tag
            ' at 200, Substring(3, 215) ends on the tag's final '>' at index 217.
            li_Start = ls_XML.IndexOf("<?xml version")
            li_End = ls_XML.IndexOf("</RenbeTix_Backup>")
            ls_XML = ls_XML.Substring(li_Start, li_End - li_Start + 18)

            lo_XML = New Xml.XmlDocument
            ' With no resolver, external DTDs and entities in the backup are not fetched.
            lo_XML.XmlResolver = Nothing
            lo_XML.LoadXml(ls_XML)
            lo_List = lo_XML.SelectNodes("//RenbeTix_Backup")
            ' Each matching node writes the same text boxes, so with several nodes the last one's
            ' values remain.
            For Each lo_Node In lo_List
                If Not IsNothing(lo_Node.SelectSingleNode("CompanyName")) Then
                    txtCoName.Text = lo_Node.SelectSingleNode("CompanyName").InnerText
                End If
                If Not IsNothing(lo_Node.SelectSingleNode("DateTime")) Then
                    txtBackupDate.Text = lo_Node.SelectSingleNode("DateTime").InnerText
                End If
                If Not IsNothing(lo_Node.SelectSingleNode("FileSpec")) Then
                    ls_XML = lo_Node.SelectSingleNode("FileSpec").InnerText
                    ' Checked keeps only the file name and places it in the common folder, e.g.
                    ' C:\Data\Acme.D06 becomes JETCommonFolder\Acme.D06.
                    If chk.Checked Then
                        ls_XML = IO.Path.GetFileName(ls_XML)
                        txtCoFile.Text = go_Program.Persisted.JETCommonFolder & "\" & ls_XML
                    Else
                        txtCoFile.Text = ls_XML
                    End If
                End If
            Next

        Else
            ' Clearing the boxes means btnOK_Click stops at its missing-name check for an
            ' unreadable archive.
            txtCoName.Text = ""
            txtBackupDate.Text = ""
            txtCoFile.Text = ""
        End If

        mb_FillFlag = True
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim ls_FileSpec, ls_Co, ls_XML As String
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim li_Count As Integer
        Dim lo_Zip As CDUnZipNET

        ls_FileSpec = txtCoFile.Text.Trim
        If ls_FileSpec = "" Then
            ls_Co = "No company file name has been specified." & _
                "  You must provide a file name to restore the data."
            MessageBox.Show(ls_Co, "Missing File Name", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Make sure there is a .D06 extension
        If System.IO.Path.GetExtension(ls_FileSpec) <> ".D06" Then
            ls_FileSpec = System.IO.Path.ChangeExtension(ls_FileSpec, ".D06")
        End If

        ' Editions without multi-user support allow a restore only when no company exists, or when
        ' the target matches an active company row.
        If Not go_Program.Feature(cEnumB.ProgramFeature.Multi_Users) Then
            If go_Program.GetCompanyCount > 0 Then
                lo_Cmd = New OleDb.OleDbCommand
                lo_Cmd.Connection = go_Program.Connection
                lo_Cmd.Connection.Open()
                lo_Cmd.CommandText = "SELECT COUNT(*) FROM aCompany" & _
                    " WHERE FileSpec = ?" & _
                    " AND Status = " & cEnumB.CompanyStatus.Active
                ' OleDb binds parameters by position, so this value fills the single "?"
                ' placeholder.
                lo_Cmd.Parameters.AddWithValue("FileSpec", ls_FileSpec)
                li_Count = CInt(lo_Cmd.ExecuteScalar)
                lo_Cmd.Connection.Close()
                If li_Count = 0 Then
                    ls_Co = "This edition of " & go_Program.Name & _
                        " does not support multiple companies." & _
                        " A company already exists, and the data in the backup file" & _
                        " appears to be for a different company." & _
                        " You must delete the current company" & _
                        " before you can restore this data."
                    MessageBox.Show(ls_Co, "Multiple Companies Unavailable", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If
        End If

        ' Only an existing target is checked; a name mismatch needs an explicit Yes, and No is the
        ' default button.
        If System.IO.File.Exists(ls_FileSpec) Then
            ls_Co = clsCo.GetName(ls_FileSpec)
            If ls_Co.Trim <> txtCoName.Text.Trim Then
                ls_Co = "The file contains data for a company named " & ls_Co & ".  " & _
                    "The backup data is for a company named " & txtCoName.Text & ".  " & _
                    "Are you sure you want to restore to this company file?"
                If MessageBox.Show(ls_Co, "Overwrite Existing Company", Windows.Forms.MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then Exit Sub
            End If
        End If

        lo_Zip = New CDUnZipNET
        AddHandler lo_Zip.UnZipRenameCallback, AddressOf RenameFile
        lo_Zip.QuietFlag = True
        lo_Zip.NoDirectoryItemsFlag = True
        lo_Zip.ZIPFile = ms_BackupFile
        lo_Zip.Destination = IO.Path.GetDirectoryName(ls_FileSpec)
        ' A ReturnCount above zero after reading names means the archive has entries to extract.
        lo_Zip.ActionDZ = CDUnZipNET.DUZACTION.DUZ_READ_NAMES
        If lo_Zip.ReturnCount > 0 Then
            lo_Zip.ActionDZ = CDUnZipNET.DUZACTION.DUZ_LIST_ITEMS
            If lo_Zip.zi_FileName = "Backup.xml" Then
                lo_Zip.ActionDZ = CDUnZipNET.DUZACTION.DUZ_LIST_ITEMS
            End If
            ' Filespec narrows the extraction to the item name most recently listed into
            ' zi_FileName.
            lo_Zip.Filespec = """" & lo_Zip.zi_FileName & """"

            lo_Zip.OverwriteFlag = True
            lo_Zip.RenameCallbackFlag = True
            ' With RenameCallbackFlag set, RenameFile supplies each output name, and OverwriteFlag
            ' lets it replace an existing file.
            lo_Zip.ActionDZ = CDUnZipNET.DUZACTION.DUZ_UNZIP_RENAME
        End If
        ' Detaching the handler keeps the unzip object from holding a reference to this form.
        RemoveHandler lo_Zip.UnZipRenameCallback, AddressOf RenameFile
        Select Case lo_Zip.ErrorCode

            Case CDUnZipNET.UNZIPRESPONSE.UNZ_OK
                ' The company is registered in the common list before opening. The GUID and lock
                ' settings are copied only if the open succeeds, but the restored message is shown
                ' either way.
                clsCo.AddToCmn(txtCoName.Text, ls_FileSpec, 0, go_Program.Connection)
                If clsCMain.OpenCompany(cEnumB.OpenCoCaller.DataRestore, 0, ls_FileSpec) = cEnumB.OpenCoResults.Success Then
                    clsPMain.Init()
                    ls_XML = go_Program.GetSetting("Program", "GUID", "")
                    go_Company.SaveSetting("Identification", "GUID", ls_XML)
                    ls_XML = go_Program.GetSetting("Program", "Authorization", "1")
                    go_Company.SaveSetting("Identification", "Lock Option", ls_XML)
                End If
                ls_Co = "The data for " & txtCoName.Text & " has been restored."
                MessageBox.Show(ls_Co, "Restore Data", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Me.Close()
            Case Else
                MessageBox.Show("Restore Data Error: " & lo_Zip.ErrorCode.ToString)
        End Select

        ' This runs after both success and error, returning the process working directory to the
        ' program's folder.
        ls_Co = System.Windows.Forms.Application.ExecutablePath
        ls_Co = System.IO.Path.GetDirectoryName(ls_Co)
        IO.Directory.SetCurrentDirectory(ls_Co)

    End Sub

    ''' <summary>
    ''' Builds the output name from txtCoFile's folder and base name, plus the extension of the
    ''' archived item. Example: a box of C:\Co\New.D06 and an item Old.D06 give C:\Co\New.D06. The
    ''' date, time, attributes and rc are left unchanged.
    ''' </summary>
    Private Sub RenameFile(ByRef ItemName As String _
            , ByRef iDate As UInt32 _
            , ByRef iTime As UInt32 _
            , ByRef lAttrib As UInt32 _
            , ByVal OrigItemName As String _
            , ByRef rc As Integer)

        Dim ls_Path, ls_File, ls_Ext As String

        ls_Path = IO.Path.GetDirectoryName(txtCoFile.Text).Trim
        ls_File = IO.Path.GetFileNameWithoutExtension(txtCoFile.Text).Trim
        ls_Ext = IO.Path.GetExtension(OrigItemName)
        ItemName = ls_Path & "\" & ls_File & ls_Ext

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "UtRestore")
    End Sub

    Private Sub btnFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileBrowse.Click

        Dim lo_Browse As OpenFileDialog
        Dim ls_Folder, ls_File As String

        Try
            ' Path methods reject some box contents; the Catch then falls back to the program
            ' folder and company.D06.
            ls_Folder = System.IO.Path.GetDirectoryName(txtCoFile.Text)
            ls_File = System.IO.Path.GetFileName(txtCoFile.Text)
        Catch
            ls_Folder = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
            ls_File = "company.D06"
        End Try

        Try
            lo_Browse = New OpenFileDialog
            lo_Browse.Title = "Company Data File"
            lo_Browse.InitialDirectory = ls_Folder
            lo_Browse.Filter = "RenbeTix Data Files (*.D06)|*.D06|All Files (*.*)|*.*"
            lo_Browse.FilterIndex = 0
            lo_Browse.FileName = ls_File
            lo_Browse.DefaultExt = "D06"
            ' Cancel leaves the file box as it was.
            If lo_Browse.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The chosen name goes into the box unchanged; btnOK_Click later forces the .D06
                ' extension.
                txtCoFile.Text = lo_Browse.FileName
            End If
        Catch
        Finally
            lo_Browse = Nothing
        End Try

    End Sub

    Private Sub chk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk.Click
        ' Refilling rebuilds txtCoFile from the archive, so a manual edit or browse choice is
        ' replaced when the checkbox is clicked.
        If mb_FillFlag Then
            Call Fill()
        End If
    End Sub

    Private Sub chkAdvanced_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdvanced.CheckedChanged
        If chkAdvanced.Checked Then
            chk.Visible = True
            ' The extra 16 pixels reveal chk; collapsing hides it again but keeps its checked
            ' state.
            Me.Height = 232
        Else
            chk.Visible = False
            Me.Height = 216
        End If
    End Sub

    Private Sub frmUtRestore_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        ' Stored as "True" or "False" so Load can restore the checkbox next time.
        go_Program.SaveSetting("Utilities", "Restore to Common", chk.Checked.ToString)
    End Sub
End Class
