' Builds one fixed-width, 512-character RS record, the state wages and tax line, from one
' employee's W-2 data. Each field is chosen by the report identifier in Go_RpController. For the
' general W2 report it also depends on the employee's state and on the ppRSSource slot (state,
' local, combined or UI) feeding the line. A StringBuilder that starts as 512 blanks takes each
' field in column order at its zero-based start, and the result is cut back to 512 characters at
' the end. ls_State, set in the first step, steers many later W2 branches, and company and program
' settings supply several state-specific codes.
Option Strict Off
Option Explicit On
Imports RenbeTix.Support
Imports RenbeTix.Support.cGen

Partial Public Class frmMMProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the builder itself, with its Length already set to 512, rather than a string.
    ''' ae_Source picks which slot of the W-2 the line reports: one of the two state slots, one of
    ''' the two local slots, a combined state-plus-local slot, or the UI state.
    ''' Go_RpController.Identifier picks the column layout, and the report's DateStart and DateEnd
    ''' supply months, years and the quarter.
    ''' </summary>
    Private Function Process_MMREF_RS(ByVal au_W2 As clsRpTX_FormW2.W2Type, ByVal ae_Source As ppRSSource) As System.Text.StringBuilder
        ' State of the slot chosen by ae_Source. The W2 report's entity, period, wage, date,
        ' account, state code, other-data and trailing sections all test it, mostly for NJ, OH, AL
        ' and KY.
        Dim ls_State As String
        ' Scratch value reused by every field; each section sets it before inserting.
        Dim ls_Work As String

        ' RS - State Wages and Tax Record
        ' 001-002     Record Code                            Constant: "RS"
        ' 003-004     State Code
        Dim lsb_Line As New System.Text.StringBuilder(New String(" "c, 512))
        ' Every insert below goes at the zero-based start of its field, which is also the end of
        ' the text written so far, so the original 512 blanks keep sliding right as trailing
        ' padding. After RS and a two-character code the text is those four characters followed by
        ' the 512 blanks, and the next insert at 4 lands right after them. A value shorter than
        ' its slot leaves the gap to padding blanks; a longer one has the next field inserted
        ' inside it unless its excess is blanks.
        lsb_Line.Insert(0, "RS")
        Select Case ae_Source
            ' Combined sources read the same state slot as plain state sources, and columns 3-4
            ' hold StateCode of that slot's state.
            Case ppRSSource.State0, ppRSSource.Combo0 : ls_State = au_W2.State0 : ls_Work = StateCode(ls_State)
            ' Local sources still set ls_State from the slot, but only Ohio gets a code here; any
            ' other state writes two blanks.
            Case ppRSSource.Local0 : ls_State = au_W2.State0 : If ls_State = "OH" Then ls_Work = StateCode("OH") Else ls_Work = "  "
            Case ppRSSource.State1, ppRSSource.Combo1 : ls_State = au_W2.State1 : ls_Work = StateCode(ls_State)
            Case ppRSSource.Local1 : ls_State = au_W2.State1 : If ls_State = "OH" Then ls_Work = StateCode("OH") Else ls_Work = "  "
            ' The UI source takes its state from UIState rather than either withholding slot.
            Case ppRSSource.StateUI : ls_State = au_W2.UIState : ls_Work = StateCode(ls_State)
        End Select
        ' Always exactly two characters here, so the entity code that follows starts at column 5.
        lsb_Line.Insert(2, ls_Work)

        ' 005-009     Entity Code / Agent Indicator
        Select Case Go_RpController.Identifier
            ' On the general W2 report, New Jersey and Ohio leave the entity code blank. Other
            ' states copy the entity of the chosen state or local slot, and the UI source writes
            ' blanks.
            Case cEnumR.RpIdentifier.mmrptW2
                Select Case ls_State
                    Case "NJ"
                        ls_Work = New String(" "c, 5)
                    Case "OH"
                        ls_Work = New String(" "c, 5)
                    Case Else
                        Select Case ae_Source
                            Case ppRSSource.State0, ppRSSource.Combo0
                                ' Entity values are written as stored, neither trimmed nor padded,
                                ' so they must fit five columns; a shorter one is blank-filled by
                                ' the padding.
                                ls_Work = au_W2.State0Entity
                            Case ppRSSource.Local0
                                ls_Work = au_W2.Local0Entity
                            Case ppRSSource.State1, ppRSSource.Combo1
                                ls_Work = au_W2.State1Entity
                            Case ppRSSource.Local1
                                ls_Work = au_W2.Local1Entity
                            Case ppRSSource.StateUI
                                ls_Work = New String(" "c, 5)
                        End Select
                End Select
            ' State UI reports use a fixed five-character entry: blanks for these six states and
            ' for any identifier not listed, UITAX for Arizona, and B plus four blanks for
            ' Virginia.
            Case cEnumR.RpIdentifier.mmrptCA, cEnumR.RpIdentifier.mmrptLA, cEnumR.RpIdentifier.mmrptMD, _
                 cEnumR.RpIdentifier.mmrptMN, cEnumR.RpIdentifier.mmrptNV, cEnumR.RpIdentifier.mmrptSC
                ls_Work = New String(" "c, 5)
            Case cEnumR.RpIdentifier.mmrptAZ
                ls_Work = "UITAX"
            Case cEnumR.RpIdentifier.mmrptVA
                ls_Work = "B    "
            Case Else
                ls_Work = New String(" "c, 5)
        End Select
        lsb_Line.Insert(4, ls_Work)

        ' 010-018     Employee SSN                           Format: 999999999
        '                                                    Filled when the SSN
        '                                                    is not available.
        Select Case Go_RpController.Identifier
            Case cEnumR.RpIdentifier.mmrptGA
                ls_Work = au_W2.SSAN.Replace("-", "").Trim
                ' Or evaluates both sides, so SSANCheck also runs on an empty string; the empty
                ' test alone already decides that case.
                If ls_Work = "" Or Not (SSANCheck(ls_Work)) Then
                    lsb_Line.Insert(9, "I        ")
                Else
                    lsb_Line.Insert(9, ls_Work)
                End If
            Case cEnumR.RpIdentifier.mmrptAZ
                ls_Work = au_W2.SSAN.Replace("-", "").Trim
                If ls_Work = "" Or Not (SSANCheck(ls_Work)) Then
                    lsb_Line.Insert(9, "100000000")
                Else
                    lsb_Line.Insert(9, ls_Work)
                End If
            Case Else
                ls_Work = au_W2.SSAN.Replace("-", "").Trim
                If ls_Work = "" Or Not (SSANCheck(ls_Work)) Then
                    lsb_Line.Insert(9, "000000000")
                Else
                    lsb_Line.Insert(9, ls_Work)
                End If
        End Select

        ' 019-068     Employee's Name                        First, Middle, Last (Left justified)
        '                                                    or Last, First, Middle
        Select Case Go_RpController.Identifier
            ' Louisiana orders the name last (20), first (15), middle (15). Every other report
            ' writes first (15), middle (15), last (20), and Maryland's middle name is left blank.
            ' Both orders fill columns 19-68 exactly. PadRight only pads, so a part longer than
            ' its width is written whole and pushes the following part off its column.
            Case cEnumR.RpIdentifier.mmrptLA
                ls_Work = au_W2.LastName.Trim.ToUpper.PadRight(20, " "c)
                lsb_Line.Insert(18, ls_Work)
                ls_Work = au_W2.FirstName.Trim.ToUpper.PadRight(15, " "c)
                lsb_Line.Insert(38, ls_Work)
                ls_Work = au_W2.MiddleName.Trim.ToUpper.PadRight(15, " "c)
                lsb_Line.Insert(53, ls_Work)
            Case Else
                ls_Work = au_W2.FirstName.Trim.ToUpper.PadRight(15, " "c)
                lsb_Line.Insert(18, ls_Work)
                If Go_RpController.Identifier = cEnumR.RpIdentifier.mmrptMD Then
                    ls_Work = New String(" "c, 15)
                Else
                    ls_Work = au_W2.MiddleName.Trim.ToUpper.PadRight(15, " "c)
                End If
                lsb_Line.Insert(33, ls_Work)
                ls_Work = au_W2.LastName.Trim.ToUpper.PadRight(20, " "c)
                lsb_Line.Insert(48, ls_Work)
        End Select

        ' 069-072     Suffix                                 Format: XXXX (if used)
        '                                                        then blank filled.
        Select Case Go_RpController.Identifier
            ' These four reports leave the suffix blank; the others write the stored suffix.
            Case cEnumR.RpIdentifier.mmrptCA, cEnumR.RpIdentifier.mmrptGA, _
                 cEnumR.RpIdentifier.mmrptLA, cEnumR.RpIdentifier.mmrptMD
                lsb_Line.Insert(68, "    ")
            Case Else
                ' The suffix is cut to four characters. A shorter or empty one is blank-filled by
                ' the padding when the address is inserted at 72.
                ls_Work = au_W2.Suffix.Trim.ToUpper
                If ls_Work.Length > 4 Then ls_Work = ls_Work.Substring(0, 4)
                lsb_Line.Insert(68, ls_Work)
        End Select

        ' 073-094     Employee's Address Line 1              Format: XXXXXXXXXXXXXXXXXXXXXX
        '                                                           Blanks (Left justified)
        Select Case Go_RpController.Identifier
            Case cEnumR.RpIdentifier.mmrptCA, cEnumR.RpIdentifier.mmrptGA, cEnumR.RpIdentifier.mmrptLA, _
                 cEnumR.RpIdentifier.mmrptMD, cEnumR.RpIdentifier.mmrptNV, cEnumR.RpIdentifier.mmrptSC
                lsb_Line.Insert(72, New String(" "c, 22))
            Case Else
                ls_Work = au_W2.Address.Street2.Trim.ToUpper
                If ls_Work.Length > 22 Then ls_Work = ls_Work.Substring(0, 22)
                lsb_Line.Insert(72, ls_Work)
        End Select

        ' 095-116     Employee's Address Line 2              Format: XXXXXXXXXXXXXXXXXXXXXX
        '                                                           Blanks (Left justified)
        Select Case Go_RpController.Identifier
            Case cEnumR.RpIdentifier.mmrptCA, cEnumR.RpIdentifier.mmrptGA, cEnumR.RpIdentifier.mmrptLA, _
                 cEnumR.RpIdentifier.mmrptMD, cEnumR.RpIdentifier.mmrptNV, cEnumR.RpIdentifier.mmrptSC
                lsb_Line.Insert(94, New String(" "c, 22))
            Case Else
                ls_Work = au_W2.Address.Street1.Trim.ToUpper
                If ls_Work.Length > 22 Then ls_Work = ls_Work.Substring(0, 22)
                lsb_Line.Insert(94, ls_Work)
        End Select

        ' 117-138     Employee's City                        Format: XXXXXXXXXXXXXXXXXXXXXX
        '                                                           Blanks (Left justified)
        Select Case Go_RpController.Identifier
            Case cEnumR.RpIdentifier.mmrptCA, cEnumR.RpIdentifier.mmrptGA, cEnumR.RpIdentifier.mmrptLA, _
                 cEnumR.RpIdentifier.mmrptMD, cEnumR.RpIdentifier.mmrptNV, cEnumR.RpIdentifier.mmrptSC
                lsb_Line.Insert(116, New String(" "c, 22))
            Case Else
                ' The city is likewise trimmed, upper-cased and cut to 22; a short one is
                ' blank-filled by the padding.
                ls_Work = au_W2.Address.City.Trim.ToUpper
                If ls_Work.Length > 22 Then ls_Work = ls_Work.Substring(0, 22)
                lsb_Line.Insert(116, ls_Work)
        End Select

        ' 139-140     Employee's State Code                  Format: XX
        If au_W2.Address.UseCountryCode Then
            ls_Work = New String(" "c, 2)
        Else
            Select Case Go_RpController.Identifier
                Case cEnumR.RpIdentifier.mmrptCA, cEnumR.RpIdentifier.mmrptGA, cEnumR.RpIdentifier.mmrptLA, _
                     cEnumR.RpIdentifier.mmrptMD, cEnumR.RpIdentifier.mmrptNV, cEnumR.RpIdentifier.mmrptSC
                    ls_Work = New String(" "c, 2)
                Case cEnumR.RpIdentifier.mmrptAZ
                    ls_Work = StateCode(au_W2.Address.State)
                Case Else
                    ls_Work = au_W2.Address.State
            End Select
        End If
        lsb_Line.Insert(138, ls_Work)

        ' 141-145     Employee's Zip Code                    Format: XXXXX
        If au_W2.Address.UseCountryCode Then
            ls_Work = New String(" "c, 5)
        Else
            Select Case Go_RpController.Identifier
                Case cEnumR.RpIdentifier.mmrptCA, cEnumR.RpIdentifier.mmrptGA, cEnumR.RpIdentifier.mmrptLA, _
                     cEnumR.RpIdentifier.mmrptMD, cEnumR.RpIdentifier.mmrptNV, cEnumR.RpIdentifier.mmrptSC
                    ls_Work = New String(" "c, 5)
                Case Else
                    ' ZipSplit supplies the five-character part here and, two fields below, the
                    ' four-character part of the same PostalCode.
                    ls_Work = ZipSplit(5, au_W2.Address.PostalCode)
            End Select
        End If
        lsb_Line.Insert(140, ls_Work)

        ' 146-149     Employee's Zip Code Extension          Format: XXXX
        If au_W2.Address.UseCountryCode Then
            ls_Work = New String(" "c, 4)
        Else
            Select Case Go_RpController.Identifier
                Case cEnumR.RpIdentifier.mmrptCA, cEnumR.RpIdentifier.mmrptGA, cEnumR.RpIdentifier.mmrptLA, _
                     cEnumR.RpIdentifier.mmrptMD, cEnumR.RpIdentifier.mmrptNV, cEnumR.RpIdentifier.mmrptSC
                    ls_Work = New String(" "c, 4)
                Case Else
                    ls_Work = ZipSplit(4, au_W2.Address.PostalCode)
            End Select
        End If
        lsb_Line.Insert(145, ls_Work)

        ' 150-154     Reserved                               Blanks
        lsb_Line.Insert(149, New String(" "c, 5))

        ' 155-177     Employee's Foreign State/Province      Blank unless the Country Code is used
        If au_W2.Address.UseCountryCode Then
            ' Only reports outside this list write the foreign province, postal code and country
            ' code, and only for foreign addresses. The province and postal code are written as
            ' stored, so they must fit 23 and 15 columns.
            Select Case Go_RpController.Identifier
                Case cEnumR.RpIdentifier.mmrptAZ, cEnumR.RpIdentifier.mmrptCA, cEnumR.RpIdentifier.mmrptGA, _
                     cEnumR.RpIdentifier.mmrptLA, cEnumR.RpIdentifier.mmrptMD, cEnumR.RpIdentifier.mmrptNV, _
                     cEnumR.RpIdentifier.mmrptSC
                    ls_Work = New String(" "c, 23)
                Case Else
                    ls_Work = au_W2.Address.Province.ToUpper
            End Select
        Else
            ls_Work = New String(" "c, 23)
        End If
        lsb_Line.Insert(154, ls_Work)

        ' 178-192     Employee's Foreign Postal Code         Blank unless the Country Code is used
        If au_W2.Address.UseCountryCode Then
            ' The foreign postal code reuses the same PostalCode field that feeds ZipSplit for
            ' domestic addresses.
            Select Case Go_RpController.Identifier
                Case cEnumR.RpIdentifier.mmrptAZ, cEnumR.RpIdentifier.mmrptCA, cEnumR.RpIdentifier.mmrptGA, _
                     cEnumR.RpIdentifier.mmrptLA, cEnumR.RpIdentifier.mmrptMD, cEnumR.RpIdentifier.mmrptNV, _
                     cEnumR.RpIdentifier.mmrptSC
                    ls_Work = New String(" "c, 15)
                Case Else
                    ls_Work = au_W2.Address.PostalCode
            End Select
        Else
            ls_Work = New String(" "c, 15)
        End If
        lsb_Line.Insert(177, ls_Work)

        ' 193-194     Employee's Country Code                Format: XX
        '                                                    Blank unless the Country Code is used
        If au_W2.Address.UseCountryCode Then
            Select Case Go_RpController.Identifier
                Case cEnumR.RpIdentifier.mmrptAZ, cEnumR.RpIdentifier.mmrptCA, cEnumR.RpIdentifier.mmrptGA, _
                     cEnumR.RpIdentifier.mmrptLA, cEnumR.RpIdentifier.mmrptMD, cEnumR.RpIdentifier.mmrptNV, _
                     cEnumR.RpIdentifier.mmrptSC
                    ls_Work = New String(" "c, 2)
                Case Else
                    ls_Work = au_W2.Address.CountryCode.ToUpper
            End Select
        Else
            ls_Work = New String(" "c, 2)
        End If
        lsb_Line.Insert(192, ls_Work)

        ' 195-196     Wage Plan / Seasonal Indicator         Format: XX
        Select Case Go_RpController.Identifier
            ' The California wage plan setting must be one character, because the blank is
            ' inserted at 195, directly after it. An empty setting leaves that column to the
            ' padding.
            Case cEnumR.RpIdentifier.mmrptCA
                ' Wage plan code comes from the state configuration,
                '   a single character followed by a blank.
                lsb_Line.Insert(194, Go_Company.GetSetting("State Additional CA", "Wage Plan", "S"))
                lsb_Line.Insert(195, " ")
            ' Georgia's wage plan field is the fixed pair 13.
            Case cEnumR.RpIdentifier.mmrptGA
                lsb_Line.Insert(194, "13")
            Case cEnumR.RpIdentifier.mmrptNC
                ' Format: S  if Seasonal
                '         N  if Not Seasonal
                If au_W2.Seasonal Then lsb_Line.Insert(194, "S ") Else lsb_Line.Insert(194, "N ")
            ' NC writes S or N plus a blank from the Seasonal flag; every other report leaves both
            ' columns blank.
            Case Else
                lsb_Line.Insert(194, New String(" "c, 2))
        End Select

        ' 197-202     Reporting Period                       Format: MMYYYY
        Select Case Go_RpController.Identifier
            ' On W2, New Jersey leaves the period blank and other states write six zeros. The
            ' listed state UI reports write the month and four-digit year of the report end date,
            ' so a period ending in the sixth month gives 06 followed by the year.
            Case cEnumR.RpIdentifier.mmrptW2
                Select Case ls_State
                    Case "NJ"
                        ls_Work = New String(" "c, 6)
                    Case Else
                        ls_Work = "000000"
                End Select
            Case cEnumR.RpIdentifier.mmrptNV
                ls_Work = New String(" "c, 6)
            Case cEnumR.RpIdentifier.mmrptAK, cEnumR.RpIdentifier.mmrptAZ, cEnumR.RpIdentifier.mmrptCA, _
                 cEnumR.RpIdentifier.mmrptFL, cEnumR.RpIdentifier.mmrptGA, cEnumR.RpIdentifier.mmrptLA, _
                 cEnumR.RpIdentifier.mmrptMD, cEnumR.RpIdentifier.mmrptMN, cEnumR.RpIdentifier.mmrptNC, _
                 cEnumR.RpIdentifier.mmrptSC, cEnumR.RpIdentifier.mmrptVA
                ls_Work = Format(Go_RpController.DateEnd, "MMyyyy")
            Case Else
                ls_Work = New String(" "c, 6)
        End Select
        lsb_Line.Insert(196, ls_Work)

        ' 203-213     Total Wages                            Format: Right justified zero filled
        Select Case Go_RpController.Identifier
            ' W2 writes eleven zeros, or eleven blanks for New Jersey. The state reports turn the
            ' amount into cents: 1234.5 formats as 1234.50, loses its dot to become 123450, and is
            ' zero-padded to 00000123450.
            Case cEnumR.RpIdentifier.mmrptW2
                Select Case ls_State
                    Case "NJ"
                        ls_Work = New String(" "c, 11)
                    Case Else
                        ls_Work = New String("0"c, 11)
                End Select
            Case cEnumR.RpIdentifier.mmrptAK, cEnumR.RpIdentifier.mmrptAZ, cEnumR.RpIdentifier.mmrptCA, _
                 cEnumR.RpIdentifier.mmrptFL, cEnumR.RpIdentifier.mmrptGA, cEnumR.RpIdentifier.mmrptMN, _
                 cEnumR.RpIdentifier.mmrptNC, cEnumR.RpIdentifier.mmrptNV, cEnumR.RpIdentifier.mmrptSC, _
                 cEnumR.RpIdentifier.mmrptVA
                ls_Work = Format(au_W2.UITotalWages, "0.00")
                ls_Work = ls_Work.Replace(".", "")
                ls_Work = ls_Work.PadLeft(11, "0"c)
            ' Louisiana rounds UITotalWages with Round before the same format, dot removal and
            ' zero padding.
            Case cEnumR.RpIdentifier.mmrptLA
                Dim ldc_Work As Decimal

                ldc_Work = Round(au_W2.UITotalWages, 2)
                ls_Work = Format(ldc_Work, "0.00")
                ls_Work = ls_Work.Replace(".", "")
                ls_Work = ls_Work.PadLeft(11, "0"c)
            ' Maryland uses the same cents conversion as the reports listed above.
            Case cEnumR.RpIdentifier.mmrptMD
                ls_Work = Format(au_W2.UITotalWages, "0.00")
                ls_Work = ls_Work.Replace(".", "")
                ls_Work = ls_Work.PadLeft(11, "0"c)
        End Select
        lsb_Line.Insert(202, ls_Work)

        ' 214-224     Taxable Wages                          Format: Right justified zero filled
        Select Case Go_RpController.Identifier
            ' Taxable wages follow the same W2 rule: eleven blanks for New Jersey and eleven zeros
            ' otherwise.
            Case cEnumR.RpIdentifier.mmrptW2
                Select Case ls_State
                    Case "NJ"
                        ls_Work = New String(" "c, 11)
                    Case Else
                        ls_Work = New String("0"c, 11)
                End Select
            ' Only these four reports write taxable UI wages, as cents zero-padded to eleven; the
            ' reports in the next case leave the field blank.
            Case cEnumR.RpIdentifier.mmrptAK, cEnumR.RpIdentifier.mmrptAZ, cEnumR.RpIdentifier.mmrptFL, _
                 cEnumR.RpIdentifier.mmrptSC
                ls_Work = Format(au_W2.UITaxableWages, "0.00")
                ls_Work = ls_Work.Replace(".", "")
                ls_Work = ls_Work.PadLeft(11, "0"c)
            Case cEnumR.RpIdentifier.mmrptCA, cEnumR.RpIdentifier.mmrptGA, cEnumR.RpIdentifier.mmrptLA, _
                 cEnumR.RpIdentifier.mmrptMD, cEnumR.RpIdentifier.mmrptMN, cEnumR.RpIdentifier.mmrptNV, _
                 cEnumR.RpIdentifier.mmrptVA
                ls_Work = New String(" "c, 11)
        End Select
        lsb_Line.Insert(213, ls_Work)

        ' 225-226     Number of Weeks Worked                 Format: Right justified zero filled
        Select Case Go_RpController.Identifier
            ' On W2 the weeks field is two blanks for New Jersey and 00 for other states.
            Case cEnumR.RpIdentifier.mmrptW2
                Select Case ls_State
                    Case "NJ"
                        ls_Work = "  "
                    Case Else
                        ls_Work = "00"
                End Select
            ' Math.Round rounds halves to the even number, so 12.5 weeks gives 12 and 12.6 gives
            ' 13. A single-digit result such as 5 is zero-padded to 05.
            Case cEnumR.RpIdentifier.mmrptAK, cEnumR.RpIdentifier.mmrptFL
                ls_Work = CStr(Math.Round(au_W2.UIWeeks))
                ls_Work = ls_Work.PadLeft(2, "0"c)
            Case cEnumR.RpIdentifier.mmrptAZ, cEnumR.RpIdentifier.mmrptCA, cEnumR.RpIdentifier.mmrptGA, _
                 cEnumR.RpIdentifier.mmrptLA, cEnumR.RpIdentifier.mmrptMD, cEnumR.RpIdentifier.mmrptMN, _
                 cEnumR.RpIdentifier.mmrptNV, cEnumR.RpIdentifier.mmrptSC, cEnumR.RpIdentifier.mmrptVA, _
                 cEnumR.RpIdentifier.mmrptNC
                ls_Work = New String(" "c, 2)
        End Select
        lsb_Line.Insert(224, ls_Work)

        ' 227-234     Date First Employed                    Format: MMDDYYYY
        Select Case Go_RpController.Identifier
            ' Only the W2 report, for states other than New Jersey, writes a hire date; every
            ' listed state report blanks it.
            Case cEnumR.RpIdentifier.mmrptW2
                Select Case ls_State
                    Case "NJ"
                        ls_Work = New String(" "c, 8)
                    Case Else
                        ' A hire date equal to this sentinel means no date is on file, so the
                        ' field stays blank. Any other date is written as a two-digit month,
                        ' two-digit day and four-digit year.
                        If au_W2.DateHired = #1/1/1753# Then
                            ls_Work = New String(" "c, 8)
                        Else
                            ls_Work = Format(au_W2.DateHired, "MMddyyyy")
                        End If
                End Select
            Case cEnumR.RpIdentifier.mmrptAZ, cEnumR.RpIdentifier.mmrptCA, cEnumR.RpIdentifier.mmrptGA, _
                 cEnumR.RpIdentifier.mmrptLA, cEnumR.RpIdentifier.mmrptMD, cEnumR.RpIdentifier.mmrptMN, _
                 cEnumR.RpIdentifier.mmrptNV, cEnumR.RpIdentifier.mmrptSC, cEnumR.RpIdentifier.mmrptVA, _
                 cEnumR.RpIdentifier.mmrptAK, cEnumR.RpIdentifier.mmrptFL, cEnumR.RpIdentifier.mmrptNC
                ls_Work = New String(" "c, 8)
        End Select
        lsb_Line.Insert(226, ls_Work)

        ' 235-242     Date of Separation                     Format: MMDDYYYY
        Select Case Go_RpController.Identifier
            Case cEnumR.RpIdentifier.mmrptW2
                Select Case ls_State
                    Case "NJ"
                        ls_Work = New String(" "c, 8)
                    Case Else
                        ' The separation date uses the same sentinel test and MMddyyyy layout as
                        ' the hire date.
                        If au_W2.DateTerminated = #1/1/1753# Then
                            ls_Work = New String(" "c, 8)
                        Else
                            ls_Work = Format(au_W2.DateTerminated, "MMddyyyy")
                        End If
                End Select
            Case cEnumR.RpIdentifier.mmrptAZ, cEnumR.RpIdentifier.mmrptCA, cEnumR.RpIdentifier.mmrptGA, _
                 cEnumR.RpIdentifier.mmrptLA, cEnumR.RpIdentifier.mmrptMD, cEnumR.RpIdentifier.mmrptMN, _
                 cEnumR.RpIdentifier.mmrptNV, cEnumR.RpIdentifier.mmrptSC, cEnumR.RpIdentifier.mmrptVA, _
                 cEnumR.RpIdentifier.mmrptAK, cEnumR.RpIdentifier.mmrptFL, cEnumR.RpIdentifier.mmrptNC
                ls_Work = New String(" "c, 8)
        End Select
        lsb_Line.Insert(234, ls_Work)

        ' 243-247     Employment Code                        Format: XXXXX
        Select Case Go_RpController.Identifier
            ' Nevada writes W and four blanks; every other report leaves the employment code
            ' blank.
            Case cEnumR.RpIdentifier.mmrptNV
                lsb_Line.Insert(242, "W    ")
            Case Else
                lsb_Line.Insert(242, New String(" "c, 5))
        End Select

        ' 248-267     State Account Number                   Format: XXXXXXXXXXXXXXXXXXXX
        '                                                            (Left justified, with available blanks
        '                                                             at the end of the field)
        Select Case Go_RpController.Identifier
            ' The W2 report uses the company's withholding account for the line's state, cleaned
            ' differently per state so the result fills the 20 columns.
            Case cEnumR.RpIdentifier.mmrptW2
                Select Case ls_State
                    Case "AL"
                        ' Alabama packs three parts into the 20 columns: the withholding account
                        ' zero-padded to 10, the company's federal EIN without dashes zero-padded
                        ' to 9, and one blank.
                        ls_Work = clsCoState.GetAccountWH("AL").PadLeft(10, "0"c)
                        ls_Work &= Go_Company.GetSetting("Federal", "EIN", "").Replace("-", "").PadLeft(9, "0"c)
                        ls_Work &= " "
                    Case "KY"
                        ' Kentucky right-justifies the account with leading zeros across all 20
                        ' columns.
                        ls_Work = clsCoState.GetAccountWH(ls_State).PadLeft(20, "0"c)
                    Case "LA"
                        ' Louisiana and New Jersey drop dashes, slashes and spaces and then
                        ' left-justify in 20 columns.
                        ls_Work = clsCoState.GetAccountWH(ls_State).Replace("-", "")
                        ls_Work = ls_Work.Replace("/", "")
                        ls_Work = ls_Work.Replace(" ", "")
                        ls_Work = ls_Work.PadRight(20, " "c)
                    Case "NJ"
                        ls_Work = clsCoState.GetAccountWH(ls_State).Replace("-", "")
                        ls_Work = ls_Work.Replace("/", "")
                        ls_Work = ls_Work.Replace(" ", "")
                        ls_Work = ls_Work.PadRight(20, " "c)
                    Case "OH"
                        ' Ohio removes only dashes before left-justifying.
                        ls_Work = clsCoState.GetAccountWH(ls_State).Replace("-", "")
                        ls_Work = ls_Work.PadRight(20, " "c)
                    Case ""
                        ' No state on the record
                        ls_Work = New String(" "c, 20)
                    Case Else
                        ' Other states use the withholding account left-justified. PadRight does
                        ' not cut, so a longer account runs into the reserved field.
                        ls_Work = clsCoState.GetAccountWH(ls_State).PadRight(20, " "c)
                End Select
                lsb_Line.Insert(247, ls_Work)
            ' Arizona's UI account loses its dashes, is cut to 7 characters and zero-padded to 7,
            ' and is followed by 000 in columns 255-257.
            Case cEnumR.RpIdentifier.mmrptAZ
                ls_Work = clsCoState.GetAccountUI("AZ").Replace("-", "")
                If ls_Work.Length > 7 Then ls_Work = ls_Work.Substring(0, 7)
                ls_Work = ls_Work.PadLeft(7, "0"c)
                lsb_Line.Insert(247, ls_Work)
                ' Area code field, zero filled.
                ls_Work = "000"
                lsb_Line.Insert(254, ls_Work)
                ' These 18 blanks run eight columns past 267. Because they are blanks, they merge
                ' with the trailing padding when the reserved field is inserted at 267, and the
                ' final cut to 512 removes them.
                lsb_Line.Insert(257, New String(" "c, 18))
            ' California's UI account is written without dashes, and the branch from the company
            ' setting (default 000) is inserted at 255. The branch lands in columns 256-258 only
            ' if the account fills exactly the eight columns before it. The extra blanks after it
            ' merge with the padding, as in the Arizona case.
            Case cEnumR.RpIdentifier.mmrptCA
                ls_Work = clsCoState.GetAccountUI("CA").Replace("-", "")
                lsb_Line.Insert(247, ls_Work)
                ls_Work = Go_Company.GetSetting("State Additional CA", "Branch", "000")
                lsb_Line.Insert(255, ls_Work)
                lsb_Line.Insert(258, New String(" "c, 17))
            ' Florida's UI account is stripped of dashes and cut to 7 characters. The remaining
            ' columns up to 267 are filled from the padding.
            Case cEnumR.RpIdentifier.mmrptFL
                ls_Work = clsCoState.GetAccountUI("FL").Replace("-", "")
                If ls_Work.Length > 7 Then ls_Work = ls_Work.Substring(0, 7)
                ls_Work.PadRight(20, " "c)
                lsb_Line.Insert(247, ls_Work)
            ' Georgia leaves the first 12 columns blank and puts the dash-free UI account in
            ' columns 260-267.
            Case cEnumR.RpIdentifier.mmrptGA
                lsb_Line.Insert(247, New String(" "c, 12))
                ls_Work = clsCoState.GetAccountUI("GA").Replace("-", "")
                lsb_Line.Insert(259, ls_Work)
            ' Louisiana inserts nothing here, so columns 248-267 stay as padding blanks when the
            ' reserved field is inserted at 267.
            Case cEnumR.RpIdentifier.mmrptLA
                ls_Work = New String(" "c, 20)
            ' Maryland removes dashes and spaces, zero-pads to 10 and then right-justifies in 20
            ' columns with blanks. A stored 12 345 becomes 12345, then 0000012345, preceded by ten
            ' blanks.
            Case cEnumR.RpIdentifier.mmrptMD
                ls_Work = clsCoState.GetAccountUI("MD").Replace("-", "")
                ls_Work = ls_Work.Replace(" ", "")
                ls_Work = ls_Work.PadLeft(10, "0"c)
                ls_Work = ls_Work.PadLeft(20, " "c)
                lsb_Line.Insert(247, ls_Work)
            ' Minnesota strips dashes and spaces. A 10-character account is split: 1234567890
            ' gives 01234567 in columns 248-255 and 0890 in columns 256-259. An account of 8 or
            ' fewer characters is zero-padded to 8, leaving 256-259 to the padding. Other lengths
            ' are written as they are.
            Case cEnumR.RpIdentifier.mmrptMN
                ls_Work = clsCoState.GetAccountUI("MN").Replace("-", "")
                ls_Work = ls_Work.Replace(" ", "")
                If ls_Work.Length = 10 Then
                    lsb_Line.Insert(247, ls_Work.Substring(0, 7).PadLeft(8, "0"c))
                    lsb_Line.Insert(255, ls_Work.Substring(7).PadLeft(4, "0"c))
                ElseIf ls_Work.Length <= 8 Then
                    lsb_Line.Insert(247, ls_Work.PadLeft(8, "0"c))
                Else
                    lsb_Line.Insert(247, ls_Work)
                End If
                ' Three flags in columns 260-262 show employment in each month of the quarter,
                ' starting at DateStart's month. A quarter starting in month 4 tests months 4, 5
                ' and 6 of MonthlyEmployment through BitCheck and writes 1 or 0 for each.
                Dim li_Month As Integer
                li_Month = Go_RpController.DateStart.Month
                If BitCheck(au_W2.MonthlyEmployment, li_Month) Then ls_Work = "1" Else ls_Work = "0"
                lsb_Line.Insert(259, ls_Work)
                li_Month += 1
                If BitCheck(au_W2.MonthlyEmployment, li_Month) Then ls_Work = "1" Else ls_Work = "0"
                lsb_Line.Insert(260, ls_Work)
                li_Month += 1
                If BitCheck(au_W2.MonthlyEmployment, li_Month) Then ls_Work = "1" Else ls_Work = "0"
                lsb_Line.Insert(261, ls_Work)
                ' These five blanks bring the Minnesota field to column 267.
                lsb_Line.Insert(262, New String(" "c, 5))
            ' North Carolina keeps at most the first 7 characters of the cleaned UI account;
            ' padding blanks fill the rest of the field.
            Case cEnumR.RpIdentifier.mmrptNC
                ls_Work = clsCoState.GetAccountUI("NC").Replace("-", "")
                ls_Work = ls_Work.Replace(" ", "")
                If ls_Work.Length >= 7 Then ls_Work = ls_Work.Substring(0, 7)
                lsb_Line.Insert(247, ls_Work)
            Case cEnumR.RpIdentifier.mmrptNV
                lsb_Line.Insert(247, New String(" "c, 20))
            ' South Carolina keeps the part before the first dash, unless the dash is the first
            ' character. It then zero-pads to 6 and blank-pads to 20, so 1234-5 becomes 001234
            ' followed by 14 blanks.
            Case cEnumR.RpIdentifier.mmrptSC
                ls_Work = clsCoState.GetAccountUI("SC")
                If ls_Work.IndexOf("-") > 0 Then ls_Work = ls_Work.Substring(0, ls_Work.IndexOf("-"))
                ls_Work = ls_Work.PadLeft(6, "0"c)
                ls_Work = ls_Work.PadRight(20, " "c)
                lsb_Line.Insert(247, ls_Work)
            ' Virginia right-justifies the dash-free UI account with leading zeros across all 20
            ' columns.
            Case cEnumR.RpIdentifier.mmrptVA
                ls_Work = clsCoState.GetAccountUI("VA").Replace("-", "")
                ls_Work = ls_Work.PadLeft(20, "0"c)
                lsb_Line.Insert(247, ls_Work)
        End Select

        ' 268-273     Reserved                               Blanks
        lsb_Line.Insert(267, New String(" "c, 6))

        ' 274-275     State Code                             Format: XX
        Select Case Go_RpController.Identifier
            ' On W2 for states other than New Jersey, state and UI sources write the StateCode of
            ' the line's state and local sources write blanks. New Jersey inserts nothing, so the
            ' padding supplies both blanks.
            Case cEnumR.RpIdentifier.mmrptW2
                Select Case ls_State
                    Case "NJ"
                        ls_Work = "  "
                    Case Else
                        Select Case ae_Source
                            Case ppRSSource.State0, ppRSSource.Combo0
                                ls_Work = StateCode(ls_State)
                            Case ppRSSource.Local0
                                ls_Work = "  "
                            Case ppRSSource.State1, ppRSSource.Combo1
                                ls_Work = StateCode(ls_State)
                            Case ppRSSource.Local1
                                ls_Work = "  "
                            Case ppRSSource.StateUI
                                ls_Work = StateCode(ls_State)
                        End Select
                        lsb_Line.Insert(273, ls_Work)
                End Select
            ' AK, FL and NC match no case here and likewise get padding blanks in columns 274-275.
            Case cEnumR.RpIdentifier.mmrptAZ, cEnumR.RpIdentifier.mmrptCA, cEnumR.RpIdentifier.mmrptGA, _
                 cEnumR.RpIdentifier.mmrptLA, cEnumR.RpIdentifier.mmrptMD, cEnumR.RpIdentifier.mmrptNV, _
                 cEnumR.RpIdentifier.mmrptSC, cEnumR.RpIdentifier.mmrptVA
                lsb_Line.Insert(273, "  ")
            Case cEnumR.RpIdentifier.mmrptMN
                ' Minnesota always reports its own code here, whatever the line's state.
                lsb_Line.Insert(273, StateCode("MN"))
        End Select

        ' 276-286     State Wages                            Format: Right justified zero filled
        '                                                             2 decimal positions assumed
        Select Case Go_RpController.Identifier
            ' On W2, state and combined sources write the matching slot's state wages in cents.
            ' Local and UI sources write eleven zeros, which the Replace and PadLeft below leave
            ' unchanged.
            Case cEnumR.RpIdentifier.mmrptW2
                Select Case ae_Source
                    Case ppRSSource.State0, ppRSSource.Combo0
                        ls_Work = Format(au_W2.State0Wages, "0.00")
                    Case ppRSSource.State1, ppRSSource.Combo1
                        ls_Work = Format(au_W2.State1Wages, "0.00")
                    Case Else
                        ls_Work = New String("0"c, 11)
                End Select
                ls_Work = ls_Work.Replace(".", "")
                ls_Work = ls_Work.PadLeft(11, "0"c)
            Case cEnumR.RpIdentifier.mmrptAZ, cEnumR.RpIdentifier.mmrptGA, cEnumR.RpIdentifier.mmrptMD, _
                 cEnumR.RpIdentifier.mmrptSC, cEnumR.RpIdentifier.mmrptVA, cEnumR.RpIdentifier.mmrptAK, _
                 cEnumR.RpIdentifier.mmrptFL, cEnumR.RpIdentifier.mmrptNC
                ls_Work = New String(" "c, 11)
            Case cEnumR.RpIdentifier.mmrptLA, cEnumR.RpIdentifier.mmrptMN
                ls_Work = New String("0"c, 11)
            ' California reports the wages of whichever slot holds CA, checking State0 first. With
            ' neither slot it writes 0.00, which becomes eleven zeros.
            Case cEnumR.RpIdentifier.mmrptCA
                If au_W2.State0 = "CA" Then
                    ls_Work = Format(au_W2.State0Wages, "0.00")
                ElseIf au_W2.State1 = "CA" Then
                    ls_Work = Format(au_W2.State1Wages, "0.00")
                Else
                    ls_Work = "0.00"
                End If
                ls_Work = ls_Work.Replace(".", "")
                ls_Work = ls_Work.PadLeft(11, "0"c)
            ' Nevada fills this column only when the report end date falls in quarter 3, using
            ' UITaxableWages in cents; other quarters write zeros.
            Case cEnumR.RpIdentifier.mmrptNV
                If Quarter(Go_RpController.DateEnd) = 3 Then
                    ls_Work = Format(au_W2.UITaxableWages, "0.00")
                    ls_Work = ls_Work.Replace(".", "")
                    ls_Work = ls_Work.PadLeft(11, "0"c)
                Else
                    ls_Work = New String("0"c, 11)
                End If
        End Select
        lsb_Line.Insert(275, ls_Work)

        ' 287-297     State Tax                              Format: Right justified zero filled
        '                                                             2 decimal positions assumed
        Select Case Go_RpController.Identifier
            ' State tax mirrors the state wage choice: the matching slot's tax in cents for state
            ' and combined sources, zeros for the rest.
            Case cEnumR.RpIdentifier.mmrptW2
                Select Case ae_Source
                    Case ppRSSource.State0, ppRSSource.Combo0
                        ls_Work = Format(au_W2.State0Tax, "0.00")
                    Case ppRSSource.State1, ppRSSource.Combo1
                        ls_Work = Format(au_W2.State1Tax, "0.00")
                    Case Else
                        ls_Work = New String("0"c, 11)
                End Select
                ls_Work = ls_Work.Replace(".", "")
                ls_Work = ls_Work.PadLeft(11, "0"c)
            Case cEnumR.RpIdentifier.mmrptAZ, cEnumR.RpIdentifier.mmrptGA, cEnumR.RpIdentifier.mmrptLA, _
                 cEnumR.RpIdentifier.mmrptMD, cEnumR.RpIdentifier.mmrptSC, cEnumR.RpIdentifier.mmrptVA, _
                 cEnumR.RpIdentifier.mmrptAK, cEnumR.RpIdentifier.mmrptFL, cEnumR.RpIdentifier.mmrptNC
                ls_Work = New String(" "c, 11)
            Case cEnumR.RpIdentifier.mmrptMN
                ls_Work = New String("0"c, 11)
            ' California picks the tax of the slot holding CA, checking State0 first.
            Case cEnumR.RpIdentifier.mmrptCA
                If au_W2.State0 = "CA" Then
                    ls_Work = Format(au_W2.State0Tax, "0.00")
                ElseIf au_W2.State1 = "CA" Then
                    ls_Work = Format(au_W2.State1Tax, "0.00")
                Else
                    ls_Work = "0.00"
                End If
                ls_Work = ls_Work.Replace(".", "")
                ls_Work = ls_Work.PadLeft(11, "0"c)
            ' In quarter 3 Nevada puts UIWeeks into this column, formatted like an amount with two
            ' implied decimals: 13 becomes 1300 and then 00000001300. Other quarters write zeros.
            Case cEnumR.RpIdentifier.mmrptNV
                If Quarter(Go_RpController.DateEnd) = 3 Then
                    ls_Work = Format(au_W2.UIWeeks, "0.00")
                    ls_Work = ls_Work.Replace(".", "")
                    ls_Work = ls_Work.PadLeft(11, "0"c)
                Else
                    ls_Work = New String("0"c, 11)
                End If
        End Select
        lsb_Line.Insert(286, ls_Work)

        ' 298-307     Other State Data                       Format: Right justified zero filled
        '                                                             2 decimal positions assumed
        Select Case Go_RpController.Identifier
            ' This field is ten columns wide, one fewer than the amounts before it. Louisiana
            ' writes rounded excess UI wages in cents.
            Case cEnumR.RpIdentifier.mmrptLA
                ls_Work = Format(Round(au_W2.UIExcessWages, 2), "0.00")
                ls_Work = ls_Work.Replace(".", "")
                ls_Work = ls_Work.PadLeft(10, "0"c)
                lsb_Line.Insert(297, ls_Work)
            Case cEnumR.RpIdentifier.mmrptNC
                ' North Carolina writes the remitter code from the program settings. The
                ' six-character default leaves the last four columns to the padding.
                ls_Work = Go_Program.GetSetting("Mag Media Submitter", "NC Remitter", "999996")
                lsb_Line.Insert(297, ls_Work)
            Case cEnumR.RpIdentifier.mmrptW2
                Select Case ls_State
                    ' Alabama W2 lines carry federal tax in cents, zero-padded to ten.
                    Case "AL"
                        ls_Work = Format(au_W2.FedTax, "0.00")
                        ls_Work = ls_Work.Replace(".", "")
                        ls_Work = ls_Work.PadLeft(10, "0"c)
                        lsb_Line.Insert(297, ls_Work)
                    Case "OH"
                        ' Ohio W2 lines carry federal wages only for combined sources. Other
                        ' sources write 0, which pads to ten zeros.
                        If ae_Source = ppRSSource.Combo0 Or ae_Source = ppRSSource.Combo1 Then
                            ls_Work = Format(au_W2.FedWages, "0.00")
                        Else
                            ls_Work = "0"
                        End If
                        ls_Work = ls_Work.Replace(".", "")
                        ls_Work = ls_Work.PadLeft(10, "0"c)
                        lsb_Line.Insert(297, ls_Work)
                    Case Else
                        lsb_Line.Insert(297, New String(" "c, 10))
                End Select
            Case Else
                lsb_Line.Insert(297, New String(" "c, 10))
        End Select

        ' And evaluates both comparisons. New Jersey W2 lines replace the local columns 308-337
        ' with a 000 code and 27 blanks.
        If Go_RpController.Identifier = cEnumR.RpIdentifier.mmrptW2 And ls_State = "NJ" Then
            ' 308-310     State Code
            lsb_Line.Insert(307, "000")

            ' 311-337     Blank
            lsb_Line.Insert(310, New String(" "c, 27))
        Else
            Select Case Go_RpController.Identifier
                ' These state reports blank the local type code; Virginia writes B, and all others
                ' take the type code of the local or combined slot.
                Case cEnumR.RpIdentifier.mmrptAZ, cEnumR.RpIdentifier.mmrptCA, cEnumR.RpIdentifier.mmrptGA, _
                     cEnumR.RpIdentifier.mmrptLA, cEnumR.RpIdentifier.mmrptMD, cEnumR.RpIdentifier.mmrptMN, _
                     cEnumR.RpIdentifier.mmrptNV, cEnumR.RpIdentifier.mmrptSC
                    ' 308-308     Reserved                             Blanks
                    lsb_Line.Insert(307, " ")
                Case cEnumR.RpIdentifier.mmrptVA
                    lsb_Line.Insert(307, "B")
                Case Else
                    ' 308-308     Local Type Code                      Format: X
                    Select Case ae_Source
                        Case ppRSSource.Local0, ppRSSource.Combo0
                            ls_Work = au_W2.Local0TypeCode
                        Case ppRSSource.Local1, ppRSSource.Combo1
                            ls_Work = au_W2.Local1TypeCode
                        Case Else
                            ls_Work = " "
                    End Select
                    ' A missing type code is replaced by one blank, so column 308 always gets a
                    ' character.
                    If IsNothing(ls_Work) Then ls_Work = " "
                    lsb_Line.Insert(307, ls_Work)
            End Select

            ' 309-319     Local Wages, Tips, etc.              Format: Right justified zero filled
            '                                                             2 decimal positions assumed
            Select Case Go_RpController.Identifier
                ' These state reports blank local wages. The rest write the local or combined
                ' slot's wages in cents, and other sources write eleven zeros.
                Case cEnumR.RpIdentifier.mmrptAZ, cEnumR.RpIdentifier.mmrptCA, cEnumR.RpIdentifier.mmrptGA, _
                     cEnumR.RpIdentifier.mmrptLA, cEnumR.RpIdentifier.mmrptMD, cEnumR.RpIdentifier.mmrptMN, _
                     cEnumR.RpIdentifier.mmrptNV, cEnumR.RpIdentifier.mmrptSC, cEnumR.RpIdentifier.mmrptVA
                    lsb_Line.Insert(308, New String(" "c, 11))
                Case Else
                    Select Case ae_Source
                        Case ppRSSource.Local0, ppRSSource.Combo0
                            ls_Work = Format(au_W2.Local0Wages, "0.00")
                        Case ppRSSource.Local1, ppRSSource.Combo1
                            ls_Work = Format(au_W2.Local1Wages, "0.00")
                        Case Else
                            ls_Work = New String("0"c, 11)
                    End Select
                    ls_Work = ls_Work.Replace(".", "")
                    ls_Work = ls_Work.PadLeft(11, "0"c)
                    lsb_Line.Insert(308, ls_Work)
            End Select

            ' 320-330     Local Income Tax                     Format: Right justified zero filled
            '                                                             2 decimal positions assumed
            Select Case Go_RpController.Identifier
                ' Local income tax follows the same report list and source choice as local wages.
                Case cEnumR.RpIdentifier.mmrptAZ, cEnumR.RpIdentifier.mmrptCA, cEnumR.RpIdentifier.mmrptGA, _
                     cEnumR.RpIdentifier.mmrptLA, cEnumR.RpIdentifier.mmrptMD, cEnumR.RpIdentifier.mmrptMN, _
                     cEnumR.RpIdentifier.mmrptNV, cEnumR.RpIdentifier.mmrptSC, cEnumR.RpIdentifier.mmrptVA
                    lsb_Line.Insert(319, New String(" "c, 11))
                Case Else
                    Select Case ae_Source
                        Case ppRSSource.Local0, ppRSSource.Combo0
                            ls_Work = Format(au_W2.Local0Tax, "0.00")
                        Case ppRSSource.Local1, ppRSSource.Combo1
                            ls_Work = Format(au_W2.Local1Tax, "0.00")
                        Case Else
                            ls_Work = New String("0"c, 11)
                    End Select
                    ls_Work = ls_Work.Replace(".", "")
                    ls_Work = ls_Work.PadLeft(11, "0"c)
                    lsb_Line.Insert(319, ls_Work)
            End Select
            Select Case Go_RpController.Identifier
                ' The W2 local entity code is right-justified in seven columns, so 123 becomes
                ' four blanks followed by 123. A missing code becomes seven blanks, and a longer
                ' code is not cut.
                Case cEnumR.RpIdentifier.mmrptW2
                    ' 331-337     Local Entity Code                    Format: XXXXXXX
                    Select Case ae_Source
                        Case ppRSSource.Local0, ppRSSource.Combo0
                            ls_Work = au_W2.Local0Entity
                        Case ppRSSource.Local1, ppRSSource.Combo1
                            ls_Work = au_W2.Local1Entity
                        Case Else
                            ls_Work = New String(" "c, 7)
                    End Select
                    If IsNothing(ls_Work) Then ls_Work = New String(" "c, 7)
                    ls_Work = ls_Work.PadLeft(7, " "c)
                    lsb_Line.Insert(330, ls_Work)
                Case Else
                    ' 331-337     Reserved                             Blanks
                    lsb_Line.Insert(330, New String(" "c, 7))
            End Select

        End If

        ' Columns 338-412 depend on the report and, for W2, on the state; each branch fills
        ' exactly 75 columns or leaves the rest to the padding.
        Select Case Go_RpController.Identifier
            Case cEnumR.RpIdentifier.mmrptW2
                Select Case ls_State
                    ' Alabama's block is 11 zeros, 44 blanks, the four-digit year of the report
                    ' end date and 16 blanks, totalling 75.
                    Case "AL"
                        ' 338-348     Local Tax, Interest, And Penalties   Format: Right justified zero filled
                        lsb_Line.Insert(337, New String("0"c, 11))

                        ' 349-392     Blank
                        lsb_Line.Insert(348, New String(" "c, 44))

                        ' 393-396     Calendar Year                        Format: YYYY
                        lsb_Line.Insert(392, Format(Go_RpController.DateEnd, "yyyy"))

                        ' 397-412     Blank
                        lsb_Line.Insert(396, New String(" "c, 16))
                    ' Kentucky writes four eleven-digit zero amounts and 31 blanks, totalling 75.
                    Case "KY"
                        ' 338-348     Amount                               Format: Right justified zero filled
                        lsb_Line.Insert(337, New String("0"c, 11))

                        ' 349-359     Amount                               Format: Right justified zero filled
                        lsb_Line.Insert(348, New String("0"c, 11))

                        ' 360-370     Amount                               Format: Right justified zero filled
                        lsb_Line.Insert(359, New String("0"c, 11))

                        ' 371-381     Amount                               Format: Right justified zero filled
                        lsb_Line.Insert(370, New String("0"c, 11))

                        ' 382-412     Blank
                        lsb_Line.Insert(381, New String(" "c, 31))
                    ' The New Jersey fields written here end at column 373; columns 374-412 come
                    ' from the padding when the expansion blanks are inserted at 412.
                    Case "NJ"
                        ' 338-338     Code
                        lsb_Line.Insert(337, New String(" "c, 1))

                        ' 339-352     Taxpayer Id Number
                        lsb_Line.Insert(338, New String(" "c, 14))

                        ' 353-357     UI/HC/WD Amount                      Format: NNNNN
                        ls_Work = ""
                        ' Each of the four Other entries is tested for the UI/HC/WD prefix, and a
                        ' later match overwrites an earlier one. The text after the prefix loses
                        ' its dots, is trimmed and is zero-padded to five, so UI/HC/WD 12.34
                        ' becomes 01234. With no match the empty string pads to 00000.
                        If Not IsNothing(au_W2.Other0) Then If au_W2.Other0.Length > 8 AndAlso au_W2.Other0.Substring(0, 8) = "UI/HC/WD" Then ls_Work = au_W2.Other0.Substring(8)
                        If Not IsNothing(au_W2.Other1) Then If au_W2.Other1.Length > 8 AndAlso au_W2.Other1.Substring(0, 8) = "UI/HC/WD" Then ls_Work = au_W2.Other1.Substring(8)
                        If Not IsNothing(au_W2.Other2) Then If au_W2.Other2.Length > 8 AndAlso au_W2.Other2.Substring(0, 8) = "UI/HC/WD" Then ls_Work = au_W2.Other2.Substring(8)
                        If Not IsNothing(au_W2.Other3) Then If au_W2.Other3.Length > 8 AndAlso au_W2.Other3.Substring(0, 8) = "UI/HC/WD" Then ls_Work = au_W2.Other3.Substring(8)
                        ls_Work = ls_Work.Replace(".", "")
                        ls_Work = ls_Work.Trim.PadLeft(5, "0"c)
                        lsb_Line.Insert(352, ls_Work)

                        ' 358-362     DI Amount                            Format: NNNNN
                        ls_Work = ""
                        ' The DI amount is found the same way from any Other entry starting with
                        ' DI. DI 5.50 becomes 00550.
                        If Not IsNothing(au_W2.Other0) Then If au_W2.Other0.Length > 2 AndAlso au_W2.Other0.Substring(0, 2) = "DI" Then ls_Work = au_W2.Other0.Substring(2)
                        If Not IsNothing(au_W2.Other1) Then If au_W2.Other1.Length > 2 AndAlso au_W2.Other1.Substring(0, 2) = "DI" Then ls_Work = au_W2.Other1.Substring(2)
                        If Not IsNothing(au_W2.Other2) Then If au_W2.Other2.Length > 2 AndAlso au_W2.Other2.Substring(0, 2) = "DI" Then ls_Work = au_W2.Other2.Substring(2)
                        If Not IsNothing(au_W2.Other3) Then If au_W2.Other3.Length > 2 AndAlso au_W2.Other3.Substring(0, 2) = "DI" Then ls_Work = au_W2.Other3.Substring(2)
                        ls_Work = ls_Work.Replace(".", "")
                        ls_Work = ls_Work.Trim.PadLeft(5, "0"c)
                        lsb_Line.Insert(357, ls_Work)

                        ' 363-363     Retirement Plan Indicator            Format: P if Available
                        If au_W2.Retirement Then ls_Work = "P" Else ls_Work = " "
                        lsb_Line.Insert(362, ls_Work)

                        ' 364-373     Box 12 Code D and Amount
                        Dim lb_Box12D As Boolean
                        lb_Box12D = False
                        ' The last of boxes 12a-12d coded D supplies the amount. 1500 becomes
                        ' 1500.00, then 150000, then 000150000 after padding to nine.
                        If au_W2.Box12aCode = "D" Then
                            lb_Box12D = True
                            ls_Work = Format(au_W2.Box12a, "0.00")
                        End If
                        If au_W2.Box12bCode = "D" Then
                            lb_Box12D = True
                            ls_Work = Format(au_W2.Box12b, "0.00")
                        End If
                        If au_W2.Box12cCode = "D" Then
                            lb_Box12D = True
                            ls_Work = Format(au_W2.Box12c, "0.00")
                        End If
                        If au_W2.Box12dCode = "D" Then
                            lb_Box12D = True
                            ls_Work = Format(au_W2.Box12d, "0.00")
                        End If
                        If lb_Box12D Then
                            lsb_Line.Insert(363, "D")
                            ls_Work = ls_Work.Replace(".", "")
                            ls_Work = ls_Work.Trim.PadLeft(9, "0"c)
                            lsb_Line.Insert(364, ls_Work)
                        Else
                            ' Without a code D the code column is blank and the amount is nine
                            ' zeros.
                            lsb_Line.Insert(363, " ")
                            lsb_Line.Insert(364, New String("0"c, 9))
                        End If
                    Case Else
                        ' 338-412     Blank
                        lsb_Line.Insert(337, New String(" "c, 75))
                End Select
            ' With Option Strict Off the setting value is converted to Boolean for the If, so the
            ' default 0 reads as False and leaves the month columns blank.
            Case cEnumR.RpIdentifier.mmrptLA
                ' 338-347     Taxpayer Identification
                lsb_Line.Insert(337, New String(" "c, 10))

                ' 348-350     Identification Type
                lsb_Line.Insert(347, New String(" "c, 3))

                ' 351-356     Processing Date                          Format: MMDDYY
                lsb_Line.Insert(350, New String(" "c, 6))

                ' 357-359     Months Worked                            Format: 1 if employed in the month
                ' Reported only when the state configuration asks for it.
                If Go_Company.GetSetting("State Additional LA", "Electric UI Payment", "0") Then
                    Dim li_Month As Integer
                    ' As for Minnesota, three flags give employment in each month of the quarter
                    ' that starts at DateStart's month, read from MonthlyEmployment through
                    ' BitCheck.
                    li_Month = Go_RpController.DateStart.Month
                    If BitCheck(au_W2.MonthlyEmployment, li_Month) Then ls_Work = "1" Else ls_Work = "0"
                    lsb_Line.Insert(356, ls_Work)
                    li_Month += 1
                    If BitCheck(au_W2.MonthlyEmployment, li_Month) Then ls_Work = "1" Else ls_Work = "0"
                    lsb_Line.Insert(357, ls_Work)
                    li_Month += 1
                    If BitCheck(au_W2.MonthlyEmployment, li_Month) Then ls_Work = "1" Else ls_Work = "0"
                    lsb_Line.Insert(358, ls_Work)
                Else
                    lsb_Line.Insert(356, New String(" "c, 3))
                End If

                ' 360-366     Blank
                lsb_Line.Insert(359, New String(" "c, 7))

                ' 367-372     Blank
                lsb_Line.Insert(366, New String(" "c, 6))

                ' 373-412     Blank
                lsb_Line.Insert(372, New String(" "c, 40))
            ' UIHours is rounded, with halves going to even, and zero-padded to three, so 45.6
            ' gives 046.
            Case cEnumR.RpIdentifier.mmrptMN
                ' 338-340     Hours Worked                             Format: Right justified zero filled
                ls_Work = CStr(Math.Round(au_W2.UIHours))
                ls_Work = ls_Work.PadLeft(3, "0"c)
                lsb_Line.Insert(337, ls_Work)

                ' 341-341     Officer Indicator                        Format: Y  If Officer
                If au_W2.Officer Then ls_Work = "Y" Else ls_Work = " "
                lsb_Line.Insert(340, ls_Work)

                ' 342-412     Blank
                lsb_Line.Insert(341, New String(" "c, 71))
            Case Else
                ' 338-412     Blank
                lsb_Line.Insert(337, New String(" "c, 75))
        End Select

        ' 413-487     Reserved For Expansion                 Blanks
        lsb_Line.Insert(412, New String(" "c, 75))

        Select Case Go_RpController.Identifier
            ' Minnesota ends the line with blanks and an X in the last column; every other report
            ' ends with 25 blanks.
            Case cEnumR.RpIdentifier.mmrptMN
                ' 488-511     Blank
                lsb_Line.Insert(487, New String(" "c, 24))

                ' 512-512     Indicator                                Format: X
                lsb_Line.Insert(511, "X")
            Case Else
                ' 488-512     Blank
                lsb_Line.Insert(487, New String(" "c, 25))
        End Select

        ' The 512 starting blanks have been pushed past the written fields, so cutting to 512
        ' keeps exactly the fields written and drops that padding, along with any blanks that ran
        ' past their slot.
        lsb_Line.Length = 512
        Process_MMREF_RS = lsb_Line
    End Function


End Class
