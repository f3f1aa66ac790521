' Renders check text: it wraps messages onto the print page, fetches message text from the aCkMsg
' table or from a text file chosen by check family, spells amounts in words, and builds the
' check-number label. GetTextFromFile ends each line with CrLf, the same break that PrintMessage
' treats as a forced new line. AmountToWords fills a word table and passes it to Translate3Digits:
' indexes 0–19 hold units and teens, and 20–27 hold the tens names.
Option Strict Off
Option Explicit On

Imports System.IO
Imports RenbeTix.Support.cEnumB
Imports Neodynamic.WinControls.BarcodeProfessional

Partial Public Class clsRpCK_Check
#Region " StructItem "
    Private Structure CkItem
        Dim CkData As Object

        Dim Family As CkFamily
        Dim HasPermission As Boolean
    End Structure
#End Region

#Region " PrintMessage "
    ''' <summary>
    ''' Draws a message word by word at (ar_X, ar_Y) in the check print font, wrapping when a line
    ''' would be wider than 750 units and stopping about 280 units below the start.
    ''' </summary>
    Private Shared Sub PrintMessage(ByVal as_Msg As String, _
                                    ByVal ar_X As Single, ByVal ar_Y As Single, _
                                    ByVal ar_Width As Single, ByVal ar_Height As Single, _
                                    ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        Const cs_RtCr As String = vbCrLf
        Const cs_Blank As String = vbCrLf & " "
        Dim li_Height As Integer
        Dim lf_Width As Single
        Dim lf_LeftMax As Single = 750
        Dim lf_Y As Single = ar_Y
        Dim li_Its As Integer
        Dim lo_Font As Font = go_RpController.CkAct.PrintSetup.Font
        Dim lo_Brush As System.Drawing.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        Dim ls_Phrase As String
        Dim lSize As SizeF

        li_Height = lo_Font.GetHeight(PArgs.Graphics)

        ' Putting a space after each CrLf makes Split leave the CrLf on the end of the word before
        ' it, which the check below uses to force a line break.
        as_Msg = Replace(as_Msg, cs_RtCr, cs_Blank)
        Dim las_Words() As String = Split(as_Msg, " ")
        For li_Its = 0 To UBound(las_Words)
            If li_Its = 0 Then
                ls_Phrase = las_Words(0) & " "
            Else
                ' The trial width includes the next word; if that overflows, the current phrase is
                ' drawn and the word starts the next line. A single word wider than the limit is
                ' still drawn whole.
                lSize = PArgs.Graphics.MeasureString(ls_Phrase & las_Words(li_Its), lo_Font)
                lf_Width = lSize.Width
                If lf_Width > lf_LeftMax Then
                    PArgs.Graphics.DrawString(ls_Phrase, lo_Font, lo_Brush, ar_X, lf_Y)
                    lf_Y += li_Height
                    ls_Phrase = ""
                End If
                ls_Phrase = ls_Phrase & las_Words(li_Its) & " "
            End If

            ' A word ending in CrLf ends the line even when the line is not full.
            If Right(las_Words(li_Its), 2) = cs_RtCr Then
                PArgs.Graphics.DrawString(ls_Phrase, lo_Font, lo_Brush, ar_X, lf_Y)
                lf_Y += li_Height
                ls_Phrase = ""
            End If

            ' Once the next line would fall past the 280-unit block less one font height, no more
            ' words are added; the phrase in progress is still drawn after the loop.
            If lf_Y > (ar_Y + 280 - lo_Font.Height) Then
                Exit For
            End If
        Next

        PArgs.Graphics.DrawString(ls_Phrase, lo_Font, lo_Brush, ar_X, lf_Y)
        lo_Brush.Dispose()
    End Sub
#End Region

#Region " GetMessage "
    ''' <summary>
    ''' OleDb binds ? placeholders by position, so the parameters must be added in the order they
    ''' appear in the SQL. ExecuteScalar gives the first column of the first row, so with no
    ''' matching row the result is Nothing.
    ''' </summary>
    Friend Shared Function GetMessage(ByVal ae_Family As CkFamily, _
                                      ByVal ai_Id As Integer) As String
        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim ls_Message As String

        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT Message FROM aCkMsg " & _
                             "WHERE Family = ?" & _
                             " AND IdItem = ?"
        lo_Cmd.Parameters.AddWithValue("Family", CInt(ae_Family))
        lo_Cmd.Parameters.AddWithValue("IdItem", ai_Id)
        ls_Message = lo_Cmd.ExecuteScalar
        Return ls_Message
    End Function
#End Region

#Region " GetTextFromFile "
    ''' <summary>
    ''' Reads a whole text file, with each line followed by CrLf. Families 1 and 2 take the path
    ''' from company settings, and 3 and 4 take it from as_FileSpec. For any other family the path
    ''' stays unset, opening fails, and "" is returned. A read error returns whatever was read
    ''' before it.
    ''' </summary>
    Friend Shared Function GetTextFromFile(ByVal ae_Family As CkFamily, _
                                           ByVal ai_Id As Integer, _
                                           Optional ByVal as_FileSpec As String = "") As String
        Dim ls_DocBase As String
        Dim ls_Result As String
        Dim lo_File As System.IO.StreamReader

        Select Case ae_Family
            Case 1
                ls_DocBase = go_Company.GetSetting("Check Options", "Payroll Message File", "")
            Case 2
                ls_DocBase = go_Company.GetSetting("Check Options", "Form 1099 Message File", "")
            Case 3, 4
                ls_DocBase = as_FileSpec
        End Select
        ls_Result = ""
        Try
            'Open File  
            lo_File = New System.IO.StreamReader(ls_DocBase)

            While lo_File.Peek > -1
                ls_Result &= lo_File.ReadLine & vbCrLf
            End While

            lo_File.Close()
        Catch ex As Exception
        End Try

        Return ls_Result
    End Function
#End Region

#Region " Amount To Words "
    ''' <summary>
    ''' Negative amounts give a void banner. Below one billion, and unless ab_ForceNumber is set,
    ''' dollars are spelled per three-digit group; otherwise a digit form such as "1,234 Dollars and
    ''' 56 Cents" is returned.
    ''' </summary>
    Private Overloads Shared Function AmountToWords(ByVal ac_Amount As Decimal, _
                                                    Optional ByVal ab_ForceNumber As Boolean = False) As String
        Dim Word(30) As String
        Dim ls_Cents As String
        Dim ls_Words As String
        Dim lc_Temp As Decimal
        Dim ls_Group As String
        Dim ls_Word As String

        Word(00) = "Zero "
        Word(10) = "Ten "
        Word(01) = "One "
        Word(11) = "Eleven "
        Word(02) = "Two "
        Word(12) = "Twelve "
        Word(03) = "Three "
        Word(13) = "Thirteen "
        Word(04) = "Four "
        Word(14) = "Fourteen "
        Word(05) = "Five "
        Word(15) = "Fifteen "
        Word(06) = "Six "
        Word(16) = "Sixteen "
        Word(07) = "Seven "
        Word(17) = "Seventeen "
        Word(08) = "Eight "
        Word(18) = "Eighteen "
        Word(09) = "Nine "
        Word(19) = "Nineteen "
        Word(20) = "Twenty"
        Word(24) = "Sixty"
        Word(21) = "Thirty"
        Word(25) = "Seventy"
        Word(22) = "Forty"
        Word(26) = "Eighty"
        Word(23) = "Fifty"
        Word(27) = "Ninety"

        If ac_Amount < 0 Then
            Return "V O I D - V O I D - V O I D"
        End If

        ls_Words = ""
        ' Pads to a fixed 12-character "MMMTTTHHH.CC" picture: 1234.56 gives "000001234.56", so
        ' millions "000", thousands "001", hundreds "234", cents "056".
        ls_Group = Right("000000000" & Format(ac_Amount, "0.00"), 12)
        Dim ls_Millions As String = Mid(ls_Group, 1, 3)
        Dim ls_Thousands As String = Mid(ls_Group, 4, 3)
        Dim ls_Hundreds As String = Mid(ls_Group, 7, 3)
        ls_Cents = "0" & Mid(ls_Group, 11, 2)
        If ac_Amount < 1000000000 And Not ab_ForceNumber Then
            If Val(ls_Millions) > 0 Then
                ls_Group = ls_Millions
                ls_Word = Translate3Digits(ls_Group, Word)
                ls_Words = ls_Word & "Million "
            End If
            If Val(ls_Thousands) > 0 Then
                ls_Group = ls_Thousands
                ls_Word = Translate3Digits(ls_Group, Word)
                ls_Words = ls_Words & ls_Word & "Thousand "
            End If
            If Val(ls_Hundreds) > 0 Then
                ls_Group = ls_Hundreds
                ls_Word = Translate3Digits(ls_Group, Word)
                ' Dollar is singular only when the whole dollar part is one: 1.00 gives "One
                ' Dollar and No Cents", but 1001.00 keeps "Dollars".
                If ls_Words = "" And ls_Word = "One " Then
                    ls_Group = " "
                Else
                    ls_Group = "s "
                End If
            ElseIf Val(ls_Millions) = 0 And Val(ls_Thousands) = 0 Then
                If ls_Words = "" Then
                    ls_Word = "Zero "
                    ls_Group = "s "
                End If
            Else
                ls_Word = ""
                ls_Group = "s "
            End If
            ls_Words = ls_Words & ls_Word & "Dollar" & ls_Group
            ls_Words = ls_Words & "and "
            If Val(ls_Cents) > 0 Then
                ' Under 10000 the cents are spelled, so 1234.56 ends with "Fifty-Six Cents"; from
                ' 10000 up they show as two digits, e.g. "07 Cents".
                If ac_Amount < 10000 Then
                    ls_Group = ls_Cents
                    ls_Word = Translate3Digits(ls_Group, Word)
                    If ls_Word = "One " Then ls_Group = "" Else ls_Group = "s"
                Else
                    ls_Word = Right("00" & Trim(Str(Val(ls_Cents))), 2) & " "
                    If ls_Word = "01 " Then ls_Group = "" Else ls_Group = "s"
                End If
                ls_Words = ls_Words & ls_Word & "Cent" & ls_Group
            Else
                ls_Words = ls_Words & "No Cents"
            End If
        Else
            lc_Temp = Int(ac_Amount)
            ls_Words = Format(lc_Temp, "###,###") & " Dollars and "
            ls_Words = ls_Words & Right(ls_Cents, 2) & " Cents"
        End If

        Return ls_Words
    End Function
#End Region

#Region " Translate3Digits "
    ''' <summary>
    ''' Spells a zero-padded three-digit group with a trailing space: "234" gives "Two Hundred
    ''' Thirty-Four ", and "000" gives "".
    ''' </summary>
    Private Shared Function Translate3Digits(ByVal as_3Digits As String, _
                                             ByVal as_Word() As String) As String
        Dim li_1Digit As Integer
        Dim li_2Digits As Integer
        Dim ls_Words As String = ""

        li_1Digit = Val(Left(as_3Digits, 1))
        If li_1Digit > 0 Then
            ls_Words = as_Word(li_1Digit) & "Hundred "
        End If
        li_1Digit = Val(Mid(as_3Digits, 2))
        If li_1Digit = 0 Then
            'Do Nothing
        Else
            If li_1Digit < 20 Then
                ls_Words = ls_Words & as_Word(li_1Digit)
            Else
                ' For 20–99 the tens digit plus 18 indexes the tens names (3 becomes 21,
                ' "Thirty"), and a non-zero ones digit is joined with a hyphen.
                li_2Digits = Int(li_1Digit / 10)
                li_1Digit = li_1Digit - (li_2Digits * 10)
                li_2Digits = li_2Digits + 18
                ls_Words = ls_Words & as_Word(li_2Digits)
                If li_1Digit > 0 Then
                    ls_Words = ls_Words & "-" & as_Word(li_1Digit)
                Else
                    ls_Words = ls_Words & " "
                End If
            End If
        End If

        Return ls_Words
    End Function
#End Region

#Region " FormatCheckNumber "
    ''' <summary>
    ''' When the report is displayed, this shows the check number ("None" for -1, "EFTPS" for -2)
    ''' followed by the next number in brackets, e.g. (-1, 1005) gives "None [1005]". Otherwise it
    ''' returns only the next number.
    ''' </summary>
    Private Shared Function FormatCheckNumber(ByVal ai_CheckNumber As Integer, _
                                              ByVal ai_NextNumber As Integer) As String
        Dim ls_CheckNumber As String

        If go_RpController.IsDisplayed Then
            Select Case ai_CheckNumber
                Case -1
                    ls_CheckNumber = "None"
                Case -2
                    ls_CheckNumber = "EFTPS"
                Case Else
                    ls_CheckNumber = ai_CheckNumber
            End Select
            ls_CheckNumber &= " [" & ai_NextNumber & "]"
        Else
            ls_CheckNumber = ai_NextNumber
        End If

        Return ls_CheckNumber
    End Function
#End Region

End Class
