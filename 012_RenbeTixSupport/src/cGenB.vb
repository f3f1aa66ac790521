' Shared helper routines for a payroll program: text shaping, US state and Canadian province
' codes, naming the Windows version, scrambling strings and protecting stored secrets for this
' machine, checking folders, showing help, describing fonts, loading check styles from a database,
' quarter and month arithmetic, and many lookups that turn enumeration values into display text.
' The class keeps no state, and every member is Shared. Most members map one input to a fixed
' string or date and have no effects. Quarters are numbered 0 to 3, with 4 meaning the whole year,
' and months 1 to 12. The quarter, month and date helpers share that scheme, and several of them
' return dates in a fixed year written into the code. StyleNames is the only member that touches a
' database, and it opens and closes the connection it is given.
Imports System.Data.OleDb
Imports BradeLin
Imports RenbeTix
Imports RenbeTix.cEnum
Imports RenbeTix.cEnumB
Imports RenbeTix.cEnumR
Imports RenbeTix.cEnumT

''' <summary>
''' This class contains general methods and properties
''' </summary>
''' <remarks></remarks>
Public Class cGenB


#Region "String and text handling"

''' <summary>
''' Capitalises the first character of the trimmed text and every character that follows a space,
''' and leaves all other characters as they were. So "  new york " becomes "New York" and "mcDONALD"
''' becomes "McDONALD". Empty or all-blank input gives an empty string because the loop never runs.
''' as_String is passed ByVal, so the caller's variable is not changed.
''' </summary>
Public Shared Function ProperNoun(ByVal as_String As String) As String
    Dim i_Char As Integer
    Dim b_FirstChar As Boolean
    ' Trimming first means a leading space cannot use up the capitalisation flag, so the first
    ' visible character is the one raised.
    as_String = as_String.Trim()
    b_FirstChar = True
    For i_Char = 1 To as_String.Length
        If b_FirstChar Then
            ' The Mid statement overwrites one character in place at a 1-based position, which
            ' changes the text without rebuilding it piece by piece.
            Mid(as_String, i_Char, 1) = Mid(as_String, i_Char, 1).ToUpper
            b_FirstChar = False
        End If
        ' The space test runs after the raise, so a run of spaces keeps the flag set until the
        ' next non-space character; upper-casing a space changes nothing.
        If Mid(as_String, i_Char, 1) = " " Then
            b_FirstChar = True
        End If
    Next
    Return as_String
End Function

''' <summary>
''' Truncates a string until it fits within a specified width
''' </summary>
''' <param name="as_Text"></param>
''' <param name="ar_Length"></param>
''' <param name="ao_Graphics"></param>
''' <param name="ao_Font"></param>
''' <returns></returns>
''' <remarks></remarks>
Public Shared Function TruncateString(ByVal as_Text As String, ByVal ar_Length As Single, _
                ByVal ao_Graphics As System.Drawing.Graphics, ByVal ao_Font As System.Drawing.Font) As String

    ' Works on a copy, and returns the text whole when it already fits the width.
    Dim s_Tmp As String = as_Text
    ' Width is measured with the given Graphics and Font, so the same text can be cut at different
    ' points on screen and on a printer. Each pass drops one character from the end, and no
    ' ellipsis is added. For example, if "Payroll Summary" measures 80 units and the limit is 60,
    ' characters come off until the remaining prefix measures 60 or less.
    While ao_Graphics.MeasureString(s_Tmp, ao_Font).Width > ar_Length
        s_Tmp = s_Tmp.Substring(0, s_Tmp.Length - 1)
    End While
    Return s_Tmp
End Function


#End Region

#Region "State routines"

''' <summary>
''' Returns the 1-based pair number of a two-letter code inside the packed string below. An absent
''' code gives 0, because a Function that ends without Return yields its type's default. This
''' numbering belongs to the packed string alone and does not match the indexes from StateNames,
''' where AE sits at 1 and AL at 2.
''' </summary>
Public Shared Function StatePosition(ByVal as_StateAbbreviation As String) As Integer
    Dim s_States As String
    Dim i_States As Integer
    ' Codes are stored back to back, two characters each, and the returned number depends on their
    ' order; inserting or moving a code renumbers every code after it.
    s_States = "ALAKARAZCACOCTDCDEFLGAHIIAIDILINKSKYLAMAMDMEMIMNMOMSMTNENHNJNMNYNC" & _
                "NDNVOKOHORPRPARISCSDTXTNUTVAVIVTWAWIWVWY"
    ' Stepping by 2 tests only pairs that start on odd positions, so a code formed across a
    ' boundary, such as "LA" inside "ALAK", is never matched by accident.
    For i_States = 1 To Len(s_States) Step 2
        If Mid(s_States, i_States, 2) = as_StateAbbreviation Then
            ' i_States is always odd here, so (i_States - 1) / 2 is a whole number: "AL" at
            ' position 1 gives 1, "AK" at position 3 gives 2, and "AR" at position 5 gives 3.
            Return (CInt((i_States - 1) / 2) + 1)
        End If
    Next
End Function


''' <summary>
''' Builds "code name" strings such as "CA California" for the chosen region set, starting at index
''' 1 and leaving index 0 unfilled. IncludeUS gives 55 entries and IncludeUSPlusMU gives 56, with
''' "MU Multiple States" last. IncludeCanada gives 14 and IncludeAll gives 69, because MU is added
''' only for IncludeUSPlusMU.
''' </summary>
Public Shared Function StateNames(ByVal ae_Style As cEnumB.StateSet) As String()
    Dim i_States As Integer
    Dim i_Top As Integer
    i_Top = 0
    ' An upper bound of 55 means indexes 0 to 55, which is exactly room for the US block at 1 to
    ' 55.
    Dim a_States(55) As String
    i_States = 0
    ' Three of the styles fill the US block, including the AE and AP codes; the Canada-only style
    ' skips it and leaves i_Top at 0.
    If ae_Style = StateSet.IncludeUS Or ae_Style = StateSet.IncludeUSPlusMU _
                Or ae_Style = StateSet.IncludeAll Then
        ' The US block fills indexes 1 to 55 in this order, which differs from the order of the
        ' packed string in StatePosition.
        a_States(1) = "AE" : a_States(2) = "AL" : a_States(3) = "AK" : a_States(4) = "AP"
        a_States(5) = "AR" : a_States(6) = "AZ" : a_States(7) = "CA" : a_States(8) = "CO"
        a_States(9) = "CT" : a_States(10) = "DC" : a_States(11) = "DE" : a_States(12) = "FL"
        a_States(13) = "GA" : a_States(14) = "HI" : a_States(15) = "IA" : a_States(16) = "ID"
        a_States(17) = "IL" : a_States(18) = "IN" : a_States(19) = "KS" : a_States(20) = "KY"
        a_States(21) = "LA" : a_States(22) = "MA" : a_States(23) = "MD" : a_States(24) = "ME"
        a_States(25) = "MI" : a_States(26) = "MN" : a_States(27) = "MO" : a_States(28) = "MS"
        a_States(29) = "MT" : a_States(30) = "NC" : a_States(31) = "ND" : a_States(32) = "NE"
        a_States(33) = "NH" : a_States(34) = "NJ" : a_States(35) = "NM" : a_States(36) = "NV"
        a_States(37) = "NY" : a_States(38) = "OH" : a_States(39) = "OK" : a_States(40) = "OR"
        a_States(41) = "PA" : a_States(42) = "PR" : a_States(43) = "RI" : a_States(44) = "SC"
        a_States(45) = "SD" : a_States(46) = "TN" : a_States(47) = "TX" : a_States(48) = "UT"
        a_States(49) = "VA" : a_States(50) = "VI" : a_States(51) = "VT" : a_States(52) = "WA"
        a_States(53) = "WI" : a_States(54) = "WV" : a_States(55) = "WY"
        ' i_Top records the highest filled index, so the MU step, the Canada block and the naming
        ' loop all know where the list currently ends.
        i_Top = 55
        If ae_Style = StateSet.IncludeUSPlusMU Then
            ' ReDim Preserve keeps the 55 codes while raising the upper bound by one for MU.
            ReDim Preserve a_States(i_Top + 1)
            a_States(i_Top + 1) = "MU"
            i_Top += 1
        End If
    End If
    If ae_Style = StateSet.IncludeCanada Or ae_Style = StateSet.IncludeAll Then
        ' Grows the array by exactly 14 above whatever is already there. For the Canada-only style
        ' the 56-slot array is cut down to indexes 0 to 14, since i_Top is still 0.
        ReDim Preserve a_States(i_Top + 14)
        a_States(i_Top + 1) = "AB" : a_States(i_Top + 2) = "BC" : a_States(i_Top + 3) = "MB"
        a_States(i_Top + 4) = "NB" : a_States(i_Top + 5) = "NF" : a_States(i_Top + 6) = "NN"
        a_States(i_Top + 7) = "NS" : a_States(i_Top + 8) = "NT" : a_States(i_Top + 9) = "ON"
        a_States(i_Top + 10) = "PE" : a_States(i_Top + 11) = "QC" : a_States(i_Top + 12) = "SK"
        a_States(i_Top + 13) = "YT" : a_States(i_Top + 14) = "ZZ"
        i_Top += 14
    End If
    ' The naming pass runs over 1 to i_Top only, so index 0 stays unset. Every code added above
    ' has a case in StateName, so none of them reads "NOSTATE".
    For i_States = 1 To i_Top
        a_States(i_States) = a_States(i_States) & " " & StateName(a_States(i_States))
    Next
    Return a_States
End Function

''' <summary>
''' Maps a two-letter code to its display name. The empty string gives "None", and a code with no
''' case gives "NOSTATE", so a blank entry and an unrecognised one produce different text.
''' </summary>
Public Shared Function StateName(ByVal as_Abbreviation As String) As String
    Select Case as_Abbreviation
        Case "" : Return "None"
        Case "AE" : Return "Europe"
        Case "AL" : Return "Alabama"
        Case "AK" : Return "Alaska"
        Case "AP" : Return "Pacific"
        Case "AR" : Return "Arkansas"
        Case "AZ" : Return "Arizona"
        Case "CA" : Return "California"
        Case "CO" : Return "Colorado"
        Case "CT" : Return "Connecticut"
        Case "DC" : Return "District of Columbia"
        Case "DE" : Return "Delaware"
        Case "FL" : Return "Florida"
        Case "GA" : Return "Georgia"
        Case "HI" : Return "Hawaii"
        Case "IA" : Return "Iowa"
        Case "ID" : Return "Idaho"
        Case "IL" : Return "Illinois"
        Case "IN" : Return "Indiana"
        Case "KS" : Return "Kansas"
        Case "KY" : Return "Kentucky"
        Case "LA" : Return "Louisiana"
        Case "MA" : Return "Massachusetts"
        Case "MD" : Return "Maryland"
        Case "ME" : Return "Maine"
        Case "MI" : Return "Michigan"
        Case "MN" : Return "Minnesota"
        Case "MO" : Return "Missouri"
        Case "MS" : Return "Mississippi"
        Case "MT" : Return "Montana"
        Case "NC" : Return "North Carolina"
        Case "ND" : Return "North Dakota"
        Case "NE" : Return "Nebraska"
        Case "NH" : Return "New Hampshire"
        Case "NJ" : Return "New Jersey"
        Case "NM" : Return "New Mexico"
        Case "NV" : Return "Nevada"
        Case "NY" : Return "New York"
        Case "OH" : Return "Ohio"
        Case "OK" : Return "Oklahoma"
        Case "OR" : Return "Oregon"
        Case "PA" : Return "Pennsylvania"
        Case "PR" : Return "Puerto Rico"
        Case "RI" : Return "Rhode Island"
        Case "SC" : Return "South Carolina"
        Case "SD" : Return "South Dakota"
        Case "TN" : Return "Tennessee"
        Case "TX" : Return "Texas"
        Case "UT" : Return "Utah"
        Case "VA" : Return "Virginia"
        Case "VI" : Return "Virgin Islands"
        Case "VT" : Return "Vermont"
        Case "WA" : Return "Washington"
        Case "WI" : Return "Wisconsin"
        Case "WV" : Return "West Virginia"
        Case "WY" : Return "Wyoming"
        Case "MU" : Return "Multiple States"
        Case "AB" : Return "Alberta"
        Case "BC" : Return "British Columbia"
        Case "MB" : Return "Manitoba"
        Case "NB" : Return "New Brunswick"
        Case "NF" : Return "Newfoundland & Labrador"
        Case "NN" : Return "Nunavut"
        Case "NS" : Return "Nova Scotia"
        Case "NT" : Return "Northwest Territories"
        Case "ON" : Return "Ontario"
        Case "PE" : Return "Prince Edward Island"
        Case "QC" : Return "Quebec"
        Case "SK" : Return "Saskatchewan"
        Case "YT" : Return "Yukon Territory"
        Case "ZZ" : Return "Outside Canada"
        Case Else : Return "NOSTATE"
    End Select
End Function

#End Region

#Region "Environment Calls"

''' <summary>
''' Names the running Windows version from Environment.OSVersion, first by platform and then by
''' major and minor version numbers. Only the combinations listed here get a name. An NT-family
''' major version other than 3, 4 or 5, or any unlisted minor version, returns "Unknown".
''' </summary>
Public Shared Function GetOSVersion() As String
    Dim i_VersionMinor As Integer
    Select Case Environment.OSVersion.Platform
        Case PlatformID.Win32S : Return "Win 3.1"
        Case PlatformID.Win32Windows
            ' On the Win32Windows platform only the minor number tells the releases apart, and 0,
            ' 10 and 90 are the three recognised.
            i_VersionMinor = Environment.OSVersion.Version.Minor
            Select Case i_VersionMinor
                Case 0 : Return "Windows 95"
                Case 10 : Return "Windows 98"
                Case 90 : Return "Windows ME"
                Case Else : Return "Unknown"
            End Select
        Case PlatformID.Win32NT
            Select Case Environment.OSVersion.Version.Major
                Case 3 : Return "Windows NT 3.51"
                Case 4 : Return "Windows NT 4.0"
                Case 5
                    ' Under major version 5 the minor number picks 0, 1 or 2; for example, version
                    ' 5.1 returns "Windows XP".
                    Select Case Environment.OSVersion.Version.Minor
                        Case 0 : Return "Windows 2000"
                        Case 1 : Return "Windows XP"
                        Case 2 : Return "Windows 2003"
                        Case Else : Return "Unknown"
                    End Select
                Case Else : Return "Unknown"
            End Select
        Case PlatformID.WinCE : Return "Windows CE"
        Case Else : Return "Unknown"
    End Select
