' Packs a company data file and a small XML note describing it (company name, time, file path)
' into one zip archive with the CDZipNET component, then turns the component's error code into a
' message box and a Boolean result. BackupCompany stores the caller's progress bar in a shared
' field before zipping. ShowMinorStatus is attached to the zip's status event only while the zip
' action runs, and writes each reported percentage into that bar.
Imports System.Windows.Forms

Public Class clsUtilities
  ''' <summary>
  ''' Progress bar of the latest BackupCompany call, read by ShowMinorStatus, so it must be set
  ''' before the zip starts.
  ''' </summary>
  Private Shared mo_Prg As ProgressBar

#Region " Public Shared Functions "
  ''' <summary>
  ''' ab_MultiVolume takes precedence over ab_SplitFile, and ar_MaxSize is used only when splitting.
  ''' Returns True on success or ZREDisklimit; every other code shows an error box even when
  ''' ab_ShowMessage is False, and returns False.
  ''' </summary>
  Public Shared Function BackupCompany( _
    ByVal as_CompanyName As String, _
    ByVal as_CompanyFile As String, _
    ByVal as_BackupFile As String, _
    ByVal ab_MultiVolume As Boolean, _
    ByVal ab_FormatDisk As Boolean, _
    ByVal ab_SplitFile As Boolean, _
    ByVal ar_MaxSize As Double, _
    ByVal ao_Prg As ProgressBar, _
    Optional ByVal ab_ShowMessage As Boolean = True) _
  As Boolean

    Dim lai_SplitSizes(2) As Integer
    Dim ls_IndentStr As String = New String(" "c, 2)
    Cursor.Current = Cursors.WaitCursor
    mo_Prg = ao_Prg
    Dim lo_Writer As Xml.XmlWriter
    Dim lo_Zip As New CDZipNET
    lo_Zip.QuietFlag = True
    lo_Zip.ZIPFile = as_BackupFile
    lo_Zip.NoDirectoryNamesFlag = True
    lo_Zip.NoDirectoryEntriesFlag = True

    Cursor.Current = Cursors.WaitCursor

    'Assign either the multi-volume or single file split
    If ab_MultiVolume Then
      If ab_FormatDisk Then
        'Multi-volume with format...
        'DO NOT CHANGE THIS VALUE: IT IS HARD-CODED FOR DZIP
        'If you change it, then DZip cannot read your files later.
        lo_Zip.MultiVolumeControl = CDZipNET.MULTIVOLCONTROL.mvcTarget08xxx16bitFloppy
      Else
        'Multi-volume without format...
        'DO NOT CHANGE THIS VALUE: IT IS HARD-CODED FOR DZIP
        'If you change it, then DZip cannot read your files later.
        lo_Zip.MultiVolumeControl = CDZipNET.MULTIVOLCONTROL.mvcTargetNot08xxxFloppy
      End If
    ElseIf ab_SplitFile Then
      lo_Zip.MultiVolumeControl = CDZipNET.MULTIVOLCONTROL.mvcMinorIntelligentSplit
      ' ar_MaxSize is in decimal megabytes, for example 1.44 gives 1440000 bytes for the first and
      ' later parts, with the trailing 0 closing the array; values above about 2147 overflow
      ' Integer in CInt and throw.
      lai_SplitSizes(0) = CInt(ar_MaxSize * 1000000)
      lai_SplitSizes(1) = CInt(ar_MaxSize * 1000000)
      lai_SplitSizes(2) = 0
      lo_Zip.FileSizeArray = lai_SplitSizes
    Else
      lo_Zip.MultiVolumeControl = 0 'Single File
    End If

    'Add the XML file...
    Dim ls_Path As String = as_CompanyFile
    ls_Path = IO.Path.GetDirectoryName(ls_Path)
    ' The XML is written beside the company file, so any Backup.xml already in that folder is
    ' overwritten and later deleted.
    Dim ls_XMLFile As String = ls_Path & "\Backup.xml"
    lo_Writer = New Xml.XmlTextWriter(ls_XMLFile, System.Text.Encoding.UTF8)
    lo_Writer.WriteStartDocument()
    lo_Writer.WriteWhitespace(vbCrLf)
    lo_Writer.WriteStartElement("RenbeTix_Backup")

    lo_Writer.WriteWhitespace(vbCrLf)
    lo_Writer.WriteWhitespace(ls_IndentStr)
    lo_Writer.WriteElementString("CompanyName", as_CompanyName)

    lo_Writer.WriteWhitespace(vbCrLf)
    lo_Writer.WriteWhitespace(ls_IndentStr)
    lo_Writer.WriteElementString("DateTime", Now().ToString)

    lo_Writer.WriteWhitespace(vbCrLf)
    lo_Writer.WriteWhitespace(ls_IndentStr)
    lo_Writer.WriteElementString("FileSpec", as_CompanyFile)

    lo_Writer.WriteWhitespace(vbCrLf)
    lo_Writer.WriteEndElement()
    lo_Writer.WriteWhitespace(vbCrLf)
    lo_Writer.WriteEndDocument()
    lo_Writer.Close()

    'Add the data file...
    AddHandler lo_Zip.ZipMinorStatus, AddressOf ClsUtilities.ShowMinorStatus
    ' Each path is wrapped in quotes so spaces survive, and NoDirectoryNamesFlag stores both
    ' entries without their folders.
    lo_Zip.ItemList = """" & ls_XMLFile & """" & " " & """" & as_CompanyFile & """"
    lo_Zip.MinorStatusFlag = True
    Cursor.Current = Cursors.WaitCursor
    ' Assigning ActionDZ starts the zip, and ErrorCode is read straight afterwards, so the zip is
    ' expected to finish within this assignment; the handler is removed once it returns.
    lo_Zip.ActionDZ = CDZipNET.DZACTION.dzzip
    RemoveHandler lo_Zip.ZipMinorStatus, AddressOf ClsUtilities.ShowMinorStatus
    'Delete the xml so it doesn't take up room on the disk...
    IO.File.Delete(ls_XMLFile)
    Cursor.Current = Cursors.Default

    Select Case lo_Zip.ErrorCode
      Case CDZipNET.ZIPRESPONSE.ZREOk
        If ab_ShowMessage Then
          ls_XMLFile = as_CompanyName & " backup complete at: " & CStr(Now()) & "." & vbCrLf
          ls_XMLFile = ls_XMLFile & "Backup file name: " & as_BackupFile
          MessageBox.Show(ls_XMLFile, "Backup Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Return True
      Case CDZipNET.ZIPRESPONSE.ZREDiskNotAvail
        ls_XMLFile = "Unable to complete the backup.  The target disk may be write protected, set as read-only, or you may not have permission to write to this disk."
        MessageBox.Show(ls_XMLFile, "Backup Data Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
      Case CDZipNET.ZIPRESPONSE.ZRENotReady
        ls_XMLFile = "Unable to complete the backup.  The target disk is not responding.  If you are backing up to a removable drive then make sure there is a disk in the drive."
        MessageBox.Show(ls_XMLFile, "Backup Data Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
      Case CDZipNET.ZIPRESPONSE.ZREDiskFull
        ls_XMLFile = "Unable to complete the backup.  The target disk may be full."
        MessageBox.Show(ls_XMLFile, "Backup Data Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
      Case CDZipNET.ZIPRESPONSE.ZREInvalidFileSpec
        ls_XMLFile = "Unable to complete the backup.  The file name you specified may be invalid."
        MessageBox.Show(ls_XMLFile, "Backup Data Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
      Case CDZipNET.ZIPRESPONSE.ZREDisklimit
        ' ZREDisklimit counts as success and shows no message.
        Return True
      Case Else
        ls_XMLFile = "Backup error: " & lo_Zip.ErrorCode.ToString()
        MessageBox.Show(ls_XMLFile, "Backup Data Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
    End Select

  End Function
  ''' <summary>
  ''' Status handler for the zip component; ai_Cancel is left unchanged.
  ''' </summary>
  Private Shared Sub ShowMinorStatus( _
    ByVal as_ItemName As String, _
    ByVal ai_Percent As Integer, _
    ByRef ai_Cancel As Integer)

    ' The percentage goes straight into Value, so a number outside the bar's Minimum to Maximum
    ' range raises an exception.
    mo_Prg.Value = ai_Percent
  End Sub

#End Region

End Class
