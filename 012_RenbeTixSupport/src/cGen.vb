' Shared helper functions for hex-string bit flags, rounding Decimal amounts, checking and
' reformatting identifier strings, quoting text for SQL, finding a date's quarter, looking up a
' checking account over OleDb and assembling person names. No state is shared between calls, so
' each function can be called on its own in any order. FormatString and FilterString work
' together: FormatString first strips separators with FilterString and then adds its own,
' producing layouts such as 123-45-6789, 12-3456789 and A1B 2C3 that match the patterns IsValid
' tests. The postal-code branch of IsValid can show a modal MessageBox, so that path needs a
' Windows Forms UI thread.
Option Explicit On

Imports System
Imports Microsoft.VisualBasic
Imports System.Windows.Forms

    ''' <summary>
    ''' Every member is Shared, so callers use cGen.Name(...) without creating an instance.
    ''' </summary>
    Public Class cGen

        ''' <summary>
        ''' Treats as_data as a string of hex digits, each holding four flag bits, with bit 0 as the
        ''' lowest bit of the leftmost digit. Because the string parameter is ByVal, only the
        ''' returned string carries the change and the caller's variable stays as it was.
        ''' </summary>
        Public Shared Function BitReset(ByVal as_data As String, ByVal ai_bit As Integer) As String
            Dim li_byte As Integer
            Dim li_wbit As Integer
            Dim li_data As Integer

            ' Finds the digit index and the bit inside that digit; for example, ai_bit = 5 gives
            ' li_byte = Int(1.25) = 1 and li_wbit = 5 - 4 = 1, which is the 2 bit of the second
            ' character.
            li_byte = Int(ai_bit / 4)
            li_wbit = ai_bit - (li_byte * 4)
            ' Substring throws when li_byte is past the end of the string, so the string must be
            ' long enough to hold the requested bit.
            li_data = CInt("&H" + as_data.Substring(li_byte, 1))
            ' Clears just that bit; in the example, digit "3" (0011) with bit value 2 becomes 1
            ' (0001).
            li_data = li_data And Not (2 ^ li_wbit)
            ' The Mid$ statement overwrites one character of the local copy, and Hex writes it
            ' back as a single uppercase digit because the value stays between 0 and 15.
            Mid$(as_data, li_byte + 1, 1) = Hex(li_data)
            Return as_data
        End Function

        ''' <summary>
        ''' Same digit and bit arithmetic as BitReset, but the bit is ORed in; for example,
        ''' BitSet("00", 5) turns the second digit from 0 into 2 and returns "02".
        ''' </summary>
        Public Shared Function BitSet(ByVal as_Data As String, ByVal ai_Bit As Integer) As String
            Dim li_byte As Integer
            Dim li_wbit As Integer
            Dim li_data As Integer

            li_byte = Int(ai_Bit / 4)
            li_wbit = ai_Bit - (li_byte * 4)
            li_data = CInt("&H" + as_Data.Substring(li_byte, 1))
            li_data = li_data Or (2 ^ li_wbit)
            Mid$(as_Data, li_byte + 1, 1) = Hex(li_data)
            Return as_Data
        End Function

        ''' <summary>
        ''' Combines BitSet and BitReset, with ab_Value choosing the branch, so callers can store a
        ''' Boolean without writing their own If.
        ''' </summary>
        Public Shared Function BitSetAs(ByVal as_Data As String, ByVal ai_Bit As Integer, ByVal ab_Value As Boolean) As String
            Dim li_byte As Integer
            Dim li_wbit As Integer
            Dim li_data As Integer

            li_byte = Int(ai_Bit / 4)
            li_wbit = ai_Bit - (li_byte * 4)
            li_data = CInt("&H" + as_Data.Substring(li_byte, 1))
            If ab_Value Then
                li_data = li_data Or (2 ^ li_wbit)
            Else
                li_data = li_data And Not (2 ^ li_wbit)
            End If
            Mid$(as_Data, li_byte + 1, 1) = Hex(li_data)
            Return as_Data
        End Function

        ''' <summary>
        ''' Instead of parsing the digit, this looks it up in a list of every hex digit that has the
        ''' chosen bit set; for example, BitCheck("02", 5) finds "2" in "2367ABEF" and returns True.
        ''' </summary>
        Public Shared Function BitCheck(ByVal as_Data As String, ByVal ai_Bit As Integer) As Boolean
            Dim li_byte As Integer
            Dim li_wbit As Integer
            Dim ls_check As String

            li_byte = Int(ai_Bit / 4)
            li_wbit = ai_Bit - (li_byte * 4)
            ' Each list holds the eight hex digits in which bit li_wbit is 1: odd digits for bit
            ' 0, and so on. The lookup is case-sensitive, so only uppercase A to F match, which is
            ' the form that Hex writes back in BitSet and BitReset.
            If li_wbit = 0 Then
                ls_check = "13579BDF"
            ElseIf li_wbit = 1 Then
                ls_check = "2367ABEF"
            ElseIf li_wbit = 2 Then
                ls_check = "4567CDEF"
            ElseIf li_wbit = 3 Then
                ls_check = "89ABCDEF"
            Else
                ls_check = "00000000"
            End If
            '  ... check one character
            Return (ls_check.IndexOf(as_Data.Substring(li_byte, 1)) <> -1)
        End Function

        ''' <summary>
        ''' Reads ai_HoursMap as three flags (1 Hours, 2 Pieces, 4 Sales) and joins the names of the
        ''' set flags with "/"; for example, 5 = 1 + 4 gives "Hrs/Sls". Values outside 0 to 7 return
        ''' an empty string.
        ''' </summary>
        Public Shared Function HoursAsString(ByVal ai_HoursMap As Integer) As String
            Select Case ai_HoursMap
                Case 0
                    Return ""
                Case 1
                    Return "Hours"
                Case 2
                    Return "Pieces"
                Case 3
                    Return "Hrs/Pcs"
                Case 4
                    Return "Sales"
                Case 5
                    Return "Hrs/Sls"
                Case 6
                    Return "Pcs/Sls"
                Case 7
                    Return "Hrs/Pcs/Sls"
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Fix truncates toward zero, so the half step is added for positive amounts and subtracted
        ''' for negative ones. Halves therefore round away from zero. Zero takes the positive
        ''' branch. The Dollar option passes through Double and back to Decimal, while the
        ''' other options never leave Decimal.
        ''' </summary>
        Public Shared Function Round(ByVal ac_Amount As Decimal, Optional ByVal ae_RoundOption As cEnum.Round = cEnum.Round.OneCent) As Decimal
            ' Worked cases: OneCent on 2.345 gives Fix(235.0) / 100 = 2.35 and on -2.345 gives
            ' -2.35; Tenth on 1.25 gives Fix(13.0) / 10 = 1.3; Dollar on 2.5 gives 3;
            ' TruncateToCents on -2.349 gives Fix(-234.9) / 100 = -2.34. The truncate options use
            ' the same formula for both signs.
            If ac_Amount < 0@ Then
                ' ... negative rounding
                Select Case ae_RoundOption
                    Case cEnum.Round.OneCent
                        Return Fix((ac_Amount - 0.005@) * 100) / 100
                    Case cEnum.Round.Tenth
                        Return Fix((ac_Amount - 0.05@) * 10) / 10
                    Case cEnum.Round.Dollar
                        ' Fix on a Double returns a Double, which is converted back to Decimal on
                        ' return; -2.5 becomes Fix(-3.0) = -3.
                        Return Fix(CType(ac_Amount, Double) - 0.5)
                    Case cEnum.Round.TruncateToCents
                        Return Fix(ac_Amount * 100) / 100
                    Case cEnum.Round.TruncateToDollars
                        Return Fix(ac_Amount)
                    Case Else
                        ' An option not listed here returns the amount unchanged.
                        Return ac_Amount
                End Select
            Else
                ' ... positive rounding
                Select Case ae_RoundOption
                    Case cEnum.Round.OneCent
                        Return Fix((ac_Amount + 0.005@) * 100) / 100
                    Case cEnum.Round.Tenth
                        Return Fix((ac_Amount + 0.05@) * 10) / 10
                    Case cEnum.Round.Dollar
                        Return Fix(CType(ac_Amount, Double) + 0.5)
                    Case cEnum.Round.TruncateToCents
                        Return Fix(ac_Amount * 100) / 100
                    Case cEnum.Round.TruncateToDollars
                        Return Fix(ac_Amount)
                    Case Else
                        Return ac_Amount
                End Select
            End If
        End Function

        ''' <summary>
        ''' Returns whether as_Data fits the layout for ae_ValidationType. A blank string passes
        ''' when ab_AllowBlank is True; when it is False, a blank string goes through the same
        ''' checks as any other input. Only the postal-code branch asks the user before deciding.
        ''' </summary>
        Public Shared Function IsValid(ByVal as_Data As String, ByVal ae_ValidationType As cEnum.ValidateDataType, Optional ByVal ab_AllowBlank As Boolean = True) As Boolean
            Dim li_ix As Integer
            Dim li_num As Integer
            Dim li_sum As Integer
            Dim ls_char As String
            Dim lb_ok As Boolean

            Select Case ae_ValidationType
                Case cEnum.ValidateDataType.PostalCode
                    '  ... allow blank, if flag
                    lb_ok = False
                    ' Accepts the Canadian layout letter-digit-letter, space, digit-letter-digit
                    ' (7 characters) or the US layouts of 5 digits or 5 digits, dash and 4 digits
                    ' (10 characters). Any other length leaves lb_ok False and leads to the prompt
                    ' below.
                    If as_Data = "" And ab_AllowBlank Then
                        lb_ok = True
                        ' ... check canadian postal code A2A<space>2A2
                    ElseIf as_Data.Length = 7 Then
                        ' lb_ok starts True and any character that does not fit its position sets
                        ' it False; the loop keeps going rather than stopping early, but the
                        ' outcome is the same.
                        lb_ok = True
                        For li_ix = 0 To as_Data.Length - 1
                            ls_char = as_Data.Substring(li_ix, 1)
                            Select Case li_ix
                                Case 0, 2, 5
                                    '  ... characters must be A-Z
                                    If ls_char < "A" Or ls_char > "Z" Then lb_ok = False
                                Case 1, 4, 6
                                    '  ... characters must be numeric
                                    If ls_char < "0" Or ls_char > "9" Then lb_ok = False
                                Case 3
                                    '  ... character must be space
                                    If ls_char <> " " Then lb_ok = False
                            End Select
                        Next li_ix
                    ElseIf as_Data.Length = 10 Or as_Data.Length = 5 Then
                        '  ... check american postal code 5 or 5-4
                        '  ... assume
                        lb_ok = True
                        ' Index 5 exists only in the 10-character form, so a 5-character code is
                        ' checked as digits only; "12345-6789" and "12345" both pass.
                        For li_ix = 0 To as_Data.Length - 1
                            ls_char = as_Data.Substring(li_ix, 1)
                            If li_ix = 5 Then
                                '  ... character must be a -
                                If ls_char <> "-" Then lb_ok = False
                            Else
                                '  ... characters must be numeric
                                If ls_char < "0" Or ls_char > "9" Then lb_ok = False
                            End If
                        Next li_ix
                    End If
                    '  ... if continued invalid, provide warning
                    If lb_ok = False Then
                        ' The default button is No (Button2), so pressing Enter rejects the value;
                        ' answering Yes makes an invalid code count as valid.
                        If MessageBox.Show("""" & as_Data & """" & " does not appear to be a valid postal code.  Do you want to use it anyway?", _
                              "Invalid Postal Code", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                            lb_ok = True
                        End If
                    End If
                    Return lb_ok
                ' Requires exactly 11 characters, with dashes at indexes 3 and 6 and digits
                ' elsewhere, as in 123-45-6789; it returns False at the first character that does
                ' not fit.
                Case cEnum.ValidateDataType.SSAN
                    '  ... allow blank, if flag
                    If as_Data = "" And ab_AllowBlank Then Return True
                    '  ... check length of string (should be 11 - 999-99-9999)
                    If as_Data.Length <> 11 Then Return False
                    '  ... check to make sure characters are numeric, except for 4th and 7th
                    For li_ix = 0 To as_Data.Length - 1
                        ls_char = as_Data.Substring(li_ix, 1)
                        If li_ix = 3 Or li_ix = 6 Then
                            '   ... character must be a -
                            If ls_char <> "-" Then Return False
                        Else
                            '  ... characters must be numeric
                            If ls_char < "0" Or ls_char > "9" Then Return False
                        End If
                    Next li_ix
                    Return True
                Case cEnum.ValidateDataType.NumericOnly
                    '  ... allow blank, if flag
                    If as_Data = "" And ab_AllowBlank Then Return True
                    ' IsNumeric also accepts forms such as "-3" or "1.5", so this branch does not
                    ' mean digits only.
                    If IsNumeric(as_Data) Then
                        Return True
                    Else
                        Return False
                    End If
                ' Requires exactly 10 characters, with a dash at index 2 and digits elsewhere, as
                ' in 12-3456789.
                Case cEnum.ValidateDataType.EIN
                    '  ... allow blank, if flag
                    If as_Data = "" And ab_AllowBlank Then Return True
                    '  ... check length of string (should be 10 - 99-9999999)
                    If as_Data.Length <> 10 Then Return False
                    '  ... check to make sure characters are numeric, except for 3rd
                    For li_ix = 0 To as_Data.Length - 1
                        ls_char = as_Data.Substring(li_ix, 1)
                        If li_ix = 2 Then
                            '   ... character must be a -
                            If ls_char <> "-" Then Return False
                        Else
                            '  ... characters must be numeric
                            If ls_char < "0" Or ls_char > "9" Then Return False
                        End If
                    Next li_ix
                    Return True
                ' Requires nine digits whose last digit matches a check digit worked out from the
                ' first eight. The digit loop runs first so that the CType calls below only ever
                ' see characters 0 to 9.
                Case cEnum.ValidateDataType.ACH
                    '  ... allow blank, if flag
                    If as_Data = "" And ab_AllowBlank Then Return True
                    '  ... check length of string (should be 9 - all digits)
                    If as_Data.Length <> 9 Then Return False
                    '  ... check to make sure characters are numeric
                    For li_ix = 0 To as_Data.Length - 1
                        ls_char = as_Data.Substring(li_ix, 1)
                        If ls_char < "0" Or ls_char > "9" Then Return False
                    Next li_ix
                    '  ... weighted sum of the first 8 digits (weights 3, 7, 1)
                    li_sum = 0
                    ' Weights repeat 3, 7, 1 across positions 0 to 7; for "123456780" the sum is
                    ' 3+14+3+12+35+6+21+56 = 150.
                    For li_ix = 0 To 7
                        li_num = CType(as_Data.Substring(li_ix, 1), Integer)
                        Select Case li_ix
                            Case 0, 3, 6
                                li_sum += (li_num * 3)
                            Case 1, 4, 7
                                li_sum += (li_num * 7)
                            Case 2, 5
                                li_sum += li_num
                        End Select
                    Next li_ix
                    '  ... compare the remainder with the check digit (9th)
                    li_ix = 10 - (li_sum Mod 10)
                    ' A remainder of 0 makes the formula give 10, which wraps to check digit 0; in
                    ' the example, 150 Mod 10 = 0, so the expected digit is 0 and "123456780"
                    ' passes. li_ix is reused here to hold the check digit.
                    If li_ix = 10 Then li_ix = 0
                    If li_ix = CType(as_Data.Substring(8, 1), Integer) Then
                        Return True
                    Else
                        Return False
                    End If
                ' Both account kinds allow only digits, space, "-" and "A", and an empty string
                ' fails when blanks are not allowed. The MICR kind must also contain at least one
                ' "A".
                Case cEnum.ValidateDataType.AccountNumber, cEnum.ValidateDataType.MICRAccountNumber
                    '  ... allow blank, if flag
                    If as_Data = "" And ab_AllowBlank Then Return True
                    '  ... at least be SOMETHING!!!
                    If as_Data = "" Then Return False
                    '  ... loop through the string, checking for digits, space, '-' and 'A'
                    For li_ix = 0 To as_Data.Length - 1
                        ls_char = as_Data.Substring(li_ix, 1)
                        If "0123456789 -A".IndexOf(ls_char) < 0 Then Return False
                    Next li_ix
                    If ae_ValidationType = cEnum.ValidateDataType.MICRAccountNumber And as_Data.IndexOf("A") < 0 Then Return False
                    Return True
                ' Any other validation type, Telephone for example, leaves the Select without a
                ' Return, so the function returns the Boolean default, False.
                Case Else

            End Select
        End Function

        ''' <summary>
        ''' Builds a copy of as_Data without any character that appears in as_Clutter, keeping the
        ''' order of the rest; for example, FilterString("(12) 3-4", "() -") gives "1234". An empty
        ''' as_Clutter returns the whole string.
        ''' </summary>
        Public Shared Function FilterString(ByVal as_Data As String, ByVal as_Clutter As String) As String
            Dim li_ix As Integer
            Dim ls_string As String

            ls_string = ""
            ' Strings are immutable, so each += builds a new string; the cost grows with the
            ' square of the length, which is small for short identifiers.
            For li_ix = 0 To as_Data.Length - 1
                If as_Clutter.IndexOf(as_Data.Substring(li_ix, 1)) = -1 Then
                    ls_string += as_Data.Substring(li_ix, 1)
                End If
            Next
            Return ls_string
        End Function

        ''' <summary>
        ''' Rearranges separators in as_Data for display without validating it, and returns the
        ''' input unchanged whenever no rule applies. Only the Canadian postal path changes letter
        ''' case.
        ''' </summary>
        Public Shared Function FormatString(ByVal as_Data As String, ByVal ae_ValidationType As cEnum.ValidateDataType, Optional ByVal ab_WarnOnly As Boolean = False) As String
            Dim li_ix As Integer
            Dim lb_ok As Boolean
            Dim ls_temp As String

            Select Case ae_ValidationType
                Case cEnum.ValidateDataType.PostalCode
                    If as_Data.Length > 0 Then
                        '  ... if Canadian postal code, reformat to A2A 2A2
                        If as_Data.ToUpper.Substring(0, 1) >= "A" And as_Data.ToUpper.Substring(0, 1) <= "Z" Then
                            ' A leading letter marks the code as Canadian. Spaces are removed
                            ' after converting to uppercase, and one space is inserted after the
                            ' third character, so "a1b2c3" becomes "A1B 2C3". Characters past the
                            ' sixth are kept, and a code shorter than six characters is returned
                            ' as typed, without uppercasing.
                            ls_temp = FilterString(as_Data.ToUpper, " ")
                            If ls_temp.Length >= 6 Then
                                Return ls_temp.Substring(0, 3) + " " + ls_temp.Substring(3)
                            Else
                                Return as_Data
                            End If
                        Else
                            '  ... for US postal code, ensure format of 99999 or 99999-9999
                            If as_Data.Length = 6 Then
                                ' Length 6 ends up here whatever its last character is, so
                                ' "123456" is returned unchanged and does not get a dash.
                                If as_Data.Substring(5, 1) = "-" Then
                                    '  ... strange case of format of 99999- without numbers to follow, remove -
                                    Return as_Data.Substring(0, 5)
                                Else
                                    Return as_Data
                                End If
                            ElseIf as_Data.Length > 5 And as_Data.Length < 10 Then
                                ' Covers lengths 7 to 9 with no dash at index 5; "123456789"
                                ' becomes "12345-6789".
                                If as_Data.Substring(5, 1) <> "-" Then
                                    '   ... insert - if missing
                                    Return as_Data.Substring(0, 5) + "-" + as_Data.Substring(5)
                                Else
                                    Return as_Data
                                End If
                            Else
                                Return as_Data
                            End If
                        End If
                    Else
                        Return as_Data
                    End If
                Case cEnum.ValidateDataType.Telephone
                    If as_Data.Length > 0 Then
                        ' Removes the listed punctuation and spaces first; only an all-digit
                        ' result of 7 or 10 digits is reformatted.
                        ls_temp = FilterString(as_Data, "(),.- *#/\:;")
                        lb_ok = True
                        ' ... check for any non-numeric characters
                        For li_ix = 0 To ls_temp.Length - 1
                            If ls_temp.Substring(li_ix, 1) < "0" Or ls_temp.Substring(li_ix, 1) > "9" Then
                                lb_ok = False
                                Exit For
                            End If
                        Next li_ix
                        If lb_ok Then
                            ' ... format number
                            Select Case ls_temp.Length
                                ' Examples: "1234567" gives "123-4567", and "123.456.7890" filters
                                ' to ten digits and gives "(123) 456-7890". Other lengths, or
                                ' leftover characters that are not digits, return the original
                                ' text.
                                Case 7
                                    Return ls_temp.Substring(0, 3) + "-" + ls_temp.Substring(3)
                                Case 10
                                    Return "(" + ls_temp.Substring(0, 3) + ") " + ls_temp.Substring(3, 3) _
                                        + "-" + ls_temp.Substring(6)
                                Case Else
                                    Return as_Data
                            End Select
                        End If
                        Return as_Data
                    Else
                        Return as_Data
                    End If
                Case cEnum.ValidateDataType.EIN
                    '  ... reformat string to eliminate seperators and add as needed
                    ls_temp = FilterString(as_Data, "-/.,\")
                    ' Separators are removed before the dash is placed, so "123456789" and
                    ' "12/3456789" both become "12-3456789". Two or fewer characters return the
                    ' input.
                    If ls_temp.Length > 2 Then
                        If ls_temp.Substring(2, 1) <> "-" Then
                            Return ls_temp.Substring(0, 2) + "-" + ls_temp.Substring(2)
                        Else
                            Return as_Data
                        End If
                    Else
                        Return as_Data
                    End If
                Case cEnum.ValidateDataType.SSAN
                    '  ... reformat string to eliminate seperators and add as needed
                    ls_temp = FilterString(as_Data, "-/.,\")
                    ' The two dashes are added one after another to ls_temp, so "123456789"
                    ' becomes "123-456789" and then "123-45-6789".
                    If ls_temp.Length > 3 Then
                        If ls_temp.Substring(3, 1) <> "-" Then
                            ls_temp = ls_temp.Substring(0, 3) + "-" + ls_temp.Substring(3)
                        End If
                    End If
                    If ls_temp.Length > 6 Then
                        If ls_temp.Substring(6, 1) <> "-" Then
                            Return ls_temp.Substring(0, 6) + "-" + ls_temp.Substring(6)
                        End If
                    End If
                    ' The value is returned reformatted only after the second dash is placed at
                    ' index 6; every other path returns the original input.
                    Return as_Data
                Case Else
                    Return as_Data
            End Select
        End Function

        ''' <summary>
        ''' Doubling each single quote lets text go inside a quoted SQL string literal; for example,
        ''' "it's" becomes "it''s". Other characters are left as they are.
        ''' </summary>
        Public Shared Function DblApostrophe(ByVal as_Data As String) As String
            '  ... double apostrophy for string to insert into SQL statement
            Dim ls_String As String

            ls_String = as_Data.Replace("'", "''")
            Return ls_String
        End Function

        ''' <summary>
        ''' Returns a zero-based quarter: January to March give 0, October to December give 3.
        ''' </summary>
        Public Shared Function Quarter(ByVal ad_Date As Date) As Byte
            Select Case DateAndTime.Month(ad_Date)
                Case 1, 2, 3
                    Return 0
                Case 4, 5, 6
                    Return 1
                Case 7, 8, 9
                    Return 2
                Case 10, 11, 12
                    Return 3
                Case Else
                    Return 4
            End Select
        End Function

        ''' <summary>
        ''' Returns the Id of an aCkAct row with Status 1 and a RecordType other than 1, or 0 when
        ''' there is none or the query fails. The caller owns ao_Cnn, which has to be open already,
        ''' because ExecuteScalar throws on a closed connection and that would also return 0.
        ''' </summary>
        Public Shared Function FindCkAct(ByVal ao_Cnn As System.Data.OleDb.OleDbConnection) As Integer
            Dim ls_sql As String
            Dim ln_id As Object
            Dim ln_cmd As System.Data.OleDb.OleDbCommand

            Try
                '  ... find first active checking account
                ls_sql = "SELECT Id FROM aCkAct WHERE Status = " & CType(1, String) _
                    & " AND RecordType <> " & CType(1, String)
                ' The query has no ORDER BY, so when several rows match, the database decides
                ' which Id comes first.
                ln_cmd = New System.Data.OleDb.OleDbCommand(ls_sql, ao_Cnn)
                ' ExecuteScalar reads only the first column of the first row and returns Nothing
                ' when there are no rows; CType then turns Nothing into 0.
                ln_id = ln_cmd.ExecuteScalar
                ' A non-numeric value or a database null makes CType throw, and the Catch turns
                ' that into 0 as well.
                Return CType(ln_id, Integer)
            Catch MyException As System.Exception
                ' Because every failure becomes 0, callers cannot tell a missing account from an
                ' error, so 0 cannot serve as a real Id.
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Builds a name from its parts in the layout chosen by ae_Format. Each first or middle
        ''' part is prepared with a trailing space, so the parts can be joined directly; a blank
        ''' part becomes an empty string and simply drops out.
        ''' </summary>
        Public Shared Function FormatName(ByVal ae_Format As cEnum.FormatName, ByVal as_First As String, ByVal as_Middle As String, ByVal as_Last As String, Optional ByVal as_Prefix As String = "", Optional ByVal as_Suffix As String = "") As String
            Dim ls_first As String
            Dim ls_Middle As String
            Dim ls_Last As String
            Dim ls_Suffix As String
            Dim ls_Prefix As String
            Dim ls_mid As String
            Dim ls_fir As String
            Dim ls_mid_NoPunc As String
            Dim ls_fir_NoPunc As String

            ' Prefix and suffix are tested without trimming, so a value made only of spaces still
            ' adds its separator space.
            If as_Prefix = "" Then
                ls_Prefix = ""
            Else
                ls_Prefix = as_Prefix + " "
            End If
            ls_first = as_First.Trim
            If ls_first.Length = 0 Then
                ls_first = ""
                ls_fir = ""
                ls_fir_NoPunc = ""
            Else
                ' The full first name gets a trailing space, and the initials take the first
                ' character of the argument as passed, followed by ". " or by a plain space for
                ' the NoPunc layouts.
                ls_first = as_First.Trim + " "
                ls_fir = as_First.Substring(0, 1) + ". "
                ls_fir_NoPunc = as_First.Substring(0, 1) + " "
            End If
            ls_Middle = as_Middle.Trim
            If ls_Middle.Length = 0 Then
                ls_mid = ""
                ls_Middle = ""
                ls_mid_NoPunc = ""
            Else
                ls_mid = as_Middle.Substring(0, 1) + ". "
                ls_Middle = as_Middle.Trim + " "
                ls_mid_NoPunc = as_Middle.Substring(0, 1) + " "
            End If
            ' The last name is always trimmed and used, even when it is empty.
            ls_Last = as_Last.Trim
            If as_Suffix = "" Then
                ls_Suffix = ""
            Else
                ls_Suffix = " " + as_Suffix
            End If
            ' ... Last name is assumed to always be present
            Select Case ae_Format
                ' The comma layouts drop the comma when the first and middle parts they use are
                ' blank; for First "Ann", Middle "Beth", Last "Cole", LastFM gives "Cole, A. B. "
                ' with a trailing space.
                Case cEnum.FormatName.LastF
                    If ls_first.Trim = "" Then
                        Return ls_Last
                    Else
                        Return ls_Last + ", " + ls_fir
                    End If
                ' A middle initial with no first name still gets the comma: "Cole, B. ".
                Case cEnum.FormatName.LastFM
                    If ls_first = "" And ls_mid = "" Then
                        Return ls_Last
                    Else
                        Return ls_Last + ", " + ls_fir + ls_mid
                    End If
                Case cEnum.FormatName.LastFirst
                    If ls_first = "" Then
                        Return ls_Last
                    Else
                        Return ls_Last + ", " + ls_first
                    End If
                Case cEnum.FormatName.LastFirstM
                    If ls_first = "" And ls_mid = "" Then
                        Return ls_Last
                    Else
                        Return ls_Last + ", " + ls_first + ls_mid
                    End If
                Case cEnum.FormatName.LastFirstMiddle
                    If ls_first = "" And ls_Middle = "" Then
                        Return ls_Last
                    Else
                        Return ls_Last + ", " + ls_first + ls_Middle
                    End If
                Case cEnum.FormatName.LastSuffixFirstM
                    If ls_first = "" And ls_mid = "" Then
                        Return ls_Last + ls_Suffix
                    Else
                        Return ls_Last + ls_Suffix + ", " + ls_first + ls_mid
                    End If
                Case cEnum.FormatName.LastSuffixFirstMiddle
                    If ls_first = "" And ls_Middle = "" Then
                        Return ls_Last + ls_Suffix
                    Else
                        Return ls_Last + ls_Suffix + ", " + ls_first + ls_Middle
                    End If
                Case cEnum.FormatName.LastFirstNoComma
                    If ls_first = "" Then
                        Return ls_Last
                    Else
                        Return ls_Last + " " + ls_first
                    End If

                ' These forward layouts concatenate without any blank test; FirstMLast gives "Ann
                ' B. Cole", and PrefixFirstMiddleLastSuffix with prefix "Dr" and suffix "Jr" gives
                ' "Dr Ann Beth Cole Jr".
                Case cEnum.FormatName.FLast
                    Return ls_fir + ls_Last
                Case cEnum.FormatName.FMLast
                    Return ls_fir + ls_mid + ls_Last
                Case cEnum.FormatName.FirstLast
                    Return ls_first + ls_Last
                Case cEnum.FormatName.FirstMLast
                    Return ls_first + ls_mid + ls_Last
                Case cEnum.FormatName.FirstMiddleLast
                    Return ls_first + ls_Middle + ls_Last
                Case cEnum.FormatName.FirstMiddleLastSuffix
                    Return ls_first + ls_Middle + ls_Last + ls_Suffix
                Case cEnum.FormatName.PrefixFirstMLastSuffix
                    Return ls_Prefix + ls_first + ls_mid + ls_Last + ls_Suffix
                Case cEnum.FormatName.PrefixFirstMiddleLastSuffix
                    Return ls_Prefix + ls_first + ls_Middle + ls_Last + ls_Suffix

                ' The NoPunc layouts use the initials without periods; for example, FMLast_NoPunc
                ' gives "A B Cole" and LastFM_NoPunc gives "Cole A B ".
                Case cEnum.FormatName.FMLast_NoPunc
                    Return ls_fir_NoPunc + ls_mid_NoPunc + ls_Last
                Case cEnum.FormatName.LastFirstM_NoPunc
                    If ls_first = "" And ls_mid = "" Then
                        Return ls_Last
                    Else
                        Return ls_Last + " " + ls_first + ls_mid_NoPunc
                    End If
                Case cEnum.FormatName.LastFM_NoPunc
                    Return ls_Last + " " + ls_fir_NoPunc + ls_mid_NoPunc
                Case cEnum.FormatName.LastFirst_NoPunc
                    If ls_first = "" Then
                        Return ls_Last
                    Else
                        Return ls_Last + " " + ls_first
                    End If

                ' An unlisted format is built the same way as LastFirstM, which gives "Cole, Ann
                ' B. ".
                Case Else
                    If ls_first = "" And ls_mid = "" Then
                        Return ls_Last
                    Else
                        Return ls_Last + ", " + ls_first + ls_mid
                    End If
            End Select
        End Function

    End Class
