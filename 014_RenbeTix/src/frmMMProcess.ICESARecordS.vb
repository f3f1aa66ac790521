' Builds one fixed-width employee record for a state wage report. The record starts with "S" and
' its field contents depend on the report identifier held in go_RpController. Process_ICESA_S
' takes one W2Type value and also reads shared state: the controller's start and end dates,
' go_Company settings and clsCoState UI account numbers. It returns the record in a StringBuilder.
' Each field is inserted at its zero-based offset in ascending order, and the builder is then
' trimmed to the record length, so each field's width must reach the next insert's offset or every
' later field shifts.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Partial Public Class frmMMProcess
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' The builder starts as 275 blanks, and Insert never overwrites: each field is pushed in front
    ''' of that blank tail, so the text grows past 275 while the blanks act as filler. When an
    ''' insert targets an offset beyond the text written so far, the blanks in between stay, so a
    ''' short field leaves blanks before the next field instead of shifting it. The closing Length
    ''' assignment drops the leftover tail.
    ''' </summary>
    Private Function Process_ICESA_S(ByVal au_W2 As clsRpTX_FormW2.W2Type) As System.Text.StringBuilder
        Dim ls_Temp As String = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "
        Dim lo_W2 As System.Text.StringBuilder = New System.Text.StringBuilder(New String(" ", 275))
        lo_W2.Insert(0, "S")

        ' Dashes are removed, so "123-45-6789" becomes nine digits. An empty value, or one that
        ' fails SSANCheck, is replaced by a per-report filler. Each filler is nine characters
        ' wide, so the name still starts at offset 10.
        Dim ls_SSAN As String = au_W2.SSAN.Replace("-", "").Trim()
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.AL_W2 : If ls_SSAN = "" Or Not SSANCheck(ls_SSAN) Then ls_SSAN = "888888888"
            Case cEnumR.RpIdentifier.E8_PA, cEnumR.RpIdentifier.PA_UC20, cEnumR.RpIdentifier.WV_UTX, _
            cEnumR.RpIdentifier.SC_CT, cEnumR.RpIdentifier.VA_VL : If ls_SSAN = "" Or Not SSANCheck(ls_SSAN) Then ls_SSAN = "I        "
            Case Else : If ls_SSAN = "" Or Not SSANCheck(ls_SSAN) Then ls_SSAN = "000000000"
        End Select
        lo_W2.Insert(1, ls_SSAN)

        ' The name fields end at offset 43 either way. AL_W2 and PA_UC20 use one combined "LAST
        ' FIRST M" field of 27 characters plus 6 blanks; for Smith, John, Lee that is "SMITH JOHN
        ' L" followed by 15 blanks. The other reports use last name (20), first name (12) and
        ' middle initial (1), each cut or padded to its width.
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.AL_W2, cEnumR.RpIdentifier.PA_UC20
                ls_Temp = au_W2.LastName.Trim().ToUpper() & " " & au_W2.FirstName.ToUpper()
                ' Only the first letter of a non-blank middle name is kept. The first name is not
                ' trimmed here, so its own trailing blanks stay inside the combined field.
                If au_W2.MiddleName.Trim().Length > 0 Then ls_Temp &= " " & au_W2.MiddleName.ToUpper().Substring(0, 1)
                ls_Temp = ls_Temp.PadRight(27, " ")
                If ls_Temp.Length > 27 Then ls_Temp = ls_Temp.Substring(0, 27)
                lo_W2.Insert(10, ls_Temp)
                lo_W2.Insert(37, New String(" ", 6))
            Case Else
                ls_Temp = au_W2.LastName.Trim().ToUpper().PadRight(20, " ")
                If ls_Temp.Length > 20 Then ls_Temp = ls_Temp.Substring(0, 20)
                lo_W2.Insert(10, ls_Temp)
                ls_Temp = au_W2.FirstName.Trim().ToUpper().PadRight(12, " ")
                If ls_Temp.Length > 12 Then ls_Temp = ls_Temp.Substring(0, 12)
                lo_W2.Insert(30, ls_Temp)
                ' PadRight(1) turns an empty middle name into a single blank, so the one-character
                ' field keeps its width.
                ls_Temp = au_W2.MiddleName.Trim.ToUpper.PadRight(1, " ")
                If ls_Temp.Length > 1 Then ls_Temp = ls_Temp.Substring(0, 1)
                lo_W2.Insert(42, ls_Temp)
        End Select

        ' Offset 43 holds the state code from StateCode for the employee's UI state, or two blanks
        ' for the listed reports.
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.AL_W2, cEnumR.RpIdentifier.CT_UTA, _
            cEnumR.RpIdentifier.PA_UC20 : ls_Temp = "  "
            Case Else : ls_Temp = StateCode(au_W2.UIState)
        End Select
        lo_W2.Insert(43, ls_Temp)

        Select Case go_RpController.Identifier
            ' E8_AL writes the end month, zero-padded, followed by the literal "06"; a March end
            ' date gives "0306". Every other report leaves these four characters blank.
            Case cEnumR.RpIdentifier.E8_AL : ls_Temp = go_RpController.DateEnd.Month.ToString.PadLeft(2, "0") & "06" : lo_W2.Insert(45, ls_Temp)
            Case Else : lo_W2.Insert(45, New String(" ", 4))
        End Select

        ' Money is written as whole cents with no decimal point, zero-padded on the left: 12345.67
        ' formats as "12345.67", becomes "1234567", then "00000001234567". PadLeft never
        ' truncates, so an amount needing more than 14 digits pushes later fields right. VA_VL
        ' writes UIExemptWages only for officers and zeros otherwise.
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.AL_W2, cEnumR.RpIdentifier.PA_E8, _
            cEnumR.RpIdentifier.PA_UC20, cEnumR.RpIdentifier.SC_CT : ls_Temp = New String(" ", 14)
            Case cEnumR.RpIdentifier.IL_UTAX, cEnumR.RpIdentifier.WV_UTX : ls_Temp = New String("0", 14)
            Case cEnumR.RpIdentifier.VA_VL : If au_W2.Officer Then ls_Temp = Format(au_W2.UIExemptWages, "0.00") Else ls_Temp = "0"
                ls_Temp = ls_Temp.Replace(".", "") : ls_Temp = ls_Temp.PadLeft(14, "0")
            Case Else : ls_Temp = Format(au_W2.UITotalWages, "0.00")
                ls_Temp = ls_Temp.Replace(".", "") : ls_Temp = ls_Temp.PadLeft(14, "0")
        End Select
        lo_W2.Insert(49, ls_Temp)


        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.AL_W2, cEnumR.RpIdentifier.CT_UTA, _
            cEnumR.RpIdentifier.E8_AL, cEnumR.RpIdentifier.PA_UC20 : ls_Temp = New String(" ", 14)
            Case cEnumR.RpIdentifier.IA_IA950, cEnumR.RpIdentifier.IL_UTAX, _
            cEnumR.RpIdentifier.MN_UIFR, cEnumR.RpIdentifier.E8_PA, _
            cEnumR.RpIdentifier.PA_E8, cEnumR.RpIdentifier.WV_UTX, _
            cEnumR.RpIdentifier.SC_CT, cEnumR.RpIdentifier.VA_VL : ls_Temp = Format(au_W2.UITotalWages, "0.00")
                ls_Temp = ls_Temp.Replace(".", "") : ls_Temp = ls_Temp.PadLeft(14, "0")
            ' "0.00" with the point removed is "000", so this branch yields fourteen zeros, the
            ' same as the explicit zero fields.
            Case Else : ls_Temp = "0.00" : ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(14, "0")
        End Select
        lo_W2.Insert(63, ls_Temp)

        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.AL_W2, cEnumR.RpIdentifier.CT_UTA, _
            cEnumR.RpIdentifier.E8_AL, cEnumR.RpIdentifier.PA_E8, _
            cEnumR.RpIdentifier.PA_UC20, cEnumR.RpIdentifier.SC_CT : ls_Temp = New String(" ", 14)
            Case cEnumR.RpIdentifier.IL_UTAX : ls_Temp = New String("0", 14)
            Case Else : ls_Temp = Format(au_W2.UIExcessWages, "0.00")
                ls_Temp = ls_Temp.Replace(".", "") : ls_Temp = ls_Temp.PadLeft(14, "0")
        End Select
        lo_W2.Insert(77, ls_Temp)

        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.AL_W2, cEnumR.RpIdentifier.CT_UTA, _
            cEnumR.RpIdentifier.E8_AL, cEnumR.RpIdentifier.PA_UC20 : ls_Temp = New String(" ", 14)
            Case cEnumR.RpIdentifier.IL_UTAX : ls_Temp = New String("0", 14)
            Case Else : ls_Temp = Format(au_W2.UITaxableWages, "0.00")
                ls_Temp = ls_Temp.Replace(".", "") : ls_Temp = ls_Temp.PadLeft(14, "0")
        End Select
        lo_W2.Insert(91, ls_Temp)

        ' This 15-character field ends at offset 120, where the report-specific tail of the record
        ' begins.
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.AL_W2, cEnumR.RpIdentifier.CT_UTA, _
            cEnumR.RpIdentifier.E8_AL, cEnumR.RpIdentifier.PA_E8, cEnumR.RpIdentifier.PA_UC20, _
            cEnumR.RpIdentifier.WV_UTX, cEnumR.RpIdentifier.SC_CT, cEnumR.RpIdentifier.VA_VL : ls_Temp = New String(" ", 15)
            Case cEnumR.RpIdentifier.CA_DE9, cEnumR.RpIdentifier.IL_UTAX : ls_Temp = New String("0", 15)
            Case Else : ls_Temp = "0.00" : ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(15, "0")
        End Select
        lo_W2.Insert(105, ls_Temp)

        ' From offset 120, each report has its own layout that runs to at least offset 275. Widths
        ' that overrun 275 are cut by the final Length assignment.
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.AL_W2
                lo_W2.Insert(120, New String(" ", 3))
                lo_W2.Insert(123, "AL")
                lo_W2.Insert(125, New String(" ", 2))
                ls_Temp = go_RpController.DateEnd.Month.ToString.PadLeft(2, "0")
                ' Same month-plus-"06" form as the E8_AL field at offset 45.
                lo_W2.Insert(127, ls_Temp & "06")
                ls_Temp = Format(au_W2.UITotalWages, "0.00")
                ls_Temp = ls_Temp.Replace(".", "") : ls_Temp = ls_Temp.PadLeft(9, "0")
                lo_W2.Insert(131, ls_Temp)
                ' The AL account is padded to 9 characters but not cut. With nine characters it
                ' ends at 149, and because the next insert is at 150, one filler blank remains at
                ' 149.
                ls_Temp = clsCoState.GetAccountUI("AL").Replace("-", "").PadRight(9, " ")
                lo_W2.Insert(140, ls_Temp)
                lo_W2.Insert(150, New String(" ", 125))

            Case cEnumR.RpIdentifier.IL_UTAX
                lo_W2.Insert(120, New String("0", 9))
                lo_W2.Insert(129, New String(" ", 2))
                lo_W2.Insert(131, New String(" ", 3))
                lo_W2.Insert(134, New String(" ", 8))
                lo_W2.Insert(142, "UTAX")
                ' The IL account is cut to its first 7 characters and then zero-padded on the
                ' left, so "12-3456" becomes "123456" and then "0123456".
                ls_Temp = clsCoState.GetAccountUI("IL").Replace("-", "")
                If ls_Temp.Length > 7 Then ls_Temp = ls_Temp.Substring(0, 7)
                ls_Temp = ls_Temp.PadLeft(7, "0")
                lo_W2.Insert(146, ls_Temp)
                lo_W2.Insert(153, New String(" ", 8))
                ' An empty plant setting (the default passed) becomes "000". A value longer than
                ' three characters is not cut and would shift the fields after it.
                ls_Temp = go_Company.GetSetting("State Additional IL", "Plant", "")
                ls_Temp = ls_Temp.PadLeft(3, "0")
                lo_W2.Insert(161, ls_Temp)
                lo_W2.Insert(164, New String(" ", 12))
                lo_W2.Insert(176, New String("0", 14))
                lo_W2.Insert(190, New String("0", 14))
                lo_W2.Insert(204, New String(" ", 2))
                lo_W2.Insert(206, New String(" ", 1))
                lo_W2.Insert(207, New String(" ", 1))
                lo_W2.Insert(208, New String(" ", 1))
                lo_W2.Insert(209, New String(" ", 1))
                lo_W2.Insert(210, New String(" ", 1))
                lo_W2.Insert(211, New String(" ", 1))
                lo_W2.Insert(212, New String(" ", 1))
                lo_W2.Insert(213, New String(" ", 1))
                ls_Temp = go_RpController.DateEnd.Month.ToString.PadLeft(2, "0")
                ' The end month, zero-padded to two digits, is followed by the fixed text "2006",
                ' six characters in all.
                lo_W2.Insert(214, ls_Temp & "2006")
                lo_W2.Insert(220, New String(" ", 6))
                lo_W2.Insert(226, New String(" ", 6))
                lo_W2.Insert(232, New String(" ", 44))

            Case cEnumR.RpIdentifier.CT_UTA
                ' CT_UTA leaves the whole tail blank. The 212 blanks reach past 275, and the
                ' excess is trimmed at the end.
                lo_W2.Insert(120, New String(" ", 212))

            Case cEnumR.RpIdentifier.E8_AL
                lo_W2.Insert(120, New String(" ", 9))
                ' UIWeeks is converted to text implicitly (Option Strict Off) and zero-padded to
                ' two characters, so 9 becomes "09".
                ls_Temp = au_W2.UIWeeks : ls_Temp = ls_Temp.PadLeft(2, "0")
                lo_W2.Insert(129, ls_Temp)
                lo_W2.Insert(131, New String(" ", 3))
                ' 1/1/1753 marks a missing date and becomes four blanks. Otherwise the date is
                ' written as month then two-digit year.
                If au_W2.DateHired = #1/1/1753# Then ls_Temp = "    " Else ls_Temp = Format(au_W2.DateHired, "MMyy")
                lo_W2.Insert(134, ls_Temp)
                If au_W2.DateTerminated = #1/1/1753# Then ls_Temp = "    " Else ls_Temp = Format(au_W2.DateTerminated, "MMyy")
                lo_W2.Insert(138, ls_Temp)
                lo_W2.Insert(142, "UTAX")
                lo_W2.Insert(146, New String(" ", 129))

            Case cEnumR.RpIdentifier.E8_PA
                lo_W2.Insert(120, New String(" ", 9))
                ls_Temp = au_W2.UIWeeks : ls_Temp = ls_Temp.PadLeft(2, "0")
                lo_W2.Insert(129, ls_Temp)
                lo_W2.Insert(131, New String(" ", 3))
                lo_W2.Insert(134, New String(" ", 8))
                lo_W2.Insert(142, "UTAX")
                ls_Temp = clsCoState.GetAccountUI(au_W2.UIState).Replace("-", "")
                ' The account is cut or padded to exactly 15 characters so the unit field lands
                ' at 161.
                If ls_Temp.Length > 15 Then ls_Temp = ls_Temp.Substring(0, 15)
                ls_Temp = ls_Temp.PadRight(15, " ")
                lo_W2.Insert(146, ls_Temp)
                ' The unit setting defaults to "000" and is zero-padded to 15, so the default
                ' writes fifteen zeros.
                ls_Temp = go_Company.GetSetting("State Additional OH", "Unit", "000").PadLeft(15, "0")
                lo_W2.Insert(161, ls_Temp)
                lo_W2.Insert(176, New String(" ", 14))
                lo_W2.Insert(190, New String(" ", 14))
                lo_W2.Insert(204, New String(" ", 2))
                lo_W2.Insert(206, New String(" ", 1))
                lo_W2.Insert(207, New String(" ", 1))
                lo_W2.Insert(208, New String(" ", 1))
                lo_W2.Insert(209, New String(" ", 1))
                lo_W2.Insert(210, New String(" ", 1))
                ' These are three flags, one per month, starting at the controller's start month.
                ' Each flag is "1" when cGen.BitCheck reports that month number set in
                ' MonthlyEmployment. A start month of 4 tests months 4, 5 and 6.
                Dim li_Temp As Int32 = go_RpController.DateStart.Month
                If cGen.BitCheck(au_W2.MonthlyEmployment, li_Temp) Then ls_Temp = "1" Else ls_Temp = "0"
                lo_W2.Insert(211, ls_Temp) : li_Temp += 1
                If cGen.BitCheck(au_W2.MonthlyEmployment, li_Temp) Then ls_Temp = "1" Else ls_Temp = "0"
                lo_W2.Insert(212, ls_Temp) : li_Temp += 1
                If cGen.BitCheck(au_W2.MonthlyEmployment, li_Temp) Then ls_Temp = "1" Else ls_Temp = "0"
                lo_W2.Insert(213, ls_Temp)
                ls_Temp = go_RpController.DateEnd.Month.ToString.PadLeft(2, "0")
                lo_W2.Insert(214, ls_Temp & "2006")
                lo_W2.Insert(220, New String(" ", 6))
                lo_W2.Insert(226, New String(" ", 6))
                ' 232 plus 54 runs past 275; the surplus is trimmed at the end.
                lo_W2.Insert(232, New String(" ", 54))

            Case cEnumR.RpIdentifier.PA_E8
                lo_W2.Insert(120, New String(" ", 12))
                lo_W2.Insert(142, "UTAX")
                ' The PA_E8 account is neither padded nor cut. A shorter account leaves filler
                ' blanks before offset 161; a longer one shifts the rest of the record.
                ls_Temp = clsCoState.GetAccountUI(au_W2.UIState).Replace("-", "")
                lo_W2.Insert(146, ls_Temp)
                lo_W2.Insert(161, New String(" ", 53))
                ls_Temp = go_RpController.DateEnd.Month.ToString.PadLeft(2, "0")
                lo_W2.Insert(214, ls_Temp & "2006")
                lo_W2.Insert(220, New String(" ", 44))

            Case cEnumR.RpIdentifier.PA_UC20
                lo_W2.Insert(120, New String(" ", 3))
                lo_W2.Insert(123, StateCode("PA"))
                lo_W2.Insert(125, New String(" ", 2))
                ls_Temp = go_RpController.DateEnd.Month.ToString.PadLeft(2, "0")
                lo_W2.Insert(127, ls_Temp & "06")
                ls_Temp = Format(au_W2.UITotalWages, "0.00")
                ls_Temp = ls_Temp.Replace(".", "") : ls_Temp = ls_Temp.PadLeft(9, "0")
                lo_W2.Insert(131, ls_Temp)
                lo_W2.Insert(140, New String(" ", 9))
                ' Weeks are rounded to a whole number before padding here, while the other reports
                ' pad UIWeeks as it is.
                Dim ld_Temp As Decimal = cGen.Round(au_W2.UIWeeks, cEnum.Round.Whole)
                ls_Temp = ld_Temp.ToString.PadLeft(2, "0")
                lo_W2.Insert(149, ls_Temp)
                lo_W2.Insert(151, New String(" ", 124))

            Case cEnumR.RpIdentifier.WV_UTX
                lo_W2.Insert(120, New String(" ", 9))
                lo_W2.Insert(129, New String(" ", 13))
                lo_W2.Insert(142, "UTAX")
                ' Spaces as well as dashes are stripped from the WV account, which is then
                ' inserted unpadded. The insert at 161 relies on the filler blanks to cover any
                ' gap.
                ls_Temp = clsCoState.GetAccountUI(au_W2.UIState).Replace("-", "").Replace(" ", "")
                lo_W2.Insert(146, ls_Temp)
                lo_W2.Insert(161, New String(" ", 15))
                lo_W2.Insert(176, New String(" ", 28))
                lo_W2.Insert(204, New String(" ", 7))
                Dim li_Temp As Int32 = go_RpController.DateStart.Month
                If cGen.BitCheck(au_W2.MonthlyEmployment, li_Temp) Then ls_Temp = "1" Else ls_Temp = "0"
                lo_W2.Insert(211, ls_Temp) : li_Temp += 1
                If cGen.BitCheck(au_W2.MonthlyEmployment, li_Temp) Then ls_Temp = "1" Else ls_Temp = "0"
                lo_W2.Insert(212, ls_Temp) : li_Temp += 1
                If cGen.BitCheck(au_W2.MonthlyEmployment, li_Temp) Then ls_Temp = "1" Else ls_Temp = "0"
                lo_W2.Insert(213, ls_Temp)
                ls_Temp = go_RpController.DateEnd.Month.ToString.PadLeft(2, "0")
                lo_W2.Insert(214, New String(" ", 61))

            ' This branch is the shared layout for the remaining reports. SC_CT and VA_VL blank
            ' most numeric fields that the other reports fill with zeros.
            Case Else
                Select Case go_RpController.Identifier
                    Case cEnumR.RpIdentifier.SC_CT, cEnumR.RpIdentifier.VA_VL : ls_Temp = New String(" ", 9)
                    Case Else : ls_Temp = "0.00" : ls_Temp = ls_Temp.Replace(".", "")
                        ls_Temp = ls_Temp.PadLeft(9, "0")
                End Select
                lo_W2.Insert(120, ls_Temp)
                Select Case go_RpController.Identifier
                    Case cEnumR.RpIdentifier.SC_CT, cEnumR.RpIdentifier.VA_VL : ls_Temp = "  "
                    Case Else : ls_Temp = au_W2.UIWeeks : ls_Temp = ls_Temp.PadLeft(2, "0")
                End Select
                lo_W2.Insert(129, ls_Temp)
                Select Case go_RpController.Identifier
                    Case cEnumR.RpIdentifier.VA_VL
                        ' VA_VL writes hours rounded to a whole number as four digits plus two
                        ' blanks, ending at 137. Filler blanks then cover 137 to 141 before "UTAX"
                        ' at 142.
                        ls_Temp = CStr(cGen.Round(au_W2.UIHours, cEnum.Round.Whole))
                        ls_Temp = ls_Temp.PadLeft(4, "0")
                        lo_W2.Insert(131, ls_Temp)
                        lo_W2.Insert(135, "  ")
                    Case cEnumR.RpIdentifier.SC_CT
                        lo_W2.Insert(131, New String(" ", 3))
                        lo_W2.Insert(134, New String(" ", 8))
                    Case Else
                        ' The other reports write UIHours unrounded, converted implicitly and
                        ' zero-padded to three. A longer value widens the field and shifts
                        ' everything after it.
                        ls_Temp = au_W2.UIHours : ls_Temp = ls_Temp.PadLeft(3, "0")
                        lo_W2.Insert(131, ls_Temp)
                        lo_W2.Insert(134, New String(" ", 8))
                End Select
                lo_W2.Insert(142, "UTAX")
                ' The account is stripped of dashes and spaces, then right-padded to 15 when
                ' shorter, which keeps offset 161 for the next field.
                ls_Temp = clsCoState.GetAccountUI(au_W2.UIState).Replace("-", "")
                ls_Temp = ls_Temp.Replace(" ", "")
                ls_Temp = ls_Temp.PadRight(15, " ")
                lo_W2.Insert(146, ls_Temp)
                Select Case go_RpController.Identifier
                    Case cEnumR.RpIdentifier.IL_UTAX
                        ls_Temp = go_Company.GetSetting("State Additional IL", "Plant", "")
                        ls_Temp = ls_Temp.PadRight(15, " ")
                    ' MN_UIFR writes "0000" followed by 11 blanks to fill the 15-character field.
                    Case cEnumR.RpIdentifier.MN_UIFR : ls_Temp = "0000           "
                    Case Else : ls_Temp = New String(" ", 15)
                End Select
                lo_W2.Insert(161, ls_Temp)
                Select Case go_RpController.Identifier
                    Case cEnumR.RpIdentifier.SC_CT, cEnumR.RpIdentifier.VA_VL
                        ls_Temp = New String(" ", 14)
                    Case Else
                        ls_Temp = "0.00" : ls_Temp = ls_Temp.Replace(".", "")
                        ls_Temp = ls_Temp.PadLeft(14, "0")
                End Select
                lo_W2.Insert(176, ls_Temp)
                Select Case go_RpController.Identifier
                    Case cEnumR.RpIdentifier.SC_CT, cEnumR.RpIdentifier.VA_VL
                        ls_Temp = New String(" ", 14)
                    Case Else
                        ls_Temp = "0.00" : ls_Temp = ls_Temp.Replace(".", "")
                        ls_Temp = ls_Temp.PadLeft(14, "0")
                End Select
                lo_W2.Insert(190, ls_Temp)
                If au_W2.Seasonal Then ls_Temp = "  " Else ls_Temp = "  "
                lo_W2.Insert(204, ls_Temp)

                lo_W2.Insert(206, " ")
                lo_W2.Insert(207, " ")
                Select Case go_RpController.Identifier
                    Case cEnumR.RpIdentifier.MN_UIFR : lo_W2.Insert(208, "0")
                    Case Else : lo_W2.Insert(208, " ")
                End Select
                Select Case go_RpController.Identifier
                    ' The officer flag, "1" or "0", is written only for CA_DE9, MN_UIFR and VA_VL;
                    ' the other reports get a blank.
                    Case cEnumR.RpIdentifier.CA_DE9, cEnumR.RpIdentifier.MN_UIFR, cEnumR.RpIdentifier.VA_VL
                        If au_W2.Officer Then ls_Temp = "1" Else ls_Temp = "0"
                    Case Else : ls_Temp = " "
                End Select
                lo_W2.Insert(209, ls_Temp)
                lo_W2.Insert(210, " ")
                ' These are the same three month flags as above, starting at the controller's
                ' start month.
                Dim li_Temp As Int32 = go_RpController.DateStart.Month
                If cGen.BitCheck(au_W2.MonthlyEmployment, li_Temp) Then ls_Temp = "1" Else ls_Temp = "0"
                lo_W2.Insert(211, ls_Temp) : li_Temp += 1
                If cGen.BitCheck(au_W2.MonthlyEmployment, li_Temp) Then ls_Temp = "1" Else ls_Temp = "0"
                lo_W2.Insert(212, ls_Temp) : li_Temp += 1
                If cGen.BitCheck(au_W2.MonthlyEmployment, li_Temp) Then ls_Temp = "1" Else ls_Temp = "0"
                lo_W2.Insert(213, ls_Temp)
                ls_Temp = go_RpController.DateEnd.Month.ToString.PadLeft(2, "0")
                lo_W2.Insert(214, ls_Temp & "2006")
                Select Case go_RpController.Identifier
                    Case cEnumR.RpIdentifier.SC_CT, cEnumR.RpIdentifier.VA_VL
                        ls_Temp = New String(" ", 6)
                    Case Else
                        ' The hire date is written as MMyyyy. 1/1/1753 (no hire date) is written
                        ' as blanks.
                        If au_W2.DateHired = #1/1/1753# Then ls_Temp = New String(" ", 6) Else ls_Temp = Format(au_W2.DateHired, "MMyyyy")
                End Select
                lo_W2.Insert(220, ls_Temp)
                ' For MN_UIFR, a missing termination date (1/1/1753) is written as six zeros
                ' rather than blanks; the other reports use blanks or MMyyyy.
                Select Case go_RpController.Identifier
                    Case cEnumR.RpIdentifier.MN_UIFR
                        If au_W2.DateTerminated = #1/1/1753# Then
                            ls_Temp = New String("0", 6)
                        Else
                            ls_Temp = Format(au_W2.DateTerminated, "MMyyyy")
                        End If
                    Case cEnumR.RpIdentifier.SC_CT, cEnumR.RpIdentifier.VA_VL
                        ls_Temp = New String(" ", 6)
                    Case Else
                        If au_W2.DateTerminated = #1/1/1753# Then ls_Temp = New String(" ", 6) Else ls_Temp = Format(au_W2.DateTerminated, "MMyyyy")
                End Select
                lo_W2.Insert(226, ls_Temp)
                ' Both branches fill 43 characters from offset 232, ending at 275.
                Select Case go_RpController.Identifier
                    Case cEnumR.RpIdentifier.MN_UIFR
                        lo_W2.Insert(232, "0"c)
                        lo_W2.Insert(233, New String(" ", 42))
                    Case Else : lo_W2.Insert(232, New String(" ", 43))
                End Select
        End Select

        ' The blank goes at 275, ahead of the leftover filler. Setting Length then cuts the record
        ' to 275, which drops that blank, or for IL_UTAX to 276, where the blank is the last
        ' character.
        lo_W2.Insert(275, " ")
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.IL_UTAX : lo_W2.Length = 276
            Case Else : lo_W2.Length = 275
        End Select
        Return lo_W2
    End Function
End Class
