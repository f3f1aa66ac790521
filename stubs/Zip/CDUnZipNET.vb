' Stand-in for the unzipping half (CDUnZipNET, namespace CDZPro) of a third-party .NET zip component that no
' package registry here serves. It has only the members the restore code calls (014 frmMain.Reports1099UtilitiesHelpMenus.vb, frmUtRestore.vb)
' and does the work with System.IO.Compression. Setting ActionDZ carries out the action on ZIPFile (the parts of a
' split archive are joined, see ZipVolumes.vb):
' - DUZ_READ_NAMES: ReturnCount = number of file items; the item list starts again at the first item.
' - DUZ_LIST_ITEMS: zi_FileName = the next item's stored name ("" and UNZ_NOMATCH past the last one).
' - DUZ_UNZIP_STRING and DACTION_GET: UnZIPString = the first item matching Filespec, UnZIPStringSize bytes (all if
'   0) from UnZIPStringOffset, decoded as text.
' - DUZ_UNZIP_RENAME: every item matching Filespec (quoted or plain names, * and ?; a name without a folder matches
'   the item's bare name) is written under Destination (the current folder when empty), by its bare name with
'   NoDirectoryItemsFlag, otherwise with its stored folders. With RenameCallbackFlag, UnZipRenameCallback gets the
'   target path as ItemName and may change it (a relative name is taken under Destination); rc other than 0 skips the
'   item; the date, time and attribute arguments are for information. An existing file is replaced only with
'   OverwriteFlag, and skipped otherwise. ReturnCount = items written.
' QuietFlag is kept: nothing here ever asks the user. ErrorCode tells the outcome.

Imports System.Text

