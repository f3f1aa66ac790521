' Stand-in for the zipping half (CDZipNET, namespace CDZPro) of a third-party .NET zip component that no package
' registry here serves. It has only the members the backup and magnetic-media code calls (014 clsUtilities.vb,
' frmMMProcess.Process.vb) and does the work with System.IO.Compression.
'
' Setting ActionDZ to dzzip (4) runs the zip: every item of ItemList (quoted or plain paths, * and ? allowed in the
' file name; a folder stands for the files in it) goes into a new archive ZIPFile, replacing any file of that name.
' NoDirectoryNamesFlag stores bare file names, otherwise the path without its drive or root; NoDirectoryEntriesFlag
' leaves out the folder entries. MinorStatusFlag raises ZipMinorStatus(item, percent of that item, cancel) while an
' item is read; the cancel argument is not read. MultiVolumeControl = mvcMinorIntelligentSplit cuts the archive into
' parts as FileSizeArray gives (see ZipVolumes.vb); the floppy-spanning values write one file, there being no floppy
' drives to span. QuietFlag is kept: nothing here ever asks the user. ErrorCode tells the outcome.

Namespace Global.CDZPro

  Public Class CDZipNET

    Public Enum DZACTION
      dzzip = 4
    End Enum

    Public Enum MULTIVOLCONTROL
      DZNOFORCE = 0
      mvcTargetNot08xxxFloppy = 1
      mvcTarget08xxx16bitFloppy = 2
      mvcMinorIntelligentSplit = 3
    End Enum

    Public Enum ZIPRESPONSE
      ZREOk = 0
      OK = 0
      ZREDiskFull = 1
      ZREDiskNotAvail = 2
      ZREDisklimit = 3
      ZREInvalidFileSpec = 4
      ZRENotReady = 5
      ZREError = 6
    End Enum

    Public Event ZipMinorStatus(ByVal ItemName As String, ByVal Percent As Integer, ByRef Cancel As Integer)

    Public Property ZIPFile As String = ""
    Public Property ItemList As String = ""
    Public Property QuietFlag As Boolean
    Public Property NoDirectoryNamesFlag As Boolean
    Public Property NoDirectoryEntriesFlag As Boolean
    Public Property MinorStatusFlag As Boolean
    Public Property MultiVolumeControl As MULTIVOLCONTROL = MULTIVOLCONTROL.DZNOFORCE
    Public Property FileSizeArray As Integer()

    Private me_ErrorCode As ZIPRESPONSE = ZIPRESPONSE.ZREOk
    Private me_Action As DZACTION

    Public ReadOnly Property ErrorCode() As ZIPRESPONSE
      Get
        Return me_ErrorCode
      End Get
    End Property

    ''' <summary>Setting the action carries it out.</summary>
    Public Property ActionDZ() As DZACTION
      Get
        Return me_Action
      End Get
      Set(ByVal Value As DZACTION)
        me_Action = Value
        If Value = DZACTION.dzzip Then
          me_ErrorCode = Zip()
        Else
          me_ErrorCode = ZIPRESPONSE.ZREError
        End If
      End Set
    End Property

    Private Function Zip() As ZIPRESPONSE
      Dim lo_Files As New List(Of String)
      Dim ls_Dir, ls_Name, ls_ZipFile As String

      Try
        If String.IsNullOrEmpty(ZIPFile) Then Return ZIPRESPONSE.ZREInvalidFileSpec
        ls_ZipFile = Path.GetFullPath(ZIPFile)
        For Each ls_Item As String In ZipVolumes.SplitList(ItemList)
          ls_Name = ZipVolumes.BareName(ls_Item)
          ls_Dir = ls_Item.Substring(0, ls_Item.Length - ls_Name.Length)
          If ls_Dir.Length = 0 Then ls_Dir = "."
          If ZipVolumes.HasWildcard(ls_Name) Then
            If Not Directory.Exists(ls_Dir) Then Return ZIPRESPONSE.ZREInvalidFileSpec
            lo_Files.AddRange(Directory.GetFiles(ls_Dir, ls_Name))
          ElseIf File.Exists(ls_Item) Then
            lo_Files.Add(Path.GetFullPath(ls_Item))
          ElseIf Directory.Exists(ls_Item) Then
            lo_Files.AddRange(Directory.GetFiles(ls_Item))
          Else
            Return ZIPRESPONSE.ZREInvalidFileSpec
          End If
        Next
        If lo_Files.Count = 0 Then Return ZIPRESPONSE.ZREInvalidFileSpec

        ZipVolumes.DeleteParts(ls_ZipFile)
        Try
          Using lo_Stream As New FileStream(ls_ZipFile, FileMode.Create, FileAccess.ReadWrite), _
              lo_Archive As New ZipArchive(lo_Stream, ZipArchiveMode.Create)
            Dim lo_Folders As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            For Each ls_File As String In lo_Files
              ls_Name = EntryName(ls_File)
              If Not NoDirectoryNamesFlag AndAlso Not NoDirectoryEntriesFlag Then AddFolders(lo_Archive, ls_Name, lo_Folders)
              AddFile(lo_Archive, ls_File, ls_Name)
            Next
          End Using
          If MultiVolumeControl = MULTIVOLCONTROL.mvcMinorIntelligentSplit Then ZipVolumes.Split(ls_ZipFile, FileSizeArray)
        Catch
          If File.Exists(ls_ZipFile) Then File.Delete(ls_ZipFile)
          Throw
        End Try
        Return ZIPRESPONSE.ZREOk

      Catch ex As Exception
        Return Response(ex)
      End Try
    End Function

    Private Function EntryName(ByVal as_File As String) As String
      If NoDirectoryNamesFlag Then Return ZipVolumes.BareName(as_File)
      Return as_File.Substring(Path.GetPathRoot(as_File).Length).Replace("\"c, "/"c)
    End Function

    Private Shared Sub AddFolders(ByVal ao_Archive As ZipArchive, ByVal as_Name As String, ByVal ao_Done As HashSet(Of String))
      Dim li_Slash As Integer = as_Name.IndexOf("/"c)
      Do While li_Slash > 0
        If ao_Done.Add(as_Name.Substring(0, li_Slash + 1)) Then ao_Archive.CreateEntry(as_Name.Substring(0, li_Slash + 1))
        li_Slash = as_Name.IndexOf("/"c, li_Slash + 1)
      Loop
    End Sub

    Private Sub AddFile(ByVal ao_Archive As ZipArchive, ByVal as_File As String, ByVal as_Name As String)
      Dim lo_Entry As ZipArchiveEntry = ao_Archive.CreateEntry(as_Name, CompressionLevel.Optimal)
      Dim lab_Buffer(81919) As Byte
      Dim li_Read As Integer
      Dim ll_Done As Long = 0
      Dim li_Cancel As Integer = 0

      lo_Entry.LastWriteTime = File.GetLastWriteTime(as_File)
      ' The file may be held open by its owner (an open company), so it is read with sharing allowed.
      Using lo_Source As New FileStream(as_File, FileMode.Open, FileAccess.Read, FileShare.ReadWrite Or FileShare.Delete), _
          lo_Target As Stream = lo_Entry.Open()
        If MinorStatusFlag Then RaiseEvent ZipMinorStatus(as_File, 0, li_Cancel)
        Do
          li_Read = lo_Source.Read(lab_Buffer, 0, lab_Buffer.Length)
          If li_Read <= 0 Then Exit Do
          lo_Target.Write(lab_Buffer, 0, li_Read)
          ll_Done += li_Read
          If MinorStatusFlag Then RaiseEvent ZipMinorStatus(as_File, CInt(ll_Done * 100 \ Math.Max(1L, lo_Source.Length)), li_Cancel)
        Loop
      End Using
    End Sub

    ' Maps a failure to the answer the callers tell the user about.
    Private Shared Function Response(ByVal ex As Exception) As ZIPRESPONSE
      If TypeOf ex Is UnauthorizedAccessException Then Return ZIPRESPONSE.ZREDiskNotAvail
      If TypeOf ex Is DirectoryNotFoundException OrElse TypeOf ex Is DriveNotFoundException Then Return ZIPRESPONSE.ZRENotReady
      If TypeOf ex Is ArgumentException OrElse TypeOf ex Is NotSupportedException OrElse TypeOf ex Is PathTooLongException _
          OrElse TypeOf ex Is FileNotFoundException Then Return ZIPRESPONSE.ZREInvalidFileSpec
      If TypeOf ex Is IOException Then
        Select Case ex.HResult And &HFFFF
          Case 39, 112        'ERROR_HANDLE_DISK_FULL, ERROR_DISK_FULL
            Return ZIPRESPONSE.ZREDiskFull
          Case 21             'ERROR_NOT_READY
            Return ZIPRESPONSE.ZRENotReady
          Case 19, 5          'ERROR_WRITE_PROTECT, ERROR_ACCESS_DENIED
            Return ZIPRESPONSE.ZREDiskNotAvail
        End Select
      End If
      Return ZIPRESPONSE.ZREError
    End Function

  End Class

End Namespace
