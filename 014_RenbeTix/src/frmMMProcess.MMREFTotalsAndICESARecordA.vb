Option Strict Off
Option Explicit On

Imports RenbeTix.Support.cEnumR

Partial Public Class frmMMProcess
    Inherits System.Windows.Forms.Form

#Region "Member Variables - Class Level"

#End Region

#Region "Member Variables - Class Level - Reporting"


#End Region

#Region "Form Control"

    ''' <summary>
    ''' Builds one 512-character RT total record for the filing selected by
    ''' go_RpController.Identifier. Each field is inserted in ascending column order with a fixed
    ''' width. A wider value pushes every later field to the right.
    ''' </summary>
    Private Function Process_MMREF_RT(ByVal au_RTTotals As clsRpTX_FormW2.W2Type, ByVal ai_Count As Integer, ByVal as_W2State As String) As System.Text.StringBuilder

        ' The 512 spaces are padding, not a template to overwrite. Insert shifts them right, and
        ' the Length = 512 at the end cuts them off. Any column skipped between inserts keeps
        ' these spaces.
        Dim lo_String As New Text.StringBuilder(New String(" "c, 512))
        Dim ls_Temp As String


        'MMREF Tape
        '=================================================
        ' * indicates D format from MM specifications
        ' ** indicates N format from MM specifications 

        lo_String.Insert(0, "RT")        'insert RT indentifier at start of string

        ''record counter
        ls_Temp = CStr(ai_Count).PadLeft(7, "0"c)
        ' Columns 2-8. PadLeft never truncates, so a count above 9,999,999 would take 8 characters
        ' and shift every later field.
        lo_String.Insert(2, ls_Temp)

        'by case - be careful with following code

        Select Case go_RpController.Identifier
            Case RpIdentifier.QuarterlyEFilingCA

                ' For CA, the wage column comes from the state data's gross wages, not from the
                ' federal wage total.
                ls_Temp = Format(mu_StateData.GrossWages, "0.00")
                ' The amount is written in cents with no decimal point. For example, 1234.5
                ' formats as "1234.50", becomes "123450", and is padded to "000000000123450". This
                ' relies on Format producing a period as the decimal separator.
                ls_Temp = ls_Temp.Replace(".", "")
                ' 15 digits hold at most 9,999,999,999,999.99. A larger amount makes the field
                ' wider and misaligns the rest of the record.
                ls_Temp = ls_Temp.PadLeft(15, "0"c)

            Case RpIdentifier.QuarterlyEFilingMT
                ' MT leaves every amount column in this record blank, not zero-filled.
                ls_Temp = New String(" "c, 15)

            Case Else

                ls_Temp = Format(au_RTTotals.FedWages, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(15, "0"c)

        End Select

        lo_String.Insert(9, ls_Temp)

        'by case - be careful with following code        

        Select Case go_RpController.Identifier


            'federal income tax
            Case RpIdentifier.QuarterlyEFilingMT
                ls_Temp = New String(" "c, 15)
            Case Else

                ls_Temp = Format(au_RTTotals.FedTax, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(15, "0"c)
        End Select

        lo_String.Insert(24, ls_Temp)

        'by case - be careful with following code

        Select Case go_RpController.Identifier
            'social security wages
            Case RpIdentifier.QuarterlyEFilingMT
                ls_Temp = New String(" "c, 15)
            Case Else

                ls_Temp = Format(au_RTTotals.SSWages, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(15, "0"c)

        End Select

        lo_String.Insert(39, ls_Temp)

        'by case - be careful with following code
        Select Case go_RpController.Identifier
            'socical security tax
            Case RpIdentifier.QuarterlyEFilingMT
                ls_Temp = New String(" "c, 15)
            Case Else

                ls_Temp = Format(au_RTTotals.SSTax, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(15, "0"c)


        End Select

        lo_String.Insert(54, ls_Temp)


        'by case - be careful with following code
        Select Case go_RpController.Identifier
            'medicare wages
            Case RpIdentifier.QuarterlyEFilingMT
                ls_Temp = New String(" "c, 15)
            Case Else

                ls_Temp = Format(au_RTTotals.MedWages, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(15, "0"c)

        End Select
        lo_String.Insert(69, ls_Temp)

        'by case - be careful with following code
        Select Case go_RpController.Identifier
            'medicare tax
            Case RpIdentifier.QuarterlyEFilingMT
                ls_Temp = New String(" "c, 15)
            Case Else

                ls_Temp = Format(au_RTTotals.MedTax, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(15, "0"c)
        End Select
        lo_String.Insert(84, ls_Temp)

        'by case - be careful with following code
        Select Case go_RpController.Identifier
            'soc sec tips
            Case RpIdentifier.QuarterlyEFilingMT
                ls_Temp = New String(" "c, 15)
            Case Else

                ls_Temp = Format(au_RTTotals.SSTips, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(15, "0"c)
        End Select
        lo_String.Insert(99, ls_Temp)

        'by case - be careful with following code
        Select Case go_RpController.Identifier

            'eic
            Case RpIdentifier.QuarterlyEFilingMT
                ls_Temp = New String(" "c, 15)
            Case Else

                ls_Temp = Format(au_RTTotals.EIC, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(15, "0"c)
        End Select
        lo_String.Insert(114, ls_Temp)

        'by case - be careful with following code
        Select Case go_RpController.Identifier

            'Dependent care
            Case RpIdentifier.QuarterlyEFilingMT
                ls_Temp = New String(" "c, 15)
            Case Else

                ls_Temp = Format(au_RTTotals.DependentCare, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(15, "0"c)
        End Select
        lo_String.Insert(129, ls_Temp)

        'by case - be careful with following code
        Select Case go_RpController.Identifier
            'plan 401k
            Case RpIdentifier.QuarterlyEFilingMT
                ls_Temp = New String(" "c, 15)
            Case Else
                ls_Temp = Format(au_RTTotals.Plan401k, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(15, "0"c)

        End Select
        lo_String.Insert(144, ls_Temp)

        'by case - be careful with following code
        Select Case go_RpController.Identifier

            'plan 403b
            Case RpIdentifier.QuarterlyEFilingMT
                ls_Temp = New String(" "c, 15)
            Case Else
                ls_Temp = Format(au_RTTotals.Plan403b, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(15, "0"c)

        End Select
        lo_String.Insert(159, ls_Temp)

        'by case - be careful with following code
        Select Case go_RpController.Identifier
            'plan 408k6
            Case RpIdentifier.QuarterlyEFilingMT
                ls_Temp = New String(" "c, 15)
            Case Else
                ls_Temp = Format(au_RTTotals.Plan408k6, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(15, "0"c)
        End Select
        lo_String.Insert(174, ls_Temp)

        'by case - be careful with following code
        Select Case go_RpController.Identifier

            'plan 457b
            Case RpIdentifier.QuarterlyEFilingMT
                ls_Temp = New String(" "c, 15)
            Case Else
                ls_Temp = Format(au_RTTotals.Plan457b, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(15, "0"c)

        End Select
        lo_String.Insert(189, ls_Temp)

        'by case - be careful with following code

        Select Case go_RpController.Identifier

            'plan 501c18d
            Case RpIdentifier.QuarterlyEFilingMT
                ls_Temp = New String(" "c, 15)
            Case Else
                ls_Temp = Format(au_RTTotals.Plan501c18d, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(15, "0"c)

        End Select
        lo_String.Insert(204, ls_Temp)

        'by case - be careful with following code
        Select Case go_RpController.Identifier

            'statutory employee indicator
            Case RpIdentifier.QuarterlyEFilingMT
                ls_Temp = New String(" "c, 15)
            Case Else
                'not required for 2007
                ls_Temp = New String("0"c, 15)
        End Select
        ' Always zeros, except for MT where the field is blank.
        lo_String.Insert(219, ls_Temp)

        'by case - be careful with following code
        Select Case go_RpController.Identifier

            'non-qual 457
            Case RpIdentifier.QuarterlyEFilingMT
                ls_Temp = New String(" "c, 15)
            Case Else
                ls_Temp = Format(au_RTTotals.NonQual457, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(15, "0"c)
        End Select
        lo_String.Insert(234, ls_Temp)

        'by case - be careful with following code
        Select Case go_RpController.Identifier

            'health savings
            Case RpIdentifier.QuarterlyEFilingMT
                ls_Temp = New String(" "c, 15)
            Case Else
                ls_Temp = Format(au_RTTotals.HealthSavings, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(15, "0"c)

        End Select
        lo_String.Insert(249, ls_Temp)

        'by case - be careful with following code
        Select Case go_RpController.Identifier

            'non-qual not 457
            Case RpIdentifier.QuarterlyEFilingMT
                ls_Temp = New String(" "c, 15)
            Case Else
                ls_Temp = Format(au_RTTotals.NonQualNot457, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(15, "0"c)

        End Select
        lo_String.Insert(264, ls_Temp)

        'by case - be careful with following code
        Select Case go_RpController.Identifier
            Case RpIdentifier.QuarterlyEFilingMT
                ls_Temp = New String(" "c, 15)
            Case Else
                ls_Temp = Format(au_RTTotals.CombatPay, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(15, "0"c)
        End Select
        ' This ends at column 293. The next insert is at 309, so columns 294-308 stay as the
        ' initial spaces.
        lo_String.Insert(279, ls_Temp)

        'by case - be careful with following code
        Select Case go_RpController.Identifier
            Case RpIdentifier.QuarterlyEFilingMT
                ls_Temp = New String(" "c, 15)
            Case Else
                ls_Temp = Format(au_RTTotals.LifeInsurance, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(15, "0"c)
        End Select
        lo_String.Insert(309, ls_Temp)

        'by case - be careful with following code

        Select Case go_RpController.Identifier
            Case RpIdentifier.QuarterlyEFilingMT
                ls_Temp = New String(" "c, 15)
            Case Else
                ls_Temp = Format(au_RTTotals.Fed3rdParty, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(15, "0"c)
        End Select
        lo_String.Insert(324, ls_Temp)

        'by case - be careful with following code

        Select Case go_RpController.Identifier
            Case RpIdentifier.QuarterlyEFilingMT
                ls_Temp = New String(" "c, 15)
            ' QuarterlyEFiling117 blanks stock income only when the W-2 state is PA. Every other
            ' state still gets the amount.
            Case RpIdentifier.QuarterlyEFiling117
                'Stock Income only reported through state,
                'for PA only
                If as_W2State = "PA" Then
                    ls_Temp = New String(" "c, 15)
                Else
                    ls_Temp = Format(au_RTTotals.StockIncome, "0.00")
                    ls_Temp = ls_Temp.Replace(".", "")
                    ls_Temp = ls_Temp.PadLeft(15, "0"c)
                End If
            Case Else
                ls_Temp = Format(au_RTTotals.StockIncome, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(15, "0"c)
        End Select

        lo_String.Insert(339, ls_Temp)
        'by case - be careful with following code
        Select Case go_RpController.Identifier
            Case RpIdentifier.QuarterlyEFiling117
                If as_W2State = "PA" Then

                    'blank spaces
                    lo_String.Insert(354, New String(" "c, 136))
                    ''record count
                    ls_Temp = CStr(ai_Count).PadLeft(7, "0"c)
                    lo_String.Insert(475, ls_Temp)
                    'rs wages
                    ls_Temp = Format(mc_RSWages, "0.00")
                    ls_Temp = ls_Temp.Replace(".", "")
                    ls_Temp = ls_Temp.PadLeft(15, "0"c)
                    lo_String.Insert(482, ls_Temp)

                    'rs tax
                    ls_Temp = Format(mc_RSTax, "0.00")
                    ls_Temp = ls_Temp.Replace(".", "")
                    ls_Temp = ls_Temp.PadLeft(15, "0"c)
                    lo_String.Insert(497, ls_Temp)
                Else
                    'irc 409a
                    ls_Temp = Format(au_RTTotals.Plan409A_Y, "0.00")
                    ls_Temp = ls_Temp.Replace(".", "")
                    ls_Temp = ls_Temp.PadLeft(15, "0"c)
                    ' 409A amount at 354-368, then 143 blanks fill the record to exactly 512.
                    lo_String.Insert(354, ls_Temp)

                    lo_String.Insert(369, New String(" "c, 143))
                End If

            Case RpIdentifier.QuarterlyEFilingCA
                ls_Temp = Format(mu_StateData.TaxDue, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ls_Temp = ls_Temp.PadLeft(11, "0"c)

                ' Nothing has been inserted after column 353 for CA, so 354-479 stay as the
                ' initial spaces. Tax due takes 480-490 as 11 digits in cents.
                lo_String.Insert(480, ls_Temp)

                ''month 1
                ls_Temp = CStr(mu_StateData.Month1)
                ls_Temp = ls_Temp.PadLeft(7, "0"c)
                ' The three month values are written as plain 7-digit numbers at 491, 498 and 505,
                ' ending at 511.
                lo_String.Insert(491, ls_Temp)

                ''month 2
                ls_Temp = CStr(mu_StateData.Month2)
                ls_Temp = ls_Temp.PadLeft(7, "0"c)
                lo_String.Insert(498, ls_Temp)

                ''month 3
                ls_Temp = CStr(mu_StateData.Month3)
                ls_Temp = ls_Temp.PadLeft(7, "0"c)
                lo_String.Insert(505, ls_Temp)
            Case Else
                lo_String.Insert(354, New String(" "c, 158))

        End Select

        'make sure length is correct
        lo_String.Length = 512

        Return lo_String

    End Function

    ''' <summary>
    ''' Builds the 512-character RU record. Widths add up exactly: 129 + 225 filler = 354, nine
    ''' 15-zero fields reach 489, and 23 blanks reach 512.
    ''' </summary>
    Private Function Process_MMREF_RU(ByVal au_RTTotals As clsRpTX_FormW2.W2Type, ByVal ai_Count As Integer) As System.Text.StringBuilder

        Dim lo_String As New Text.StringBuilder(New String(" "c, 512))
        Dim ls_Temp As String


        'MMREF Tape
        '=================================================
        ' * indicates D format from MM specifications
        ' ** indicates N format from MM specifications 

        lo_String.Insert(0, "RU")        'insert RU indentifier at start of string

        ''record counter
        ls_Temp = CStr(ai_Count).PadLeft(7, "0"c)
        lo_String.Insert(2, ls_Temp)


        ''allocated tips
        ls_Temp = Format(au_RTTotals.AllocatedTips, "0.00")
        ls_Temp = ls_Temp.Replace(".", "")
        ls_Temp = ls_Temp.PadLeft(15, "0"c)
        lo_String.Insert(9, ls_Temp)


        ''dependent care
        lo_String.Insert(24, New String("0"c, 15))

        '' medical savings
        ls_Temp = Format(au_RTTotals.MedicalSavings, "0.00")
        ls_Temp = ls_Temp.Replace(".", "")
        ls_Temp = ls_Temp.PadLeft(15, "0"c)
        lo_String.Insert(39, ls_Temp)

        ''simple 
        ls_Temp = Format(au_RTTotals.Simple, "0.00")
        ls_Temp = ls_Temp.Replace(".", "")
        ls_Temp = ls_Temp.PadLeft(15, "0"c)
        lo_String.Insert(54, ls_Temp)

        ''adoption cost
        ls_Temp = Format(au_RTTotals.AdoptionCost, "0.00")
        ls_Temp = ls_Temp.Replace(".", "")
        ls_Temp = ls_Temp.PadLeft(15, "0"c)
        lo_String.Insert(69, ls_Temp)

        '' fathers trust
        lo_String.Insert(84, New String("0"c, 15))

        '' HSA medicare
        lo_String.Insert(99, New String("0"c, 15))

        '' plan 409A n
        ls_Temp = Format(au_RTTotals.plan409A_Z, "0.00")
        ls_Temp = ls_Temp.Replace(".", "")
        ls_Temp = ls_Temp.PadLeft(15, "0"c)
        lo_String.Insert(114, ls_Temp)

        ''filler
        lo_String.Insert(129, New String(" "c, 225))

        ''DD 11
        lo_String.Insert(354, New String("0"c, 15))
        'DD 12
        lo_String.Insert(369, New String("0"c, 15))
        'DD 13
        lo_String.Insert(384, New String("0"c, 15))
        'DD 14
        lo_String.Insert(399, New String("0"c, 15))
        'DD 15
        lo_String.Insert(414, New String("0"c, 15))
        'DD 16
        lo_String.Insert(429, New String("0"c, 15))
        'DD 17
        lo_String.Insert(444, New String("0"c, 15))
        'DD 18
        lo_String.Insert(459, New String("0"c, 15))
        'DD 19
        lo_String.Insert(474, New String("0"c, 15))

        ''filler hold record
        lo_String.Insert(489, New String(" "c, 23))

        ' Each call adds one log line. The index is raised before ReDim Preserve so the new slot
        ' exists. The array is copied on every resize.
        mi_LogIndex += 1
        ReDim Preserve ms_Log(mi_LogIndex)
        ms_Log(mi_LogIndex) = "  Total RO records: " & CStr(ai_Count)

        'make sure length is correct
        lo_String.Length = 512

        Return lo_String

    End Function

    ''' <summary>
    ''' Builds the 512-character RF final record. Columns 2-15 always total 14 characters in every
    ''' branch, so the later inserts at 16 line up.
    ''' </summary>
    Private Function Process_MMREF_RF(ByVal ai_Count As Integer, ByVal as_W2State As String) As System.Text.StringBuilder

        Dim lo_String As New Text.StringBuilder(New String(" "c, 512))
        Dim ls_Temp As String


        'MMREF Tape
        '=================================================
        ' * indicates D format from MM specifications
        ' ** indicates N format from MM specifications 

        lo_String.Insert(0, "RF")        'insert RF indentifier at start of string

        Select Case go_RpController.Identifier
            Case RpIdentifier.MMREFQuarterlyCO        '1226
                'the Colorado MMREF RF record does not have a record counter
                lo_String.Insert(2, New String(" "c, 14))
            Case RpIdentifier.QuarterlyEFilingIL
                'the Illinois MMREF RF record does not have a record counter
                lo_String.Insert(2, New String(" "c, 14))
            Case RpIdentifier.QuarterlyEFilingMT
                ''record counter
                ls_Temp = CStr(ai_Count).PadLeft(7, "0"c)
                lo_String.Insert(2, ls_Temp)
                ls_Temp = New String(" "c, 7)
                lo_String.Insert(9, ls_Temp)
            Case Else  '1120,1175
                ' Five blanks at 2-6, then a 9-character field at 7-15. OH gets blanks there; the
                ' other filings get the count padded to 9 digits.
                lo_String.Insert(2, "     ")
                Select Case go_RpController.Identifier
                    Case RpIdentifier.MMREFQuarterlyOH       '1375 Ohio

                        ls_Temp = New String(" "c, 9)
                    Case Else
                        '1120,1175
                        ''record counter
                        ls_Temp = CStr(ai_Count).PadLeft(9, "0"c)

                End Select
                lo_String.Insert(7, ls_Temp)

        End Select

        Select Case go_RpController.Identifier
            Case RpIdentifier.QuarterlyEFiling117
                Select Case as_W2State
                    Case "PA"

                        'blank spaces
                        lo_String.Insert(16, New String(" "c, 459))

                        'PA info
                        lo_String.Insert(354, New String(" "c, 136))
                        ''record count
                        ls_Temp = CStr(ai_Count).PadLeft(7, "0"c)
                        lo_String.Insert(475, ls_Temp)
                        'rs wages
                        ls_Temp = Format(mc_RSWages_Total, "0.00")
                        ls_Temp = ls_Temp.Replace(".", "")
                        ls_Temp = ls_Temp.PadLeft(15, "0"c)
                        lo_String.Insert(482, ls_Temp)

                        'rs tax
                        ls_Temp = Format(mc_RSTax_Total, "0.00")
                        ls_Temp = ls_Temp.Replace(".", "")
                        ls_Temp = ls_Temp.PadLeft(15, "0"c)
                        lo_String.Insert(497, ls_Temp)
                    Case Else
                        lo_String.Insert(16, New String(" "c, 496))  'blank column

                End Select

            Case Else
                lo_String.Insert(16, New String(" "c, 496))  'blank column
        End Select

        'make sure length is correct
        lo_String.Length = 512

        Return lo_String

    End Function

    ''' <summary>
    ''' Builds the ICESA A submitter record, 275 characters long, or 276 for KY. Missing or invalid
    ''' settings are logged, but the record is still written with whatever value was read.
    ''' </summary>
    Private Function Process_ICESA_A() As System.Text.StringBuilder

        ' Short values work at fixed positions because the gap before the next insert is filled by
        ' these initial spaces. Only values longer than their slot shift later fields. That is why
        ' name, address, city and contact are truncated.
        Dim lo_String As New Text.StringBuilder(New String(" "c, 275))
        Dim ls_Temp As String
        Dim ldec_FinalPayment_ND As Decimal
        Dim ls_FPkey As String

        Dim ldt_Temp As Date

        Dim li_Month As Integer
        'K records for ICESA

        lo_String.Insert(0, "A")            'Insert a at start of string

        Select Case go_RpController.Identifier

            Case RpIdentifier.QuarterlyEFilingGA
                '12-17-2010 update
                'positions 1 thru 4 hold the two-digit month of the period end followed by "06" for GA
                ldt_Temp = go_RpController.DateEnd
                ' For GA, columns 1-4 hold the period-end month and then "06". For example, a
                ' period ending in March gives "0306".
                li_Month = ldt_Temp.Month

                ls_Temp = li_Month.ToString.PadLeft(2, "0")
                lo_String.Insert(1, ls_Temp & "06")

            Case Else

                'Report Year
                lo_String.Insert(1, "2006")

        End Select

        ''Employer EIN
        ls_Temp = modMain.go_Program.GetSetting("Mag Media Submitter", "FEIN", "").Replace("-", "")
        ' The value is logged if it fails the check, but it is inserted regardless. Its length is
        ' not enforced, so anything other than 9 characters moves every later field.
        If Not EINCheck(ls_Temp, True) Then
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing or invalid submitter FEIN."
        End If
        lo_String.Insert(5, ls_Temp)

        'tax form code
        Select Case go_RpController.Identifier

            Case RpIdentifier.QuarterlyEFilingGA
                'special value for GA and has changed from previous years
                lo_String.Insert(14, "    ")       'default  form code for GA is all spaces
            Case Else
                lo_String.Insert(14, "UTAX")       'default  form code

        End Select

        'blank
        lo_String.Insert(18, New String(" "c, 5))

        'company name
        '50 characters
        ls_Temp = modMain.go_Program.GetSetting("Mag Media Submitter", "Name", "").ToUpper
        If ls_Temp.Length > 50 Then
            ls_Temp = ls_Temp.Substring(0, 50)
        End If

        If ls_Temp.Trim.Length = 0 Then
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Submitter's name is missing."
        End If
        lo_String.Insert(23, ls_Temp)

        'company address
        '40 characters
        ls_Temp = modMain.go_Program.GetSetting("Mag Media Submitter", "Delivery", "").ToUpper

        If ls_Temp.Length > 40 Then
            ls_Temp = ls_Temp.Substring(0, 40)
        End If

        If ls_Temp.Trim.Length = 0 Then
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Submitter's delivery address is missing."
        End If
        lo_String.Insert(73, ls_Temp)

        'company city
        '25 characters
        ls_Temp = modMain.go_Program.GetSetting("Mag Media Submitter", "City", "").ToUpper

        If ls_Temp.Length > 25 Then
            ls_Temp = ls_Temp.Substring(0, 25)
        End If

        If ls_Temp.Trim.Length = 0 Then
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Submitter's city is missing."
        End If
        lo_String.Insert(113, ls_Temp)

        'company state
        ls_Temp = modMain.go_Program.GetSetting("Mag Media Submitter", "State", "").ToUpper

        If ls_Temp.Trim.Length = 0 Then
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Submitter's state is missing."
        End If
        ' State has a 2-character slot at 138-139 and is not truncated.
        lo_String.Insert(138, ls_Temp)

        'company state/country code - used for foreign zip code
        lo_String.Insert(140, New String(" "c, 13))

        'company zip split five
        'default 5 spaces
        ls_Temp = ZipSplit(5, modMain.go_Program.GetSetting("Mag Media Submitter", "Postal Code", ""))

        If ls_Temp.Trim.Length <> 5 Then
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Submitter's postal code is missing or invalid."
        End If

        lo_String.Insert(153, ls_Temp)

        'company zip split four
        'default 4 spaces
        ls_Temp = ZipSplit(4, modMain.go_Program.GetSetting("Mag Media Submitter", "Postal Code", ""))

        ' The "-" makes this field 5 characters wide, 158-162. If the plus-four part is not 4
        ' characters, the hyphen is left out.
        If ls_Temp.Length = 4 Then
            ls_Temp = "-" & ls_Temp
        End If

        lo_String.Insert(158, ls_Temp)

        'contact name
        'default 30 spaces
        ls_Temp = modMain.go_Program.GetSetting("Mag Media Submitter", "Contact", "").ToUpper
        If ls_Temp.Length > 30 Then
            ls_Temp = ls_Temp.Substring(0, 30)
        End If

        If ls_Temp.Trim.Length = 0 Then
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Submitter's contact name is missing."
        End If

        lo_String.Insert(163, ls_Temp)

        'contact telephone number
        ' default 10 spaces 
        ls_Temp = modMain.go_Program.GetSetting("Mag Media Submitter", "Telephone", "")
        ' Punctuation and spaces are removed so "(555) 123-4567" becomes "5551234567", filling
        ' 193-202.
        ls_Temp = ls_Temp.Replace("(", "")
        ls_Temp = ls_Temp.Replace(")", "")
        ls_Temp = ls_Temp.Replace("-", "")
        ls_Temp = ls_Temp.Replace(" ", "")

        If ls_Temp.Trim.Length = 0 Then
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Submitter's contact telephone number is missing."
        End If
        lo_String.Insert(193, ls_Temp)

        'contact extension number
        ' defautl 10 spaces
        ls_Temp = modMain.go_Program.GetSetting("Mag Media Submitter", "Extension", "")
        ' The extension slot is 203-206. The next field starts at 207, and this value is not
        ' truncated.
        lo_String.Insert(203, ls_Temp)

        'transmitter No. 

        Select Case go_RpController.Identifier


            Case RpIdentifier.QuarterlyEFilingMO
                ' Mo requires the state transmitter number (UI)
                ls_Temp = modMain.go_Program.GetSetting("Mag Media Submitter", "MO Transmitter No", "")
                If ls_Temp = "" Then
                    ' This fallback applies only when the MO transmitter setting is empty. It uses
                    ' the MO UI account number with dashes removed, cut to 6 characters.
                    ls_Temp = clsCoState.GetAccountUI("MO").Replace("-", "")
                    If ls_Temp.Length > 6 Then
                        ls_Temp = ls_Temp.Substring(0, 6)
                    End If

                End If

            Case Else
                ls_Temp = "      "       'six spaces

        End Select
        ' Right-aligns a shorter value in the 6-character slot. Longer setting values are not cut.
        ls_Temp = ls_Temp.PadLeft(6, " "c)
        lo_String.Insert(207, ls_Temp)

        ''Test Information 
        Select Case go_RpController.Identifier
            Case RpIdentifier.QuarterlyEFilingTN
                ls_Temp = "Y"
            Case Else
                ''for now just default to a space
                ls_Temp = " "
        End Select

        lo_String.Insert(213, ls_Temp)

        'blank
        ls_Temp = "     "     'five spaces
        lo_String.Insert(214, ls_Temp)

        'blank - used to be raterev digit
        ls_Temp = " "   'single space
        lo_String.Insert(219, ls_Temp)


        'blank - used to be the unique sequential code
        ls_Temp = New String(" "c, 9)   'default of 9 spaces; same as raterev digit
        lo_String.Insert(220, ls_Temp)

        'customer service number / final payment amount
        Select Case go_RpController.Identifier
            Case RpIdentifier.QuarterlyEFilingMO, RpIdentifier.QuarterlyEFiling21426      ' Mo requires CSN
                'filled with placeholder characters for the customer to replace
                ls_Temp = New String("x"c, 13)
                lo_String.Insert(229, ls_Temp)
            Case RpIdentifier.QuarterlyEFilingOR
                'this is information is required for the second quarter repor 
                ls_FPkey = "Qtr " & RenbeTix.Support.cGen.Quarter(go_RpController.DateEnd) & " "
                ' The key reads like "Qtr 2 Final Amount Remitted" for a second-quarter period.
                ' CType throws if the stored text is not numeric. A missing setting gives 0, which
                ' is written as 13 zeros.
                ldec_FinalPayment_ND = CType(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_FPkey & "Final Amount Remitted", "0"), Decimal)
                ls_Temp = Format(ldec_FinalPayment_ND, "0.00")
                ls_Temp = ls_Temp.Replace(".", "")
                ' The amount is in cents. For example, 1500 is written as "0000000150000".
                ls_Temp = ls_Temp.PadLeft(13, "0"c)
                lo_String.Insert(229, ls_Temp)
            Case Else
                ls_Temp = New String(" "c, 13)   ''default 13 spaces
                lo_String.Insert(229, ls_Temp)
        End Select

        'state date 1
        Select Case go_RpController.Identifier

            Case RpIdentifier.QuarterlyEFilingGA, RpIdentifier.QuarterlyEFiling1270, RpIdentifier.QuarterlyEFiling1308
                ls_Temp = New String(" "c, 8)
            Case RpIdentifier.QuarterlyEFiling1295
                ls_Temp = Format(go_RpController.DateEnd, "MMddyyyy")
            Case RpIdentifier.QuarterlyEFiling21426
                ' This date uses a two-digit year, so two spaces keep the slot at 8 characters
                ' (242-249).
                ls_Temp = Format(Now, "MMddyy") & "  "
            Case Else
                ls_Temp = Format(Now, "MMddyyyy")
        End Select
        lo_String.Insert(242, ls_Temp)

        'blank
        ls_Temp = New String(" "c, 25)
        lo_String.Insert(250, ls_Temp)

        '' blank column (col 275)
        lo_String.Insert(275, " ")

        '  special length for KY
        Select Case go_RpController.Identifier
            ' The blank inserted at column 275 survives only for KY. For other filings, the length
            ' of 275 cuts it off.
            Case RpIdentifier.QuarterlyEFilingKY  '1280
                '06/13/2011    change - pad KY to 276.
                lo_String.Length = 276
            Case Else
                lo_String.Length = 275
        End Select

        Return lo_String

    End Function

#End Region

End Class