End Function

#End Region

#Region "Encryption Utilities"

''' <summary>
''' A simple encyption routine
''' </summary>
''' <param name="as_String"></param>
''' <returns></returns>
''' <remarks></remarks>
Public Shared Function EncryptString(ByVal as_String As String) As String
    ' Upper-cases the text, then shifts each character code up by 1, 2, 3, 4, 1, 2 and so on by
    ' position, and folds the results back into digits and capitals. Tracing "AB9Z": A is 65+1=66,
    ' "B"; B is 66+2=68, "D"; "9" is 57+3=60, inside 58–64, so adding 7 gives 67, "C"; "Z" is
    ' 90+4=94, above 90, so subtracting 43 gives 51, "3". The result is "BDC3", and the output
    ' always has the input's length.
    Dim i_Index As Integer
    Dim i_Char As Integer
    Dim i_Add As Integer
    Dim s_Return As String
    s_Return = ""
    as_String = UCase$(as_String)
    For i_Index = 1 To Len(as_String)
        i_Char = Asc(Mid(as_String, i_Index, 1))
        ' (i_Index - 1) Mod 4 + 1 cycles through positions 1 to 4 of "1234", so the fifth
        ' character gets +1 again.
        i_Add = CInt(Mid("1234", (i_Index - 1) Mod 4 + 1, 1))
        i_Char += i_Add
        ' Codes 58 to 64 are the punctuation between "9" and "A"; adding 7 moves them to 65 to 71,
        ' which is "A" to "G".
        If i_Char > 57 And i_Char < 65 Then i_Char += 7
        ' This test follows the previous one, so a value just raised by 7 (at most 71) is never
        ' affected. A capital pushed past "Z" (91 to 94) wraps to 48 to 51, which is "0" to "3".
        If i_Char > 90 Then i_Char -= 43
        s_Return = s_Return & Chr(i_Char)
    Next i_Index
    Return s_Return
End Function

