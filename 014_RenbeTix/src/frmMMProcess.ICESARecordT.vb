' Builds one fixed-width "T" detail record for an ICESA-style report and returns it as a
' StringBuilder; the whole part is compiled only when DRKTEXT is not 1. The single function starts
' from a line of blanks and inserts each field in column order. go_RpController.Identifier picks
' each field's content: amounts come from mu_StateData, quarter-specific adjustments come from
' year settings keyed by the report Tag and quarter, and ai_Count fills the account field. A
' running lc_TotalDue is built up field by field and written as the total due. For Q3X and Q4A
' that total is also added to the form-level mc_RTAmount, so each call changes form state.
#If Not DRKTEXT = 1 Then

#Region " Imports "

Imports System.Data.SqlClient
Imports System.Text
Imports System.Management
Imports RenbeTix.Support

#End Region

Imports DataID = RenbeTix.clsDataID

Partial Public Class frmMMProcess
    Inherits System.Windows.Forms.Form

#Region " Private Structures "
#End Region



    ''' <summary>
    ''' Fields are placed with StringBuilder.Insert, which shifts text rather than overwriting it.
    ''' The blank padding is pushed right as fields go in. A field lands in its intended column only
    ''' when every earlier field had exactly its nominal width. PadLeft never truncates, so a wider
    ''' value pushes all later fields right. The Length assignment at the end cuts off whatever has
    ''' been pushed past the record width. au_RTTotals is read only in the Q3C branch near the end.
    ''' </summary>
    Private Function Process_ICESA_T(ByVal au_RTTotals As clsRpTX_FormW2.W2Type, _
                                    ByVal ai_Count As Integer) As StringBuilder

        Dim ltxt_Line As StringBuilder

        Dim ls_Tmp As String
        ' Prefix for the quarter-specific setting names, built from the quarter of the report end
        ' date. For quarter 3 it is "Qtr 3 ", so a lookup asks for "Qtr 3 Interest".
        Dim ls_QtrSetting As String = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "

        ' Running total of the amounts written on this record. Charges are added and credits
        ' subtracted as each field is built. The UC2418 branch of the 4th-quarter-wages field also
        ' uses it briefly as scratch, but the Total tax due step overwrites it before any sum
        ' starts.
        Dim lc_TotalDue As Decimal = 0.0
        Dim lc_UITax As Decimal = 0.0

        Dim ldt_Tmp As Date


        ' 275 blanks act as trailing padding. Every Insert pushes them further right, and they are
        ' trimmed by the final Length assignment.
        ltxt_Line = New StringBuilder( _
                New String(" "c, 275))

        'Detail Type
        ltxt_Line.Insert(0, "T")

        'Employer Account number
        If go_RpController.Identifier = cEnumR.RpIdentifier.ICESA_Q3B Then
            ls_Tmp = (New String(" "c, 7)) 'Zero (0) or blanks in years after 2006
        Else
            ' The count becomes a zero-padded seven-digit field; for example 42 gives "0000042".
            ls_Tmp = CStr(ai_Count).PadLeft(7, "0"c)
        End If
        ltxt_Line.Insert(1, ls_Tmp)

        'Form year
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q342B, cEnumR.RpIdentifier.ICESA_Q3, _
                 cEnumR.RpIdentifier.ICESA_Q4X, cEnumR.RpIdentifier.ICESA_Q3X, _
                 cEnumR.RpIdentifier.ICESA_Q4B, cEnumR.RpIdentifier.ICESA_Q4A, _
                 cEnumR.RpIdentifier.ICESA_Q3A, cEnumR.RpIdentifier.ICESA_UC2418
                ls_Tmp = "UTAX" 'Year, Subject wages, excess wages, tax taxable wages, tax rate, tax
            Case Else
                ls_Tmp = (New String(" "c, 4))
        End Select
        ' Column positions are written as the one-based record column minus one, giving the
        ' zero-based Insert index. Here form-year text goes into column 9.
        ltxt_Line.Insert(9 - 1, ls_Tmp)

        '4th Quarter Wages
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q3B, cEnumR.RpIdentifier.ICESA_Q4X, _
                 cEnumR.RpIdentifier.ICESA_Q4B
                ' Money fields use implied cents. 1234.5 formats as "1234.50", the point is
                ' dropped to give "123450", and the result is padded to "00000000123450" in 14
                ' characters.
                ls_Tmp = Format(Me.mu_StateData.UISubjectWages, "0.00")
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(14, "0"c)
            Case cEnumR.RpIdentifier.ICESA_Q3, cEnumR.RpIdentifier.ICESA_Q3X
                ls_Tmp = New String("0"c, 14)
            Case cEnumR.RpIdentifier.ICESA_UC2418
                ' The exempt amount comes from the "Exempt Amount" year setting, with "0" as the
                ' default. CDec requires the stored text to be numeric.
                lc_TotalDue = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QtrSetting & "Exempt Amount", "0"))
                ls_Tmp = Format(lc_TotalDue, "0.00")
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(14, "0"c)
            Case Else
                ls_Tmp = New String(" "c, 14)
        End Select
        ltxt_Line.Insert(13 - 1, ls_Tmp)

        'Subject Wages
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q4, cEnumR.RpIdentifier.ICESA_Q342B, _
                 cEnumR.RpIdentifier.ICESA_Q3, cEnumR.RpIdentifier.ICESA_Q3X, _
                 cEnumR.RpIdentifier.ICESA_Q4B, cEnumR.RpIdentifier.ICESA_Q4A, _
                 cEnumR.RpIdentifier.ICESA_Q3A, cEnumR.RpIdentifier.ICESA_UC2418
                ls_Tmp = Format(Me.mu_StateData.UISubjectWages, "0.00")
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(14, "0"c)
            Case Else
                ls_Tmp = New String(" "c, 14)
        End Select
        ltxt_Line.Insert(27 - 1, ls_Tmp)

        'Excess Wages
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q4, cEnumR.RpIdentifier.ICESA_Q342B, _
                 cEnumR.RpIdentifier.ICESA_Q3, cEnumR.RpIdentifier.ICESA_Q3B, _
                 cEnumR.RpIdentifier.ICESA_Q3X, cEnumR.RpIdentifier.ICESA_Q4B, _
                 cEnumR.RpIdentifier.ICESA_Q4A, cEnumR.RpIdentifier.ICESA_UC2418
                ls_Tmp = Format(Me.mu_StateData.UIExcessWages, "0.00")
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(14, "0"c)
            Case Else
                ls_Tmp = New String(" "c, 14)
        End Select
        ltxt_Line.Insert(41 - 1, ls_Tmp)

        'Taxable Wages
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q4, cEnumR.RpIdentifier.ICESA_Q342B, _
                 cEnumR.RpIdentifier.ICESA_Q3, cEnumR.RpIdentifier.ICESA_Q3B, _
                 cEnumR.RpIdentifier.ICESA_Q3X, cEnumR.RpIdentifier.ICESA_Q4B, _
                 cEnumR.RpIdentifier.ICESA_Q4A, cEnumR.RpIdentifier.ICESA_Q3A, _
                 cEnumR.RpIdentifier.ICESA_UC2418
                ls_Tmp = Format(Me.mu_StateData.UITaxableWages, "0.00")
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(14, "0"c)
            Case Else
                ls_Tmp = New String(" "c, 14)
        End Select
        ltxt_Line.Insert(55 - 1, ls_Tmp)

        'Tax Due
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q3B
                ls_Tmp = Format(Me.mu_StateData.UITax, "0.00")
                ' For Q3B the state tax is written in a 13-character Tax Due field. Q3 and Q3X put
                ' zeros there, and every other identifier puts blanks.
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(13, "0"c)
            Case cEnumR.RpIdentifier.ICESA_Q3X, cEnumR.RpIdentifier.ICESA_Q3
                ls_Tmp = New String("0"c, 13)
            Case Else
                ls_Tmp = New String(" "c, 13)
        End Select
        ltxt_Line.Insert(69 - 1, ls_Tmp)

        'Tax Rate
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q4, cEnumR.RpIdentifier.ICESA_Q3, _
                 cEnumR.RpIdentifier.ICESA_Q3B, cEnumR.RpIdentifier.ICESA_Q3X, _
                 cEnumR.RpIdentifier.ICESA_Q4B, cEnumR.RpIdentifier.ICESA_Q4A

                ' The stored rate is a percentage, turned into a fraction whose leading point is
                ' kept. A rate of 2.7 gives 0.027, written as ".02700", six characters in all.
                ls_Tmp = Format(Me.mu_StateData.UIRate / 100D, ".00000")
            Case cEnumR.RpIdentifier.ICESA_Q3A
                ' Q3A reports the combined rate. Rates of 2.7, 0.1 and 0 sum to 2.8, which is
                ' written as ".02800".
                ls_Tmp = Format((Me.mu_StateData.UIRate + Me.mu_StateData.AuxRate + Me.mu_StateData.AuxRate2) / 100D, ".00000")
            Case cEnumR.RpIdentifier.ICESA_UC2418
                ' UC2418 uses six decimals and drops the point, so 2.7 becomes ".027000" and then
                ' "027000". That is the same six-character width as the other branches.
                ls_Tmp = Format(Me.mu_StateData.UIRate / 100D, ".000000")
                ls_Tmp = ls_Tmp.Replace(".", "")
            Case Else
                ' Six blanks match the width of the formatted rate, which keeps the following
                ' columns aligned.
                ls_Tmp = New String(" "c, 6)
        End Select

        ltxt_Line.Insert(82 - 1, ls_Tmp)

        'Total tax due
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q4, cEnumR.RpIdentifier.ICESA_Q3, _
                 cEnumR.RpIdentifier.ICESA_Q3X, cEnumR.RpIdentifier.ICESA_Q4B, _
                 cEnumR.RpIdentifier.ICESA_Q4A, cEnumR.RpIdentifier.ICESA_UC2418
                ' Seeds the running total with the state tax. Later fields add charges to this
                ' value or subtract credits from it.
                lc_UITax = Me.mu_StateData.UITax
                lc_TotalDue = lc_UITax
                ls_Tmp = Format(lc_UITax, "0.00")
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(13, "0"c)
            Case cEnumR.RpIdentifier.ICESA_Q3A
                ' For Q3A the tax and the total due include both auxiliary taxes.
                lc_UITax = Me.mu_StateData.UITax + Me.mu_StateData.AuxTax + Me.mu_StateData.AuxTax2
                lc_TotalDue = lc_UITax
                ls_Tmp = Format(lc_UITax, "0.00")
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(13, "0"c)
            Case Else
                ls_Tmp = New String(" "c, 13)
        End Select
        ltxt_Line.Insert(88 - 1, ls_Tmp)

        'Underpayment due
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q4
                ls_Tmp = New String("0"c, 11)
            Case cEnumR.RpIdentifier.ICESA_Q3
                ' For Q3, an underpayment from the quarter settings is written here and added to
                ' the total.
                lc_UITax = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QtrSetting & "Underpayment", "0"))
                lc_TotalDue += lc_UITax
                ls_Tmp = Format(lc_UITax, "0.00")
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(11, "0"c)
            Case cEnumR.RpIdentifier.ICESA_Q3X
                ' For Q3X, a positive Adjustment setting is shown here. A negative one is shown,
                ' as a positive number, in the Credit field below. Neither branch adds to
                ' lc_TotalDue, because Q3X recomputes its total from scratch later.
                lc_UITax = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QtrSetting & "Adjustment", "0"))
                If lc_UITax > 0D Then
                    ls_Tmp = Format(lc_UITax, "0.00")
                    ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(11, "0"c)
                Else
                    ls_Tmp = New String("0"c, 11)
                End If
            Case cEnumR.RpIdentifier.ICESA_UC2418
                ' For UC2418, a positive Balance setting counts as an underpayment and is added to
                ' the total. A zero or negative balance writes zeros here and is handled in the
                ' Credit field.
                lc_UITax = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QtrSetting & "Balance", "0"))
                If lc_UITax > 0D Then
                    lc_TotalDue += lc_UITax
                    ls_Tmp = Format(lc_UITax, "0.00")
                Else
                    ' A bare "0" is padded by the shared PadLeft below to eleven zeros.
                    ls_Tmp = "0"
                End If
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(11, "0"c)
            Case Else
                ls_Tmp = New String(" "c, 11)
        End Select
        ltxt_Line.Insert(101 - 1, ls_Tmp)

        'Interest
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q4, cEnumR.RpIdentifier.ICESA_Q3, _
                 cEnumR.RpIdentifier.ICESA_Q3X, cEnumR.RpIdentifier.ICESA_Q4B, _
                 cEnumR.RpIdentifier.ICESA_Q4A, cEnumR.RpIdentifier.ICESA_UC2418
                ' The quarter's Interest setting is written and added to the running total for
                ' every listed identifier.
                lc_UITax = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QtrSetting & "Interest", "0"))
                lc_TotalDue += lc_UITax
                ls_Tmp = Format(lc_UITax, "0.00")
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(11, "0"c)
            Case Else
                ls_Tmp = New String(" "c, 11)
        End Select
        ltxt_Line.Insert(112 - 1, ls_Tmp)

        'Penalty and late penalty
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q4, cEnumR.RpIdentifier.ICESA_Q3, _
                 cEnumR.RpIdentifier.ICESA_Q4A

                lc_UITax = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QtrSetting & "Penalty", "0"))
                lc_TotalDue += lc_UITax
                ls_Tmp = Format(lc_UITax, "0.00")
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(11, "0"c)
            Case cEnumR.RpIdentifier.ICESA_Q3X
                ls_Tmp = New String("0"c, 11)
            Case cEnumR.RpIdentifier.ICESA_Q4B
                lc_UITax = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QtrSetting & "Forfeiture", "0"))
                lc_TotalDue += lc_UITax
                ls_Tmp = Format(lc_UITax, "0.00")
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(11, "0"c)
            Case cEnumR.RpIdentifier.ICESA_UC2418
                ' UC2418 reports the sum of the late payment and late report penalties in one
                ' field, and that sum is added to the total.
                lc_UITax = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QtrSetting & "Late Payment Penalty", "0"))
                lc_UITax += CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QtrSetting & "Late Report Penalty", "0"))
                lc_TotalDue += lc_UITax
                ls_Tmp = Format(lc_UITax, "0.00")
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(11, "0"c)
            Case Else
                ls_Tmp = New String(" "c, 11)
        End Select
        ltxt_Line.Insert(123 - 1, ls_Tmp)

        'Credit
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q4
                lc_UITax = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QtrSetting & "Credit", "0"))
                ' Q4 credits and Q3 overpayments reduce the running total.
                lc_TotalDue -= lc_UITax
                ls_Tmp = Format(lc_UITax, "0.00")
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(11, "0"c)
            Case cEnumR.RpIdentifier.ICESA_Q3
                lc_UITax = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QtrSetting & "Overpayment", "0"))
                lc_TotalDue -= lc_UITax
                ls_Tmp = Format(lc_UITax, "0.00")
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(11, "0"c)
            Case cEnumR.RpIdentifier.ICESA_Q3X
                lc_UITax = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QtrSetting & "Adjustment", "0"))
                If lc_UITax < 0D Then
                    ls_Tmp = Format(lc_UITax * -1D, "0.00")
                    ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(11, "0"c)
                Else
                    ls_Tmp = New String("0"c, 11)
                End If
            Case cEnumR.RpIdentifier.ICESA_Q4B
                ls_Tmp = New String("0"c, 11)
            Case cEnumR.RpIdentifier.ICESA_UC2418
                ' For UC2418, a negative Balance is added, which lowers the total, and is then
                ' shown as a positive number. A balance of -150.25 cuts the total by 150.25 and
                ' writes "00000015025".
                lc_UITax = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QtrSetting & "Balance", "0"))
                If lc_UITax < 0D Then
                    lc_TotalDue += lc_UITax
                    lc_UITax *= -1D
                    ls_Tmp = Format(lc_UITax, "0.00")
                Else
                    ls_Tmp = "0"
                End If
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(11, "0"c)
            Case Else
                ls_Tmp = New String(" "c, 11)
        End Select
        ltxt_Line.Insert(134 - 1, ls_Tmp)

        'Addition Tax Wages
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q4B
                ls_Tmp = New String("0"c, 4)
            Case cEnumR.RpIdentifier.ICESA_Q4A, cEnumR.RpIdentifier.ICESA_UC2418
                ' Auxiliary rate as four digits with no point: 0.5 becomes 0.005, then ".0050",
                ' then "0050".
                ls_Tmp = Format(Me.mu_StateData.AuxRate / 100D, ".0000")
                ls_Tmp = ls_Tmp.Replace(".", "")
            Case Else
                ls_Tmp = New String(" "c, 4)
        End Select
        ltxt_Line.Insert(145 - 1, ls_Tmp)

        'Addition Tax Penalty
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q3, cEnumR.RpIdentifier.ICESA_Q4B
                ls_Tmp = New String("0"c, 11)
            Case cEnumR.RpIdentifier.ICESA_Q3X
                ' For Q3X, a positive Assessment setting is shown here. The Q3X total below reads
                ' the same setting again, whatever its sign.
                lc_UITax = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QtrSetting & "Assessment", "0"))
                If lc_UITax > 0D Then
                    ls_Tmp = Format(lc_UITax, "0.00")
                    ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(11, "0"c)
                Else
                    ls_Tmp = New String("0"c, 11)
                End If
            Case cEnumR.RpIdentifier.ICESA_Q4A, cEnumR.RpIdentifier.ICESA_UC2418
                ' The auxiliary tax is written and added to the running total for Q4A and UC2418.
                lc_UITax = Me.mu_StateData.AuxTax
                lc_TotalDue += lc_UITax
                ls_Tmp = Format(lc_UITax, "0.00")
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(11, "0"c)
            Case Else
                ls_Tmp = New String(" "c, 11)
        End Select
        ltxt_Line.Insert(149 - 1, ls_Tmp)

        'Special Annual Supplemental Interest wage count'
        If go_RpController.Identifier = cEnumR.RpIdentifier.ICESA_Q4B Then
            ls_Tmp = New String("0"c, 4)
        Else
            ls_Tmp = New String(" "c, 4)
        End If
        ltxt_Line.Insert(160 - 1, ls_Tmp)

        ' Special Annual Supplemental Interest Dues '
        Select Case go_RpController.Identifier
            ' For Q4A the amount comes from the quarter's "JSF Interest" setting and is added to
            ' the total.
            Case cEnumR.RpIdentifier.ICESA_Q4A
                ' Even this is temporary. It's meant to be the SA_SI field from the detail report at the moment. ' 
                lc_UITax = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QtrSetting & "JSF Interest", "0"))
                lc_TotalDue += lc_UITax
                ls_Tmp = Format(lc_UITax, "0.00")
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(11, "0"c)

            Case cEnumR.RpIdentifier.ICESA_Q3, _
                 cEnumR.RpIdentifier.ICESA_Q3X, _
                 cEnumR.RpIdentifier.ICESA_Q4B
                ls_Tmp = New String("0"c, 11)

            Case Else
                ls_Tmp = New String(" "c, 11)

        End Select
        ltxt_Line.Insert(164 - 1, ls_Tmp)

        'Total tax due
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q4, cEnumR.RpIdentifier.ICESA_Q342B, _
                 cEnumR.RpIdentifier.ICESA_Q3, cEnumR.RpIdentifier.ICESA_Q4B, _
                 cEnumR.RpIdentifier.ICESA_UC2418

                ' These identifiers write the running total exactly as accumulated by the fields
                ' above.
                ls_Tmp = Format(lc_TotalDue, "0.00")
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(11, "0"c)
            Case cEnumR.RpIdentifier.ICESA_Q3X

                ' Q3X discards the running total and rebuilds it. It is the state tax plus the
                ' Assessment, Interest, Penalty, Outstanding and Adjustment settings. With a tax
                ' of 500 and interest of 12, and the other settings at 0, the total is 512.00,
                ' written as "00000051200".
                lc_TotalDue = Me.mu_StateData.UITax
                lc_TotalDue += CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QtrSetting & "Assessment", "0"))
                lc_TotalDue += CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QtrSetting & "Interest", "0"))
                lc_TotalDue += CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QtrSetting & "Penalty", "0"))
                lc_TotalDue += CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QtrSetting & "Outstanding", "0"))
                lc_TotalDue += CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QtrSetting & "Adjustment", "0"))
                ls_Tmp = Format(lc_TotalDue, "0.00")
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(11, "0"c)
                ' Only Q3X and Q4A add the record's total to mc_RTAmount, which is kept on the
                ' form across calls.
                Me.mc_RTAmount += lc_TotalDue
            Case cEnumR.RpIdentifier.ICESA_Q4A
                ls_Tmp = Format(lc_TotalDue, "0.00")
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(11, "0"c)
                Me.mc_RTAmount += lc_TotalDue
            Case Else
                ls_Tmp = New String(" "c, 11)
        End Select
        ltxt_Line.Insert(175 - 1, ls_Tmp)

        'Add Tax interest 1
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q3, cEnumR.RpIdentifier.ICESA_Q4B
                ls_Tmp = New String("0"c, 13)
            Case cEnumR.RpIdentifier.ICESA_Q3X
                ' Q3X repeats its recomputed total here, padded to 13 characters instead of 11.
                ls_Tmp = Format(lc_TotalDue, "0.00")
                ls_Tmp = ls_Tmp.Replace(".", "").PadLeft(13, "0"c)
            Case Else
                ls_Tmp = New String(" "c, 13)
        End Select
        ltxt_Line.Insert(186 - 1, ls_Tmp)

        'Add tax penalty 1
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q3, cEnumR.RpIdentifier.ICESA_Q3X, _
                 cEnumR.RpIdentifier.ICESA_Q4B
                ls_Tmp = New String("0"c, 14)
            Case Else

                ls_Tmp = New String(" "c, 14)
        End Select
        ltxt_Line.Insert(199 - 1, ls_Tmp)

        'Add tax interest 2
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q3, cEnumR.RpIdentifier.ICESA_Q3X, _
                 cEnumR.RpIdentifier.ICESA_Q4B
                ls_Tmp = New String("0"c, 14)
            Case Else
                ls_Tmp = New String(" "c, 14)
        End Select
        ltxt_Line.Insert(213 - 1, ls_Tmp)

        'Period From
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q4, cEnumR.RpIdentifier.ICESA_Q3, _
                 cEnumR.RpIdentifier.ICESA_Q3B, cEnumR.RpIdentifier.ICESA_Q3X, _
                 cEnumR.RpIdentifier.ICESA_Q4B, cEnumR.RpIdentifier.ICESA_Q4A, _
                 cEnumR.RpIdentifier.ICESA_Q3A, cEnumR.RpIdentifier.ICESA_UC2418
                ' The three period fields hold mu_StateData's Month1, Month2 and Month3, each
                ' left-padded with zeros to seven characters.
                ls_Tmp = CStr(Me.mu_StateData.Month1).PadLeft(7, "0"c)
            Case Else
                ls_Tmp = New String(" "c, 7)
        End Select
        ltxt_Line.Insert(227 - 1, ls_Tmp)

        'Period to
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q4, cEnumR.RpIdentifier.ICESA_Q3, _
                 cEnumR.RpIdentifier.ICESA_Q3B, cEnumR.RpIdentifier.ICESA_Q3X, _
                 cEnumR.RpIdentifier.ICESA_Q4B, cEnumR.RpIdentifier.ICESA_Q4A, _
                 cEnumR.RpIdentifier.ICESA_Q3A, cEnumR.RpIdentifier.ICESA_UC2418
                ls_Tmp = CStr(Me.mu_StateData.Month2).PadLeft(7, "0"c)
            Case Else
                ls_Tmp = New String(" "c, 7)
        End Select
        ltxt_Line.Insert(234 - 1, ls_Tmp)

        'period to
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q4, cEnumR.RpIdentifier.ICESA_Q3, _
                 cEnumR.RpIdentifier.ICESA_Q3B, cEnumR.RpIdentifier.ICESA_Q3X, _
                 cEnumR.RpIdentifier.ICESA_Q4B, cEnumR.RpIdentifier.ICESA_Q4A, _
                 cEnumR.RpIdentifier.ICESA_Q3A, cEnumR.RpIdentifier.ICESA_UC2418
                ls_Tmp = CStr(Me.mu_StateData.Month3).PadLeft(7, "0"c)
            Case Else
                ls_Tmp = New String(" "c, 7)
        End Select
        ltxt_Line.Insert(241 - 1, ls_Tmp)

        'County
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q3A
                ' The county code comes from a company setting, and an empty default gives three
                ' blanks. PadRight does not truncate, so a code longer than three characters
                ' shifts later fields.
                ltxt_Line.Insert(248 - 1, go_Company.GetSetting("State Additional TX", "County Code", "").PadRight(3, " "c))
            Case Else
                ltxt_Line.Insert(248 - 1, (New String(" "c, 3)))
        End Select

        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q3
                ' For Q3 this field is the end-date month as two digits, the literal year text and
                ' a blank. A September end date gives "092006 ", seven characters.
                ldt_Tmp = go_RpController.DateEnd
                ls_Tmp = ldt_Tmp.Month.ToString.PadLeft(2, "0"c)
                ls_Tmp += "2006"
                ls_Tmp += " "
            Case cEnumR.RpIdentifier.ICESA_Q3A
                ls_Tmp = "0000000"
            Case Else
                ls_Tmp = (New String(" "c, 7))

        End Select
        ltxt_Line.Insert(251 - 1, ls_Tmp)

        'Account Control Number
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q3
                ' The document control number defaults to "1" when the setting is absent, which
                ' gives "0000000001".
                ls_Tmp = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QtrSetting & "Document Control Number", "1")
                ls_Tmp = ls_Tmp.PadLeft(10, "0"c)
                ltxt_Line.Insert(258 - 1, ls_Tmp)

                ' The Q3 account number is the UI account for "IL" with dashes removed. It is cut
                ' to its first seven characters, and shorter values are left-padded with zeros.
                ls_Tmp = clsCoState.GetAccountUI("IL").Replace("-", "")
                If ls_Tmp.Length > 7 Then
                    ls_Tmp = ls_Tmp.Substring(0, 7)
                End If
                ls_Tmp = ls_Tmp.PadLeft(7, "0"c)
                ltxt_Line.Insert(268 - 1, ls_Tmp)

            Case cEnumR.RpIdentifier.ICESA_Q3C
                ' Five blanks go in first. The wages are then inserted at index 261, which is the
                ' last of those five blanks, so they follow four blanks and the fifth blank moves
                ' after them.
                ltxt_Line.Insert(258 - 1, (New String(" "c, 5)))

                'Total Taxable Wages'
                ' Temporarily set this up to be the same as the SUI wages one '

                ls_Tmp = Format(au_RTTotals.UITotalWages, "0.00")
                ls_Tmp = ls_Tmp.Replace(".", "")
                ls_Tmp = ls_Tmp.PadLeft(13, "0"c)
                ltxt_Line.Insert(258 + 4 - 1, ls_Tmp)

                ltxt_Line.Insert(268 + 8 - 1, " ")
            Case cEnumR.RpIdentifier.ICESA_UC2418
                ' UC2418 writes ten blanks, a "0" in column 268 and 28 blanks. The blanks run past
                ' column 275 and are cut off by the final Length assignment.
                ltxt_Line.Insert(258 - 1, (New String(" "c, 10)))
                ltxt_Line.Insert(268 - 1, "0")
                ltxt_Line.Insert(269 - 1, (New String(" "c, 28)))
            Case Else
                ' Every other identifier fills columns 258 to 276 with blanks.
                ltxt_Line.Insert(258 - 1, (New String(" "c, 19)))
        End Select
        ' Inserts a blank at column 276. Only Q3 records keep that column after the trim below.
        ltxt_Line.Insert(276 - 1, " ")

        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ICESA_Q3
                ' Setting Length drops all padding and overflow pushed past the record end: Q3
                ' records are 276 characters long, all others 275.
                ltxt_Line.Length = 276
            Case Else
                ltxt_Line.Length = 275
        End Select

        Return ltxt_Line

    End Function

End Class
#End If
