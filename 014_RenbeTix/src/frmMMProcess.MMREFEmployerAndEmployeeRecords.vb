' Builds three fixed-width 512-character records for a wage report: an employer record tagged
' "RE", an employee wage record tagged "RW" and an employee optional-amounts record tagged "RO".
' Each is returned as a StringBuilder for the caller to write out. Every builder starts as 512
' spaces, and fields are inserted left to right at their start offsets. Each insert pushes the
' untouched padding toward the end, and the closing Length = 512 cuts that padding off. Which
' employer fields are filled or blanked depends on go_RpController.Identifier and, for one report
' kind, on the state code passed in. Problems found in company data are appended to the shared
' ms_Log array through mi_LogIndex instead of stopping the build, so a record is still produced.
Imports RenbeTix.Support
Imports RenbeTix.frmMain
Imports System.Text
Imports System.Windows.Forms
Imports RenbeTix.frmTrueUp
Imports System.Math

Partial Public Class frmMMProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the employer record field by field from go_Company, its address, the clsRpTX_FormW3
    ''' settings and clsCoState accounts. Any missing or invalid value adds an indented error line
    ''' to the log below the company name.
    ''' </summary>
    Private Function Process_MMREF_RE(as_W2State As String) As StringBuilder
        Dim lsTemp As String
        Dim lc_Add As cAddress
        ' The 512 spaces are scratch padding. Each Insert must land exactly where the previous
        ' fields end or inside this padding. A value shorter than the gap to the next offset
        ' leaves spaces behind it. A value longer than that gap shifts every later field to the
        ' right.
        Dim lsMask As New StringBuilder(New String(" ", 512))
        Dim li_Qtr As Integer
        Dim ls_State As String

        ' Every log append follows the same pattern: bump mi_LogIndex, grow ms_Log with ReDim
        ' Preserve, then store the line. Here a blank separator line and the company name head
        ' this company's block, so the error lines added later fall under it.
        mi_LogIndex += 1
        ReDim Preserve ms_Log(mi_LogIndex)
        ms_Log(mi_LogIndex) = ""
        mi_LogIndex += 1
        ReDim Preserve ms_Log(mi_LogIndex)
        ms_Log(mi_LogIndex) = go_Company.Name

        With lsMask
            lsMask.Insert(0, "RE")
            Select Case go_RpController.Identifier
                Case RpIdentifier.rpW2State, RpIdentifier.rpW2ESP, RpIdentifier.rp941cVI
                    lsMask.Insert(2, "  ")
                Case Else
                    lsMask.Insert(2, "2006")
            End Select
            lsMask.Insert(6, " ")
            Select Case go_RpController.Identifier
                Case RpIdentifier.rp940, RpIdentifier.rpW2ESP
                    lsTemp = New String(" ", 9)
                Case Else
                    ' Dashes are stripped so a stored EIN such as "12-3456789" becomes the nine
                    ' characters that fit between offsets 7 and 16. An invalid EIN is still
                    ' written; only a log line records the problem.
                    lsTemp = go_Company.GetSetting("Federal", "EIN", "").Replace("-", "")
                    If Not (EINCheck(lsTemp, False)) Then
                        mi_LogIndex += 1
                        ReDim Preserve ms_Log(mi_LogIndex)
                        ms_Log(mi_LogIndex) = "  Error: Missing or invalid company FEIN."
                    End If
            End Select
            lsMask.Insert(7, lsTemp)
            lsMask.Insert(16, New String(" ", 9))
            Select Case go_RpController.Identifier
                Case RpIdentifier.rpW2State, RpIdentifier.rpW2ESP, RpIdentifier.rp941cVI, RpIdentifier.rp940
                    lsMask.Insert(25, " ")
                Case Else
                    lsMask.Insert(25, "0")
            End Select
            Select Case go_RpController.Identifier
                Case RpIdentifier.rpW2State, RpIdentifier.rpW2Fed, RpIdentifier.rpW2ESP, RpIdentifier.rp941cVI, RpIdentifier.rp940
                    lsTemp = New String(" ", 4)
                Case Else
                    ' The establishment number is upper-cased but neither padded nor cut. The next
                    ' field starts four characters later at 30, so a shorter value leaves spaces
                    ' in the gap.
                    lsTemp = clsRpTX_FormW3.GetSetting("Establishment Number").ToUpper
            End Select
            lsMask.Insert(26, lsTemp)
            Select Case go_RpController.Identifier
                Case RpIdentifier.rpW2State, RpIdentifier.rpW2Fed, RpIdentifier.rpW2ESP, RpIdentifier.rp941cVI, RpIdentifier.rp940
                    lsTemp = New String(" ", 9)
                Case Else
                    lsTemp = clsRpTX_FormW3.GetSetting("Other EIN").Replace("-", "")
                    ' An empty "Other EIN" is allowed and leaves offsets 30 to 38 as padding. Only
                    ' a non-empty value that fails EINCheck is logged. Both operands of And are
                    ' evaluated, but that has no side effects here.
                    If lsTemp.Length > 0 And Not (EINCheck(lsTemp, False)) Then
                        mi_LogIndex += 1
                        ReDim Preserve ms_Log(mi_LogIndex)
                        ms_Log(mi_LogIndex) = "  Error: The other FEIN is invalid"
                    End If
            End Select
            lsMask.Insert(30, lsTemp)
            ' Company name is padded and then cut to exactly 57 characters. A 10-character name
            ' gains 47 trailing spaces, and a 60-character name loses its last three, so the
            ' street field still lands at 96.
            lsTemp = go_Company.Name.ToUpper.PadRight(57, " ")
            If lsTemp.Length > 57 Then lsTemp = lsTemp.Substring(0, 57)
            lsMask.Insert(39, lsTemp)
            lc_Add = go_Company.Address
            Select Case go_RpController.Identifier
                Case RpIdentifier.rp941cVI
                    lsTemp = New String(" ", 22)
                Case Else
                    lsTemp = lc_Add.Street2.ToUpper.PadRight(22, " ")
                    If lsTemp.Length > 22 Then lsTemp = lsTemp.Substring(0, 22)
            End Select
            lsMask.Insert(96, lsTemp)
            lsTemp = lc_Add.Street1.ToUpper.PadRight(22, " ")
            If lsTemp.Length > 22 Then lsTemp = lsTemp.Substring(0, 22)
            ' The emptiness test trims first because the padded value is never zero-length.
            If lsTemp.Trim.Length = 0 Then
                mi_LogIndex += 1
                ReDim Preserve ms_Log(mi_LogIndex)
                ms_Log(mi_LogIndex) = "  Error: Company address is missing."
            End If
            lsMask.Insert(118, lsTemp)
            lsTemp = lc_Add.City.ToUpper.PadRight(22, " ")
            If lsTemp.Length > 22 Then lsTemp = lsTemp.Substring(0, 22)
            If lsTemp.Trim.Length = 0 Then
                mi_LogIndex += 1
                ReDim Preserve ms_Log(mi_LogIndex)
                ms_Log(mi_LogIndex) = "  Error: Company's city is missing."
            End If
            lsMask.Insert(140, lsTemp)
            ' Foreign addresses blank the domestic state and ZIP slots and fill province, postal
            ' code and country code instead. Domestic addresses do the reverse, so both layouts
            ' occupy offsets 162 to 217.
            If lc_Add.UseCountryCode Then
                lsMask.Insert(162, "  ")
                lsMask.Insert(164, "     ")
                lsMask.Insert(169, "    ")
                Select Case go_RpController.Identifier
                    Case RpIdentifier.rp941cVI
                        ' For rp941cVI the five characters at 173 are one more than the value
                        ' cGen.Quarter returns for the report end date, followed by a fixed
                        ' four-digit year. Every other report kind leaves them blank.
                        li_Qtr = cGen.Quarter(go_RpController.DateEnd)
                        lsMask.Insert(173, (li_Qtr + 1).ToString & "2006")
                    Case Else
                        lsMask.Insert(173, "     ")
                End Select
                Select Case go_RpController.Identifier
                    Case RpIdentifier.rpW2Fed, RpIdentifier.rpW2ESP, RpIdentifier.rp941cVI
                        lsTemp = New String(" ", 23)
                    Case Else
                        ' Province, postal code and country code are inserted without padding or
                        ' cutting. They rely on their gaps of 23, 15 and 2 characters being at
                        ' least as long as the values.
                        lsTemp = lc_Add.Province.ToUpper
                End Select
                lsMask.Insert(178, lsTemp)
                Select Case go_RpController.Identifier
                    Case RpIdentifier.rpW2Fed, RpIdentifier.rpW2ESP, RpIdentifier.rp941cVI
                        lsTemp = New String(" ", 15)
                    Case Else
                        lsTemp = lc_Add.PostalCode
                End Select
                lsMask.Insert(201, lsTemp)
                Select Case go_RpController.Identifier
                    Case RpIdentifier.rpW2Fed, RpIdentifier.rpW2ESP, RpIdentifier.rp941cVI
                        lsTemp = New String(" ", 2)
                    Case Else
                        lsTemp = lc_Add.CountryCode.ToUpper()
                End Select
                lsMask.Insert(216, lsTemp)
            Else
                lsTemp = lc_Add.State
                If lsTemp.Length = 0 Then
                    mi_LogIndex += 1
                    ReDim Preserve ms_Log(mi_LogIndex)
                    ms_Log(mi_LogIndex) = "  Error: Company's state is missing."
                End If
                lsMask.Insert(162, lsTemp)
                ' ZipSplit is asked for the first five and the four-character parts of the postal
                ' code. The five-character part must trim to exactly five characters or an error
                ' is logged, while the four-character part is written unchecked at 169.
                lsTemp = ZipSplit(5, lc_Add.PostalCode)
                If lsTemp.Trim.Length <> 5 Then
                    mi_LogIndex += 1
                    ReDim Preserve ms_Log(mi_LogIndex)
                    ms_Log(mi_LogIndex) = "  Error: Company's postal code is missing or invalid."
                End If
                lsMask.Insert(164, lsTemp)
                lsTemp = ZipSplit(4, lc_Add.PostalCode)
                lsMask.Insert(169, lsTemp)
                Select Case go_RpController.Identifier
                    Case RpIdentifier.rp941cVI
                        li_Qtr = cGen.Quarter(go_RpController.DateEnd)
                        lsMask.Insert(173, (li_Qtr + 1).ToString & "2006")
                    Case Else
                        lsMask.Insert(173, "     ")
                End Select
                lsMask.Insert(178, New String(" ", 23))
                lsMask.Insert(201, New String(" ", 15))
                lsMask.Insert(216, "  ")

            End If

            Select Case go_RpController.Identifier
                Case RpIdentifier.rpW2State, RpIdentifier.rpW2ESP, RpIdentifier.rp941cVI
                    lsTemp = " "
                Case Else
                    ' The "Company Type" setting chooses the letter at 218: 1 gives "A", 2 gives
                    ' "H", and any other value, including the default 0, gives "R".
                    Select Case CInt(go_Company.GetSetting("Federal", "Company Type", 0))
                        Case 1 : lsTemp = "A"
                        Case 2 : lsTemp = "H"
                        Case Else : lsTemp = "R"
                    End Select
            End Select
            lsMask.Insert(218, lsTemp)

            Select Case go_RpController.Identifier
                Case RpIdentifier.rpW2State, RpIdentifier.rpW2Fed, RpIdentifier.rpW2ESP, RpIdentifier.rp941cVI, RpIdentifier.rp940
                    lsTemp = " "
                Case Else
                    ' Only these four state codes produce a letter at offset 219. Every other
                    ' state, and every report kind listed above, leaves a space.
                    Select Case lc_Add.State
                        Case "VI" : lsTemp = "V"
                        Case "GU" : lsTemp = "G"
                        Case "AS" : lsTemp = "S"
                        Case "PR" : lsTemp = "P"
                        Case Else : lsTemp = " "
                    End Select
            End Select
            lsMask.Insert(219, lsTemp)

            Select Case go_RpController.Identifier
                Case RpIdentifier.rpW2State, RpIdentifier.rpW2ESP, RpIdentifier.rp941cVI, RpIdentifier.rp940
                    lsMask.Insert(220, " ")
                Case RpIdentifier.rpW2Fed
                    lsMask.Insert(220, "B")
                Case RpIdentifier.rp944
                    ' For rp944 the flag at 220 depends on the state passed in: "PA" leaves it
                    ' blank and any other state writes "0".
                    If as_W2State = "PA" Then
                        lsMask.Insert(220, " ")
                    Else
                        lsMask.Insert(220, "0")
                    End If
                Case Else
                    lsMask.Insert(220, "0")
            End Select

            Select Case go_RpController.Identifier
                Case RpIdentifier.rpW2Fed
                    ' For rpW2Fed offsets 221 to 252 carry extra fixed and Louisiana fields. After
                    ' the space at 231, offsets 232 and 233 receive nothing and stay as padding.
                    ' The Louisiana UI account has its dashes removed, is cut to six characters
                    ' and is padded to twelve, so it fills 234 to 245.
                    lsMask.Insert(221, "22")
                    lsMask.Insert(223, go_RpController.DateEnd.Month.ToString.PadLeft(2, "0") & "2006")
                    lsMask.Insert(229, "01")
                    lsMask.Insert(231, " ")
                    lsTemp = clsCoState.GetAccountUI("LA").Replace("-", "") ' eliminate dashes
                    If lsTemp.Length > 6 Then lsTemp = lsTemp.Substring(0, 6)
                    lsTemp = lsTemp.PadRight(12, " ")
                    lsMask.Insert(234, lsTemp)
                    lsMask.Insert(246, "   ")
                    lsMask.Insert(249, "0")
                    lsMask.Insert(250, "0")
                    lsMask.Insert(251, "0")
                    ' The stored setting is converted with CBool, so "0" writes "0" at 252 and any
                    ' non-zero numeric text writes "1".
                    If CBool(go_Company.GetSetting("State Additional LA", "Electric UI Payment", "0")) Then
                        lsTemp = "1"
                    Else
                        lsTemp = "0"
                    End If
                    lsMask.Insert(252, lsTemp)
                    ' 253 plus 259 blanks reaches exactly 512. Every branch of this Select ends
                    ' its inserts at 512, so the final truncation only removes the original
                    ' padding.
                    lsMask.Insert(253, New String(" ", 259))
                Case RpIdentifier.rp944
                    ls_State = as_W2State
                    Select Case ls_State
                        Case "AL"
                            lsMask.Insert(221, New String(" ", 179))
                            ' For rp944 with Alabama, 179 blanks bring the record to offset 400.
                            ' The withholding account is then zero-padded to ten digits: "12345"
                            ' becomes "0000012345". A longer account is not cut here; it pushes
                            ' the trailing blanks past 512, where Length = 512 drops them.
                            lsMask.Insert(400, clsCoState.GetAccountWH("AL").PadLeft(10, "0"))
                            lsMask.Insert(410, New String(" ", 102))
                        Case "PA"
                            lsMask.Insert(221, New String(" ", 283))
                            ' For rp944 with Pennsylvania, 283 blanks reach offset 504, and the
                            ' eight-digit zero-padded account fills the record through 511.
                            lsMask.Insert(504, clsCoState.GetAccountWH("PA").PadLeft(8, "0"))
                        Case Else
                            lsMask.Insert(221, New String(" ", 291))
                    End Select
                Case Else
                    lsMask.Insert(221, New String(" ", 291))
            End Select

            ' Cuts off the 512 padding spaces pushed to the end, along with anything that
            ' overflowed, so the record is exactly 512 characters.
            lsMask.Length = 512
        End With

        Process_MMREF_RE = lsMask
    End Function

    ''' <summary>
    ''' Builds one employee wage record from a W2Type. Identity and address come first, then a run
    ''' of 11-digit amount fields, then three indicator flags.
    ''' </summary>
    Private Function Process_MMREF_RW(au_W2 As clsRpTX_FormW2.W2Type) As StringBuilder
        Dim lsMask As New StringBuilder(New String(" ", 512))
        Dim lsName As String = cGen.FormatName(go_Company.NameFormat, au_W2.FirstName, au_W2.MiddleName, au_W2.LastName, "", au_W2.Suffix) & ", "
        Dim lsValue As String

        With lsMask
            lsMask.Insert(0, "RW")
            lsValue = au_W2.SSAN.Replace("-", "").Trim
            ' An empty SSN, or one that fails SSANCheck, is written as nine zeros rather than left
            ' blank, and no log entry is made for it.
            If lsValue = "" Or Not (SSANCheck(lsValue)) Then
                lsMask.Insert(2, "000000000")
            Else
                lsMask.Insert(2, lsValue)
            End If

            ' Names are trimmed, upper-cased and cut to length. First and middle names are cut
            ' to 15 characters and the last name to 20.
            lsValue = au_W2.FirstName.Trim.ToUpper
            If lsValue.Length > 15 Then lsValue = lsValue.Substring(0, 15)
            lsMask.Insert(11, lsValue)
            lsValue = au_W2.MiddleName.Trim.ToUpper
            If lsValue.Length > 15 Then lsValue = lsValue.Substring(0, 15)
            lsMask.Insert(26, lsValue)
            lsValue = au_W2.LastName.Trim.ToUpper
            If lsValue.Length > 20 Then lsValue = lsValue.Substring(0, 20)
            lsMask.Insert(41, lsValue)
            lsValue = au_W2.Suffix.Trim.ToUpper
            If lsValue.Length > 4 Then lsValue = lsValue.Substring(0, 4)
            lsMask.Insert(61, lsValue)

            ' Address fields are trimmed and cut but not padded. A short value leaves padding up
            ' to the next offset, so street 2 fills 65 to 86 and street 1 fills 87 to 108.
            lsValue = au_W2.Address.Street2.Trim.ToUpper
            If lsValue.Length > 22 Then lsValue = lsValue.Substring(0, 22)
            lsMask.Insert(65, lsValue)
            lsValue = au_W2.Address.Street1.Trim.ToUpper
            If lsValue.Length > 22 Then lsValue = lsValue.Substring(0, 22)
            lsMask.Insert(87, lsValue)

            lsValue = au_W2.Address.City.Trim.ToUpper
            If lsValue.Length > 22 Then lsValue = lsValue.Substring(0, 22)
            lsMask.Insert(109, lsValue)

            ' The foreign and domestic branches both fill offsets 131 to 186, swapping which slots
            ' are blank. The five blanks at 142 are written in both branches.
            If au_W2.Address.UseCountryCode Then
                lsMask.Insert(131, "  ")
                lsMask.Insert(133, "     ")
                lsMask.Insert(138, "    ")
                lsMask.Insert(142, "     ")
                lsValue = au_W2.Address.Province.ToUpper
                lsMask.Insert(147, lsValue)
                lsValue = au_W2.Address.PostalCode
                lsMask.Insert(170, lsValue)
                lsValue = au_W2.Address.CountryCode.ToUpper
                lsMask.Insert(185, lsValue)
            Else
                lsValue = au_W2.Address.State
                lsMask.Insert(131, lsValue)
                lsValue = ZipSplit(5, au_W2.Address.PostalCode)
                lsMask.Insert(133, lsValue)
                lsValue = ZipSplit(4, au_W2.Address.PostalCode)
                lsMask.Insert(138, lsValue)
                lsMask.Insert(142, "     ")
                lsMask.Insert(147, New String(" ", 23))
                lsMask.Insert(170, New String(" ", 15))
                lsMask.Insert(185, "  ")
            End If

            ' Each amount is formatted with two decimals, the point is removed, and the result is
            ' left-padded to 11 characters. For example, 1234.5 becomes "1234.50", then "123450",
            ' then "00000123450". An amount needing more than 11 digits would widen its field and
            ' shift everything after it.
            lsValue = Format(au_W2.FedWages, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(187, lsValue)
            lsValue = Format(au_W2.FedTax, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(198, lsValue)
            lsValue = Format(au_W2.SSWages, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(209, lsValue)
            lsValue = Format(au_W2.SSTax, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(220, lsValue)
            lsValue = Format(au_W2.MedWages, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(231, lsValue)
            lsValue = Format(au_W2.MedTax, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(242, lsValue)
            lsValue = Format(au_W2.SSTips, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(253, lsValue)
            lsValue = Format(au_W2.EIC, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(264, lsValue)
            lsValue = Format(au_W2.DependentCare, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(275, lsValue)
            lsValue = Format(au_W2.Plan401k, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(286, lsValue)
            lsValue = Format(au_W2.Plan403b, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(297, lsValue)
            lsValue = Format(au_W2.Plan408k6, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(308, lsValue)
            lsValue = Format(au_W2.Plan457b, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(319, lsValue)
            lsValue = Format(au_W2.Plan501c18d, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(330, lsValue)
            ' Offsets 341 and 418 are always written as eleven zeros, and 396 as eleven blanks. No
            ' W2Type member feeds them.
            lsMask.Insert(341, New String("0", 11))
            lsValue = Format(au_W2.NonQual457, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(352, lsValue)
            lsValue = Format(au_W2.HealthSavings, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(363, lsValue)
            lsValue = Format(au_W2.NonQualNot457, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(374, lsValue)
            lsValue = Format(au_W2.CombatPay, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(385, lsValue)
            lsMask.Insert(396, New String(" ", 11))
            lsValue = Format(au_W2.LifeInsurance, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(407, lsValue)
            lsValue = Format(0, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(418, lsValue)
            lsValue = Format(au_W2.Plan409A_Y, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(429, lsValue)
            lsMask.Insert(440, New String(" ", 45))
            ' Statutory, Retirement and SickPay each become a single "1" or "0". Offset 486
            ' between the first two stays blank.
            If au_W2.Statutory Then
                lsValue = "1"
            Else
                lsValue = "0"
            End If
            lsMask.Insert(485, lsValue)
            lsMask.Insert(486, " ")
            If au_W2.Retirement Then
                lsValue = "1"
            Else
                lsValue = "0"
            End If
            lsMask.Insert(487, lsValue)
            If au_W2.SickPay Then
                lsValue = "1"
            Else
                lsValue = "0"
            End If
            lsMask.Insert(488, lsValue)
            ' 489 plus 23 blanks ends exactly at 512, so Length = 512 only removes the pushed
            ' padding.
            lsMask.Insert(489, New String(" ", 23))

            lsMask.Length = 512
        End With

        Process_MMREF_RW = lsMask
    End Function

    ''' <summary>
    ''' Builds the employee optional-amounts record. Only allocated tips, medical savings, SIMPLE,
    ''' adoption cost and plan409A_Z come from the W2Type, and every other amount slot is fixed
    ''' zeros or blanks. Amounts use the same 11-digit implied-decimal form as the wage record.
    ''' </summary>
    Private Function Process_MMREF_RO(au_W2 As clsRpTX_FormW2.W2Type) As StringBuilder
        Dim lsMask As New StringBuilder(New String(" ", 512))
        Dim lsValue As String

        With lsMask
            lsMask.Insert(0, "RO")
            ' Offsets 2 to 10 are left blank ahead of the first amount at 11.
            lsMask.Insert(2, New String(" ", 9))
            lsValue = Format(au_W2.AllocatedTips, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(11, lsValue)
            lsMask.Insert(22, New String("0", 11))
            lsValue = Format(au_W2.MedicalSavings, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(33, lsValue)
            lsValue = Format(au_W2.Simple, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(44, lsValue)
            lsValue = Format(au_W2.AdoptionCost, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(55, lsValue)
            lsMask.Insert(66, New String("0", 11))
            lsMask.Insert(77, New String("0", 11))
            lsValue = Format(au_W2.plan409A_Z, "0.00")
            lsValue = lsValue.Replace(".", "")
            lsValue = lsValue.PadLeft(11, "0")
            lsMask.Insert(88, lsValue)
            lsMask.Insert(99, New String(" ", 165))
            ' Both inserts land at 265, so the nine blanks go in front of the single one. Each
            ' later insert at 274 and beyond pushes that single blank further right until it is
            ' cut off at the end. Offset 264 between the 165 blanks and this pair is padding.
            lsMask.Insert(265, " ")
            lsMask.Insert(265, New String(" ", 9))
            lsMask.Insert(274, New String("0", 11))
            lsMask.Insert(285, New String("0", 11))
            lsMask.Insert(296, New String("0", 11))
            lsMask.Insert(307, New String("0", 11))
            lsMask.Insert(318, New String("0", 11))
            lsMask.Insert(329, New String("0", 11))
            lsMask.Insert(340, New String("0", 11))
            lsMask.Insert(351, New String(" ", 11))
            lsMask.Insert(362, New String("0", 11))
            lsMask.Insert(373, New String("0", 11))
            ' 384 plus 128 blanks reaches 512, completing the record before the final truncation.
            lsMask.Insert(384, New String(" ", 128))
            lsMask.Length = 512
        End With

        Process_MMREF_RO = lsMask
    End Function

End Class
