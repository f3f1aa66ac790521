' Computes one pay period's state income tax withholding for a deduction record and stores it in
' that record's Amount. A Select Case on the record's TaxState picks a routine for each state.
' Most routines load a rate table into the paired z_Values and z_Percents arrays, scale the period
' pay in Pot up to a yearly figure, subtract deductions and exemptions, pass the result to
' CalculateBracket and divide back down to one period. A few states instead apply a flat rate,
' work on the period amount directly, or use phase-out and credit ladders. Every branch leaves its
' answer in c_Pot, which the shared tail rounds or truncates and then floors at zero.
Imports RenbeTix.Support

Partial Class clsPy

    ''' <summary>
    ''' Takes the record to fill, the pay frequency, the period's federal, FICA and Medicare totals,
    ''' a year-to-date FICA plus Medicare figure and the pay date. The frequency's numeric value
    ''' serves as the number of pay periods per year throughout. The method reads TaxState,
    ''' MaritalStatus, Pot, ExemptionsA, ExemptionsB and Round from the record, writes Amount,
    ''' sometimes sets Round, and returns nothing. Only the MA branch reads ac_FICATotal,
    ''' ac_MedTotal and ac_FICAMedYTD. Only IA reads ad_PayDate. Only AL, AZ, IA, MO and OR read
    ''' ac_FedTotal.
    ''' </summary>
    Public Shared Sub CalculateDedState(ByVal ao_PyDed As clsPyDed _
                                        , ByVal ae_Frequency As RenbeTix.Support.cEnum.Frequency _
                                        , ByVal ac_FedTotal As Decimal _
                                        , ByVal ac_FICATotal As Decimal _
                                        , ByVal ac_MedTotal As Decimal _
                                        , ByVal ac_FICAMedYTD As Decimal, ByVal ad_PayDate As Date)
        ' Periods per year for the branches that substitute a fixed count when the frequency is
        ' Daily: 260 for most, 277 for KY, 300 for DE and VA, and 360 for MN. For any other
        ' frequency it is the frequency value cast to Integer. Branches that never set it use CDec
        ' of the frequency instead, so in those branches Daily is not replaced.
        Dim n_Counter As Integer
        Dim n_BracketRecords As Integer
        ' Used only by CA. It is cleared when yearly pay falls under the low-income cutoff, and
        ' that skips the deduction, bracket and division steps, so the tax stays zero.
        Dim b_Include As Boolean
        ' Yearly federal tax in AL, MO and OR, the extra percentage deduction in SC, and the
        ' exemption excess in LA. WI also assigns it.
        Dim c_FedDed As Decimal
        ' Lower edges of the brackets, paired by index with z_Percents. The array has 12 slots, 0
        ' to 11. Each branch fills slots from 0 up to the index it passes to CalculateBracket as
        ' the second argument, and in every branch that index matches the last slot it fills.
        ' Unset slots keep the Decimal default of zero. A marital status that an inner Select does
        ' not match therefore leaves the whole table at zero.
        Dim z_Values(11) As Decimal
        ' Personal exemption amount in AL, CT, MD and PR. The MA branch borrows it to hold yearly
        ' pay for its low-income test.
        Dim c_Exemptions As Decimal
        ' Meaning depends on the branch: an exemption amount in AL, the tax before relief in CT,
        ' the exemption credit in DE, and the extra rate chosen by status in MD.
        Dim c_FedPercent As Decimal
        ' Standard or percentage deduction. In ID, ME, NC and UT it holds the amount taken per
        ' ExemptionsA instead.
        Dim c_Deductions As Decimal
        ' Rate for the bracket in z_Values at the same index, written as a fraction, so 0.05 means
        ' five percent.
        Dim z_Percents(11) As Decimal
        ' Running amount for every branch. It starts as yearly or period pay, becomes taxable
        ' income, then becomes the tax. The tail reads only this variable, so a TaxState without a
        ' Case leaves it at zero and Amount ends as zero.
        Dim c_Pot As Decimal
        ' LA copies of the two exemption counts, held as Integer so they can feed the
        ' n_AccessExempt product.
        Dim n_ExemptionsATemp As Integer
        Dim n_ExemptionsBTemp As Integer
        ' LA only: the period pay, which this branch does not annualize.
        Dim c_Rent As Decimal
        ' LA yearly thresholds. The lower one is 12500 or 25000, and the upper one is twice the
        ' lower.
        Dim c_IncomeA As Decimal
        Dim c_IncomeB As Decimal
        ' LA base tax on all period pay.
        Dim c_AmountT As Decimal
        ' LA exemption total: 4500 per ExemptionsA plus 1000 per ExemptionsB, compared against the
        ' lower yearly threshold.
        Dim n_AccessExempt As Integer
        ' In CT, the fraction of tax forgiven, read from a ladder on yearly pay. In LA, the extra
        ' tax on period pay above the lower threshold.
        Dim c_BracketA As Decimal
        ' LA extra tax on period pay above the upper threshold.
        Dim c_BracketB As Decimal
        ' Copy of yearly pay that the CT relief ladders test. LA sets it to the per-period lower
        ' threshold.
        Dim c_IncomeC As Decimal

Calculate:
        With ao_PyDed
            ' Dispatch on the two-letter code in TaxState. A code not listed here skips every
            ' branch, so c_Pot keeps its zero default.
            Select Case .TaxState
                Case "AL"
                    With ao_PyDed
                        ' AL bracket edges for statuses 0, 2 and 3 are half those for status 1:
                        ' 500 and 3000 against 1000 and 6000. Any other status leaves all three
                        ' slots at zero.
                        Select Case .MaritalStatus
                            Case 0, 2, 3
                                z_Values(0) = 0
                                z_Percents(0) = 0.02
                                z_Values(1) = 500
                                z_Percents(1) = 0.04
                                z_Values(2) = 3000
                                z_Percents(2) = 0.05
                            Case 1
                                z_Values(0) = 0
                                z_Percents(0) = 0.02
                                z_Values(1) = 1000
                                z_Percents(1) = 0.04
                                z_Values(2) = 6000
                                z_Percents(2) = 0.05
                        End Select
                    End With

                    ' Yearly pay. This branch uses the frequency's numeric value directly as
                    ' periods per year, including for Daily.
                    c_Pot = ao_PyDed.Pot * CDec(ae_Frequency)

                    ' Standard deduction is 20 percent of yearly pay. The cap is 2000 for statuses
                    ' 0, 2 and 3 and 4000 for status 1, and any other status keeps the uncapped 20
                    ' percent.
                    c_Deductions = c_Pot * 0.2

                    With ao_PyDed
                        Select Case .MaritalStatus
                            Case 0, 2, 3
                                If c_Deductions > 2000 Then
                                    c_Deductions = 2000
                                End If
                            Case 1
                                If c_Deductions > 4000 Then
                                    c_Deductions = 4000
                                End If
                        End Select
                    End With

                    ' The period's federal tax, scaled to a year, is subtracted along with the
                    ' other reductions below.
                    c_FedDed = ac_FedTotal * CDec(ae_Frequency)

                    ' Personal exemption by status: 1500 for 0, 3000 for 1 and 4, and none for 2.
                    ' Status 3 keeps the zero default because no Case names it.
                    Select Case .MaritalStatus
                        Case 0
                            c_Exemptions = 1500
                        Case 1, 4
                            c_Exemptions = 3000
                        Case 2
                            c_Exemptions = 0
                    End Select

                    ' 300 per ExemptionsA for statuses 0, 1 and 3. Status 2 and any unnamed status
                    ' get zero.
                    Select Case .MaritalStatus
                        Case 0
                            c_FedPercent = 300 * .ExemptionsA
                        Case 1
                            c_FedPercent = 300 * .ExemptionsA
                        Case 2
                            c_FedPercent = 0
                        Case 3
                            c_FedPercent = 300 * .ExemptionsA
                    End Select

                    ' All four reductions come off together. Take Pot 2000, frequency value 26,
                    ' ac_FedTotal 200, status 0 and one ExemptionsA. Yearly pay is 52000, the 20
                    ' percent deduction of 10400 caps to 2000, and 52000 minus (2000 + 5200 + 1500
                    ' + 300) leaves 43000 to bracket.
                    c_Pot = c_Pot - (c_Deductions + c_FedDed + c_Exemptions + c_FedPercent)

                    ' Index 2 is the last filled slot. The result is treated as yearly tax and
                    ' divided by the same frequency value on the next line.
                    c_Pot = CalculateBracket(c_Pot, 2, z_Values, z_Percents)

                    c_Pot = c_Pot / CDec(ae_Frequency)

                Case "AZ"
                    ' AZ withholds a share of the period's federal total, not of pay. ExemptionsA
                    ' is divided by 10000, so a value of 1000 gives 0.1, and a federal total of
                    ' 250 then yields 25. There is no annualizing and no division by periods.
                    c_Pot = ac_FedTotal * CDec(ao_PyDed.ExemptionsA / 10000)

                Case "AR"
                    ' AR uses one table for every marital status: six brackets from 1 to 7
                    ' percent.
                    z_Values(0) = 0
                    z_Percents(0) = 0.01
                    z_Values(1) = 3000
                    z_Percents(1) = 0.025
                    z_Values(2) = 6000
                    z_Percents(2) = 0.035
                    z_Values(3) = 9000
                    z_Percents(3) = 0.045
                    z_Values(4) = 15000
                    z_Percents(4) = 0.06
                    z_Values(5) = 25000
                    z_Percents(5) = 0.07

                    ' Daily pay is annualized over 260 periods. Every other frequency uses its own
                    ' numeric value.
                    If ae_Frequency = cEnum.Frequency.Daily Then
                        n_Counter = 260
                    Else
                        n_Counter = CInt(ae_Frequency)
                    End If

                    c_Pot = ao_PyDed.Pot * n_Counter
                    ' A flat 2000 comes off yearly pay before bracketing, whatever the status or
                    ' exemption count.
                    c_Pot = c_Pot - 2000

                    c_Pot = CalculateBracket(c_Pot, 5, z_Values, z_Percents)

                    ' Exemptions act as a credit of 20 each on the yearly tax, after the bracket
                    ' step rather than before it. With Pot 1000 and 52 periods, 52000 minus 2000
                    ' leaves 50000 to bracket, and two ExemptionsA then take 40 off the tax.
                    c_Pot = c_Pot - (ao_PyDed.ExemptionsA * 20)

                    c_Pot = c_Pot / n_Counter

                Case "CA"
                    ' CA tables by status. Status 2 shares the status 1 edges through slot 2 and
                    ' then narrows. Slot 6 at 999999 starts the top bracket. Statuses above 2
                    ' leave all slots at zero.
                    Select Case .MaritalStatus
                        Case 0
                            z_Values(0) = 0
                            z_Percents(0) = 0.01
                            z_Values(1) = 6319
                            z_Percents(1) = 0.02
                            z_Values(2) = 14979
                            z_Percents(2) = 0.04
                            z_Values(3) = 23641
                            z_Percents(3) = 0.06
                            z_Values(4) = 32819
                            z_Percents(4) = 0.08
                            z_Values(5) = 41476
                            z_Percents(5) = 0.093
                            z_Values(6) = 999999
                            z_Percents(6) = 0.103
                        Case 1
                            z_Values(0) = 0
                            z_Percents(0) = 0.01
                            z_Values(1) = 12638
                            z_Percents(1) = 0.02
                            z_Values(2) = 29958
                            z_Percents(2) = 0.04
                            z_Values(3) = 47282
                            z_Percents(3) = 0.06
                            z_Values(4) = 65638
                            z_Percents(4) = 0.08
                            z_Values(5) = 82952
                            z_Percents(5) = 0.093
                            z_Values(6) = 999999
                            z_Percents(6) = 0.103
                        Case 2
                            z_Values(0) = 0
                            z_Percents(0) = 0.01
                            z_Values(1) = 12644
                            z_Percents(1) = 0.02
                            z_Values(2) = 29959
                            z_Percents(2) = 0.04
                            z_Values(3) = 38619
                            z_Percents(3) = 0.06
                            z_Values(4) = 47796
                            z_Percents(4) = 0.08
                            z_Values(5) = 56456
                            z_Percents(5) = 0.093
                            z_Values(6) = 999999
                            z_Percents(6) = 0.103
                    End Select

                    If ae_Frequency = cEnum.Frequency.Daily Then
                        n_Counter = 260
                    Else
                        n_Counter = CInt(ae_Frequency)
                    End If

                    c_Pot = ao_PyDed.Pot * n_Counter

                    ' Low-income cutoffs on yearly pay. Under 10764 applies to status 0, and to
                    ' status 1 with at most one ExemptionsA. Under 21527 applies to status 1 with
                    ' two or more ExemptionsA, and to status 2. Falling under the cutoff zeroes
                    ' the tax and clears b_Include so none of the steps below run. Other statuses
                    ' are never cut off.
                    b_Include = True
                    Select Case .MaritalStatus
                        Case 0
                            If c_Pot < 10764 Then
                                c_Pot = 0
                                b_Include = False
                            End If
                        Case 1
                            If .ExemptionsA <= 1 Then
                                If c_Pot < 10764 Then
                                    c_Pot = 0
                                    b_Include = False
                                End If
                            End If
                            If .ExemptionsA >= 2 Then
                                If c_Pot < 21527 Then
                                    c_Pot = 0
                                    b_Include = False
                                End If
                            End If
                        Case 2
                            If c_Pot < 21527 Then
                                c_Pot = 0
                                b_Include = False
                            End If
                    End Select

                    If b_Include = True Then
                        ' 1000 of yearly pay comes off per ExemptionsB before the standard
                        ' deduction.
                        c_Pot = c_Pot - (.ExemptionsB * 1000)

                        ' Standard deduction is 3254. It doubles to 6508 for status 2 and for
                        ' status 1 with two or more ExemptionsA, the same split as the cutoffs
                        ' above. Example: status 0, 30000 yearly, no ExemptionsB leaves 26746 to
                        ' bracket.
                        Select Case .MaritalStatus
                            Case 0
                                c_Pot = c_Pot - 3254
                            Case 1
                                If .ExemptionsA <= 1 Then
                                    c_Pot = c_Pot - 3254
                                End If
                                If .ExemptionsA >= 2 Then
                                    c_Pot = c_Pot - 3254 * 2
                                End If
                            Case 2
                                c_Pot = c_Pot - 3254 * 2

                        End Select

                        c_Pot = CalculateBracket(c_Pot, 6, z_Values, z_Percents)
                        ' The exemption credit is 0.008763 times 10000, which is 87.63 per
                        ' ExemptionsA, taken off the yearly tax before dividing by the periods.
                        c_Pot = c_Pot - (0.008763 * 10000 * .ExemptionsA)
                        c_Pot = c_Pot / n_Counter
                    End If

                Case "CO"
                    ' CO charges nothing on the first 1850 (status 0) or 7000 (status 1) and a
                    ' single rate above that. Index 1 is the last slot. Other statuses leave a
                    ' zero table.
                    Select Case .MaritalStatus
                        Case 0
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 1850
                            z_Percents(1) = 0.0463
                        Case 1
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 7000
                            z_Percents(1) = 0.0463
                    End Select

                    c_Pot = ao_PyDed.Pot * CDec(ae_Frequency)
                    ' 3300 of yearly pay comes off per ExemptionsA, with no standard deduction.
                    c_Pot = c_Pot - (3300 * .ExemptionsA)

                    c_Pot = CalculateBracket(c_Pot, 1, z_Values, z_Percents)

                    c_Pot = c_Pot / CDec(ae_Frequency)
                Case "CT"
                    ' CT works on yearly pay in three steps. First an exemption that phases out as
                    ' pay rises, then a two-rate tax on what remains, then a forgiven fraction of
                    ' that tax read from a ladder on yearly pay.
                    c_Pot = ao_PyDed.Pot * CDec(ae_Frequency)

                    ' Phase-out: the full exemption at or below the lower edge and none above the
                    ' upper edge. Between them the exemption starts 1000 below the full amount and
                    ' drops 1000 per whole 1000 over the edge, with Int taking the floor. The
                    ' constant 2400000 / 100 equals 24000. Status 0 at 26500 is 2500 over, Int
                    ' gives 2, and 11000 minus 2000 is 9000.
                    Select Case .MaritalStatus
                        Case 0
                            If c_Pot <= 24000 Then
                                c_Exemptions = 12000
                            Else
                                If c_Pot > 35000 Then
                                    c_Exemptions = 0
                                Else
                                    c_Exemptions = 11000 - Int((c_Pot - 2400000 / 100) / 1000) * 1000
                                End If
                            End If
                        Case 1
                            If c_Pot <= 38000 Then
                                c_Exemptions = 19000
                            Else
                                If c_Pot > 56000 Then
                                    c_Exemptions = 0
                                Else
                                    c_Exemptions = 18000 - Int((c_Pot - 3800000 / 100) / 1000) * 1000
                                End If
                            End If
                        Case 2
                            If c_Pot <= 48000 Then
                                c_Exemptions = 24000
                            Else
                                If c_Pot > 71000 Then
                                    c_Exemptions = 0
                                Else
                                    c_Exemptions = 23000 - Int((c_Pot - 4800000 / 100) / 1000) * 1000
                                End If
                            End If
                        ' Status 3 gets no exemption. Status 4 also zeroes the yearly pay, so its
                        ' CT tax ends at zero.
                        Case 3
                            c_Exemptions = 0
                        Case 4
                            c_Pot = 0
                            c_Exemptions = 0
                        Case 5
                            If c_Pot <= 25500 Then
                                c_Exemptions = 12750
                            Else
                                If c_Pot > 37500 Then
                                    c_Exemptions = 0
                                Else
                                    c_Exemptions = 11750 - Int((c_Pot - 2550000 / 100) / 1000) * 1000
                                End If
                            End If
                    End Select

                    ' Taxable amount. When the exemption exceeds pay it goes negative, producing a
                    ' negative tax that the tail's floor turns into zero.
                    c_FedPercent = c_Pot - c_Exemptions

                    ' 3 percent up to the split point and 5 percent above it. The added constants
                    ' 300, 480 and 600 are 3 percent of 10000, 16000 and 20000, which keeps the
                    ' two parts continuous. Taxable 17500 at status 0 gives 7500 times 0.05 plus
                    ' 300, which is 675.
                    Select Case .MaritalStatus
                        Case 0, 3, 5
                            If c_FedPercent < 10000 Then
                                c_FedPercent = c_FedPercent * 0.03
                            Else
                                c_FedPercent = ((c_FedPercent - 10000) * 0.05) + 300
                            End If
                        Case 1
                            If c_FedPercent < 16000 Then
                                c_FedPercent = c_FedPercent * 0.03
                            Else
                                c_FedPercent = ((c_FedPercent - 16000) * 0.05) + 480
                            End If
                        Case 2
                            If c_FedPercent < 20000 Then
                                c_FedPercent = c_FedPercent * 0.03
                            Else
                                c_FedPercent = ((c_FedPercent - 20000) * 0.05) + 600
                            End If
                        Case 4
                            c_FedPercent = 0
                    End Select

                    ' Forgiven fraction, chosen from yearly pay rather than taxable pay. A
                    ' fraction of 1 means no tax, and it steps down to 0 at the top. Each test
                    ' covers a closed range starting 0.01 above the previous ceiling. Continuing
                    ' the example, 26500 falls in the range 26000.01 to 26500, so the fraction is
                    ' 0.12.
                    Select Case .MaritalStatus
                        Case 0
                            c_IncomeC = c_Pot

                            If c_IncomeC <= 12000 Then
                                c_BracketA = 1
                            ElseIf c_IncomeC >= 12000.01 And c_IncomeC <= 15000 Then
                                c_BracketA = 0.75
                            ElseIf c_IncomeC >= 15000.01 And c_IncomeC <= 15500 Then
                                c_BracketA = 0.7
                            ElseIf c_IncomeC >= 15500.01 And c_IncomeC <= 16000 Then
                                c_BracketA = 0.65
                            ElseIf c_IncomeC >= 16000.01 And c_IncomeC <= 16500 Then
                                c_BracketA = 0.6
                            ElseIf c_IncomeC >= 16500.01 And c_IncomeC <= 17000 Then
                                c_BracketA = 0.55
                            ElseIf c_IncomeC >= 17000.01 And c_IncomeC <= 17500 Then
                                c_BracketA = 0.5
                            ElseIf c_IncomeC >= 17500.01 And c_IncomeC <= 18000 Then
                                c_BracketA = 0.45
                            ElseIf c_IncomeC >= 18000.01 And c_IncomeC <= 18500 Then
                                c_BracketA = 0.4
                            ElseIf c_IncomeC >= 18500.01 And c_IncomeC <= 20000 Then
                                c_BracketA = 0.35
                            ElseIf c_IncomeC >= 20000.01 And c_IncomeC <= 20500 Then
                                c_BracketA = 0.3
                            ElseIf c_IncomeC >= 20500.01 And c_IncomeC <= 21000 Then
                                c_BracketA = 0.25
                            ElseIf c_IncomeC >= 21000.01 And c_IncomeC <= 21500 Then
                                c_BracketA = 0.2
                            ElseIf c_IncomeC >= 21500.01 And c_IncomeC <= 25000 Then
                                c_BracketA = 0.15
                            ElseIf c_IncomeC >= 25000.01 And c_IncomeC <= 25500 Then
                                c_BracketA = 0.14
                            ElseIf c_IncomeC >= 25500.01 And c_IncomeC <= 26000 Then
                                c_BracketA = 0.13
                            ElseIf c_IncomeC >= 26000.01 And c_IncomeC <= 26500 Then
                                c_BracketA = 0.12
                            ElseIf c_IncomeC >= 26500.01 And c_IncomeC <= 27000 Then
                                c_BracketA = 0.11
                            ElseIf c_IncomeC >= 27000.01 And c_IncomeC <= 48000 Then
                                c_BracketA = 0.1
                            ElseIf c_IncomeC >= 48000.01 And c_IncomeC <= 48500 Then
                                c_BracketA = 0.09
                            ElseIf c_IncomeC >= 48500.01 And c_IncomeC <= 49000 Then
                                c_BracketA = 0.08
                            ElseIf c_IncomeC >= 49000.01 And c_IncomeC <= 49500 Then
                                c_BracketA = 0.07
                            ElseIf c_IncomeC >= 49500.01 And c_IncomeC <= 50000 Then
                                c_BracketA = 0.06
                            ElseIf c_IncomeC >= 50000.01 And c_IncomeC <= 50500 Then
                                c_BracketA = 0.05
                            ElseIf c_IncomeC >= 50500.01 And c_IncomeC <= 51000 Then
                                c_BracketA = 0.04
                            ElseIf c_IncomeC >= 51000.01 And c_IncomeC <= 51500 Then
                                c_BracketA = 0.03
                            ElseIf c_IncomeC >= 51500.01 And c_IncomeC <= 52000 Then
                                c_BracketA = 0.02
                            ElseIf c_IncomeC >= 52000.01 And c_IncomeC <= 52500 Then
                                c_BracketA = 0.01
                            Else
                                c_BracketA = 0
                            End If
                        ' Status 1 ladder: full relief up to 19000, tapering to none above 78500.
                        Case 1
                            c_IncomeC = c_Pot

                            If c_IncomeC <= 19000 Then
                                c_BracketA = 1
                            ElseIf c_IncomeC >= 19000.01 And c_IncomeC <= 24000 Then
                                c_BracketA = 0.75
                            ElseIf c_IncomeC >= 24000.01 And c_IncomeC <= 24500 Then
                                c_BracketA = 0.7
                            ElseIf c_IncomeC >= 24500.01 And c_IncomeC <= 25000 Then
                                c_BracketA = 0.65
                            ElseIf c_IncomeC >= 25000.01 And c_IncomeC <= 25500 Then
                                c_BracketA = 0.6
                            ElseIf c_IncomeC >= 25500.01 And c_IncomeC <= 26000 Then
                                c_BracketA = 0.55
                            ElseIf c_IncomeC >= 26000.01 And c_IncomeC <= 26500 Then
                                c_BracketA = 0.5
                            ElseIf c_IncomeC >= 26500.01 And c_IncomeC <= 27000 Then
                                c_BracketA = 0.45
                            ElseIf c_IncomeC >= 27000.01 And c_IncomeC <= 27500 Then
                                c_BracketA = 0.4
                            ElseIf c_IncomeC >= 27500.01 And c_IncomeC <= 34000 Then
                                c_BracketA = 0.35
                            ElseIf c_IncomeC >= 34000.01 And c_IncomeC <= 34500 Then
                                c_BracketA = 0.3
                            ElseIf c_IncomeC >= 34500.01 And c_IncomeC <= 35000 Then
                                c_BracketA = 0.25
                            ElseIf c_IncomeC >= 35000.01 And c_IncomeC <= 35500 Then
                                c_BracketA = 0.2
                            ElseIf c_IncomeC >= 35500.01 And c_IncomeC <= 44000 Then
                                c_BracketA = 0.15
                            ElseIf c_IncomeC >= 44000.01 And c_IncomeC <= 44500 Then
                                c_BracketA = 0.14
                            ElseIf c_IncomeC >= 44500.01 And c_IncomeC <= 45000 Then
                                c_BracketA = 0.13
                            ElseIf c_IncomeC >= 45000.01 And c_IncomeC <= 45500 Then
                                c_BracketA = 0.12
                            ElseIf c_IncomeC >= 45500.01 And c_IncomeC <= 46000 Then
                                c_BracketA = 0.11
                            ElseIf c_IncomeC >= 46000.01 And c_IncomeC <= 74000 Then
                                c_BracketA = 0.1
                            ElseIf c_IncomeC >= 74000.01 And c_IncomeC <= 74500 Then
                                c_BracketA = 0.09
                            ElseIf c_IncomeC >= 74500.01 And c_IncomeC <= 75000 Then
                                c_BracketA = 0.08
                            ElseIf c_IncomeC >= 75000.01 And c_IncomeC <= 75500 Then
                                c_BracketA = 0.07
                            ElseIf c_IncomeC >= 75500.01 And c_IncomeC <= 76000 Then
                                c_BracketA = 0.06
                            ElseIf c_IncomeC >= 76000.01 And c_IncomeC <= 76500 Then
                                c_BracketA = 0.05
                            ElseIf c_IncomeC >= 76500.01 And c_IncomeC <= 77000 Then
                                c_BracketA = 0.04
                            ElseIf c_IncomeC >= 77000.01 And c_IncomeC <= 77500 Then
                                c_BracketA = 0.03
                            ElseIf c_IncomeC >= 77500.01 And c_IncomeC <= 78000 Then
                                c_BracketA = 0.02
                            ElseIf c_IncomeC >= 78000.01 And c_IncomeC <= 78500 Then
                                c_BracketA = 0.01
                            ElseIf c_IncomeC >= 78500 Then
                                c_BracketA = 0
                            End If
                        ' Status 2 ladder: full relief up to 24000, tapering to none above 100500.
                        Case 2
                            c_IncomeC = c_Pot

                            If c_IncomeC <= 24000 Then
                                c_BracketA = 1
                            ElseIf c_IncomeC >= 24000.01 And c_IncomeC <= 30000 Then
                                c_BracketA = 0.75
                            ElseIf c_IncomeC >= 30000.01 And c_IncomeC <= 30500 Then
                                c_BracketA = 0.7
                            ElseIf c_IncomeC >= 30500.01 And c_IncomeC <= 31000 Then
                                c_BracketA = 0.65
                            ElseIf c_IncomeC >= 31000.01 And c_IncomeC <= 31500 Then
                                c_BracketA = 0.6
                            ElseIf c_IncomeC >= 31500.01 And c_IncomeC <= 32000 Then
                                c_BracketA = 0.55
                            ElseIf c_IncomeC >= 32000.01 And c_IncomeC <= 32500 Then
                                c_BracketA = 0.5
                            ElseIf c_IncomeC >= 32500.01 And c_IncomeC <= 33000 Then
                                c_BracketA = 0.45
                            ElseIf c_IncomeC >= 33000.01 And c_IncomeC <= 33500 Then
                                c_BracketA = 0.4
                            ElseIf c_IncomeC >= 33500.01 And c_IncomeC <= 40000 Then
                                c_BracketA = 0.35
                            ElseIf c_IncomeC >= 40000.01 And c_IncomeC <= 40500 Then
                                c_BracketA = 0.3
                            ElseIf c_IncomeC >= 40500.01 And c_IncomeC <= 41000 Then
                                c_BracketA = 0.25
                            ElseIf c_IncomeC >= 41000.01 And c_IncomeC <= 41500 Then
                                c_BracketA = 0.2
                            ElseIf c_IncomeC >= 41500.01 And c_IncomeC <= 50000 Then
                                c_BracketA = 0.15
                            ElseIf c_IncomeC >= 50000.01 And c_IncomeC <= 50500 Then
                                c_BracketA = 0.14
                            ElseIf c_IncomeC >= 50500.01 And c_IncomeC <= 51000 Then
                                c_BracketA = 0.13
                            ElseIf c_IncomeC >= 51000.01 And c_IncomeC <= 51500 Then
                                c_BracketA = 0.12
                            ElseIf c_IncomeC >= 51500.01 And c_IncomeC <= 52000 Then
                                c_BracketA = 0.11
                            ElseIf c_IncomeC >= 52000.01 And c_IncomeC <= 96000 Then
                                c_BracketA = 0.1
                            ElseIf c_IncomeC >= 96000.01 And c_IncomeC <= 96500 Then
                                c_BracketA = 0.09
                            ElseIf c_IncomeC >= 96500.01 And c_IncomeC <= 97000 Then
                                c_BracketA = 0.08
                            ElseIf c_IncomeC >= 97000.01 And c_IncomeC <= 97500 Then
                                c_BracketA = 0.07
                            ElseIf c_IncomeC >= 97500.01 And c_IncomeC <= 98000 Then
                                c_BracketA = 0.06
                            ElseIf c_IncomeC >= 98000.01 And c_IncomeC <= 98500 Then
                                c_BracketA = 0.05
                            ElseIf c_IncomeC >= 98500.01 And c_IncomeC <= 99000 Then
                                c_BracketA = 0.04
                            ElseIf c_IncomeC >= 99000.01 And c_IncomeC <= 99500 Then
                                c_BracketA = 0.03
                            ElseIf c_IncomeC >= 99500.01 And c_IncomeC <= 100000 Then
                                c_BracketA = 0.02
                            ElseIf c_IncomeC >= 100000.01 And c_IncomeC <= 100500 Then
                                c_BracketA = 0.01
                            ElseIf c_IncomeC >= 100500 Then
                                c_BracketA = 0
                            End If
                        ' Statuses 3 and 4 get no relief. Status 4's tax is already zero.
                        Case 3
                            c_BracketA = 0
                        Case 4
                            c_BracketA = 0
                        ' Status 5 ladder: full relief up to 12625, tapering to none above 55500.
                        Case 5
                            c_IncomeC = c_Pot

                            If c_IncomeC <= 12625 Then
                                c_BracketA = 1
                            ElseIf c_IncomeC >= 12750.01 And c_IncomeC <= 15900 Then
                                c_BracketA = 0.75
                            ElseIf c_IncomeC >= 15900.01 And c_IncomeC <= 16400 Then
                                c_BracketA = 0.7
                            ElseIf c_IncomeC >= 16400.01 And c_IncomeC <= 16900 Then
                                c_BracketA = 0.65
                            ElseIf c_IncomeC >= 16900.01 And c_IncomeC <= 17400 Then
                                c_BracketA = 0.6
                            ElseIf c_IncomeC >= 17400.01 And c_IncomeC <= 17900 Then
                                c_BracketA = 0.55
                            ElseIf c_IncomeC >= 17900.01 And c_IncomeC <= 18400 Then
                                c_BracketA = 0.5
                            ElseIf c_IncomeC >= 18400.01 And c_IncomeC <= 18900 Then
                                c_BracketA = 0.45
                            ElseIf c_IncomeC >= 18900.01 And c_IncomeC <= 19400 Then
                                c_BracketA = 0.4
                            ElseIf c_IncomeC >= 19400.01 And c_IncomeC <= 21300 Then
                                c_BracketA = 0.35
                            ElseIf c_IncomeC >= 21300.01 And c_IncomeC <= 21800 Then
                                c_BracketA = 0.3
                            ElseIf c_IncomeC >= 21800.01 And c_IncomeC <= 22300 Then
                                c_BracketA = 0.25
                            ElseIf c_IncomeC >= 22300.01 And c_IncomeC <= 22800 Then
                                c_BracketA = 0.2
                            ElseIf c_IncomeC >= 22800.01 And c_IncomeC <= 26600 Then
                                c_BracketA = 0.15
                            ElseIf c_IncomeC >= 26600.01 And c_IncomeC <= 27100 Then
                                c_BracketA = 0.14
                            ElseIf c_IncomeC >= 27100.01 And c_IncomeC <= 27600 Then
                                c_BracketA = 0.13
                            ElseIf c_IncomeC >= 27600.01 And c_IncomeC <= 28100 Then
                                c_BracketA = 0.12
                            ElseIf c_IncomeC >= 28100.01 And c_IncomeC <= 28600 Then
                                c_BracketA = 0.11
                            ElseIf c_IncomeC >= 28600.01 And c_IncomeC <= 51000 Then
                                c_BracketA = 0.1
                            ElseIf c_IncomeC >= 51000.01 And c_IncomeC <= 51500 Then
                                c_BracketA = 0.09
                            ElseIf c_IncomeC >= 51500.01 And c_IncomeC <= 52000 Then
                                c_BracketA = 0.08
                            ElseIf c_IncomeC >= 52000.01 And c_IncomeC <= 52500 Then
                                c_BracketA = 0.07
                            ElseIf c_IncomeC >= 52500.01 And c_IncomeC <= 53000 Then
                                c_BracketA = 0.06
                            ElseIf c_IncomeC >= 53000.01 And c_IncomeC <= 53500 Then
                                c_BracketA = 0.05
                            ElseIf c_IncomeC >= 53500.01 And c_IncomeC <= 54000 Then
                                c_BracketA = 0.04
                            ElseIf c_IncomeC >= 54000.01 And c_IncomeC <= 54500 Then
                                c_BracketA = 0.03
                            ElseIf c_IncomeC >= 54500.01 And c_IncomeC <= 55000 Then
                                c_BracketA = 0.02
                            ElseIf c_IncomeC >= 55000.01 And c_IncomeC <= 55500 Then
                                c_BracketA = 0.01
                            Else
                                c_BracketA = 0
                            End If
                    End Select

                    ' Tax times the part not forgiven: 675 times 0.88 is 594 yearly. That is then
                    ' divided by the frequency value as it stands, with no substitute for Daily.
                    c_Pot = c_FedPercent * (1 - c_BracketA)
                    c_Pot = c_Pot / CDec(ae_Frequency)

                Case "DE"
                    ' DE uses one table for all statuses, with no tax on the first 2000.
                    z_Values(0) = 0
                    z_Percents(0) = 0
                    z_Values(1) = 2000
                    z_Percents(1) = 0.022
                    z_Values(2) = 5000
                    z_Percents(2) = 0.039
                    z_Values(3) = 10000
                    z_Percents(3) = 0.048
                    z_Values(4) = 20000
                    z_Percents(4) = 0.052
                    z_Values(5) = 25000
                    z_Percents(5) = 0.0555
                    z_Values(6) = 60000
                    z_Percents(6) = 0.0595

                    ' Daily pay is annualized over 300 periods here rather than 260.
                    If ae_Frequency = cEnum.Frequency.Daily Then
                        n_Counter = 300
                    Else
                        n_Counter = CInt(ae_Frequency)
                    End If

                    c_Pot = ao_PyDed.Pot * n_Counter

                    ' Standard deduction is 3250, or 6500 for status 1. Statuses other than 0 to 2
                    ' take none.
                    Select Case .MaritalStatus
                        Case 0
                            c_Deductions = 3250
                        Case 1
                            c_Deductions = 6500
                        Case 2
                            c_Deductions = 3250
                    End Select

                    c_Pot = c_Pot - c_Deductions

                    c_Pot = CalculateBracket(c_Pot, 6, z_Values, z_Percents)

                    ' 110 per ExemptionsA, applied as a credit on the yearly tax after the bracket
                    ' step.
                    c_FedPercent = .ExemptionsA * 110

                    c_Pot = c_Pot - c_FedPercent

                    c_Pot = c_Pot / n_Counter

                Case "DC"
                    ' DC: statuses 0 to 2 share one table. Status 3 has a lower first edge of
                    ' 1250. Other statuses stay at zero.
                    Select Case .MaritalStatus
                        Case 0, 1, 2
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 2500
                            z_Percents(1) = 0.045
                            z_Values(2) = 10000
                            z_Percents(2) = 0.07
                            z_Values(3) = 40000
                            z_Percents(3) = 0.087
                        Case 3
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 1250
                            z_Percents(1) = 0.045
                            z_Values(2) = 10000
                            z_Percents(2) = 0.07
                            z_Values(3) = 40000
                            z_Percents(3) = 0.087
                    End Select

                    c_Pot = ao_PyDed.Pot * CDec(ae_Frequency)

                    ' 1500 of yearly pay comes off per ExemptionsA, with no standard deduction.
                    c_Pot = c_Pot - (.ExemptionsA * 1500)

                    c_Pot = CalculateBracket(c_Pot, 3, z_Values, z_Percents)

                    c_Pot = c_Pot / CDec(ae_Frequency)

                Case "GA"
                    ' GA edges widen with status: 1 and 3 have the narrowest brackets, 2 and 4 the
                    ' widest, and every table reaches 6 percent in slot 5.
                    Select Case .MaritalStatus
                        Case 0
                            z_Values(0) = 0
                            z_Percents(0) = 0.01
                            z_Values(1) = 750
                            z_Percents(1) = 0.02
                            z_Values(2) = 2250
                            z_Percents(2) = 0.03
                            z_Values(3) = 3750
                            z_Percents(3) = 0.04
                            z_Values(4) = 5250
                            z_Percents(4) = 0.05
                            z_Values(5) = 7000
                            z_Percents(5) = 0.06
                        Case 1, 3
                            z_Values(0) = 0
                            z_Percents(0) = 0.01
                            z_Values(1) = 500
                            z_Percents(1) = 0.02
                            z_Values(2) = 1500
                            z_Percents(2) = 0.03
                            z_Values(3) = 2500
                            z_Percents(3) = 0.04
                            z_Values(4) = 3500
                            z_Percents(4) = 0.05
                            z_Values(5) = 5000
                            z_Percents(5) = 0.06
                        Case 2, 4
                            z_Values(0) = 0
                            z_Percents(0) = 0.01
                            z_Values(1) = 1000
                            z_Percents(1) = 0.02
                            z_Values(2) = 3000
                            z_Percents(2) = 0.03
                            z_Values(3) = 5000
                            z_Percents(3) = 0.04
                            z_Values(4) = 7000
                            z_Percents(4) = 0.05
                            z_Values(5) = 10000
                            z_Percents(5) = 0.06
                    End Select

                    c_Pot = ao_PyDed.Pot * CDec(ae_Frequency)

                    Select Case .MaritalStatus
                        ' Standard deduction by status: 3000 for 2, 2300 for 0 and 4, and 1500 for
                        ' 1 and 3.
                        Case 2 : c_Pot = c_Pot - 3000
                        Case 0, 4 : c_Pot = c_Pot - 2300
                        Case 1, 3 : c_Pot = c_Pot - 1500
                    End Select

                    '$308.92 - original personal was 2300
                    c_Pot = c_Pot - (.ExemptionsA * 2700)
                    ' 3000 comes off per ExemptionsB, after the 2700 per ExemptionsA above. Status
                    ' 0, 40000 yearly, one of each: 40000 - 2300 - 2700 - 3000 leaves 32000 to
                    ' bracket.
                    c_Pot = c_Pot - (.ExemptionsB * 3000)

                    c_Pot = CalculateBracket(c_Pot, 5, z_Values, z_Percents)

                    c_Pot = c_Pot / CDec(ae_Frequency)

                Case "HI"
                    ' HI: status 1 edges are double those of statuses 0 and 2.
                    Select Case .MaritalStatus
                        Case 0, 2
                            z_Values(0) = 0
                            z_Percents(0) = 0.014
                            z_Values(1) = 2000
                            z_Percents(1) = 0.032
                            z_Values(2) = 4000
                            z_Percents(2) = 0.055
                            z_Values(3) = 8000
                            z_Percents(3) = 0.064
                            z_Values(4) = 12000
                            z_Percents(4) = 0.068
                            z_Values(5) = 16000
                            z_Percents(5) = 0.072
                            z_Values(6) = 20000
                            z_Percents(6) = 0.076
                        Case 1
                            z_Values(0) = 0
                            z_Percents(0) = 0.014
                            z_Values(1) = 4000
                            z_Percents(1) = 0.032
                            z_Values(2) = 8000
                            z_Percents(2) = 0.055
                            z_Values(3) = 16000
                            z_Percents(3) = 0.064
                            z_Values(4) = 24000
                            z_Percents(4) = 0.068
                            z_Values(5) = 32000
                            z_Percents(5) = 0.072
                            z_Values(6) = 40000
                            z_Percents(6) = 0.076
                    End Select

                    ' Status 3 pays nothing. Every other status takes the bracket path, and
                    ' statuses the Select above does not name bracket against zero tables.
                    If .MaritalStatus = 3 Then
                        c_Pot = 0
                    Else
                        c_Pot = ao_PyDed.Pot * CDec(ae_Frequency)
                        ' 1040 of yearly pay comes off per ExemptionsA.
                        c_Pot = c_Pot - (.ExemptionsA * 1040)
                        c_Pot = CalculateBracket(c_Pot, 6, z_Values, z_Percents)
                        c_Pot = c_Pot / CDec(ae_Frequency)
                    End If

                Case "ID"
                    ' ID slot 0 is a zero-rate band up to 1800 (status 0) or 6800 (status 1).
                    Select Case .MaritalStatus
                        Case 0
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 1800
                            z_Percents(1) = 0.016
                            z_Values(2) = 2959
                            z_Percents(2) = 0.036
                            z_Values(3) = 4118
                            z_Percents(3) = 0.041
                            z_Values(4) = 5277
                            z_Percents(4) = 0.051
                            z_Values(5) = 6436
                            z_Percents(5) = 0.061
                            z_Values(6) = 7594
                            z_Percents(6) = 0.071
                            z_Values(7) = 10492
                            z_Percents(7) = 0.074
                            z_Values(8) = 24978
                            z_Percents(8) = 0.078
                        Case 1
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 6800
                            z_Percents(1) = 0.016
                            z_Values(2) = 9118
                            z_Percents(2) = 0.036
                            z_Values(3) = 11436
                            z_Percents(3) = 0.041
                            z_Values(4) = 13754
                            z_Percents(4) = 0.051
                            z_Values(5) = 16072
                            z_Percents(5) = 0.061
                            z_Values(6) = 18388
                            z_Percents(6) = 0.071
                            z_Values(7) = 24184
                            z_Percents(7) = 0.074
                            z_Values(8) = 53156
                            z_Percents(8) = 0.078
                    End Select

                    ' 3200 per ExemptionsA comes off yearly pay. There is no separate standard
                    ' deduction.
                    c_Deductions = 3200

                    If ae_Frequency = cEnum.Frequency.Daily Then
                        n_Counter = 260
                    Else
                        n_Counter = CInt(ae_Frequency)
                    End If

                    c_Pot = ao_PyDed.Pot * n_Counter

                    c_Pot = c_Pot - (.ExemptionsA * c_Deductions)

                    c_Pot = CalculateBracket(c_Pot, 8, z_Values, z_Percents)

                    c_Pot = c_Pot / n_Counter

                    ' ID passes its per-period tax through cGen.Round with the OneCent mode here.
                    ' The tail then applies its own mode again according to Round.
                    c_Pot = cGen.Round(c_Pot, cEnum.Round.OneCent)

                Case "IL"
                    ' IL uses a flat 3 percent. Take 2000 per ExemptionsA and 1000 per ExemptionsB
                    ' off yearly pay, return to one period, then apply the rate. With Pot 1000,
                    ' frequency value 26 and one of each: 26000 - 3000 = 23000, divided by 26 is
                    ' about 884.62, and times 0.03 is about 26.54.
                    c_Pot = ao_PyDed.Pot * CDec(ae_Frequency)
                    c_Pot = c_Pot - (.ExemptionsA * 2000)
                    c_Pot = c_Pot - (.ExemptionsB * 1000)
                    c_Pot = (c_Pot / CDec(ae_Frequency)) * 0.03

                Case "IN"
                    'Dont use State Exemption Boxes
                    'State Liability Subject to Cents
                    c_Pot = ao_PyDed.Pot * CDec(ae_Frequency)
                    ' Same shape as IL, with 1000 per ExemptionsA, 1500 per ExemptionsB and a 3.4
                    ' percent rate.
                    c_Pot = c_Pot - (.ExemptionsA * 1000)
                    c_Pot = c_Pot - (.ExemptionsB * 1500)
                    c_Pot = (c_Pot / CDec(ae_Frequency)) * 0.034

                Case "IA"
                    ' Pay dates in months 1 to 3 use the first table, and later months use the
                    ' second, whose edges are wider. Only the month is tested, so the year makes
                    ' no difference.
                    If ad_PayDate.Month < 4 Then
                        z_Values(0) = 0
                        z_Percents(0) = 0.0036
                        z_Values(1) = 1269
                        z_Percents(1) = 0.0072
                        z_Values(2) = 2538
                        z_Percents(2) = 0.0243
                        z_Values(3) = 5076
                        z_Percents(3) = 0.045
                        z_Values(4) = 11421
                        z_Percents(4) = 0.0612
                        z_Values(5) = 19035
                        z_Percents(5) = 0.0648
                        z_Values(6) = 25380
                        z_Percents(6) = 0.068
                        z_Values(7) = 38105
                        z_Percents(7) = 0.0792
                        z_Values(8) = 57105
                        z_Percents(8) = 0.0898
                    Else
                        z_Values(0) = 0
                        z_Percents(0) = 0.0036
                        z_Values(1) = 1300
                        z_Percents(1) = 0.0072
                        z_Values(2) = 2600
                        z_Percents(2) = 0.0243
                        z_Values(3) = 5200
                        z_Percents(3) = 0.045
                        z_Values(4) = 11700
                        z_Percents(4) = 0.0612
                        z_Values(5) = 19500
                        z_Percents(5) = 0.0648
                        z_Values(6) = 26000
                        z_Percents(6) = 0.068
                        z_Values(7) = 39000
                        z_Percents(7) = 0.0792
                        z_Values(8) = 58500
                        z_Percents(8) = 0.0898
                    End If

                    If ae_Frequency = cEnum.Frequency.Daily Then
                        n_Counter = 260
                    Else
                        n_Counter = CInt(ae_Frequency)
                    End If

                    c_Pot = ao_PyDed.Pot * n_Counter
                    ' The period's federal tax, annualized with the same n_Counter, is subtracted
                    ' in full with no cap.
                    c_Pot = c_Pot - (ac_FedTotal * n_Counter)

                    ' Standard deduction is 1500 when ExemptionsA is 0 or 1 and 3600 when it is 2
                    ' or more.
                    If .ExemptionsA < 2 Then
                        c_Pot = c_Pot - 1500
                    Else
                        c_Pot = c_Pot - 3600
                    End If

                    c_Pot = CalculateBracket(c_Pot, 8, z_Values, z_Percents)

                    ' 40 per ExemptionsA comes off the yearly tax as a credit.
                    c_Pot = c_Pot - (.ExemptionsA * 40)

                    c_Pot = c_Pot / n_Counter

                    ' Passed through cGen.Round with the OneCent mode before the tail.
                    c_Pot = cGen.Round(c_Pot, cEnum.Round.OneCent)

                Case "KS"
                    ' KS: a zero-rate band up to 3000 (status 0) or 6000 (status 1). Every status
                    ' 1 edge is double the status 0 edge.
                    Select Case .MaritalStatus
                        Case 0
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 3000
                            z_Percents(1) = 0.035
                            z_Values(2) = 18000
                            z_Percents(2) = 0.0625
                            z_Values(3) = 33000
                            z_Percents(3) = 0.0645
                        Case 1
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 6000
                            z_Percents(1) = 0.035
                            z_Values(2) = 36000
                            z_Percents(2) = 0.0625
                            z_Values(3) = 66000
                            z_Percents(3) = 0.0645
                    End Select

                    If ae_Frequency = cEnum.Frequency.Daily Then
                        n_Counter = 260
                    Else
                        n_Counter = CInt(ae_Frequency)
                    End If

                    c_Pot = ao_PyDed.Pot * n_Counter

                    ' 2250 of yearly pay comes off per ExemptionsA.
                    c_Pot = c_Pot - (.ExemptionsA * 2250)

                    c_Pot = CalculateBracket(c_Pot, 3, z_Values, z_Percents)

                    c_Pot = c_Pot / n_Counter

                Case "KY"
                    ' KY uses one table for all statuses.
                    z_Values(0) = 0
                    z_Percents(0) = 0.02
                    z_Values(1) = 3000
                    z_Percents(1) = 0.03
                    z_Values(2) = 4000
                    z_Percents(2) = 0.04
                    z_Values(3) = 5000
                    z_Percents(3) = 0.05
                    z_Values(4) = 8000
                    z_Percents(4) = 0.058
                    z_Values(5) = 75000
                    z_Percents(5) = 0.06

                    ' Last filled slot, passed below as the bracket count.
                    n_BracketRecords = 5

                    If .TaxState = "KY" Then
                        'VPS15.9.1++++++++++++++++++++++++++++++++
                        If ae_Frequency = cEnum.Frequency.Daily Then
                            ' KY annualizes Daily pay over 277 periods.
                            n_Counter = 277
                        Else
                            n_Counter = CInt(ae_Frequency)
                        End If
                        'VPS15.9.1++++++++++++++++++++++++++++++++

                        c_Pot = ao_PyDed.Pot * n_Counter
                        ' A flat 1970 comes off yearly pay. After bracketing, 20 per ExemptionsA
                        ' comes off the yearly tax.
                        c_Pot = c_Pot - 1970
                        c_Pot = CalculateBracket(c_Pot, n_BracketRecords, z_Values, z_Percents)
                        c_Pot = c_Pot - (.ExemptionsA * 20)
                        c_Pot = c_Pot / n_Counter
                    End If

                Case "LA"
                    n_ExemptionsATemp = .ExemptionsA
                    n_ExemptionsBTemp = .ExemptionsB
                    ' LA stays in period amounts. ExemptionsA of 0 or 1 sets yearly thresholds of
                    ' 12500 and 25000, and 2 or more doubles both.
                    If n_ExemptionsATemp = 0 Or n_ExemptionsATemp = 1 Then
                        c_IncomeA = CDec(12500)
                        c_IncomeB = CDec(25000)
                    Else
                        c_IncomeA = CDec(25000)
                        c_IncomeB = CDec(50000)
                    End If
                    c_Rent = .Pot
                    If c_Rent > 0 Then
                        ' Base tax is 2.1 percent of all period pay. Zero or negative pay gives
                        ' none.
                        c_AmountT = c_Rent * 0.021
                    Else
                        c_AmountT = 0
                    End If
                    ' An extra 1.35 percent applies to the period pay above each threshold, with
                    ' each threshold turned into a period figure by dividing by the frequency
                    ' value.
                    If c_Rent > c_IncomeA / CDec(ae_Frequency) Then
                        c_BracketA = (c_Rent - (c_IncomeA / CDec(ae_Frequency))) * 0.0135
                    Else
                        c_BracketA = 0
                    End If
                    If c_Rent > c_IncomeB / CDec(ae_Frequency) Then
                        c_BracketB = (c_Rent - (c_IncomeB / CDec(ae_Frequency))) * 0.0135
                    Else
                        c_BracketB = 0
                    End If
                    ' When the exemption total exceeds the lower yearly threshold, 1.35 percent of
                    ' the excess, spread over the periods, comes off. With frequency value 26,
                    ' ExemptionsA 1, ExemptionsB 0 and Pot 1000: 21, plus (1000 - 480.77) times
                    ' 0.0135 which is about 7.01, plus (1000 - 961.54) times 0.0135 which is about
                    ' 0.52, totals about 28.53. Nothing comes off because 4500 is below 12500.
                    n_AccessExempt = (n_ExemptionsATemp * 4500) + (n_ExemptionsBTemp * 1000)
                    c_IncomeC = c_IncomeA / CDec(ae_Frequency)
                    If n_AccessExempt > c_IncomeA Then
                        c_FedDed = (n_AccessExempt - c_IncomeA) * 0.0135 / CDec(ae_Frequency)
                    Else
                        c_FedDed = 0
                    End If

                    c_Pot = c_AmountT + c_BracketA + c_BracketB - (c_FedDed + 0)
                    ' Floored at zero here as well as in the tail.
                    If c_Pot < 0 Then
                        c_Pot = 0
                    End If
                Case "ME"
                    ' ME tables for statuses 0 to 2. All start with a zero-rate band.
                    Select Case .MaritalStatus
                        Case 0
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 2300
                            z_Percents(1) = 0.02
                            z_Values(2) = 6850
                            z_Percents(2) = 0.045
                            z_Values(3) = 11400
                            z_Percents(3) = 0.07
                            z_Values(4) = 20550
                            z_Percents(4) = 0.085
                        Case 1
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 5750
                            z_Percents(1) = 0.02
                            z_Values(2) = 14900
                            z_Percents(2) = 0.045
                            z_Values(3) = 24000
                            z_Percents(3) = 0.07
                            z_Values(4) = 42300
                            z_Percents(4) = 0.085
                        Case 2
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 2875
                            z_Percents(1) = 0.02
                            z_Values(2) = 7450
                            z_Percents(2) = 0.045
                            z_Values(3) = 12000
                            z_Percents(3) = 0.07
                            z_Values(4) = 21150
                            z_Percents(4) = 0.085
                    End Select

                    If ae_Frequency = cEnum.Frequency.Daily Then
                        n_Counter = 260
                    Else
                        n_Counter = CInt(ae_Frequency)
                    End If

                    c_Pot = ao_PyDed.Pot * n_Counter

                    ' 2850 of yearly pay comes off per ExemptionsA.
                    c_Deductions = 2850

                    c_Pot = c_Pot - (.ExemptionsA * c_Deductions)

                    c_Pot = CalculateBracket(c_Pot, 4, z_Values, z_Percents)
                    ' Yearly tax under 40 is dropped entirely before dividing.
                    If c_Pot < 40 Then
                        c_Pot = 0
                    End If

                    c_Pot = c_Pot / n_Counter

                    ' Passed through cGen.Round with the OneCent mode before the tail.
                    c_Pot = cGen.Round(c_Pot, cEnum.Round.OneCent)

                Case "MD"
                    ' MD: the status picks an extra rate from 0 to 0.032. Statuses 0 to 24 add it
                    ' to 4.75 percent, and status 25 uses it alone. Any status above 25 leaves it
                    ' at zero, so only 4.75 percent applies.
                    Select Case .MaritalStatus
                        Case 0 : c_FedPercent = 0.0293
                        Case 1 : c_FedPercent = 0.0256
                        Case 2 : c_FedPercent = 0.0305
                        Case 3 : c_FedPercent = 0.0283
                        Case 4 : c_FedPercent = 0.028
                        Case 5 : c_FedPercent = 0.0263
                        Case 6 : c_FedPercent = 0.0305
                        Case 7 : c_FedPercent = 0.028
                        Case 8 : c_FedPercent = 0.029
                        Case 9 : c_FedPercent = 0.0262
                        Case 10 : c_FedPercent = 0.0296
                        Case 11 : c_FedPercent = 0.0265
                        Case 12 : c_FedPercent = 0.0306
                        Case 13 : c_FedPercent = 0.032
                        Case 14 : c_FedPercent = 0.0285
                        Case 15 : c_FedPercent = 0.032
                        Case 16 : c_FedPercent = 0.032
                        Case 17 : c_FedPercent = 0.0285
                        Case 18 : c_FedPercent = 0.03
                        Case 19 : c_FedPercent = 0.0315
                        Case 20 : c_FedPercent = 0.0225
                        Case 21 : c_FedPercent = 0.028
                        Case 22 : c_FedPercent = 0.031
                        Case 23 : c_FedPercent = 0.0125
                        Case 24 : c_FedPercent = 0
                        Case 25 : c_FedPercent = 0.03
                    End Select

                    c_Pot = ao_PyDed.Pot * CDec(ae_Frequency)

                    ' Deduction is 15 percent of yearly pay, held between 1500 and 2000.
                    c_Exemptions = c_Pot * 0.15

                    If c_Exemptions > 2000 Then
                        c_Exemptions = 2000
                    End If

                    If c_Exemptions < 1500 Then
                        c_Exemptions = 1500
                    End If

                    c_Pot = c_Pot - c_Exemptions

                    ' 2400 per ExemptionsA.
                    c_Pot = c_Pot - (.ExemptionsA * 2400)

                    ' Taxable yearly pay under 5000 is not taxed at all.
                    If c_Pot < 5000 Then
                        c_Pot = 0
                    End If

                    If .MaritalStatus = 25 Then
                        c_Pot = c_Pot * c_FedPercent
                    Else
                        ' Example: 40000 yearly, one ExemptionsA, status 0. The deduction of 6000
                        ' caps to 2000, 40000 - 2000 - 2400 leaves 35600, and times 0.0768 gives
                        ' 2734.08 yearly.
                        c_Pot = c_Pot * (0.0475 + c_FedPercent)
                    End If

                    c_Pot = c_Pot / CDec(ae_Frequency)

                Case "MA"
                    ' MA borrows c_Exemptions to hold yearly pay. Under 8000 with at least one
                    ' ExemptionsA means no tax. With no ExemptionsA this test never zeroes the
                    ' tax.
                    c_Exemptions = ao_PyDed.Pot * CDec(ae_Frequency)
                    If c_Exemptions < 8000 And .ExemptionsA > 0 Then
                        c_Pot = 0
                    Else
                        ' From here on the branch works in period amounts.
                        c_Pot = ao_PyDed.Pot
                        ' FICA plus Medicare is deductible up to 2000 for the year. Nothing is
                        ' deducted once year-to-date passes 2000. The full period amount is
                        ' deducted while the total stays within 2000. Otherwise only what is left
                        ' is deducted. Example: year-to-date 1900 with 80 FICA and 40 Medicare
                        ' totals 2020, which is over, so 100 comes off.
                        If ac_FICAMedYTD > 2000 Then
                            c_Deductions = 0
                        Else
                            If ac_FICAMedYTD + ac_FICATotal + ac_MedTotal <= 2000 Then
                                c_Deductions = ac_FICATotal + ac_MedTotal
                            Else
                                c_Deductions = 2000 - ac_FICAMedYTD
                            End If
                        End If
                        c_Pot = c_Pot - c_Deductions
                        If .ExemptionsA > 0 Then
                            ' 1000 per ExemptionsA plus 2850, as yearly figures, spread over the
                            ' periods. Skipped when ExemptionsA is zero.
                            c_Pot = c_Pot - (((.ExemptionsA * 1000) + 2850) / CDec(ae_Frequency))
                        End If
                        ' Flat 5.3 percent on what remains.
                        c_Pot = c_Pot * 0.053
                        ' Status 1 or 3 takes 111.3 a year off the tax and status 2 or 3 takes
                        ' 116.6, so status 3 takes both. These divisors use CInt of the frequency.
                        If .MaritalStatus = 1 Or .MaritalStatus = 3 Then
                            c_Pot = c_Pot - (111.3 / CInt(ae_Frequency))
                        End If
                        If .MaritalStatus = 2 Or .MaritalStatus = 3 Then
                            c_Pot = c_Pot - (116.6 / CInt(ae_Frequency))
                        End If
                    End If

                Case "MI"
                    'Gross Wages
                    c_Pot = ao_PyDed.Pot * CDec(ae_Frequency)
                    ' 3300 per ExemptionsA comes off yearly pay. Then 3.9 percent is spread back
                    ' over the periods in one multiply.
                    c_Pot = c_Pot - (.ExemptionsA * 3300)
                    c_Pot = c_Pot * (0.039 / CDec(ae_Frequency))
                Case "MN"
                    ' MN tables for statuses 0 and 1. This branch uses 360 periods for Daily.
                    Select Case .MaritalStatus
                        Case 0
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 1850
                            z_Percents(1) = 0.0535
                            z_Values(2) = 22360
                            z_Percents(2) = 0.0705
                            z_Values(3) = 69210
                            z_Percents(3) = 0.0785
                        Case 1
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 6150
                            z_Percents(1) = 0.0535
                            z_Values(2) = 36130
                            z_Percents(2) = 0.0705
                            z_Values(3) = 125250
                            z_Percents(3) = 0.0785
                    End Select

                    If ae_Frequency = cEnum.Frequency.Daily Then
                        n_Counter = 360
                    Else
                        n_Counter = CInt(ae_Frequency)
                    End If

                    c_Pot = ao_PyDed.Pot * n_Counter
                    ' 3300 of yearly pay comes off per ExemptionsA.
                    c_Pot = c_Pot - (.ExemptionsA * 3300)
                    c_Pot = CalculateBracket(c_Pot, 3, z_Values, z_Percents)
                    c_Pot = c_Pot / n_Counter
                Case "MS"
                    ' MS uses one table for all statuses.
                    z_Values(0) = 0
                    z_Percents(0) = 0.03
                    z_Values(1) = 5000
                    z_Percents(1) = 0.04
                    z_Values(2) = 10000
                    z_Percents(2) = 0.05

                    If ae_Frequency = cEnum.Frequency.Daily Then
                        n_Counter = 260
                    Else
                        n_Counter = CInt(ae_Frequency)
                    End If

                    c_Pot = ao_PyDed.Pot * n_Counter

                    ' Standard deduction is 2300 for statuses 0 and 2, 4600 for 1 and 3400 for 3.
                    Select Case .MaritalStatus
                        Case 0
                            c_Deductions = 2300
                        Case 1
                            c_Deductions = 4600
                        Case 2
                            c_Deductions = 2300
                        Case 3
                            c_Deductions = 3400
                    End Select

                    ' ExemptionsA is subtracted as a plain amount, not multiplied by a
                    ' per-exemption figure, along with the standard deduction.
                    c_Pot = c_Pot - .ExemptionsA - c_Deductions


                    c_Pot = CalculateBracket(c_Pot, 2, z_Values, z_Percents)
                    c_Pot = c_Pot / n_Counter

                Case "MO"
                    'Reference:
                    'Internet - Web Page: http://www.dor.state.mo.us/incmaint.stm
                    'Date: 05/11/1999
                    z_Values(0) = 0
                    ' MO has ten brackets, rising half a percent for every 1000 of yearly income.
                    z_Percents(0) = 0.015
                    z_Values(1) = 1000
                    z_Percents(1) = 0.02
                    z_Values(2) = 2000
                    z_Percents(2) = 0.025
                    z_Values(3) = 3000
                    z_Percents(3) = 0.03
                    z_Values(4) = 4000
                    z_Percents(4) = 0.035
                    z_Values(5) = 5000
                    z_Percents(5) = 0.04
                    z_Values(6) = 6000
                    z_Percents(6) = 0.045
                    z_Values(7) = 7000
                    z_Percents(7) = 0.05
                    z_Values(8) = 8000
                    z_Percents(8) = 0.055
                    z_Values(9) = 9000
                    z_Percents(9) = 0.06

                    If ae_Frequency = cEnum.Frequency.Daily Then
                        n_Counter = 260
                    Else
                        n_Counter = CInt(ae_Frequency)
                    End If

                    c_Pot = ao_PyDed.Pot * n_Counter
                    ' Yearly federal tax, capped per status below and subtracted after the other
                    ' deductions.
                    c_FedDed = ac_FedTotal * n_Counter

                    ' Each status takes a standard deduction: 5150, or 10300 for status 2 and 7550
                    ' for status 3. It also takes a first exemption of 1200 (3500 for status 3)
                    ' when ExemptionsA is at least 1, and 1200 for each further one. Status 0 with
                    ' three ExemptionsA loses 5150 + 1200 + 2400.
                    Select Case .MaritalStatus
                        Case 0
                            c_Pot = c_Pot - 5150
                            If .ExemptionsA > 0 Then
                                c_Pot = c_Pot - 1200
                            End If
                            If .ExemptionsA > 1 Then
                                c_Pot = c_Pot - (.ExemptionsA - 1) * 1200
                            End If
                            If c_FedDed > 5000 Then
                                c_FedDed = 5000
                            End If
                        Case 1
                            c_Pot = c_Pot - 5150
                            If .ExemptionsA > 0 Then
                                c_Pot = c_Pot - 1200
                            End If
                            If .ExemptionsA > 1 Then
                                c_Pot = c_Pot - (.ExemptionsA - 1) * 1200
                            End If
                            If c_FedDed > 5000 Then
                                c_FedDed = 5000
                            End If
                        Case 2
                            c_Pot = c_Pot - 10300
                            If .ExemptionsA > 0 Then
                                c_Pot = c_Pot - 1200
                            End If
                            If .ExemptionsA > 1 Then
                                c_Pot = c_Pot - (.ExemptionsA - 1) * 1200
                            End If
                            If c_FedDed > 10000 Then
                                c_FedDed = 10000
                            End If
                        Case 3
                            c_Pot = c_Pot - 7550
                            If .ExemptionsA > 0 Then
                                c_Pot = c_Pot - 3500
                            End If
                            If .ExemptionsA > 1 Then
                                c_Pot = c_Pot - (.ExemptionsA - 1) * 1200
                            End If
                            If c_FedDed > 5000 Then
                                c_FedDed = 5000
                            End If
                    End Select

                    ' Federal deduction as capped above: 5000, or 10000 for status 2. Statuses
                    ' other than 0 to 3 take it uncapped and skip the standard deduction and
                    ' exemptions.
                    c_Pot = c_Pot - c_FedDed

                    c_Pot = CalculateBracket(c_Pot, 9, z_Values, z_Percents)

                    c_Pot = c_Pot / n_Counter

                    ' Sets the record's Round flag so the tail uses the OneCent mode. The flag
                    ' stays set on the record after this call.
                    .Round = True

                Case "MT"
                    ' MT uses one table for all statuses, takes 1900 per ExemptionsA and sets
                    ' Round like MO.
                    z_Values(0) = 0
                    z_Percents(0) = 0.018
                    z_Values(1) = 7000
                    z_Percents(1) = 0.044
                    z_Values(2) = 15000
                    z_Percents(2) = 0.06
                    z_Values(3) = 120000
                    z_Percents(3) = 0.066

                    c_Pot = ao_PyDed.Pot * CDec(ae_Frequency)

                    c_Pot = c_Pot - (.ExemptionsA * 1900)

                    c_Pot = CalculateBracket(c_Pot, 3, z_Values, z_Percents)

                    c_Pot = c_Pot / CDec(ae_Frequency)

                    .Round = True

                Case "NE"
                    ' NE tables for statuses 0 and 1.
                    Select Case .MaritalStatus
                        Case 0
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 2200
                            z_Percents(1) = 0.0249
                            z_Values(2) = 4400
                            z_Percents(2) = 0.0347
                            z_Values(3) = 15500
                            z_Percents(3) = 0.0532
                            z_Values(4) = 22750
                            z_Percents(4) = 0.0657
                            z_Values(5) = 28100
                            z_Percents(5) = 0.0698
                            z_Values(6) = 54100
                            z_Percents(6) = 0.0722
                            z_Values(7) = 75100
                            z_Percents(7) = 0.0736
                        Case 1
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 5250
                            z_Percents(1) = 0.0249
                            z_Values(2) = 8250
                            z_Percents(2) = 0.0347
                            z_Values(3) = 22400
                            z_Percents(3) = 0.0532
                            z_Values(4) = 35400
                            z_Percents(4) = 0.0657
                            z_Values(5) = 42950
                            z_Percents(5) = 0.0698
                            z_Values(6) = 58250
                            z_Percents(6) = 0.0722
                            z_Values(7) = 75250
                            z_Percents(7) = 0.0736
                    End Select

                    If ae_Frequency = cEnum.Frequency.Daily Then
                        n_Counter = 260
                    Else
                        n_Counter = CInt(ae_Frequency)
                    End If

                    c_Pot = ao_PyDed.Pot * n_Counter

                    ' 1490 of yearly pay comes off per ExemptionsA.
                    c_Pot = c_Pot - (.ExemptionsA * 1490)

                    c_Pot = CalculateBracket(c_Pot, 7, z_Values, z_Percents)

                    c_Pot = c_Pot / n_Counter

                Case "NJ"
                    ' NJ tables for statuses 0 to 4. Status 4 repeats its top rate in slots 5 and
                    ' 6 with edges of 9999999, so the index 6 passed below still lands on filled
                    ' slots.
                    Select Case .MaritalStatus
                        Case 0
                            z_Values(0) = 0
                            z_Percents(0) = 0.014
                            z_Values(1) = 20000
                            z_Percents(1) = 0.0175
                            z_Values(2) = 35000
                            z_Percents(2) = 0.035
                            z_Values(3) = 40000
                            z_Percents(3) = 0.0553
                            z_Values(4) = 75000
                            z_Percents(4) = 0.07
                            z_Values(5) = 500000
                            z_Percents(5) = 0.0897
                            z_Values(6) = 999999
                            z_Percents(6) = 0.0897
                        Case 1
                            z_Values(0) = 0
                            z_Percents(0) = 0.014
                            z_Values(1) = 20000
                            z_Percents(1) = 0.0175
                            z_Values(2) = 50000
                            z_Percents(2) = 0.0245
                            z_Values(3) = 70000
                            z_Percents(3) = 0.035
                            z_Values(4) = 80000
                            z_Percents(4) = 0.0553
                            z_Values(5) = 150000
                            z_Percents(5) = 0.07
                            z_Values(6) = 500000
                            z_Percents(6) = 0.0897
                        Case 2
                            z_Values(0) = 0
                            z_Percents(0) = 0.014
                            z_Values(1) = 20000
                            z_Percents(1) = 0.0175
                            z_Values(2) = 40000
                            z_Percents(2) = 0.0245
                            z_Values(3) = 50000
                            z_Percents(3) = 0.035
                            z_Values(4) = 60000
                            z_Percents(4) = 0.0553
                            z_Values(5) = 150000
                            z_Percents(5) = 0.0637
                            z_Values(6) = 500000
                            z_Percents(6) = 0.0897
                        Case 3
                            z_Values(0) = 0
                            z_Percents(0) = 0.014
                            z_Values(1) = 20000
                            z_Percents(1) = 0.0175
                            z_Values(2) = 40000
                            z_Percents(2) = 0.0245
                            z_Values(3) = 50000
                            z_Percents(3) = 0.0343
                            z_Values(4) = 60000
                            z_Percents(4) = 0.0553
                            z_Values(5) = 150000
                            z_Percents(5) = 0.0637
                            z_Values(6) = 500000
                            z_Percents(6) = 0.0897
                        Case 4
                            z_Values(0) = 0
                            z_Percents(0) = 0.014
                            z_Values(1) = 20000
                            z_Percents(1) = 0.02
                            z_Values(2) = 35000
                            z_Percents(2) = 0.0583
                            z_Values(3) = 100000
                            z_Percents(3) = 0.0647
                            z_Values(4) = 500000
                            z_Percents(4) = 0.0897
                            z_Values(5) = 9999999
                            z_Percents(5) = 0.0897
                            z_Values(6) = 9999999
                            z_Percents(6) = 0.0897
                    End Select

                    c_Pot = ao_PyDed.Pot * CDec(ae_Frequency)
                    ' 1000 per ExemptionsA, with no standard deduction.
                    c_Pot = c_Pot - (.ExemptionsA * 1000)
                    c_Pot = CalculateBracket(c_Pot, 6, z_Values, z_Percents)
                    c_Pot = c_Pot / CDec(ae_Frequency)
                Case "NM"
                    ' NM tables for statuses 0 and 1.
                    Select Case .MaritalStatus
                        Case 0
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 1800
                            z_Percents(1) = 0.017
                            z_Values(2) = 7300
                            z_Percents(2) = 0.032
                            z_Values(3) = 12800
                            z_Percents(3) = 0.047
                            z_Values(4) = 17800
                            z_Percents(4) = 0.053
                        Case 1
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 6950
                            z_Percents(1) = 0.017
                            z_Values(2) = 14950
                            z_Percents(2) = 0.032
                            z_Values(3) = 22950
                            z_Percents(3) = 0.047
                            z_Values(4) = 30950
                            z_Percents(4) = 0.053
                    End Select

                    If ae_Frequency = cEnum.Frequency.Daily Then
                        n_Counter = 260
                    Else
                        n_Counter = CInt(ae_Frequency)
                    End If

                    c_Pot = ao_PyDed.Pot * n_Counter
                    ' 3350 of yearly pay comes off per ExemptionsA. Yearly tax under 29 is then
                    ' dropped.
                    c_Pot = c_Pot - (.ExemptionsA * 3350)
                    c_Pot = CalculateBracket(c_Pot, 4, z_Values, z_Percents)
                    If c_Pot < 29 Then
                        c_Pot = 0
                    End If
                    c_Pot = c_Pot / n_Counter
                Case "NY"
                    ' NY: statuses 0 and 1 load the same edges and rates. Other statuses leave
                    ' zeros.
                    Select Case .MaritalStatus
                        Case 0
                            z_Values(0) = 0
                            z_Percents(0) = 0.04
                            z_Values(1) = 8000
                            z_Percents(1) = 0.045
                            z_Values(2) = 11000
                            z_Percents(2) = 0.0525
                            z_Values(3) = 13000
                            z_Percents(3) = 0.059
                            z_Values(4) = 20000
                            z_Percents(4) = 0.0685
                            z_Values(5) = 90000
                            z_Percents(5) = 0.0764
                            z_Values(6) = 100000
                            z_Percents(6) = 0.0814
                            z_Values(7) = 150000
                            z_Percents(7) = 0.0735
                        Case 1
                            z_Values(0) = 0
                            z_Percents(0) = 0.04
                            z_Values(1) = 8000
                            z_Percents(1) = 0.045
                            z_Values(2) = 11000
                            z_Percents(2) = 0.0525
                            z_Values(3) = 13000
                            z_Percents(3) = 0.059
                            z_Values(4) = 20000
                            z_Percents(4) = 0.0685
                            z_Values(5) = 90000
                            z_Percents(5) = 0.0764
                            z_Values(6) = 100000
                            z_Percents(6) = 0.0814
                            z_Values(7) = 150000
                            z_Percents(7) = 0.0735
                    End Select

                    If ae_Frequency = cEnum.Frequency.Daily Then
                        n_Counter = 260
                    Else
                        n_Counter = CInt(ae_Frequency)
                    End If

                    c_Pot = ao_PyDed.Pot * n_Counter

                    ' Standard deduction is 6975 for status 0 and 7475 for every other status,
                    ' followed by 1000 per ExemptionsA.
                    If .MaritalStatus = 0 Then
                        c_Pot = c_Pot - 6975
                    Else
                        c_Pot = c_Pot - 7475
                    End If

                    c_Pot = c_Pot - (.ExemptionsA * 1000)

                    c_Pot = CalculateBracket(c_Pot, 7, z_Values, z_Percents)

                    c_Pot = c_Pot / n_Counter

                Case "NC"
                    ' NC tables. Rates start at 6 percent in slot 0.
                    Select Case .MaritalStatus
                        Case 0
                            z_Values(0) = 0
                            z_Percents(0) = 0.06
                            z_Values(1) = 12750
                            z_Percents(1) = 0.07
                            z_Values(2) = 60000
                            z_Percents(2) = 0.0775
                            z_Values(3) = 120000
                            z_Percents(3) = 0.0825
                        Case 1
                            z_Values(0) = 0
                            z_Percents(0) = 0.06
                            z_Values(1) = 10625
                            z_Percents(1) = 0.07
                            z_Values(2) = 50000
                            z_Percents(2) = 0.0775
                            z_Values(3) = 100000
                            z_Percents(3) = 0.0825
                        Case 2
                            z_Values(0) = 0
                            z_Percents(0) = 0.06
                            z_Values(1) = 17000
                            z_Percents(1) = 0.07
                            z_Values(2) = 80000
                            z_Percents(2) = 0.0775
                            z_Values(3) = 160000
                            z_Percents(3) = 0.0825
                    End Select

                    If ae_Frequency = cEnum.Frequency.Daily Then
                        n_Counter = 260
                    Else
                        n_Counter = CInt(ae_Frequency)
                    End If

                    c_Pot = ao_PyDed.Pot * n_Counter

                    ' The per-exemption amount is 2500 unless yearly pay after the standard
                    ' deduction reaches the status ceiling, in which case it is 2000. Status 0 at
                    ' 65000 leaves 62000 after 3000, which is at least 60000, so each ExemptionsA
                    ' takes 2000. Statuses other than 0 to 2 take no standard deduction and keep
                    ' 2500.
                    c_Deductions = 2500

                    Select Case .MaritalStatus
                        Case 0
                            c_Pot = c_Pot - 3000
                            If c_Pot >= 60000 Then
                                c_Deductions = 2000
                            End If
                        Case 1
                            c_Pot = c_Pot - 3000
                            If c_Pot >= 50000 Then
                                c_Deductions = 2000
                            End If
                        Case 2
                            c_Pot = c_Pot - 4400
                            If c_Pot >= 80000 Then
                                c_Deductions = 2000
                            End If
                    End Select

                    c_Pot = c_Pot - (.ExemptionsA * c_Deductions)

                    c_Pot = CalculateBracket(c_Pot, 3, z_Values, z_Percents)

                    c_Pot = c_Pot / n_Counter

                    ' Passed through cGen.Round with the OneCent mode before the tail.
                    c_Pot = cGen.Round(c_Pot, cEnum.Round.OneCent)

                Case "ND"
                    ' ND: status 0 uses the first table and every other status uses the second, so
                    ' no status brackets against zeros.
                    If .MaritalStatus = 0 Then
                        z_Values(0) = 0
                        z_Percents(0) = 0
                        z_Values(1) = 3500
                        z_Percents(1) = 0.021
                        z_Values(2) = 32500
                        z_Percents(2) = 0.0392
                        z_Values(3) = 68500
                        z_Percents(3) = 0.0434
                        z_Values(4) = 156000
                        z_Percents(4) = 0.0504
                        z_Values(5) = 338000
                        z_Percents(5) = 0.0554
                    Else
                        z_Values(0) = 0
                        z_Percents(0) = 0
                        z_Values(1) = 8500
                        z_Percents(1) = 0.021
                        z_Values(2) = 57900
                        z_Percents(2) = 0.0392
                        z_Values(3) = 110000
                        z_Percents(3) = 0.0434
                        z_Values(4) = 196000
                        z_Percents(4) = 0.0504
                        z_Values(5) = 343200
                        z_Percents(5) = 0.0554
                    End If

                    c_Pot = ao_PyDed.Pot * CDec(ae_Frequency)
                    ' 3300 of yearly pay comes off per ExemptionsA.
                    c_Pot = c_Pot - (.ExemptionsA * 3300)
                    c_Pot = CalculateBracket(c_Pot, 5, z_Values, z_Percents)
                    c_Pot = c_Pot / CDec(ae_Frequency)

                    ' Unlike ME and NM, this cutoff applies to the per-period tax: under 1 becomes
                    ' 0.
                    If c_Pot < 1 Then
                        c_Pot = 0
                    End If

                Case "OH"
                    ' OH uses one table for all statuses.
                    z_Values(0) = 0
                    z_Percents(0) = 0.00774
                    z_Values(1) = 5000
                    z_Percents(1) = 0.01547
                    z_Values(2) = 10000
                    z_Percents(2) = 0.03094
                    z_Values(3) = 15000
                    z_Percents(3) = 0.03868
                    z_Values(4) = 20000
                    z_Percents(4) = 0.04642
                    z_Values(5) = 40000
                    z_Percents(5) = 0.05416
                    z_Values(6) = 80000
                    z_Percents(6) = 0.06189
                    z_Values(7) = 100000
                    z_Percents(7) = 0.07736

                    If ae_Frequency = cEnum.Frequency.Daily Then
                        n_Counter = 260
                    Else
                        n_Counter = CInt(ae_Frequency)
                    End If

                    c_Pot = ao_PyDed.Pot * n_Counter

                    ' 650 of yearly pay comes off per ExemptionsA.
                    c_Pot = c_Pot - (.ExemptionsA * 650)

                    c_Pot = CalculateBracket(c_Pot, 7, z_Values, z_Percents)

                    c_Pot = c_Pot / n_Counter

                Case "OK"
                    ' OK: status 0 uses the narrower table and every other status the wider one,
                    ' so no status is left with zeros.
                    Select Case .MaritalStatus
                        Case 0
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 2000
                            z_Percents(1) = 0.005
                            z_Values(2) = 3000
                            z_Percents(2) = 0.01
                            z_Values(3) = 4500
                            z_Percents(3) = 0.02
                            z_Values(4) = 5750
                            z_Percents(4) = 0.03
                            z_Values(5) = 6900
                            z_Percents(5) = 0.04
                            z_Values(6) = 9200
                            z_Percents(6) = 0.05
                            z_Values(7) = 10700
                            z_Percents(7) = 0.06
                            z_Values(8) = 12500
                            z_Percents(8) = 0.0625
                        Case Else
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 3000
                            z_Percents(1) = 0.005
                            z_Values(2) = 5000
                            z_Percents(2) = 0.01
                            z_Values(3) = 8000
                            z_Percents(3) = 0.02
                            z_Values(4) = 10500
                            z_Percents(4) = 0.03
                            z_Values(5) = 12800
                            z_Percents(5) = 0.04
                            z_Values(6) = 15200
                            z_Percents(6) = 0.05
                            z_Values(7) = 18000
                            z_Percents(7) = 0.06
                            z_Values(8) = 24000
                            z_Percents(8) = 0.0625
                    End Select

                    If ae_Frequency = cEnum.Frequency.Daily Then
                        n_Counter = 260
                    Else
                        n_Counter = CInt(ae_Frequency)
                    End If

                    c_Pot = ao_PyDed.Pot * n_Counter

                    ' 1000 of yearly pay comes off per ExemptionsA.
                    c_Pot = c_Pot - (.ExemptionsA * 1000)

                    c_Pot = CalculateBracket(c_Pot, 8, z_Values, z_Percents)

                    c_Pot = c_Pot / n_Counter

                    ' Sets Round as MO does.
                    .Round = True

                Case "OR"
                    ' OR uses the narrower table only for status 0 with fewer than three
                    ' ExemptionsA. Everyone else gets the wider edges.
                    If .MaritalStatus = 0 And .ExemptionsA < 3 Then
                        z_Values(0) = 0
                        z_Percents(0) = 0
                        z_Values(1) = 300
                        z_Percents(1) = 0.07
                        z_Values(2) = 8030
                        z_Percents(2) = 0.09
                    Else
                        z_Values(0) = 0
                        z_Percents(0) = 0
                        z_Values(1) = 2725
                        z_Percents(1) = 0.07
                        z_Values(2) = 16065
                        z_Percents(2) = 0.09
                    End If

                    If ae_Frequency = cEnum.Frequency.Daily Then
                        n_Counter = 260
                    Else
                        n_Counter = CInt(ae_Frequency)
                    End If

                    c_Pot = ao_PyDed.Pot * n_Counter
                    c_FedDed = ac_FedTotal * n_Counter

                    ' The yearly federal tax deduction is capped at 5000 for every status.
                    If c_FedDed > 5000 Then
                        c_FedDed = 5000
                    End If
                    c_Pot = c_Pot - c_FedDed

                    c_Pot = CalculateBracket(c_Pot, 2, z_Values, z_Percents)

                    ' 159 per ExemptionsA comes off the yearly tax before dividing by the periods.
                    c_Pot = (c_Pot - (.ExemptionsA * 159)) / n_Counter

                Case "PA"
                    ' PA takes a flat 3.07 percent of period pay, with no annualizing, status or
                    ' exemptions.
                    c_Pot = ao_PyDed.Pot * 0.0307

                Case "PR"
                    ' PR: status 3 edges are half those of statuses 0, 1, 2 and 4.
                    Select Case .MaritalStatus
                        Case 0, 1, 2, 4
                            z_Values(0) = 0
                            z_Percents(0) = 0.06
                            z_Values(1) = 2000
                            z_Percents(1) = 0.09
                            z_Values(2) = 17000
                            z_Percents(2) = 0.14
                            z_Values(3) = 30000
                            z_Percents(3) = 0.27
                            z_Values(4) = 50000
                            z_Percents(4) = 0.33
                        Case 3
                            z_Values(0) = 0
                            z_Percents(0) = 0.06
                            z_Values(1) = 1000
                            z_Percents(1) = 0.09
                            z_Values(2) = 8500
                            z_Percents(2) = 0.14
                            z_Values(3) = 15000
                            z_Percents(3) = 0.27
                            z_Values(4) = 25000
                            z_Percents(4) = 0.33
                    End Select

                    c_Pot = ao_PyDed.Pot * CDec(ae_Frequency)

                    ' Personal exemption by status: 1300, 3000, or 1500 for statuses 2 and 3.
                    ' Status 4 and above take none. Then 1300 per ExemptionsA and 500 per
                    ' ExemptionsB come off.
                    Select Case .MaritalStatus
                        Case 0 : c_Exemptions = 1300
                        Case 1 : c_Exemptions = 3000
                        Case 2, 3 : c_Exemptions = 1500
                        Case Else : c_Exemptions = 0
                    End Select

                    c_Pot = c_Pot - c_Exemptions

                    c_Pot = c_Pot - (.ExemptionsA * 1300) - (.ExemptionsB * 500)

                    c_Pot = CalculateBracket(c_Pot, 4, z_Values, z_Percents)

                    c_Pot = c_Pot / CDec(ae_Frequency)

                Case "RI"
                    ' RI tables for statuses 0 and 1.
                    Select Case .MaritalStatus
                        Case 0
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 2650
                            z_Percents(1) = 0.0375
                            z_Values(2) = 31500
                            z_Percents(2) = 0.07
                            z_Values(3) = 69750
                            z_Percents(3) = 0.0775
                            z_Values(4) = 151950
                            z_Percents(4) = 0.09
                            z_Values(5) = 328250
                            z_Percents(5) = 0.099
                        Case 1
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 6450
                            z_Percents(1) = 0.0375
                            z_Values(2) = 54750
                            z_Percents(2) = 0.07
                            z_Values(3) = 116600
                            z_Percents(3) = 0.0775
                            z_Values(4) = 187900
                            z_Percents(4) = 0.09
                            z_Values(5) = 331500
                            z_Percents(5) = 0.099
                    End Select

                    If ae_Frequency = cEnum.Frequency.Daily Then
                        n_Counter = 260
                    Else
                        n_Counter = CInt(ae_Frequency)
                    End If

                    c_Pot = ao_PyDed.Pot * n_Counter

                    ' 3200 of yearly pay comes off per ExemptionsA.
                    c_Pot = c_Pot - (.ExemptionsA * 3200)

                    c_Pot = CalculateBracket(c_Pot, 5, z_Values, z_Percents)

                    c_Pot = c_Pot / n_Counter

                Case "SC"
                    ' SC uses one table for all statuses.
                    z_Values(0) = 0
                    z_Percents(0) = 0.02
                    z_Values(1) = 2000
                    z_Percents(1) = 0.03
                    z_Values(2) = 4000
                    z_Percents(2) = 0.04
                    z_Values(3) = 6000
                    z_Percents(3) = 0.05
                    z_Values(4) = 8000
                    z_Percents(4) = 0.06
                    z_Values(5) = 10000
                    z_Percents(5) = 0.07

                    c_Pot = ao_PyDed.Pot * CDec(ae_Frequency)

                    ' 2300 per ExemptionsA.
                    c_Exemptions = .ExemptionsA * 2300

                    ' An extra deduction of 10 percent of yearly pay, capped at 2600, applies only
                    ' when ExemptionsA is above zero. 30000 yearly gives 3000, which caps to 2600.
                    If .ExemptionsA = 0 Then
                        c_FedDed = 0
                    Else
                        c_FedDed = c_Pot * 0.1
                        If c_FedDed > 2600 Then
                            c_FedDed = 2600
                        End If
                    End If

                    c_Pot = c_Pot - c_Exemptions - c_FedDed

                    c_Pot = CalculateBracket(c_Pot, 5, z_Values, z_Percents)

                    c_Pot = c_Pot / CDec(ae_Frequency)

                Case "UT"
                    ' UT sets c_Deductions inside the status cases. Statuses other than 0 and 1
                    ' therefore take no exemption amount and bracket against zero tables.
                    Select Case .MaritalStatus
                        Case 0
                            c_Deductions = 1800
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 2300
                            z_Percents(1) = 0.023
                            z_Values(2) = 3163
                            z_Percents(2) = 0.031
                            z_Values(3) = 4026
                            z_Percents(3) = 0.04
                            z_Values(4) = 4888
                            z_Percents(4) = 0.049
                            z_Values(5) = 5750
                            z_Percents(5) = 0.057
                            z_Values(6) = 6613
                            z_Percents(6) = 0.065
                        Case 1
                            c_Deductions = 1800
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 2300
                            z_Percents(1) = 0.023
                            z_Values(2) = 4026
                            z_Percents(2) = 0.031
                            z_Values(3) = 5750
                            z_Percents(3) = 0.04
                            z_Values(4) = 7476
                            z_Percents(4) = 0.049
                            z_Values(5) = 9200
                            z_Percents(5) = 0.057
                            z_Values(6) = 10926
                            z_Percents(6) = 0.065
                    End Select

                    If ae_Frequency = cEnum.Frequency.Daily Then
                        n_Counter = 260
                    Else
                        n_Counter = CInt(ae_Frequency)
                    End If

                    c_Pot = ao_PyDed.Pot * n_Counter

                    ' 1800 of yearly pay comes off per ExemptionsA.
                    c_Pot = c_Pot - (.ExemptionsA * c_Deductions)

                    c_Pot = CalculateBracket(c_Pot, 6, z_Values, z_Percents)

                    c_Pot = c_Pot / n_Counter

                Case "VT"
                    ' VT tables for statuses 0 and 1.
                    Select Case .MaritalStatus
                        Case 0
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 2650
                            z_Percents(1) = 0.036
                            z_Values(2) = 32240
                            z_Percents(2) = 0.072
                            z_Values(3) = 73250
                            z_Percents(3) = 0.085
                            z_Values(4) = 156650
                            z_Percents(4) = 0.09
                            z_Values(5) = 338400
                            z_Percents(5) = 0.095
                        Case 1
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 8000
                            z_Percents(1) = 0.036
                            z_Values(2) = 56800
                            z_Percents(2) = 0.072
                            z_Values(3) = 126900
                            z_Percents(3) = 0.085
                            z_Values(4) = 195450
                            z_Percents(4) = 0.09
                            z_Values(5) = 343550
                            z_Percents(5) = 0.095
                    End Select

                    If ae_Frequency = cEnum.Frequency.Daily Then
                        n_Counter = 260
                    Else
                        n_Counter = CInt(ae_Frequency)
                    End If

                    c_Pot = ao_PyDed.Pot * n_Counter

                    ' 3300 of yearly pay comes off per ExemptionsA.
                    c_Pot = c_Pot - (.ExemptionsA * 3300)

                    c_Pot = CalculateBracket(c_Pot, 5, z_Values, z_Percents)

                    c_Pot = c_Pot / n_Counter

                Case "VA"
                    ' VA uses one table for all statuses and annualizes Daily pay over 300
                    ' periods.
                    z_Values(0) = 0
                    z_Percents(0) = 0.02
                    z_Values(1) = 3000
                    z_Percents(1) = 0.03
                    z_Values(2) = 5000
                    z_Percents(2) = 0.05
                    z_Values(3) = 17000
                    z_Percents(3) = 0.0575

                    If ae_Frequency = cEnum.Frequency.Daily Then
                        n_Counter = 300
                    Else
                        n_Counter = CInt(ae_Frequency)
                    End If

                    c_Pot = ao_PyDed.Pot * n_Counter

                    ' 3000 standard deduction, 900 per ExemptionsA and 800 per ExemptionsB. Yearly
                    ' 40000 with one of each leaves 35300 to bracket.
                    c_Pot = c_Pot - 3000 - (.ExemptionsA * 900) - (.ExemptionsB * 800)

                    c_Pot = CalculateBracket(c_Pot, 3, z_Values, z_Percents)

                    c_Pot = c_Pot / n_Counter

                Case "WV"
                    ' WV tables: status 1 has narrower brackets than status 0.
                    Select Case .MaritalStatus
                        Case 0
                            z_Values(0) = 0
                            z_Percents(0) = 0.03
                            z_Values(1) = 10000
                            z_Percents(1) = 0.04
                            z_Values(2) = 25000
                            z_Percents(2) = 0.045
                            z_Values(3) = 40000
                            z_Percents(3) = 0.06
                            z_Values(4) = 60000
                            z_Percents(4) = 0.065
                        Case 1
                            z_Values(0) = 0
                            z_Percents(0) = 0.03
                            z_Values(1) = 6000
                            z_Percents(1) = 0.04
                            z_Values(2) = 15000
                            z_Percents(2) = 0.045
                            z_Values(3) = 24000
                            z_Percents(3) = 0.06
                            z_Values(4) = 36000
                            z_Percents(4) = 0.065
                    End Select

                    If ae_Frequency = cEnum.Frequency.Daily Then
                        n_Counter = 260
                    Else
                        n_Counter = CInt(ae_Frequency)
                    End If

                    c_Pot = ao_PyDed.Pot * n_Counter

                    ' 2000 of yearly pay comes off per ExemptionsA.
                    c_Pot = c_Pot - (.ExemptionsA * 2000)

                    c_Pot = CalculateBracket(c_Pot, 4, z_Values, z_Percents)

                    c_Pot = c_Pot / n_Counter

                    ' Sets Round as MO does.
                    .Round = True

                Case "WI"
                    ' WI tables for statuses 0 and 1.
                    Select Case .MaritalStatus
                        Case 0
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 4000
                            z_Percents(1) = 0.046
                            z_Values(2) = 10620
                            z_Percents(2) = 0.05154
                            z_Values(3) = 11825
                            z_Percents(3) = 0.06888
                            z_Values(4) = 18629
                            z_Percents(4) = 0.0728
                            z_Values(5) = 43953
                            z_Percents(5) = 0.065
                            z_Values(6) = 115140
                            z_Percents(6) = 0.0675

                            c_FedDed = 3900
                        Case 1
                            z_Values(0) = 0
                            z_Percents(0) = 0
                            z_Values(1) = 5500
                            z_Percents(1) = 0.046
                            z_Values(2) = 13470
                            z_Percents(2) = 0.0615
                            z_Values(3) = 14950
                            z_Percents(3) = 0.0738
                            z_Values(4) = 20067
                            z_Percents(4) = 0.078
                            z_Values(5) = 42450
                            z_Percents(5) = 0.065
                            z_Values(6) = 115140
                            z_Percents(6) = 0.0675

                            c_FedDed = 5100
                    End Select

                    c_Pot = ao_PyDed.Pot * CDec(ae_Frequency)

                    ' The full yearly pay is bracketed with no deduction. Afterwards 22 per
                    ' ExemptionsA comes off the yearly tax.
                    c_Pot = CalculateBracket(c_Pot, 6, z_Values, z_Percents)

                    c_Pot = c_Pot - (.ExemptionsA * 22)

                    c_Pot = c_Pot / CDec(ae_Frequency)
            End Select
        End With

        ' Rounding mode follows the record's Round flag. MO, MT, OK and WV set it earlier in this
        ' call. Other states use whatever value the record already held. When the flag is set,
        ' cGen.Round gets the OneCent mode; otherwise it gets the Truncate mode.
        If ao_PyDed.Round Then
            ao_PyDed.Amount = cGen.Round(c_Pot, cEnum.Round.OneCent)
        Else
            ao_PyDed.Amount = cGen.Round(c_Pot, RenbeTix.Support.cEnum.Round.Truncate)
        End If

        ' Negative results become zero after rounding. They arise from a credit larger than the
        ' tax, or from deductions larger than pay.
        If ao_PyDed.Amount < 0 Then
            ao_PyDed.Amount = 0
        End If

    End Sub

End Class 'clsPy