Namespace Global.CDZPro

  Public Class CDUnZipNET

    Public Enum DUZACTION
      DUZ_READ_NAMES = 1
      DUZ_LIST_ITEMS = 2
      DUZ_UNZIP_RENAME = 3
      DUZ_UNZIP_STRING = 4
      DACTION_GET = 5
    End Enum

    Public Enum UNZIPRESPONSE
      UNZ_OK = 0
      DUZRESPONSE_SUCCESS = 0
      UNZ_NOZIPFILE = 1     'ZIPFile is not there.
      UNZ_BADZIPFILE = 2    'ZIPFile is not a zip archive.
      UNZ_NOMATCH = 3       'No item matches Filespec, or no item is left to list.
      UNZ_IOERROR = 4       'An item could not be written.
      UNZ_BADACTION = 5
    End Enum

    Public Event UnZipRenameCallback(ByRef ItemName As String, ByRef iDate As UInt32, ByRef iTime As UInt32, _
      ByRef lAttrib As UInt32, ByVal OrigItemName As String, ByRef rc As Integer)

    Public Property ZIPFile As String = ""
    Public Property Filespec As String = ""
    Public Property Destination As String = ""
    Public Property QuietFlag As Boolean
    Public Property NoDirectoryItemsFlag As Boolean
    Public Property OverwriteFlag As Boolean
    Public Property RenameCallbackFlag As Boolean
    Public Property UnZIPStringSize As Integer
    Public Property UnZIPStringOffset As Integer

    Private me_ErrorCode As UNZIPRESPONSE = UNZIPRESPONSE.UNZ_OK
    Private me_Action As DUZACTION
    Private ms_UnZIPString As String = ""
    Private mi_ReturnCount As Integer
    Private ms_FileName As String = ""
    Private mo_Names As List(Of String)
    Private mi_NextName As Integer

    Public ReadOnly Property ErrorCode() As UNZIPRESPONSE
      Get
        Return me_ErrorCode
      End Get
    End Property

    Public ReadOnly Property UnZIPString() As String
      Get
        Return ms_UnZIPString
      End Get
    End Property

    Public ReadOnly Property ReturnCount() As Integer
      Get
        Return mi_ReturnCount
      End Get
    End Property

    Public ReadOnly Property zi_FileName() As String
      Get
        Return ms_FileName
      End Get
    End Property

    ''' <summary>Setting the action carries it out.</summary>
    Public Property ActionDZ() As DUZACTION
      Get
        Return me_Action
      End Get
      Set(ByVal Value As DUZACTION)
        me_Action = Value
        me_ErrorCode = Run(Value)
      End Set
    End Property

    Private Function Run(ByVal ae_Action As DUZACTION) As UNZIPRESPONSE
      If String.IsNullOrEmpty(ZIPFile) OrElse Not File.Exists(ZIPFile) Then Return UNZIPRESPONSE.UNZ_NOZIPFILE
      Try
        Using lo_Stream As Stream = ZipVolumes.OpenSet(ZIPFile), lo_Archive As New ZipArchive(lo_Stream, ZipArchiveMode.Read)
          Select Case ae_Action
            Case DUZACTION.DUZ_READ_NAMES
              mo_Names = ItemNames(lo_Archive)
              mi_NextName = 0
              mi_ReturnCount = mo_Names.Count
              Return UNZIPRESPONSE.UNZ_OK

            Case DUZACTION.DUZ_LIST_ITEMS
              If mo_Names Is Nothing Then mo_Names = ItemNames(lo_Archive)
              If mi_NextName >= mo_Names.Count Then
                ms_FileName = ""
                Return UNZIPRESPONSE.UNZ_NOMATCH
              End If
              ms_FileName = mo_Names(mi_NextName)
              mi_NextName += 1
              Return UNZIPRESPONSE.UNZ_OK

            Case DUZACTION.DUZ_UNZIP_STRING, DUZACTION.DACTION_GET
              ms_UnZIPString = ""
              For Each lo_Entry As ZipArchiveEntry In lo_Archive.Entries
                If Matches(lo_Entry) Then
                  ms_UnZIPString = ReadString(lo_Entry)
                  Return UNZIPRESPONSE.UNZ_OK
                End If
              Next
              Return UNZIPRESPONSE.UNZ_NOMATCH

            Case DUZACTION.DUZ_UNZIP_RENAME
              Return Extract(lo_Archive)

            Case Else
              Return UNZIPRESPONSE.UNZ_BADACTION
          End Select
        End Using
      Catch ex As InvalidDataException
        Return UNZIPRESPONSE.UNZ_BADZIPFILE
      Catch ex As IOException
        Return UNZIPRESPONSE.UNZ_IOERROR
      Catch ex As UnauthorizedAccessException
        Return UNZIPRESPONSE.UNZ_IOERROR
      End Try
    End Function

    Private Shared Function ItemNames(ByVal ao_Archive As ZipArchive) As List(Of String)
      Dim lo_Names As New List(Of String)
      For Each lo_Entry As ZipArchiveEntry In ao_Archive.Entries
        If Not IsFolder(lo_Entry) Then lo_Names.Add(lo_Entry.FullName)
      Next
      Return lo_Names
    End Function

    Private Shared Function IsFolder(ByVal ao_Entry As ZipArchiveEntry) As Boolean
      Return ao_Entry.FullName.EndsWith("/") OrElse ao_Entry.FullName.EndsWith("\")
    End Function

    Private Function Matches(ByVal ao_Entry As ZipArchiveEntry) As Boolean
      If IsFolder(ao_Entry) Then Return False
      Dim lo_Specs As List(Of String) = ZipVolumes.SplitList(Filespec)
      If lo_Specs.Count = 0 Then Return True
      Dim ls_FullName As String = ao_Entry.FullName.Replace("\"c, "/"c)
      For Each ls_Spec As String In lo_Specs
        ls_Spec = ls_Spec.Replace("\"c, "/"c)
        If ZipVolumes.NameMatches(ls_FullName, ls_Spec) Then Return True
        If ls_Spec.IndexOf("/"c) < 0 AndAlso ZipVolumes.NameMatches(ZipVolumes.BareName(ls_FullName), ls_Spec) Then Return True
      Next
      Return False
    End Function

    Private Function ReadString(ByVal ao_Entry As ZipArchiveEntry) As String
      Dim lo_Bytes As New MemoryStream()
      Using lo_Source As Stream = ao_Entry.Open()
        lo_Source.CopyTo(lo_Bytes)
      End Using
      Dim lab_All() As Byte = lo_Bytes.ToArray()
      Dim li_Offset As Integer = Math.Min(Math.Max(0, UnZIPStringOffset), lab_All.Length)
      Dim li_Count As Integer = lab_All.Length - li_Offset
      If UnZIPStringSize > 0 Then li_Count = Math.Min(li_Count, UnZIPStringSize)
      Using lo_Reader As New StreamReader(New MemoryStream(lab_All, li_Offset, li_Count), Encoding.Default, True)
        Return lo_Reader.ReadToEnd()
      End Using
    End Function

    Private Function Extract(ByVal ao_Archive As ZipArchive) As UNZIPRESPONSE
      Dim ls_Folder As String = Destination
      Dim ls_Target, ls_Stored As String
      Dim lu_Date, lu_Time, lu_Attrib As UInt32
      Dim li_Skip As Integer
      Dim li_Matched As Integer = 0

      If String.IsNullOrEmpty(ls_Folder) Then ls_Folder = Directory.GetCurrentDirectory()
      mi_ReturnCount = 0
      For Each lo_Entry As ZipArchiveEntry In ao_Archive.Entries
        If Not Matches(lo_Entry) Then Continue For
        li_Matched += 1
        ls_Stored = lo_Entry.FullName
        If NoDirectoryItemsFlag Then
          ls_Target = Path.Combine(ls_Folder, ZipVolumes.BareName(ls_Stored))
        Else
          ls_Target = Path.Combine(ls_Folder, ls_Stored.Replace("\"c, "/"c).Replace("/"c, Path.DirectorySeparatorChar))
        End If

        If RenameCallbackFlag Then
          Dim ld_Time As DateTime = lo_Entry.LastWriteTime.DateTime
          lu_Date = CUInt(((ld_Time.Year - 1980) << 9) Or (ld_Time.Month << 5) Or ld_Time.Day)
          lu_Time = CUInt((ld_Time.Hour << 11) Or (ld_Time.Minute << 5) Or (ld_Time.Second \ 2))
          lu_Attrib = CUInt(FileAttributes.Archive)
          li_Skip = 0
          RaiseEvent UnZipRenameCallback(ls_Target, lu_Date, lu_Time, lu_Attrib, ls_Stored, li_Skip)
          If li_Skip <> 0 Then Continue For
          If Not Path.IsPathRooted(ls_Target) Then ls_Target = Path.Combine(ls_Folder, ls_Target)
        End If

        If File.Exists(ls_Target) AndAlso Not OverwriteFlag Then Continue For
        If Not String.IsNullOrEmpty(Path.GetDirectoryName(ls_Target)) Then Directory.CreateDirectory(Path.GetDirectoryName(ls_Target))
        Using lo_Source As Stream = lo_Entry.Open(), lo_Target As New FileStream(ls_Target, FileMode.Create, FileAccess.Write)
          lo_Source.CopyTo(lo_Target)
        End Using
        File.SetLastWriteTime(ls_Target, lo_Entry.LastWriteTime.DateTime)
        mi_ReturnCount += 1
      Next
      If li_Matched = 0 Then Return UNZIPRESPONSE.UNZ_NOMATCH
      Return UNZIPRESPONSE.UNZ_OK
    End Function

  End Class

End Namespace
