' Part of the stand-in for the third-party .NET zip components CDZipNET / CDUnZipNET (namespace CDZPro), which no
' package registry here serves. This file holds what both classes share: reading a list of quoted or plain file
' specifications, wildcard matching, and the split archive set.
'
' A split archive (CDZipNET with MultiVolumeControl = mvcMinorIntelligentSplit) is written as the parts NAME.z01,
' NAME.z02, ... and the last part under the archive's own name; the parts put back together in that order are one
' ordinary zip file. CDUnZipNET joins them when NAME.z01 is there.

Imports System.Text
Imports System.Text.RegularExpressions

Namespace Global.CDZPro

  Friend NotInheritable Class ZipVolumes

    Private Sub New()
    End Sub

    ''' <summary>Splits a list such as <c>"C:\a b\x.xml" C:\y.dat</c> into its items: quoted items keep their spaces,
    ''' others end at a space.</summary>
    Public Shared Function SplitList(ByVal as_List As String) As List(Of String)
      Dim lo_Items As New List(Of String)
      Dim lo_Match As Match
      If as_List Is Nothing Then Return lo_Items
      For Each lo_Match In Regex.Matches(as_List, """([^""]*)""|(\S+)")
        If lo_Match.Groups(1).Success Then
          If lo_Match.Groups(1).Value.Length > 0 Then lo_Items.Add(lo_Match.Groups(1).Value)
        Else
          lo_Items.Add(lo_Match.Groups(2).Value)
        End If
      Next
      Return lo_Items
    End Function

    ''' <summary>The name after the last / or \ (both separate folders in the callers' paths and in stored names).</summary>
    Public Shared Function BareName(ByVal as_Path As String) As String
      Return as_Path.Substring(as_Path.LastIndexOfAny(New Char() {"/"c, "\"c}) + 1)
    End Function

    Public Shared Function HasWildcard(ByVal as_Name As String) As Boolean
      Return as_Name.IndexOfAny(New Char() {"*"c, "?"c}) >= 0
    End Function

    ''' <summary>Compares an item name with a specification that may hold * and ?, ignoring case.</summary>
    Public Shared Function NameMatches(ByVal as_Name As String, ByVal as_Spec As String) As Boolean
      Dim ls_Pattern As String = "^" & Regex.Escape(as_Spec).Replace("\*", ".*").Replace("\?", ".") & "$"
      Return Regex.IsMatch(as_Name, ls_Pattern, RegexOptions.IgnoreCase)
    End Function

    Public Shared Function PartName(ByVal as_ZipFile As String, ByVal ai_Part As Integer) As String
      Return Path.ChangeExtension(as_ZipFile, ".z" & ai_Part.ToString("00"))
    End Function

    ''' <summary>Deletes the parts NAME.z01, NAME.z02 ... left by an earlier split archive of the same name.</summary>
    Public Shared Sub DeleteParts(ByVal as_ZipFile As String)
      Dim li_Part As Integer = 1
      Do While File.Exists(PartName(as_ZipFile, li_Part))
        File.Delete(PartName(as_ZipFile, li_Part))
        li_Part += 1
      Loop
    End Sub

    ''' <summary>Cuts as_ZipFile into parts: the n-th part gets ai_Sizes(n - 1) bytes, the last non-zero size
    ''' repeating; whatever is left stays in as_ZipFile.</summary>
    Public Shared Sub Split(ByVal as_ZipFile As String, ByVal ai_Sizes() As Integer)
      Dim ll_Length As Long = New FileInfo(as_ZipFile).Length
      Dim li_Part As Integer = 0
      Dim ll_Size As Long = 0
      Dim ls_Tail As String = as_ZipFile & ".tail"

      Using lo_Source As New FileStream(as_ZipFile, FileMode.Open, FileAccess.Read)
        Do
          If ai_Sizes IsNot Nothing AndAlso li_Part < ai_Sizes.Length AndAlso ai_Sizes(li_Part) > 0 Then
            ll_Size = ai_Sizes(li_Part)
          End If
          If ll_Size <= 0 OrElse ll_Length - lo_Source.Position <= ll_Size Then Exit Do
          li_Part += 1
          Using lo_Part As New FileStream(PartName(as_ZipFile, li_Part), FileMode.Create, FileAccess.Write)
            CopyBytes(lo_Source, lo_Part, ll_Size)
          End Using
        Loop
        If li_Part = 0 Then Exit Sub
        Using lo_Last As New FileStream(ls_Tail, FileMode.Create, FileAccess.Write)
          lo_Source.CopyTo(lo_Last)
        End Using
      End Using
      File.Delete(as_ZipFile)
      File.Move(ls_Tail, as_ZipFile)
    End Sub

    ''' <summary>Opens an archive for reading, joining the parts of a split archive when there are any.</summary>
    Public Shared Function OpenSet(ByVal as_ZipFile As String) As Stream
      If Not File.Exists(PartName(as_ZipFile, 1)) Then
        Return New FileStream(as_ZipFile, FileMode.Open, FileAccess.Read, FileShare.Read)
      End If
      Dim lo_Set As New MemoryStream()
      Dim li_Part As Integer = 1
      Do While File.Exists(PartName(as_ZipFile, li_Part))
        AppendFile(PartName(as_ZipFile, li_Part), lo_Set)
        li_Part += 1
      Loop
      AppendFile(as_ZipFile, lo_Set)
      lo_Set.Position = 0
      Return lo_Set
    End Function

    Private Shared Sub AppendFile(ByVal as_File As String, ByVal ao_Target As Stream)
      Using lo_Part As New FileStream(as_File, FileMode.Open, FileAccess.Read, FileShare.Read)
        lo_Part.CopyTo(ao_Target)
      End Using
    End Sub

    Private Shared Sub CopyBytes(ByVal ao_Source As Stream, ByVal ao_Target As Stream, ByVal al_Count As Long)
      Dim lab_Buffer(81919) As Byte
      Dim li_Read As Integer
      Do While al_Count > 0
        li_Read = ao_Source.Read(lab_Buffer, 0, CInt(Math.Min(lab_Buffer.Length, al_Count)))
        If li_Read <= 0 Then Exit Do
        ao_Target.Write(lab_Buffer, 0, li_Read)
        al_Count -= li_Read
      Loop
    End Sub

  End Class

End Namespace
