''' <summary>
''' Reads INI values and tests single bits in flag strings.
''' </summary>
Module modConSolvino_OLDRoutines

    ''' <summary>
    ''' Reads one key of an INI-style file the way the Windows call of this name does: section and
    ''' key match without regard to case, the value is trimmed and loses one pair of enclosing
    ''' quotes, and a missing file, section or key gives lpDefault. The value is written into
    ''' lpReturnedString followed by a null, cut to nSize - 1 characters, and its length is
    ''' returned. A null ends each text argument.
    ''' </summary>
    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, _
                            ByVal lpKeyName As String, _
                            ByVal lpDefault As String, _
                            ByRef lpReturnedString As String, _
                            ByVal nSize As Integer, _
                            ByVal lpFileName As String) As Integer
        Dim ls_Section As String = lpApplicationName.Split(Chr(0))(0).Trim
        Dim ls_Key As String = lpKeyName.Split(Chr(0))(0).Trim
        Dim ls_Value As String = lpDefault.Split(Chr(0))(0).TrimEnd
        Dim ls_File As String = lpFileName.Split(Chr(0))(0)
        Dim lb_InSection As Boolean = False
        If System.IO.File.Exists(ls_File) Then
            For Each ls_Line As String In System.IO.File.ReadAllLines(ls_File, System.Text.Encoding.Default)
                ls_Line = ls_Line.Trim
                If ls_Line.StartsWith("[") AndAlso ls_Line.IndexOf("]") > 0 Then
                    lb_InSection = String.Compare(ls_Line.Substring(1, ls_Line.IndexOf("]") - 1).Trim, ls_Section, True) = 0
                ElseIf lb_InSection AndAlso ls_Line.IndexOf("=") > 0 _
                        AndAlso String.Compare(ls_Line.Substring(0, ls_Line.IndexOf("=")).Trim, ls_Key, True) = 0 Then
                    ls_Value = ls_Line.Substring(ls_Line.IndexOf("=") + 1).Trim
                    If ls_Value.Length > 1 AndAlso (ls_Value.StartsWith("""") AndAlso ls_Value.EndsWith("""") _
                            OrElse ls_Value.StartsWith("'") AndAlso ls_Value.EndsWith("'")) Then
                        ls_Value = ls_Value.Substring(1, ls_Value.Length - 2)
                    End If
                    Exit For
                End If
            Next
        End If
        If ls_Value.Length > nSize - 1 Then ls_Value = ls_Value.Substring(0, Math.Max(nSize - 1, 0))
        lpReturnedString = ls_Value & Chr(0) & Mid(lpReturnedString, ls_Value.Length + 2)
        Return ls_Value.Length
    End Function

#Region "File Read  Routines"

    ''' <summary>
    ''' Reads Name from the Identification section and returns "&lt;Not Found&gt;" when it is
    ''' missing.
    ''' </summary>
    Public Function fs_file_coReadName(ByRef as_Filename As String) As String

        Dim ls_Retval As String  'working String
        Dim li_Retval As Integer 'Result of API call

        Dim Default_Found As String, F As String, H As Integer, Result As String

        F = as_Filename & Chr(0)
        Default_Found = "Identification" & Chr(0)
        ' This size must not exceed the 80-character Result buffer. Values longer than 79
        ' characters come back truncated.
        H = 80
        Dim L As String
        L = "Name" & Chr(0)
        Dim N As String
        N = "<Not Found>" & Chr(0)
        Result = Space(80)
        ' Call Windows api
        li_Retval = GetPrivateProfileString(Default_Found, L, N, Result, H, F)

        ' Keeps only the copied characters and drops the padding spaces.
        ls_Retval = Microsoft.VisualBasic.Left(Result, li_Retval)
        Return ls_Retval
    End Function

    Public Function fs_file_coRead(ByVal as_Section As String, ByVal as_Item As String, ByVal as_Default As String, ByVal as_FileName As String) As String

        Dim ls_Retval As String ' working String
        Dim li_Retval As Integer ' Result of API call
        Dim Default_Section As String, F As String, H As Integer, Result As String

        ' The default file name is the file name with no path
        ' added. Add a null to the end of the file name. The
        ' null tell the api where the string ends. Set the
        ' string that is being searched for and add a null
        ' character to end it.

        F = as_FileName & Chr(0)
        Default_Section = as_Section & Chr(0)

        ' Tell the call the size of the string buffer

        H = 80
        Dim L As String
        L = as_Item & Chr(0)
        Dim N As String
        N = as_Default & Chr(0)
        Result = Space(80)

        ' Call Windows api

        li_Retval = GetPrivateProfileString(Default_Section, L, N, Result, H, F)

        ' Return results

        ls_Retval = Microsoft.VisualBasic.Left(Result, li_Retval)
        Return ls_Retval

    End Function

    ''' <summary>
    ''' Bits are numbered from 1, starting at the lowest bit of the first character. For example,
    ''' bit 10 gives character 2 with mask 2. A bit below 1 or past the end of the string makes Mid
    ''' or Asc throw.
    ''' </summary>
    Public Function fb_spBitCheck(ByRef as_String As String, ByRef ai_bit As Short) As Boolean

        Dim li_Byte As Short
        Dim li_IndByte As Short

        Dim li_Test As Short

        li_Byte = Int((ai_bit - 1) / 8)
        li_IndByte = Int(ai_bit - 1) - Int(li_Byte * 8)

        li_Test = Asc(Mid(as_String, li_Byte + 1, 1))

        ' Math.Sign yields 0 or 1, which converts to False or True.
        Return Math.Sign(li_Test And (2 ^ li_IndByte))

    End Function

    ''' <summary>
    ''' Same logic as fs_file_coRead, used for the common settings file.
    ''' </summary>
    Public Function fs_file_cmnRead(ByVal as_Section As String, ByVal as_Item As String, ByVal as_Default As String, ByVal as_FileName As String) As String

        Dim ls_Retval As String  'working String
        Dim li_Retval As Integer 'Result of API call

        Dim Default_Section As String, F As String, H As Integer, Result As String

        ' The default file name is the file name with no path
        ' added. Add a null to the end of the file name. The
        ' null tell the api where the string ends. Set the
        ' string that is being searched for and add a null
        ' character to end it.

        F = as_FileName & Chr(0)
        Default_Section = as_Section & Chr(0)

        ' Tell the call the size of the string buffer

        H = 80
        Dim L As String
        L = as_Item & Chr(0)
        Dim N As String
        N = as_Default & Chr(0)
        Result = Space(80)
        ' Call Windows api
        li_Retval = GetPrivateProfileString(Default_Section, L, N, Result, H, F)
        ls_Retval = Microsoft.VisualBasic.Left(Result, li_Retval)
        Return ls_Retval

    End Function

#End Region

End Module
