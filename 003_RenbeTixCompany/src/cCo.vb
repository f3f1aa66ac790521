Public Class cCo


  ' *******************************************************************************************************
  ' *
  ' *   Getting preference settings from aCoSetting
  ' *
  Public Function GetSetting(ByVal as_Section As String, ByVal as_Key As String, ByVal as_DefaultValue As String) As String
    Dim ls_Value As String

    Try
      mo_Cmd.CommandText = "SELECT [Value] FROM aCoSetting WHERE [Section] = '" & SqlText(as_Section) & "' AND [Key] = '" & SqlText(as_Key) & "';"
      ' A NULL Value cannot convert to String and throws, so it also ends in the Catch and returns
      ' the default.
      ls_Value = mo_Cmd.ExecuteScalar

      ' ExecuteScalar returns Nothing when no row matches; a stored empty string is returned as is
      ' and so overrides the default.
      If ls_Value Is Nothing Then
        Return as_DefaultValue
      ElseIf ls_Value = "" Then
        Return ""
      Else
        Return ls_Value
      End If      '-- If ls_Value Is Nothing Then
    Catch ex As Exception
      ' Any failure, including an unset command, yields the default instead of an error.
      Return as_DefaultValue
    End Try      '-- Try
  End Function      '-- Public Function GetSetting

  ' *******************************************************************************************************
  ' *
  ' *   Saving preference settings to aCoSetting
  ' *
  Public Sub SaveSetting(ByVal as_Section As String, ByVal as_Key As String, ByVal as_Value As String)
    Dim li_Exists As Integer
    Dim ls_Value As String

    '-- Handle the single quotes in the string 
    ls_Value = as_Value
    ' as_Value must not be Nothing, since IndexOf is called on it.
    If ls_Value.IndexOf("'") <> -1 Then
      ls_Value = Support.cGen.DblApostrophe(as_Value)
    End If      '-- If ls_Value.IndexOf("'") <> -1 Then

    '-- Check if the section/key exists in the table, then do an update or insert new row
    mo_Cmd.CommandText = "SELECT Id FROM aCoSetting WHERE [Section] = '" & SqlText(as_Section) & "' AND [Key] = '" & SqlText(as_Key) & "';"
    ' With no matching row the Nothing result converts to 0 and leads to an insert; with duplicate
    ' rows only the first returned Id is updated.
    li_Exists = Cmd.ExecuteScalar
    If li_Exists > 0 Then
      mo_Cmd.CommandText = "UPDATE aCoSetting SET [Value] = '" & ls_Value & "' WHERE Id =" & li_Exists
    Else
      mo_Cmd.CommandText = "INSERT INTO aCoSetting ([Section], [Key], [Value]) VALUES ('" & SqlText(as_Section) & "', '" & SqlText(as_Key) & "', '" & ls_Value & "')"
    End If      '-- If li_Exists > 0 Then
    ' Errors here are not caught and reach the caller.
    mo_Cmd.ExecuteNonQuery()
  End Sub      '-- Public Sub SaveSetting

  ' *******************************************************************************************************
  ' *
  ' *   Doubling the single quotes of a text used in SQL
  ' *
  Private Function SqlText(ByVal as_Text As String) As String
    If as_Text Is Nothing Then
      Return ""
    End If
    ' Example: O'Brien becomes O''Brien. Nothing becomes "", so a missing section or key matches
    ' ''.
    Return as_Text.Replace("'", "''")
  End Function      '-- Private Function SqlText

  ' *******************************************************************************************************
  ' *
  ' *   Properties
  ' *
  Public Property Name() As String
    Get
      Return ms_Name
    End Get

    Set(ByVal Value As String)
      ms_Name = Value
    End Set
  End Property   

  ''' <summary>
  ''' Must be set to a command with an open connection before GetSetting or SaveSetting is called.
  ''' </summary>
  Public Property Cmd() As OleDb.OleDbCommand
    Get
      Return mo_Cmd
    End Get

    Set(ByVal Value As OleDb.OleDbCommand)
      mo_Cmd = Value
    End Set
  End Property   

  Public Property NameFormat() As Support.cEnum.FormatName
    Get
      Return me_NameFormat
    End Get

    Set(ByVal Value As Support.cEnum.FormatName)
      me_NameFormat = Value
    End Set
  End Property   

  Public Property DateFormat() As String
    Get
      Return ms_DateFormat
    End Get

    Set(ByVal Value As String)
      ms_DateFormat = Value
    End Set
  End Property   


  ' *******************************************************************************************************
  ' *
  ' *   Private variables 
  ' *
  Private ms_Name As String     '-- Company name 
  Private mo_Cmd As OleDb.OleDbCommand     '-- Company database command 
  Private ms_DateFormat As String     '-- Date format string 
  Private me_NameFormat As Support.cEnum.FormatName     '-- Name format

End Class      '-- Public Class cCo