''' <summary>
''' Protects a secret that is stored to be read back (the SQL Server password in N06.cfg and the
''' registry) with the system's data protection for this machine, as Base64 text: any user of this
''' machine reads it back through UnprotectString, another machine cannot. "" stays "".
''' </summary>
Public Shared Function ProtectString(ByVal as_String As String) As String
    ' Nothing and empty both return "", so an unset secret is stored as an empty value rather than
    ' as a protected blob.
    If String.IsNullOrEmpty(as_String) Then Return ""
    ' The steps are UTF-8 bytes, then ProtectedData.Protect with no extra entropy and machine
    ' scope, then Base64 so the bytes fit in a text setting. UnprotectString reverses exactly
    ' these steps, so the encoding, entropy and scope have to match in both methods.
    Return Convert.ToBase64String(System.Security.Cryptography.ProtectedData.Protect( _
        System.Text.Encoding.UTF8.GetBytes(as_String), Nothing, System.Security.Cryptography.DataProtectionScope.LocalMachine))
End Function

''' <summary>
''' The secret that ProtectString stored. A value stored before it was protected (in plain text)
''' comes back as it is, so settings saved that way still read.
''' </summary>
Public Shared Function UnprotectString(ByVal as_String As String) As String
    ' Empty input returns before any decoding is attempted.
    If String.IsNullOrEmpty(as_String) Then Return ""
    Try
        ' Reverses ProtectString step by step: Base64 decode, unprotect with the same null entropy
        ' and machine scope, then UTF-8 decode.
        Return System.Text.Encoding.UTF8.GetString(System.Security.Cryptography.ProtectedData.Unprotect( _
            Convert.FromBase64String(as_String), Nothing, System.Security.Cryptography.DataProtectionScope.LocalMachine))
    Catch ex As Exception
        Return as_String
    End Try
End Function

#End Region

#Region "Directory check"

''' <summary>
''' Checks for the existence of a directory and creates it if it doesn't
''' </summary>
''' <param name="as_DirPath">String containing path to check</param>
''' <returns>Boolean indicator of success</returns>
''' <remarks></remarks>
Public Shared Function CheckDir(ByVal as_DirPath As String) As Boolean
    ' Returns True when the folder exists or has just been created. It returns False when creation
    ' fails or the path is rejected. Answering No to the prompt reaches the end of the function
    ' without a Return, which yields False for a Boolean function.
    Dim do_Temp As System.IO.DirectoryInfo
    Try
        ' The DirectoryInfo constructor can throw for a malformed path, and the outer handler
        ' turns that into False without any message.
        do_Temp = New System.IO.DirectoryInfo(as_DirPath)
        If do_Temp.Exists = True Then
            Return True
        Else
            If System.Windows.Forms.MessageBox.Show _
                    ("The folder you specified doesn't exist.  Do you want to create it?", _
                    "Folder Doesn't Exist", _
                    System.Windows.Forms.MessageBoxButtons.YesNo, _
                    System.Windows.Forms.MessageBoxIcon.Question) = _
                    System.Windows.Forms.DialogResult.Yes Then
                Try
                    ' CreateDirectory also creates any missing parent folders along the path.
                    System.IO.Directory.CreateDirectory(as_DirPath)
                    Return True
                Catch ex As Exception
                    ' Only a failed creation shows an error box; the caller receives False either
                    ' way.
                    System.Windows.Forms.MessageBox.Show("Can't create folder", "", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
                    Return False
                End Try
            End If
        End If
    Catch ex As Exception
        Return False
    End Try
End Function

#End Region

#Region "Shell utilities"

''' <summary>
''' Shows the help topic associated with the passed form and topic
''' </summary>
''' <param name="ao_Form"></param>
''' <param name="as_Topic"></param>
''' <remarks></remarks>
Public Shared Sub ShowHelpTopic(ByVal ao_Form As System.Windows.Forms.Form, _
                                ByVal as_Topic As String)
    Dim s_HelpPath As String
    Dim s_Topic As String

    ' The help file is looked for beside the running executable, as the startup folder plus
    ' "\N06.chm".
    s_HelpPath = Application.StartupPath & "\" & "N06.chm"
    ' The page is addressed inside the compiled help file as "N06.chm::/" plus the page name.
    ' as_Topic "Payroll" opens "N06.chm::/Payroll.htm", and passing the extension too would ask
    ' for "Payroll.htm.htm".
    s_Topic = "N06.chm::/" & as_Topic & ".htm"

    ' ao_Form becomes the parent of the help window, and HelpNavigator.Topic makes the last
    ' argument a page address rather than a keyword.
    System.Windows.Forms.Help.ShowHelp(ao_Form, s_HelpPath, _
                        System.Windows.Forms.HelpNavigator.Topic, s_Topic)

End Sub

#End Region

#Region "Font and style utilities"

''' <summary>
''' Describes a font by name, style and point size
''' </summary>
''' <param name="ao_Font"></param>
''' <param name="ab_AllowFractionalSize"></param>
''' <returns></returns>
''' <remarks></remarks>
Public Shared Function FontDescription(ByVal ao_Font As System.Drawing.Font, _
                Optional ByVal ab_AllowFractionalSize As Boolean = False) As String
    ' The result reads "name, style, size Point". A bold 10.5-point Arial gives "Arial, Bold, 10
    ' Point" by default and "Arial, Bold, 10.5 Point" when fractional sizes are allowed. Underline
    ' and strikeout are not described.
    Dim s_Description As String
    Dim i_Size As Integer

    s_Description = ao_Font.Name & ", "
    ' The four branches cover every Bold and Italic combination, so exactly one style word is
    ' added.
    If Not ao_Font.Bold And Not ao_Font.Italic Then
        s_Description &= "Regular"
    ElseIf ao_Font.Bold And Not ao_Font.Italic Then
        s_Description &= "Bold"
    ElseIf Not ao_Font.Bold And ao_Font.Italic Then
        s_Description &= "Italic"
    Else
        s_Description &= "Bold Italic"
    End If
    s_Description &= ", "
    If ab_AllowFractionalSize Then
        ' Single.ToString uses the current culture, so the decimal separator follows the machine's
        ' regional settings.
        s_Description &= ao_Font.Size.ToString
    Else
        ' CInt rounds halves to the nearest even whole number, so 10.5 becomes 10 and 11.5 becomes
        ' 12.
        i_Size = CInt(ao_Font.Size)
        s_Description &= i_Size.ToString
    End If
    Return s_Description & " Point"
End Function

''' <summary>
''' Lists the check styles
''' </summary>
''' <param name="ao_CmnCNN"></param>
''' <param name="ab_IncludeHidden"></param>
''' <returns></returns>
''' <remarks></remarks>
Public Shared Function StyleNames(ByVal ao_CmnCNN As OleDbConnection, _
                Optional ByVal ab_IncludeHidden As Boolean = True) As ArrayList
    ' Returns the check styles as cListItem entries, one per row of aCkStyle. Each entry is built
    ' from Title, IsMicr, HasMessage and Id, in that order. An empty table gives an empty list.
    Dim o_Command As OleDbCommand
    Dim o_Reader As OleDbDataReader = Nothing
    Dim a_Styles As New ArrayList

    ' The connection is opened here and closed in Finally, so it has to arrive closed, since
    ' OleDbConnection.Open throws on a connection that is already open. The open sits outside Try,
    ' so if it fails there is nothing to clean up.
    ao_CmnCNN.Open()
    Try
    o_Command = New OleDbCommand
    o_Command.Connection = ao_CmnCNN
    Dim s_SQL As String = "SELECT Id, Title, IsMICR, HasMessage FROM aCkStyle"
    If Not ab_IncludeHidden Then
        ' When ab_IncludeHidden is False, rows whose RecordType is 1 are left out. The default of
        ' True returns every row. The value is the literal 1, joined into the SQL text.
        s_SQL = s_SQL & " WHERE RecordType<>" & CStr(1)
    End If
    o_Command.CommandText = s_SQL
    ' Each Read advances one row, and the loop ends when the reader runs out of rows.
    o_Reader = o_Command.ExecuteReader
    While o_Reader.Read
        a_Styles.Add(New cListItem(CStr(o_Reader("Title")), CBool(o_Reader("IsMicr")), _
                        CBool(o_Reader("HasMessage")), CInt(o_Reader("Id"))))
    End While
    Finally
    ' The reader is closed before the connection. Both closes happen even when the query or a
    ' conversion throws, and the exception still reaches the caller.
    If o_Reader IsNot Nothing Then o_Reader.Close()
    If ao_CmnCNN.State = ConnectionState.Open Then
        ao_CmnCNN.Close()
    End If
    End Try
    Return a_Styles
End Function

#End Region

#Region "Date Utilities"

#Region "Quarter Utilities"

''' <summary>
''' Quarter of year, calculated from month (1 - 12).
''' </summary>
''' <returns>Quarter number - 0 to 3.</returns>
''' <remarks></remarks>
Public Shared Function Quarter(ByVal ai_Month As Integer) As Byte
    ' Quarters are zero-based, so month 5 gives 1. A month outside 1 to 12 matches no case and
    ' returns 0, the same as January to March.
    Select Case ai_Month
        Case 1, 2, 3 : Return 0
        Case 4, 5, 6 : Return 1
        Case 7, 8, 9 : Return 2
        Case 10, 11, 12 : Return 3
    End Select
End Function

''' <summary>
''' Returns quarter as string.
''' </summary>
''' <param name="ai_Quarter">An Integer value (0 - 4).  "4" indicates
''' that the year is treated as one block, and returns "Annual".</param>
''' <returns>Name as String (1st Quarter, 2nd Quarter, 3rd Quarter, 4th Quarter 
''' or "Annual")</returns>
''' <remarks></remarks>
Public Shared Function QuarterAsString(ByVal ai_Quarter As Integer) As String
    ' Value 4 names the whole year; anything outside 0 to 4 gives "".
    Select Case ai_Quarter
        Case 0 : Return "1st Quarter"
        Case 1 : Return "2nd Quarter"
        Case 2 : Return "3rd Quarter"
        Case 3 : Return "4th Quarter"
        Case 4 : Return "Annual"
        Case Else : Return ""
    End Select
End Function

#End Region

#Region "Timestamp utility"

''' <summary>
''' Timestamp in ISO-8601:2004 format: (YYYY-MMDDThh:mm:ss +00:00)
''' </summary>
''' <returns>Timestamp as a string value.</returns>
''' <remarks></remarks>
Public Shared Function TimeStamp() As String
    ' Builds the local time followed by its UTC offset, for example "…T14:05:09-05:00", with the
    ' offset written straight after the seconds.
    Dim do_TimeZone As System.TimeZone
    Dim ao_UtcOffset As TimeSpan
    do_TimeZone = System.TimeZone.CurrentTimeZone
    ' The offset is taken for the current local time, so it follows daylight saving. An offset
    ' of -05:00:00 gives "-05:00", and one of 05:30:00 gives "+05:30".
    ao_UtcOffset = do_TimeZone.GetUtcOffset(Now)
    Dim s_Offset As String
    ' The sign comes from Ticks rather than Hours, so an offset of -00:30 still gets "-" even
    ' though its Hours part is 0.
    If ao_UtcOffset.Ticks < 0 Then
        s_Offset = "-"
    Else
        s_Offset = "+"
    End If
    ' The Hours and Minutes of a negative TimeSpan are both negative. Each is made positive and
    ' padded to two digits after the sign has been chosen.
    s_Offset &= Math.Abs(ao_UtcOffset.Hours).ToString("00") & ":" & _
                Math.Abs(ao_UtcOffset.Minutes).ToString("00")
    ' The backslash makes T a literal character in the format, and HH is the 24-hour clock.
    Return Format(Now, "yyyy-MM-dd\THH:mm:ss") & s_Offset
End Function

#End Region

#Region "Employee's monthly status"

''' <summary>
''' Determines the months of a year for which an employee is a
''' current employee using the employee's date of hire and date of termination
''' (if applicable).  Each month is set or reset in the returned status string.
''' </summary>
''' <param name="ad_DateHired">Date</param>
''' <param name="ab_IsTerminated">Boolean</param>
''' <param name="ad_DateTerminated">Date</param>
''' <returns>A status string with month 1 (January) through 12 (December)
''' set for the months of employment.</returns>
''' <remarks></remarks>
Public Shared Function MonthlyEmploymentStatus(ByVal ad_DateHired As Date, _
                                               ByVal ab_IsTerminated As Boolean, _
                                               ByVal ad_DateTerminated As Date) _
                                               As String
    ' Decides each month by comparing the dates with the 12th of that month in the fixed year
    ' written in the code: being employed on the 12th means the month is set. For someone hired on
    ' the 20th of March, January to March are reset and April onward set. A termination on the 5th
    ' of June then resets June to December, leaving April and May set.
    Dim s_Status As String
    Dim i_Month As Integer

    ' The hire loop decides every month from 1 to 12 through cGen.BitSet or cGen.BitReset, and
    ' each call's result feeds the next.
    s_Status = "FFFF"
    For i_Month = 1 To 12
        ' The whole hire date is compared, year included, so a hire in an earlier year sets all
        ' twelve months and a hire in a later year resets all twelve.
        If ad_DateHired <= CDate(i_Month & "/12/" & "2006") Then
            s_Status = cGen.BitSet(s_Status, i_Month)
        Else
            s_Status = cGen.BitReset(s_Status, i_Month)
        End If
    Next i_Month

    ' The termination pass runs only when the flag is set and the date differs from the fixed date
    ' literal it is compared with; otherwise the hire-based months stand as they are.
    If ab_IsTerminated And ad_DateTerminated <> #1/1/1753# Then
        For i_Month = 1 To 12
            ' The comparison is strictly earlier, so leaving on the 12th keeps that month set and
            ' leaving on the 11th clears it. This pass only resets months and never sets them.
            If ad_DateTerminated < CDate(i_Month & "/12/" & "2006") Then
                s_Status = cGen.BitReset(s_Status, i_Month)
            End If
        Next i_Month
    End If

    Return s_Status

End Function


#End Region

#Region "Month Functions"
''' <summary>
''' Month as null-based index of quarter.
''' </summary>
''' <param name="ai_Month">Month (1 - 12).</param>
''' <returns>Quarter as an Integer (0 - 2).</returns>
''' <remarks></remarks>
Public Shared Function MonthInQuarter(ByVal ai_Month As Integer) As Integer
    ' Gives the month's position within its quarter, 0 to 2, so month 8 gives 1. A month outside 1
    ' to 12 returns 0.
    Select Case ai_Month
        Case 1, 4, 7, 10 : Return 0
        Case 2, 5, 8, 11 : Return 1
        Case 3, 6, 9, 12 : Return 2
    End Select
End Function

''' <summary>
''' Name of month (January - December) as string.
''' </summary>
''' <param name="ai_Month">Month as an Integer value (1 - 12).</param>
''' <returns>Name as a String value (January - December).</returns>
''' <remarks></remarks>
Public Shared Function MonthsAsString(ByVal ai_Month As Integer) As String
    ' Matches against the Month enumeration's constants, and a value that matches none gives "".
    Select Case ai_Month
        Case Month.Jan : Return "January"
        Case Month.Feb : Return "February"
        Case Month.Mar : Return "March"
        Case Month.Apr : Return "April"
        Case Month.May : Return "May"
        Case Month.Jun : Return "June"
        Case Month.Jul : Return "July"
        Case Month.Aug : Return "August"
        Case Month.Sep : Return "September"
        Case Month.Oct : Return "October"
        Case Month.Nov : Return "November"
        Case Month.Dec : Return "December"
        Case Else : Return ""
    End Select
End Function

''' <summary>
''' Abbreviated name of month (Jan- Dec) as string.
''' </summary>
''' <param name="ai_Month">Month as Integer (1 - 12).</param>
''' <returns>Name as string (Jan - Dec).</returns>
''' <remarks></remarks>
Public Shared Function MonthsAsString3(ByVal ai_Month As Integer) As String
    ' Three-letter form of MonthsAsString, with the same constants and the same "" for unmatched
    ' values.
    Select Case ai_Month
        Case Month.Jan : Return "Jan"
        Case Month.Feb : Return "Feb"
        Case Month.Mar : Return "Mar"
        Case Month.Apr : Return "Apr"
        Case Month.May : Return "May"
        Case Month.Jun : Return "Jun"
        Case Month.Jul : Return "Jul"
        Case Month.Aug : Return "Aug"
        Case Month.Sep : Return "Sep"
        Case Month.Oct : Return "Oct"
        Case Month.Nov : Return "Nov"
        Case Month.Dec : Return "Dec"
        Case Else : Return ""
    End Select
End Function

#End Region


#End Region

#Region "Date to string conversion"

''' <summary>
''' Abbreviated name of quarter as string.
''' </summary>
''' <param name="ai_Quarter">Quarter as Integer (0 - 3, 4 for full year).</param>
''' <returns>Name as string (1st - 4th, Ann).</returns>
''' <remarks></remarks>
Public Shared Function QuarterAsString3(ByVal ai_Quarter As Integer) As String
    ' Short form of QuarterAsString, using the same 0 to 4 scheme, with "" for anything else.
    Select Case ai_Quarter
        Case 0 : Return "1st"
        Case 1 : Return "2nd"
        Case 2 : Return "3rd"
        Case 3 : Return "4th"
        Case 4 : Return "Ann"
        Case Else : Return ""
    End Select
End Function

''' <summary>
''' Name of month of the year as string.
''' </summary>
''' <param name="ad_Date">Date</param>
''' <returns>Name as string (January - December followed by the 
''' processing year).</returns>
''' <remarks></remarks>
Public Shared Function DateToMonthString(ByVal ad_Date As Date) As String
    ' Only the month of ad_Date is used. The year in the text is fixed in the code, so a date from
    ' any year gets the same label.
    Select Case DateAndTime.Month(ad_Date)
        Case Month.Jan : Return "January 2006"
        Case Month.Feb : Return "February 2006"
        Case Month.Mar : Return "March 2006"
        Case Month.Apr : Return "April 2006"
        Case Month.May : Return "May 2006"
        Case Month.Jun : Return "June 2006"
        Case Month.Jul : Return "July 2006"
        Case Month.Aug : Return "August 2006"
        Case Month.Sep : Return "September 2006"
        Case Month.Oct : Return "October 2006"
        Case Month.Nov : Return "November 2006"
        Case Month.Dec : Return "December 2006"
        Case Else : Return ""
    End Select
End Function

''' <summary>
''' Name of quarter as string, based on a passed date.
''' </summary>
''' <param name="ad_date">Date</param>
''' <returns>Name of quarter as string.</returns>
''' <remarks></remarks>
Public Shared Function DateToQuarterString(ByVal ad_date As Date) As String
    ' Builds the quarter label from the date's month, with the same fixed year; months 10 to 12
    ' fall to Case Else.
    Select Case DateAndTime.Month(ad_date)
        Case 1, 2, 3 : Return "1st Quarter 2006"
        Case 4, 5, 6 : Return "2nd Quarter 2006"
        Case 7, 8, 9 : Return "3rd Quarter 2006"
        Case Else : Return "4th Quarter 2006"
    End Select
End Function


#End Region

#Region "Date Boundaries"

''' <summary>
''' First date of a given month (current year).
''' </summary>
''' <param name="ai_Month">Month for which first date is requested.</param>
''' <returns>Date value (e.g. "01/01/2006" for January of the current year).</returns>
''' <remarks></remarks>
Public Shared Function FirstDateOfMonth(ByVal ai_Month As Integer) As Date
    ' The month-first string literals are converted to Date on return. An unknown month falls back
    ' to the first of January.
    Select Case ai_Month
        Case Month.Jan : Return "01/01/2006"
        Case Month.Feb : Return "02/01/2006"
        Case Month.Mar : Return "03/01/2006"
        Case Month.Apr : Return "04/01/2006"
        Case Month.May : Return "05/01/2006"
        Case Month.Jun : Return "06/01/2006"
        Case Month.Jul : Return "07/01/2006"
        Case Month.Aug : Return "08/01/2006"
        Case Month.Sep : Return "09/01/2006"
        Case Month.Oct : Return "10/01/2006"
        Case Month.Nov : Return "11/01/2006"
        Case Month.Dec : Return "12/01/2006"
        Case Else
            Return "01/01/2006"
    End Select
End Function

''' <summary>
''' Last date of given month (current year).
''' </summary>
''' <param name="ai_month">Month for which last date is requested.</param>
''' <returns>Date value.</returns>
''' <remarks></remarks>
Public Shared Function LastDateOfMonth(ByVal ai_month As Integer) As Date
    ' Gives the last day of each month in the fixed year; an unknown month falls back to the end
    ' of December.
    Select Case ai_month
        Case Month.Jan : Return "01/31/2006"
        Case Month.Feb
            ' The leap test uses the two-digit year text: 6 Mod 4 is 2, so February ends on the
            ' 28th.
            If CInt("06") Mod 4 = 0 Then
                Return "02/29/2006"
            Else : Return "02/28/2006"
            End If
        Case Month.Mar : Return "03/31/2006"
        Case Month.Apr : Return "04/30/2006"
        Case Month.May : Return "05/31/2006"
        Case Month.Jun : Return "06/30/2006"
        Case Month.Jul : Return "07/31/2006"
        Case Month.Aug : Return "08/31/2006"
        Case Month.Sep : Return "09/30/2006"
        Case Month.Oct : Return "10/31/2006"
        Case Month.Nov : Return "11/30/2006"
        Case Month.Dec : Return "12/31/2006"
        Case Else
            Return "12/31/2006"
    End Select
End Function

''' <summary>
''' Last date of month, with passed date as the reference date.
''' </summary>
''' <param name="ad_Date">Date</param>
''' <returns>Date value</returns>
''' <remarks></remarks>
Public Shared Function LastDateOfMonth(ByVal ad_Date As Date) As Date
    ' This overload takes the year from the date, so it works for any year. Date.IsLeapYear
    ' applies the full Gregorian rule, so February has 29 days in years divisible by 4, except
    ' century years not divisible by 400.
    Dim s_Year As String
    ' The year is joined as text onto each month-first day string, and CDate parses the result
    ' back into a Date.
    s_Year = CStr(ad_Date.Year)
    Select Case ad_Date.Month
        Case Month.Jan : Return CDate("01/31/" & s_Year)
        Case Month.Feb
            If Date.IsLeapYear(ad_Date.Year) Then
                Return CDate("02/29/" & s_Year)
            Else : Return CDate("02/28/" & s_Year)
            End If
        Case Month.Mar : Return CDate("03/31/" & s_Year)
        Case Month.Apr : Return CDate("04/30/" & s_Year)
        Case Month.May : Return CDate("05/31/" & s_Year)
        Case Month.Jun : Return CDate("06/30/" & s_Year)
        Case Month.Jul : Return CDate("07/31/" & s_Year)
        Case Month.Aug : Return CDate("08/31/" & s_Year)
        Case Month.Sep : Return CDate("09/30/" & s_Year)
        Case Month.Oct : Return CDate("10/31/" & s_Year)
        Case Month.Nov : Return CDate("11/30/" & s_Year)
        Case Month.Dec : Return CDate("12/31/" & s_Year)
        Case Else
            Return CDate("12/31/" & s_Year)
    End Select
End Function

''' <summary>
''' First date of Quarter (current year).
''' </summary>
''' <param name="ai_Quarter">Quarter (0 - 3) as Integer.</param>
''' <returns>Date value 
''' (e.g. "01/01/2006" for the 1st Quarter of the current year).</returns>
''' <remarks></remarks>
Public Shared Function FirstDateOfQuarter(ByVal ai_Quarter As Integer) As Date
    ' Gives the first day of each zero-based quarter in the fixed year; an out-of-range quarter
    ' falls back to the first quarter.
    Select Case ai_Quarter
        Case 0 : Return "01/01/2006"
        Case 1 : Return "04/01/2006"
        Case 2 : Return "07/01/2006"
        Case 3 : Return "10/01/2006"
        Case Else
            Return "01/01/2006"
    End Select
End Function

''' <summary>
''' Maps a zero-based quarter to its first month: 0 gives 1, 2 gives 7 and 3 gives 10. There is no
''' range check, so 4 gives 13.
''' </summary>
Public Shared Function FirstMonthOfQuarter(ByVal ai_Quarter As Integer) As Integer
    Return ai_Quarter * 3 + 1
End Function

''' <summary>
''' Last date of quarter (current year).
''' </summary>
''' <param name="ai_Quarter">Quarter (0 - 3).</param>
''' <returns>Date value.</returns>
''' <remarks></remarks>
Public Shared Function LastDateOfQuarter(ByVal ai_Quarter As Integer) As Date
    ' Gives the last day of each quarter; an out-of-range quarter falls back to the end of the
    ' year.
    Select Case ai_Quarter
        Case 0 : Return "03/31/2006"
        Case 1 : Return "06/30/2006"
        Case 2 : Return "09/30/2006"
        Case 3 : Return "12/31/2006"
        Case Else
            Return "12/31/2006"
    End Select
End Function

''' <summary>
''' Due date of Quarter (current year).
''' </summary>
''' <param name="ai_Quarter">Quarter (0 - 3).</param>
''' <returns>Date value.</returns>
''' <remarks></remarks>
Public Shared Function DueDateOfQuarter(ByVal ai_Quarter As Integer) As Date
    ' The due date is the last day of the month after the quarter ends, so quarter 0 is due at the
    ' end of April and quarter 3 at the end of January of the next year. An out-of-range quarter
    ' falls back to quarter 0's date.
    Select Case ai_Quarter
        Case 0 : Return "04/30/2006"
        Case 1 : Return "07/31/2006"
        Case 2 : Return "10/31/2006"
        ' The next year is built by converting the fixed year text to a number, adding 1, and
        ' joining the result back into the date text.
        Case 3 : Return "01/31/" & (CInt("2006") + 1)
        Case Else
            Return "04/30/2006"
    End Select
End Function

''' <summary>
''' Gives the last month of a zero-based quarter: 0 gives 3 and 3 gives 12. As with
''' FirstMonthOfQuarter, there is no range check.
''' </summary>
Public Shared Function LastMonthOfQuarter(ByVal ai_Quarter As Integer) As Integer
    Return ai_Quarter * 3 + 3
End Function

#End Region

''' <summary>
''' Determine whether month in passed quarter.
''' </summary>
''' <param name="ai_Month">Month (1 - 12) as Integer.</param>
''' <param name="ai_Quarter">Quarter (0 - 3) as Integer.</param>
''' <returns>Boolean value if month in quarter.</returns>
''' <remarks></remarks>
Public Shared Function IsMonthInQuarter(ByVal ai_Month As Integer, _
                     ByVal ai_Quarter As Integer) As Boolean
    ' Returns True only when the quarter is 0 to 3 and the month lies in it. Month 4 with quarter
    ' 1 is True, and month 4 with quarter 0 is False.
    Select Case ai_Quarter
        Case 0
            If ai_Month = Month.Jan Or ai_Month = Month.Feb Or ai_Month = Month.Mar Then
                Return True
            End If
        Case 1
            If ai_Month = Month.Apr Or ai_Month = Month.May Or ai_Month = Month.Jun Then
                Return True
            End If
        Case 2
            If ai_Month = Month.Jul Or ai_Month = Month.Aug Or ai_Month = Month.Sep Then
                Return True
            End If
        Case 3
            If ai_Month = Month.Oct Or ai_Month = Month.Nov Or ai_Month = Month.Dec Then
                Return True
            End If
        Case Else : Return False
    End Select
    ' Reached when a known quarter's month test fails, since those Case branches have no Else.
    Return False
End Function

''' <summary>
''' Convert a time entry in a hours:minutes to decimal format
''' </summary>
''' <param name="as_Data">"Hour:Minute format owing to MaskedTextBox - must be (+/-)0002:30 </param>
''' <returns>A string containing the time in decimal format</returns>
''' <remarks></remarks>
Public Shared Function HoursFromHoursAndMinutes(ByVal as_Data As String) As String
    ' Turns "hours:minutes" text into decimal hours, returned as a string. "0002:30" splits into
    ' "0002" and "30", giving 2 + 30/60 = 2.5, which then passes through cGen.Round at the OneCent
    ' setting. Empty text, a missing separator or a non-numeric part all give "0", the same as a
    ' real zero.
    Dim ab_IsNegative As Boolean
    Dim ad_Hours, ad_Minutes, ad_Decimal As Decimal
    Dim i_Sep As Integer

    If as_Data = "" Then Return "0"
    ' A slash is accepted as the separator when there is no colon.
    i_Sep = as_Data.IndexOf(":")
    If i_Sep = -1 Then
        i_Sep = as_Data.IndexOf("/")
        If i_Sep = -1 Then Return "0"
    End If
    ' A one-character input that gets this far is the separator on its own, and it returns "0".
    If as_Data.Length = 1 Then Return "0"

    ' s_Mins holds the part before the separator, which is treated as hours, and s_Secs holds the
    ' part after it, which is treated as minutes.
    Dim s_Mins As String = as_Data.Substring(0, i_Sep)
    Dim s_Secs As String = as_Data.Substring(i_Sep + 1)
    ' An empty side counts as 0, so ":45" gives 0.75 hours and "3:" gives 3.
    If s_Mins = "" Then s_Mins = "0"
    If s_Secs = "" Then s_Secs = "0"

    ' Either side failing IsNumeric gives "0" before any conversion is tried.
    If Not IsNumeric(s_Mins) Then Return "0"
    If Not IsNumeric(s_Secs) Then Return "0"

    ad_Hours = CDec(s_Mins)
    ad_Minutes = CDec(s_Secs)
    ' The text check is needed because "-0000" converts to 0, which is not below zero. Without it,
    ' "-0000:45" would come out as 0.75 instead of -0.75.
    If ad_Hours < 0 Or s_Mins.TrimStart.StartsWith("-") Then
        ab_IsNegative = True
        ' The sign is removed from the hours before the minutes are added, so "-0002:30" gives 2.5
        ' and then -2.5, not -2 + 0.5 = -1.5.
        ad_Hours = -ad_Hours
    Else
        ab_IsNegative = False
    End If
    ' Minutes are not capped at 59, so "1:90" gives 1 + 1.5 = 2.5.
    ad_Decimal = cGen.Round(ad_Hours + (ad_Minutes / 60), cEnum.Round.OneCent)
    If ab_IsNegative Then ad_Decimal = -ad_Decimal

    ' CStr formats the Decimal with the current culture's decimal separator.
    Return CStr(ad_Decimal)

End Function
#Region "Setup file routines"

''' <summary>
''' Gives the display text for each report title style; values with no case read "Unknown".
''' </summary>
Public Shared Function RpTitleStyleAsString(ByVal ae_RpTitleStyle As cEnumR.RpTitleStyle) As String
    Select Case ae_RpTitleStyle
        Case cEnumR.RpTitleStyle.Box : Return "Box Outline"
        Case cEnumR.RpTitleStyle.BoxDouble : Return "Box with Double Outline"
        Case cEnumR.RpTitleStyle.BoxShadow : Return "Box Outline with Drop Shadow"
        Case cEnumR.RpTitleStyle.GrayBox : Return "Gray Box Outline"
        Case cEnumR.RpTitleStyle.GrayBoxDouble : Return "Gray Box with Double Outline"
        Case cEnumR.RpTitleStyle.GrayBoxShadow : Return "Gray Box Outline with Drop Shadow"
        Case cEnumR.RpTitleStyle.Classic : Return "Centered Text"
        Case cEnumR.RpTitleStyle.ClassicLine : Return "Centered Text with Separator"
        Case cEnumR.RpTitleStyle.ClassicDoubleLine : Return "Centered Text with Double Separator"
        Case Else : Return "Unknown"
    End Select
End Function

#End Region

#Region "Company form define"

''' <summary>
''' Gives the display text for each company type, including the federal form it files; values with
''' no case read "Unknown".
''' </summary>
Public Shared Function CoTypeAsString(ByVal ae_CoType As cEnumB.CoType) _
                                As String
    Select Case ae_CoType
        Case cEnumB.CoType.Regular : Return "Regular (Form 941)"
        Case cEnumB.CoType.Agricultural : Return "Agricultural (Form 943)"
        Case cEnumB.CoType.Household : Return "Household (Schedule H)"
        Case cEnumB.CoType.Annual : Return "Annual (Form 944)"
        Case Else : Return "Unknown"
    End Select
End Function

#End Region

#Region "1099 Form Box Names"
''' <summary>
''' Abbreviated name by which an 1099 box is represented.
''' </summary>
''' <param name="ae_Box">An enumerated value representing an 1099 form box.</param>
''' <returns>Name as a string.</returns>
''' <remarks></remarks>
Public Shared Function Form1099BoxAbbreviation(ByVal ae_Box As Form1099Box) As String
    ' Box labels repeat across form types: MISC_Rents, DIV_OrdinaryDividends, INT_Interest and
    ' R_GrossDistribution all give "Box 1", so a label identifies a box only together with its
    ' form type. Values without a case, including the two 409A members that Form1099BoxAsString
    ' names, give "<>".
    Select Case ae_Box
        Case Form1099Box.NONE : Return "None"
        Case Form1099Box.MISC_Rents : Return "Box 1"
        Case Form1099Box.MISC_Royalties : Return "Box 2"
        Case Form1099Box.MISC_OtherIncome : Return "Box 3"
        Case Form1099Box.MISC_FishingBoat : Return "Box 5"
        Case Form1099Box.MISC_MedicalPayments : Return "Box 6"
        Case Form1099Box.MISC_NonEmployeeCompensation : Return "Box 7"
        Case Form1099Box.MISC_InLieuOfDividend : Return "Box 8"
        Case Form1099Box.MISC_CropInsurance : Return "Box 10"
        Case Form1099Box.MISC_GoldenParachute : Return "Box 13"
        Case Form1099Box.MISC_Attorney : Return "Box 14"
        Case Form1099Box.DIV_OrdinaryDividends : Return "Box 1"
        Case Form1099Box.DIV_GainTotal : Return "Box 2a"
        Case Form1099Box.DIV_Gain28 : Return "Box 2b"
        Case Form1099Box.DIV_Gain5Year : Return "Box 2c"
        Case Form1099Box.DIV_Gain1250 : Return "Box 2d"
        Case Form1099Box.DIV_Gain1202 : Return "Box 2e"
        Case Form1099Box.DIV_NonDividend : Return "Box 3"
        Case Form1099Box.DIV_Cash : Return "Box 8"
        Case Form1099Box.DIV_NonCash : Return "Box 9"
        Case Form1099Box.INT_Interest : Return "Box 1"
        Case Form1099Box.INT_SavingsBonds : Return "Box 3"
        Case Form1099Box.R_GrossDistribution : Return "Box 1"
        Case Form1099Box.DED_EarlyWithdrawal : Return "Box 2"
        Case Form1099Box.DED_InvestmentExpenses : Return "Box 5"
        Case Form1099Box.TAX_Federal : Return "Box 4"
        Case Form1099Box.TAX_Foreign : Return "Box 6"
        Case Form1099Box.TAX_State : Return "State"
        Case Form1099Box.TAX_Local : Return "Local"
        Case Else : Return "<>"
    End Select
End Function
#End Region

#Region "Labels"

''' <summary>
''' Takes an Integer and casts it to LabelItem before matching. Only Blank and AddressFull have
''' text, and every other value gives "&lt;&gt;".
''' </summary>
Public Shared Function LabelItemAsString(ByVal ai_LabelItem As Integer) As String
    Select Case CType(ai_LabelItem, LabelItem)
        Case LabelItem.Blank : Return "<Blank Line>"
        Case LabelItem.AddressFull : Return "Address (Full)"
        Case Else : Return "<>"
    End Select
End Function

#End Region

#Region "Management list item names"
''' <summary>
''' Abbreviated version of management list entity components.
''' </summary>
''' <param name="ae_Item">An enumerated value corresponding to a
''' field/entity in the management list database.</param>
''' <returns>Name as string</returns>
''' <remarks></remarks>
Public Shared Function ManagementAbbreviation(ByVal ae_Item As RpManagementItem) As String

    ' Gives short column labels, none longer than eight characters, hence forms such as "Emergncy"
    ' and "Terminat". Several items share a label ("Address", "Period", "Code", "Account",
    ' "Phone"), so a label cannot be mapped back to a single item.
    Select Case ae_Item
        Case RpManagementItem.Name : Return "Name"
        Case RpManagementItem.Street1 : Return "Address"  'to reduce space let these print on separate lines
        Case RpManagementItem.Street2 : Return "Address"
        Case RpManagementItem.City : Return "City"
        Case RpManagementItem.State : Return "State"
        Case RpManagementItem.PostalCode : Return "Postal"
        Case RpManagementItem.Country : Return "Country"
        Case RpManagementItem.StreetCombined : Return "Address"
        Case RpManagementItem.SSAN : Return "SSAN"
        Case RpManagementItem.FederalEIN : Return "FEIN"
        Case RpManagementItem.Form1099Type : Return "Type"
        Case RpManagementItem.EmNumber : Return "Number"
        Case RpManagementItem.Status : Return "Status"
        Case RpManagementItem.DateOfBirth : Return "DOB"
        Case RpManagementItem.Age : Return "Age"
        Case RpManagementItem.BirthdayReminder : Return "Brth Rem"
        Case RpManagementItem.BirthDay : Return "Birthday"
        Case RpManagementItem.Title : Return "Title"
        Case RpManagementItem.Suffix : Return "Suffix"
        Case RpManagementItem.FirstName : Return "First"
        Case RpManagementItem.MIddleName : Return "Middle"
        Case RpManagementItem.LastName : Return "Last"
        Case RpManagementItem.HomePhone : Return "Phone"
        Case RpManagementItem.EmergencyPhone : Return "Emergncy"
        Case RpManagementItem.SpouseName : Return "Spouse"
        Case RpManagementItem.ContactName : Return "Contact"
        Case RpManagementItem.MobilePhone : Return "Mobile"
        Case RpManagementItem.Race : Return "Race"
        Case RpManagementItem.Sex : Return "Sex"
        Case RpManagementItem.Badge : Return "Badge"
        Case RpManagementItem.DateHired : Return "Hired"
        Case RpManagementItem.DateRehired : Return "Rehired"
        Case RpManagementItem.DateEval : Return "Eval"
        Case RpManagementItem.DateRaise : Return "Raise"
        Case RpManagementItem.PeriodSinceRaise : Return "Period"
        Case RpManagementItem.PeriodSinceEval : Return "Period"
        Case RpManagementItem.Seniority : Return "Senior"
        Case RpManagementItem.DateTerminated : Return "Terminat"
        Case RpManagementItem.TerminationReason : Return "Reason"
        Case RpManagementItem.Frequency : Return "Freqency"
        Case RpManagementItem.DefaultDepartment : Return "Dept"
        Case RpManagementItem.DefaultJobCode : Return "Code"
        Case RpManagementItem.DefaultJobClass : Return "Class"
        Case RpManagementItem.DefaultJobCategory : Return "Category"
        Case RpManagementItem.NoPay : Return "No Pay"
        Case RpManagementItem.RetireAccount : Return "Account"
        Case RpManagementItem.RetireDateEligible : Return "Eligible"
        Case RpManagementItem.RetireDateEnrollment : Return "Enroll"
        Case RpManagementItem.EmailAddress : Return "Email"
        Case RpManagementItem.JobTitle : Return "Job"
        Case RpManagementItem.Contract : Return "Contract"
        Case RpManagementItem.Account : Return "Account"
        Case RpManagementItem.DateStart : Return "Start"
        Case RpManagementItem.DistributionCodes : Return "Code"
        Case RpManagementItem.TelephoneNumber : Return "Phone"
        Case RpManagementItem.FaxNumber : Return "Fax"
        Case RpManagementItem.LegalName : Return "Legal"
        Case RpManagementItem.Blank : Return "<Blank>"
        Case Else : Return "<>"
    End Select
End Function

''' <summary>
''' Long-form counterpart of ManagementAbbreviation, covering the same members in the same order; an
''' item with no case falls to "&lt;&gt;".
''' </summary>
Public Shared Function ManagementItemAsString(ByVal ae_Item As RpManagementItem) _
                                                As String
    Select Case ae_Item
        Case RpManagementItem.Name : Return "Name"
        Case RpManagementItem.Street1 : Return "Address"  'to reduce space let these print on separate lines
        Case RpManagementItem.Street2 : Return "Address"
        Case RpManagementItem.City : Return "City"
        Case RpManagementItem.State : Return "State"
        Case RpManagementItem.PostalCode : Return "Postal Code"
        Case RpManagementItem.Country : Return "Country"
        Case RpManagementItem.StreetCombined : Return "Address"
        Case RpManagementItem.SSAN : Return "Social Security Number"
        Case RpManagementItem.FederalEIN : Return "Federal EIN"
        Case RpManagementItem.Form1099Type : Return "Form 1099 Type"
        Case RpManagementItem.EmNumber : Return "Employee Number"
        Case RpManagementItem.Status : Return "Status"
        Case RpManagementItem.DateOfBirth : Return "Date of Birth"
        Case RpManagementItem.Age : Return "Age"
        Case RpManagementItem.BirthdayReminder : Return "Birthday Reminder"
        Case RpManagementItem.BirthDay : Return "Birthday"
        Case RpManagementItem.Title : Return "Title"
        Case RpManagementItem.Suffix : Return "Suffix"
        Case RpManagementItem.FirstName : Return "First Name"
        Case RpManagementItem.MIddleName : Return "Middle Name"
        Case RpManagementItem.LastName : Return "Last Name"
        Case RpManagementItem.HomePhone : Return "Home Telephone"
        Case RpManagementItem.EmergencyPhone : Return "Emergency Telephone"
        Case RpManagementItem.SpouseName : Return "Spouse's Name"
        Case RpManagementItem.ContactName : Return "Contact"
        Case RpManagementItem.MobilePhone : Return "Mobile Telephone"
        Case RpManagementItem.Race : Return "Race"
        Case RpManagementItem.Sex : Return "Sex"
        Case RpManagementItem.Badge : Return "Badge Number"
        Case RpManagementItem.DateHired : Return "Date Hired"
        Case RpManagementItem.DateRehired : Return "Date Rehired"
        Case RpManagementItem.DateEval : Return "Date of Last Evaluation"
        Case RpManagementItem.DateRaise : Return "Date of Last Raise"
        Case RpManagementItem.PeriodSinceRaise : Return "Period Since Raise"
        Case RpManagementItem.PeriodSinceEval : Return "Period Since Eval"
        Case RpManagementItem.Seniority : Return "Seniority"
        Case RpManagementItem.DateTerminated : Return "Date of Termination"
        Case RpManagementItem.TerminationReason : Return "Reason for Termination"
        Case RpManagementItem.Frequency : Return "Pay Frequency"
        Case RpManagementItem.DefaultDepartment : Return "Default Department"
        Case RpManagementItem.DefaultJobCode : Return "Default Job Code"
        Case RpManagementItem.DefaultJobClass : Return "Default Job Class"
        Case RpManagementItem.DefaultJobCategory : Return "Default Job Category"
        Case RpManagementItem.NoPay : Return "No Pay"
        Case RpManagementItem.RetireAccount : Return "Retirement Plan Account Number"
        Case RpManagementItem.RetireDateEligible : Return "Retirement Plan Eligibility Date"
        Case RpManagementItem.RetireDateEnrollment : Return "Retirement Plan Enrollment Date"
        Case RpManagementItem.EmailAddress : Return "Email Address"
        Case RpManagementItem.JobTitle : Return "Job Title"
        Case RpManagementItem.Contract : Return "Contract"
        Case RpManagementItem.Account : Return "Account"
        Case RpManagementItem.DateStart : Return "Start Date"
        Case RpManagementItem.DistributionCodes : Return "Distribution Codes"
        Case RpManagementItem.TelephoneNumber : Return "Telephone Number"
        Case RpManagementItem.FaxNumber : Return "Fax Number"
        Case RpManagementItem.LegalName : Return "Legal Name"
        Case RpManagementItem.Blank : Return "<Blank>"
        Case Else : Return "<>"
    End Select
End Function

#End Region

#Region "Common string functions"

''' <summary>
''' Common function to convert status enumeration into a string
''' appropriate for screen display.
''' </summary>
''' <param name="ae_Status"></param>
''' <returns></returns>
''' <remarks></remarks>
Public Shared Function StatusAsString(ByVal ae_Status As cEnum.Status) As String
    ' Covers eight status values for screen display; any other value reads "Unknown".
    Select Case ae_Status
        Case cEnum.Status.Active : Return "Active"
        Case cEnum.Status.Inactive : Return "Inactive"
        Case cEnum.Status.Archive : Return "Archive"
        Case cEnum.Status.Modified : Return "Modified"
        Case cEnum.Status.Deleted : Return "Deleted"
        Case cEnum.Status.Voided : Return "Voided"
        Case cEnum.Status.Open : Return "Open"
        Case cEnum.Status.Processed : Return "Processed"
        Case Else : Return "Unknown"
    End Select
End Function

''' <summary>
''' The short form covers only six statuses. Open and Processed have no short text and read "Unkn",
''' like any unlisted value.
''' </summary>
Public Shared Function StatusAsShortString(ByVal ae_Status As cEnum.Status) As String
    Select Case ae_Status
        Case cEnum.Status.Active : Return "Act"
        Case cEnum.Status.Inactive : Return "Inac"
        Case cEnum.Status.Archive : Return "Arc"
        Case cEnum.Status.Modified : Return "Mod"
        Case cEnum.Status.Deleted : Return "Del"
        Case cEnum.Status.Voided : Return "Void"
        Case Else : Return "Unkn"
    End Select
End Function

''' <summary>
''' Unknown editions give an empty string rather than "Unknown".
''' </summary>
Public Shared Function EditionAsString(ByVal ae_Edition As cEnum.ProgramEdition) As String

    Select Case ae_Edition
        Case cEnum.ProgramEdition.Lite : Return "Lite Edition"
        Case cEnum.ProgramEdition.Standard : Return "Standard Edition"
        Case cEnum.ProgramEdition.Professional : Return "Professional Edition"
        Case cEnum.ProgramEdition.Enterprise : Return "Enterprise Edition"
        Case cEnum.ProgramEdition.Platinum : Return "Platinum Edition"
        Case cEnum.ProgramEdition.Accounting : Return "Accounting Edition"
        Case Else : Return ""
    End Select

End Function

''' <summary>
''' Each text shows the name layout as a pattern, with "F." and "M." marking initials and "Title"
''' standing for the Prefix members; unlisted values give "".
''' </summary>
Public Shared Function FormatNameAsString(ByVal ae_FormatName As cEnum.FormatName) _
                                        As String
    Select Case ae_FormatName
        Case cEnum.FormatName.FLast : Return "F. Last"
        Case cEnum.FormatName.FMLast : Return "F. M. Last"
        Case cEnum.FormatName.FirstLast : Return "First Last"
        Case cEnum.FormatName.FirstMLast : Return "First M. Last"
        Case cEnum.FormatName.FirstMiddleLast : Return "First Middle Last"
        Case cEnum.FormatName.PrefixFirstMLastSuffix : Return "Title First M. Last Suffix"
        Case cEnum.FormatName.PrefixFirstMiddleLastSuffix : Return "Title First Middle Last Suffix"
        Case cEnum.FormatName.LastF : Return "Last, F."
        Case cEnum.FormatName.LastFM : Return "Last, F. M."
        Case cEnum.FormatName.LastFirst : Return "Last, First"
        Case cEnum.FormatName.LastFirstM : Return "Last, First M."
        Case cEnum.FormatName.LastFirstMiddle : Return "Last, First Middle"
        Case cEnum.FormatName.LastSuffixFirstM : Return "Last Suffix, First M."
        Case cEnum.FormatName.LastSuffixFirstMiddle : Return "Last Suffix, First Middle"
        Case cEnum.FormatName.LastFirstNoComma : Return "Last First"
        Case Else : Return ""
    End Select
End Function

''' <summary>
''' Unlisted frequencies read "None" rather than "Unknown".
''' </summary>
Public Shared Function FrequencyAsString(ByVal ae_Frequency As cEnum.Frequency) As String
    Select Case ae_Frequency
        Case cEnum.Frequency.Daily : Return "Daily"
        Case cEnum.Frequency.Weekly : Return "Weekly"
        Case cEnum.Frequency.Biweekly : Return "Biweekly"
        Case cEnum.Frequency.Semimonthly : Return "Semimonthly"
        Case cEnum.Frequency.Monthly : Return "Monthly"
        Case cEnum.Frequency.Quarterly : Return "Quarterly"
        Case cEnum.Frequency.Semiannually : Return "Semiannually"
        Case cEnum.Frequency.Annually : Return "Annually"
        Case Else : Return "None"
    End Select
End Function

#End Region

''' <summary>
''' Gives long labels for ten contribution report items. ContributionAbbreviation gives the short
''' forms of the same items, and unlisted values give "&lt;&gt;".
''' </summary>
Public Shared Function ContributionItemAsString(ByVal ae_Item As cEnumB.RpContributionItem) As String
    Select Case ae_Item

        Case RpContributionItem.Income : Return "Income"
        Case RpContributionItem.IncomeYTD : Return "Income Year-to-Date"
        Case RpContributionItem.Contribution : Return "Contribution"
        Case RpContributionItem.ContributionYTD : Return "Contribution Year-to-Date"
        Case RpContributionItem.Match : Return "Company Match"
        Case RpContributionItem.MatchYTD : Return "Company Match Year-to-Date"
        Case RpContributionItem.Hours : Return "Hours"
        Case RpContributionItem.HoursYTD : Return "Hours Year-to-Date"
        Case RpContributionItem.CombinedContribution : Return "Combined Contribution"
        Case RpContributionItem.CombinedContributionYTD : Return "Combined Contribution Year-to-Date"
        Case Else : Return "<>"
    End Select
End Function


''' <summary>
''' Short labels for the same items as ContributionItemAsString, none longer than eight characters;
''' unlisted values give "&lt;&gt;".
''' </summary>
Public Shared Function ContributionAbbreviation(ByVal ae_Item As cEnumB.RpContributionItem) As String
    Select Case ae_Item
        Case RpContributionItem.Income : Return "Income"
        Case RpContributionItem.IncomeYTD : Return "Inc YTD"
        Case RpContributionItem.Contribution : Return "Cntrib"
        Case RpContributionItem.ContributionYTD : Return "Cnt YTD"
        Case RpContributionItem.Match : Return "Match"
        Case RpContributionItem.MatchYTD : Return "Mch YTD"
        Case RpContributionItem.Hours : Return "Hours"
        Case RpContributionItem.HoursYTD : Return "Hrs YTD"
        Case RpContributionItem.CombinedContribution : Return "Combined"
        Case RpContributionItem.CombinedContributionYTD : Return "Cmbd YTD"
        Case Else : Return "<>"
    End Select
End Function

''' <summary>
''' Converts EmployeeLimit enumerated values into string representation
''' </summary>
''' <param name="ae_Limit">An enumerated EmployeeLimit value.</param>
''' <returns>String value.</returns>
''' <remarks></remarks>
Public Shared Function EmployeeLimitAsString(ByVal ae_Limit As cEnumB.EmployeeLimit) _
                                        As String
    ' Maps each limit to its number as text, or to "Unlimited"; unlisted values give "".
    Select Case ae_Limit
        Case cEnumB.EmployeeLimit.Max50 : Return "50"
        Case cEnumB.EmployeeLimit.Max100 : Return "100"
        Case cEnumB.EmployeeLimit.Max250 : Return "250"
        Case cEnumB.EmployeeLimit.Max500 : Return "500"
        Case cEnumB.EmployeeLimit.Unlimited : Return "Unlimited"
        Case Else : Return ""
    End Select
End Function

#Region "Bank Functions"

''' <summary>
''' Returns check number as a string.
''' </summary>
''' <param name="ai_CheckNumber"></param>
''' <returns></returns>
''' <remarks></remarks>
Public Shared Function CheckNumberAsString(ByVal ai_CheckNumber As Integer) As String
    ' -1 is shown as "None". Every other number, including 0 and other negatives, is shown as its
    ' digits.
    If ai_CheckNumber = -1 Then Return "None"
    Return CStr(ai_CheckNumber)
End Function

#End Region

#Region "Direct Deposit"

''' <summary>
''' Converts DDTransactionCode enumerated value into a string.
''' </summary>
''' <param name="ae_TransactionCode">A DDTransactionCode enumerated value.</param>
''' <returns>String</returns>
''' <remarks></remarks>
Public Shared Function DDTrasactionCodeAsString(ByVal ae_TransactionCode As cEnum.DDTransactionCode) _
                            As String
    ' The two-digit code in parentheses is part of the fixed text and is not computed from the
    ' enumeration value; unlisted values read "Unknown".
    Select Case ae_TransactionCode
        Case cEnum.DDTransactionCode.CheckingDeposit : Return "Checking Deposit (22)"
        Case cEnum.DDTransactionCode.CheckingDepositPrenote : Return "Checking Deposit Prenote (23)"
        Case cEnum.DDTransactionCode.CheckingPayment : Return "Checking Payment (27)"
        Case cEnum.DDTransactionCode.CheckingPaymentPrenote : Return "Checking Payment Prenote (28)"
        Case cEnum.DDTransactionCode.SavingsDeposit : Return "Savings Deposit (32)"
        Case cEnum.DDTransactionCode.SavingsDepositPrenote : Return "Savings Deposit Prenote (33)"
        Case cEnum.DDTransactionCode.SavingsPayment : Return "Savings Payment (37)"
        Case cEnum.DDTransactionCode.SavingsPaymentPrenote : Return "Savings Payment Prenote (38)"
        Case cEnum.DDTransactionCode.GeneralLedgerDeposit : Return "General Ledger Deposit (42)"
        Case cEnum.DDTransactionCode.GeneralLedgerDepositPrenote : Return "General Ledger Deposit Prenote (43)"
        Case cEnum.DDTransactionCode.GeneralLedgerPayment : Return "General Ledger Payment (47)"
        Case cEnum.DDTransactionCode.GeneralLedgerPaymentPrenote : Return "General Ledger Payment Prenote (48)"
        Case Else : Return "Unknown"
    End Select
End Function


#End Region
#Region "Calculation methods"

''' <summary>
''' Converts IncCalculation enumeration into a string.
''' </summary>
''' <param name="ae_IncCalculation">IncCalculation Enumerated value</param>
''' <returns>String representation of calculation method</returns>
''' <remarks></remarks>
Public Shared Function IncCalculationAsString(ByVal ae_IncCalculation As cEnum.IncCalculation) _
                                        As String
    ' Gives display text for each income calculation method; unlisted values read "Unknown".
    Select Case ae_IncCalculation
        Case cEnum.IncCalculation.Hourly : Return "Hourly Rate"
        Case cEnum.IncCalculation.Piece : Return "Piece Rate"
        Case cEnum.IncCalculation.Salary : Return "Annual Salary"
        Case cEnum.IncCalculation.Variable : Return "Variable Amount"
        Case cEnum.IncCalculation.Fixed : Return "Fixed Amount"
        Case cEnum.IncCalculation.PercentOfSales : Return "Percentage of Sales"
        Case cEnum.IncCalculation.HourlyNoCount : Return "Hourly Rate, Hours Not Counted"
        Case cEnum.IncCalculation.HoursAndAmount : Return "Hours and Amount"
        Case Else : Return "Unknown"
    End Select
End Function

''' <summary>
''' Takes an Integer and compares it with DedCalculation constants, and if two constants shared a
''' value the first matching Case would win. The MU_ members reuse the wording of their plain
''' counterparts inside parentheses, except that MU_CompanyHourlyRate reads "(Hourly, Company
''' Rate)". ODCounty has no MU_ counterpart here.
''' </summary>
Public Shared Function DedCalculationAsString(ByVal ai_DedCalculation As Integer) _
                                        As String
    Select Case ai_DedCalculation
        Case cEnum.DedCalculation.AggregatePercentage : Return "Aggregate Percentage"
        Case cEnum.DedCalculation.AnnualAmount : Return "Annual Amount"
        Case cEnum.DedCalculation.CompanyRate : Return "Percent, Company Rate"
        Case cEnum.DedCalculation.EICDualFormula : Return "EIC Dual Formula"
        Case cEnum.DedCalculation.EICMarriedFormula : Return "EIC Married Formula"
        Case cEnum.DedCalculation.EICSingleFormula : Return "EIC Single Formula"
        Case cEnum.DedCalculation.FederalFormula : Return "Federal Formula"
        Case cEnum.DedCalculation.FixedAmount : Return "Fixed Amount"
        Case cEnum.DedCalculation.HourlyRate : Return "Hourly Rate"
        Case cEnum.DedCalculation.HourlyWithCompanyRate : Return "Hourly, Company Setup Rate"
        Case cEnum.DedCalculation.MatchTips : Return "Match Tips"
        Case cEnum.DedCalculation.PercentOfIncome : Return "Percent of Income"
        Case cEnum.DedCalculation.PercentOfNet : Return "Percent After Taxes"
        Case cEnum.DedCalculation.PercentOfOtherDeduction : Return "Percent of Another Deduction"
        Case cEnum.DedCalculation.PieceRate : Return "Piece Rate"
        Case cEnum.DedCalculation.StateFormula : Return "State Formula"
        Case cEnum.DedCalculation.VariableAmount : Return "Variable Amount"

        ' Hourly rates taken from department, job code, job class or job category settings.
        Case cEnum.DedCalculation.HourlyDept : Return "Hourly, Department Rate"
        Case cEnum.DedCalculation.HourlyJobCode : Return "Hourly, Job Code Rate"
        Case cEnum.DedCalculation.HourlyJobClass : Return "Hourly, Job Class Rate"
        Case cEnum.DedCalculation.HourlyJobCategory : Return "Hourly, Job Category Rate"

        ' Percentage rates taken from the same four sources as the hourly group above.
        Case cEnum.DedCalculation.PercentDept : Return "Percent, Department Rate"
        Case cEnum.DedCalculation.PercentJobCode : Return "Percent, Job Code Rate"
        Case cEnum.DedCalculation.PercentJobClass : Return "Percent, Job Class Rate"
        Case cEnum.DedCalculation.PercentJobCategory : Return "Percent, Job Category Rate"

        ' Locality formulas, each tied to one named jurisdiction.
        Case cEnum.DedCalculation.IndianaCounty : Return "Indiana County Formula"
        Case cEnum.DedCalculation.NewYorkCity : Return "New York City Resident"
        Case cEnum.DedCalculation.Yonkers : Return "Yonkers Resident"
        Case cEnum.DedCalculation.YonkersNonResident : Return "Yonkers Non-Fesident"
        Case cEnum.DedCalculation.OhioSchool : Return "Ohio School District"
        Case cEnum.DedCalculation.ODCounty : Return "Multnomah County Formula"

        ' The parenthesised MU_ forms start here and follow the same grouping as the plain members
        ' above.
        Case cEnum.DedCalculation.MU_AggregatePercentage : Return "(Aggregate Percentage)"
        Case cEnum.DedCalculation.MU_AnnualAmount : Return "(Annual Amount)"
        Case cEnum.DedCalculation.MU_CompanyRate : Return "(Percent, Company Rate)"
        Case cEnum.DedCalculation.MU_EICDualFormula : Return "(EIC Dual Formula)"
        Case cEnum.DedCalculation.MU_EICMarriedFormula : Return "(EIC Married Formula)"
        Case cEnum.DedCalculation.MU_EICSingleFormula : Return "(EIC Single Formula)"
        Case cEnum.DedCalculation.MU_FederalFormula : Return "(Federal Formula)"
        Case cEnum.DedCalculation.MU_FixedAmount : Return "(Fixed Amount)"
        Case cEnum.DedCalculation.MU_HourlyRate : Return "(Hourly Rate)"
        Case cEnum.DedCalculation.MU_CompanyHourlyRate : Return "(Hourly, Company Rate)"
        Case cEnum.DedCalculation.MU_MatchTips : Return "(Match Tips)"
        Case cEnum.DedCalculation.MU_PercentOfIncome : Return "(Percent of Income)"
        Case cEnum.DedCalculation.MU_PercentOfNet : Return "(Percent After Taxes)"
        Case cEnum.DedCalculation.MU_PercentOfOtherDeduction : Return "(Percent of Another Deduction)"
        Case cEnum.DedCalculation.MU_PieceRate : Return "(Piece Rate)"
        Case cEnum.DedCalculation.MU_StateFormula : Return "(State Formula)"
        Case cEnum.DedCalculation.MU_VariableAmount : Return "(Variable Amount)"

        Case cEnum.DedCalculation.MU_HourlyDept : Return "(Hourly, Department Rate)"
        Case cEnum.DedCalculation.MU_HourlyJobCode : Return "(Hourly, Job Code Rate)"
        Case cEnum.DedCalculation.MU_HourlyJobClass : Return "(Hourly, Job Class Rate)"
        Case cEnum.DedCalculation.MU_HourlyJobCategory : Return "(Hourly, Job Category Rate)"

        Case cEnum.DedCalculation.MU_PercentDept : Return "(Percent, Department Rate)"
        Case cEnum.DedCalculation.MU_PercentJobCode : Return "(Percent, Job Code Rate)"
        Case cEnum.DedCalculation.MU_PercentJobClass : Return "(Percent, Job Class Rate)"
        Case cEnum.DedCalculation.MU_PercentJobCategory : Return "(Percent, Job Category Rate)"

        Case cEnum.DedCalculation.MU_IndianaCounty : Return "(Indiana County Formula)"
        Case cEnum.DedCalculation.MU_NewYorkCity : Return "(New York City Resident)"
        Case cEnum.DedCalculation.MU_Yonkers : Return "(Yonkers Resident)"
        Case cEnum.DedCalculation.MU_YonkersNonResident : Return "(Yonkers Non-Fesident)"
        Case cEnum.DedCalculation.MU_OhioSchool : Return "(Ohio School District)"

        Case Else : Return "Unknown"
    End Select
End Function

''' <summary>
''' Converts enumerated leave earn calculation methods into a string.
''' </summary>
''' <param name="ae_LvEarnCalculation"></param>
''' <returns></returns>
''' <remarks></remarks>
Public Shared Function LvEarnCalculationAsString(ByVal ae_LvEarnCalculation As cEnum.LvEarnCalculation) _
                            As String
    ' Gives display text for each way leave is earned; unlisted values read "Unknown".
    Select Case ae_LvEarnCalculation
        Case cEnum.LvEarnCalculation.None : Return "Not Accrued"
        Case cEnum.LvEarnCalculation.ByPeriod : Return "By Pay Period"
        Case cEnum.LvEarnCalculation.ByHour : Return "By Hours Worked"
        Case cEnum.LvEarnCalculation.ByPercentageOfIncome : Return "As a Percentage of Income"
        Case cEnum.LvEarnCalculation.OnAnniversary : Return "On an Anniversary Date"
        Case Else : Return "Unknown"
    End Select
End Function

''' <summary>
''' Converts enumerated leave use calculation methods into a string.
''' </summary>
''' <param name="ae_LvUseCalculation"></param>
''' <returns></returns>
''' <remarks></remarks>
Public Shared Function LvUseCalculationAsString(ByVal ae_LvUseCalculation As cEnum.LvUseCalculation) As String
    ' Unlisted values give "" here rather than "Unknown". MU_ByHour is the parenthesised form of
    ' ByHour, the same pattern DedCalculationAsString uses.
    Select Case ae_LvUseCalculation
        Case cEnum.LvUseCalculation.None : Return "Not Updated"
        Case cEnum.LvUseCalculation.ByHour : Return "By Hours Entered"
        Case cEnum.LvUseCalculation.ByAmount : Return "By Amount Paid"
        Case cEnum.LvUseCalculation.MU_ByHour : Return "(By Hours Entered)"
        Case Else : Return ""
    End Select
End Function

''' <summary>
''' Gives display text for the five compensation calculation methods; unlisted values read
''' "Unknown".
''' </summary>
Public Shared Function CmpCalculationAsString(ByVal ae_CmpCalculation As cEnum.CmpCalculation) As String
    Select Case ae_CmpCalculation
        Case cEnum.CmpCalculation.Hourly : Return "Hourly Rate"
        Case cEnum.CmpCalculation.Piece : Return "Piece Rate"
        Case cEnum.CmpCalculation.Variable : Return "Variable Amount"
        Case cEnum.CmpCalculation.Fixed : Return "Fixed Amount"
        Case cEnum.CmpCalculation.PercentOfSales : Return "Percent of Sales"
        Case Else : Return "Unknown"
    End Select
End Function
#End Region
#Region "1099 Form Box Names"
''' <summary>
''' Full name by which an 1099 box is represented.
''' </summary>
''' <param name="ae_Box">An enumerated value representing an 1099 form box.</param>
''' <returns>Name as a string.</returns>
''' <remarks></remarks>
Public Shared Function Form1099BoxAsString(ByVal ae_Box As Form1099Box) As String
    ' Any value not listed falls to "Unknown". NONE has its own text.
    Select Case ae_Box
        Case Form1099Box.NONE : Return "Not in Any Box"
        Case Form1099Box.MISC_Rents : Return "Box 1 - Rents"
        Case Form1099Box.MISC_Royalties : Return "Box 2 - Royalties"
        Case Form1099Box.MISC_OtherIncome : Return "Box 3 - Other Incomes"
        Case Form1099Box.MISC_FishingBoat : Return "Box 5 - Fishing Boat Proceeds"
        Case Form1099Box.MISC_MedicalPayments : Return "Box 6 - Medical Payments"
        Case Form1099Box.MISC_NonEmployeeCompensation : Return "Box 7 - Non-Employee Compensation"
        Case Form1099Box.MISC_InLieuOfDividend : Return "Box 8 - Substitute in Lieu of Interest/Dividend"
        Case Form1099Box.MISC_CropInsurance : Return "Box 10 - Crop Insurance"
        Case Form1099Box.MISC_GoldenParachute : Return "Box 13 - Golden Parachute"
        Case Form1099Box.MISC_Attorney : Return "Box 14 - Payments to Attorney"
        ' The two 409A boxes have text here but none in Form1099BoxAbbreviation, where they read
        ' "<>".
        Case Form1099Box.MISC_409ADeferral : Return "Box 15a - 409A Deferrals"
        Case Form1099Box.MISC_409AIncome : Return "Box 15b - 409A Income"
        Case Form1099Box.DIV_OrdinaryDividends : Return "Box 1 - Ordinary Dividends"
        Case Form1099Box.DIV_GainTotal : Return "Box 2a - Total Capital Gain"
        Case Form1099Box.DIV_Gain5Year : Return "Box 2c - Qualified 5-Year Gains"
        Case Form1099Box.DIV_Gain1250 : Return "Box 2d - Section 1250 Gains"
        Case Form1099Box.DIV_Gain1202 : Return "Box 2e - Section 1202 Gains"
        Case Form1099Box.DIV_Gain28 : Return "Box 2f - Collectable (28%) Gain"
        Case Form1099Box.DIV_NonDividend : Return "Box 3 - Nondividend Distributions"
        Case Form1099Box.DIV_Cash : Return "Box 8 - Cash Liquidation Distributions"
        Case Form1099Box.DIV_NonCash : Return "Box 9 - Non Cash Liquidation Distributions"
        Case Form1099Box.INT_Interest : Return "Box 1 - Interest not in box 3"
        Case Form1099Box.INT_SavingsBonds : Return "Box 3 - U.S. Savings Bonds"
        Case Form1099Box.R_GrossDistribution : Return "Box 1 - Gross Distribution"
        Case Form1099Box.DED_EarlyWithdrawal : Return "Box 2 - Early Withdrawal Penalty"
        Case Form1099Box.DED_InvestmentExpenses : Return "Box 5 - Investment Expenses"
        Case Form1099Box.TAX_Federal : Return "Box 4 - Federal Income Tax"
        Case Form1099Box.TAX_Foreign : Return "Box 6 - Foreign Tax"
        Case Form1099Box.TAX_State : Return "State Income Tax Box"
        Case Form1099Box.TAX_Local : Return "Local Income Tax Box"
        Case Else : Return "Unknown"
    End Select
End Function

''' <summary>
''' Gives the short form-type code on its own; unlisted values give "".
''' </summary>
Public Shared Function Form1099TypeAsString(ByVal ae_FormType As cEnum.Form1099Type) As String

    Select Case ae_FormType
        Case cEnum.Form1099Type.MISC : Return "MISC"
        Case cEnum.Form1099Type.DIV : Return "DIV"
        Case cEnum.Form1099Type.INT : Return "INT"
        Case cEnum.Form1099Type.R : Return "R"
        Case Else : Return ""
    End Select

End Function

''' <summary>
''' Takes an Integer and compares it with TaxCalculation constants, the same way
''' DedCalculationAsString does; unlisted values read "Unknown".
''' </summary>
Public Shared Function TaxCalculationAsString(ByVal ai_TaxCalculation As Integer) As String

    Select Case ai_TaxCalculation
        Case cEnum.TaxCalculation.FederalFormula : Return "Federal Formula"
        Case cEnum.TaxCalculation.StateFormula : Return "State Formula"
        Case cEnum.TaxCalculation.FixedAmount : Return "Fixed Amount"
        Case cEnum.TaxCalculation.HourlyRate : Return "Hourly Rate"
        Case cEnum.TaxCalculation.PercentOfCompensation : Return "Percent of Compensation"
        Case cEnum.TaxCalculation.VariableAmount : Return "Variable Amount"
        Case Else : Return "Unknown"
    End Select

End Function

''' <summary>
''' Only the exact strings "M" and "F" get a name; anything else, including "", gives "".
''' </summary>
Public Shared Function SexAsString(ByVal as_Sex As String) As String
    Select Case as_Sex
        Case "M" : Return "Male"
        Case "F" : Return "Female"
        Case Else : Return ""
    End Select

End Function

#End Region

End Class
