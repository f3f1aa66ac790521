' Decides how one expansion item, given by its category, family and id, should be treated by
' checking it against three colon-separated lists held in shared fields: an assign list, a one-job
' list and a multiple-jobs list. Each list entry is either a "family,id" pair that names the item
' directly, or an "All,reportType" rule that matches the item by its family and, for some report
' types, by a calculation code looked up in the shared calc-info collection. The assign list only
' sets the EmAcctOneJob flag. The one-job list is then scanned, and the multiple-jobs list only if
' the one-job list matched nothing; a match there sets ItemFound and records which list matched in
' SummaryDetail.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports RenbeTix.Support
Imports System.Runtime.InteropServices
Imports System.Security.Principal


Partial Public Class clsEx_Expand
#Region "ParseStrings Routine"

    ''' <summary>
    ''' Scans the assign list, then the one-job list, then, only if nothing was found, the
    ''' multiple-jobs list. Entries are not short-circuited: every entry of a scanned list is
    ''' examined, and a flag once set to True stays True for the rest of the call. The result
    ''' carries ItemFound, EmAcctOneJob, SummaryDetail (EEOneJob, EEMultipleJobs, or the enum's zero
    ''' value when nothing matched) and TaxDedCalc, which is the calc code from the last "All"
    ''' lookup that found a matching calc-info entry, or zero if none did.
    ''' </summary>
    Friend Shared Function ParseStrings(ByVal ae_Category As cEnumB.ExCategory, _
                                          ByVal ae_Family As cEnum.ExFamily, _
                                          ByVal ai_IdItem As Integer) _
                                          As clsEx_Expand.ParseInfoType

        ' Filled from the calc-info lookup only when the category is not Income; otherwise it
        ' keeps its earlier value, which starts at zero.
        Dim l_CmpCalc As cEnum.CmpCalculation
        ' Filled from the calc-info lookup only when the category is Income, so comparisons
        ' against it for other categories see zero or a value left from an earlier lookup.
        Dim li_IncCalc As cEnum.IncCalculation
        ' Set only by the one-job pass (EEOneJob) or the multiple-jobs pass (EEMultipleJobs); if
        ' neither pass matches, it stays at its zero default and is returned that way.
        Dim le_IsSummaryDetail As Support.cEnumB.ppExpandExport
        ' Reassigned by each "All" entry, so it holds the report type of the entry currently being
        ' evaluated.
        Dim le_ReportType As Support.cEnumB.ppExpandExport
        ' Set by every successful calc-info lookup regardless of category, and carried across
        ' entries and passes, so the value returned is the one from the last lookup that matched.
        Dim le_TaxDedCalc As cEnum.TaxDed
        Dim lo_Return As clsEx_Expand.ParseInfoType
        ' Driven only by the assign list; it is independent of lb_ItemFound and does not stop the
        ' later passes.
        Dim lb_EmAcctOneJobFound As Boolean
        ' Controls the pass sequence: it is only set by the one-job and multiple-jobs passes, and
        ' the multiple-jobs pass runs only while it is still False.
        Dim lb_ItemFound As Boolean

        lo_Return = Nothing
        lb_ItemFound = False
        lb_EmAcctOneJobFound = False

        ' Lists use ':' between entries and ',' between the two parts of an entry, for example
        ' "3,17:All,5:" holds the entries "3,17", "All,5" and a blank one.
        Dim lc_Seperator As Char = ":"
        Dim lc_Delim As Char = ","
        Dim lo_Strings() As String
        Dim lo_Item As String
        lo_Item = ""
        ' Assign list first; a trailing or doubled colon yields empty entries, which the Trim
        ' check below skips.
        lo_Strings = ms_ValueAssign.Split(lc_Seperator)

        Dim lo_PartStr() As String
        For Each lo_Item In lo_Strings
            If lo_Item.Trim <> "" Then
                ' Each non-blank entry must contain a comma, because part 1 is indexed
                ' unconditionally and an entry such as "3" throws IndexOutOfRangeException.
                lo_PartStr = lo_Item.Split(lc_Delim)
                ' And is not short-circuiting, so both parts are tested for numeric form even when
                ' the first one fails; text after a second comma is ignored.
                If IsNumeric(lo_PartStr(0).Trim) And _
                IsNumeric(lo_PartStr(1).Trim) Then
                    ' CInt rounds to even, so "3,17.5" matches id 18 and "3,16.5" matches id 16; a
                    ' numeric part outside the Integer range throws OverflowException.
                    If ae_Family = CInt(lo_PartStr(0).Trim) AndAlso _
                        ai_IdItem = CInt(lo_PartStr(1).Trim) Then
                        ' A direct "family,id" match in the assign list only raises the
                        ' EmAcctOneJob flag; it does not make the item found.
                        lb_EmAcctOneJobFound = True
                    End If
                ElseIf (lo_PartStr(0).Trim = "All") AndAlso IsNumeric(lo_PartStr(1).Trim) Then
                    ' With Option Strict Off any integer converts to the enum; a value that
                    ' matches no Case below leaves the flag unchanged.
                    le_ReportType = CInt(lo_PartStr(1).Trim)
                    Dim lo_CalcInfo As CalcInfoType
                    ' Finds the calc code for this family and id; if several entries match, the
                    ' last one wins, and if none match, the three calc variables keep whatever an
                    ' earlier entry or pass left in them.
                    For Each lo_CalcInfo In mo_IsTaxDedIncRatesAL
                        If (lo_CalcInfo.Family = ae_Family And lo_CalcInfo.CoId = ai_IdItem) Then
                            If (lo_CalcInfo.Family = ae_Family And lo_CalcInfo.CoId = ai_IdItem) Then
                                ' The same stored code is routed to the income or the non-income
                                ' calc variable by category, while le_TaxDedCalc receives it in
                                ' both cases.
                                If ae_Category = Support.cEnumB.ExCategory.Income Then
                                    li_IncCalc = CInt(lo_CalcInfo.DedTaxIncRate)
                                Else
                                    l_CmpCalc = CInt(lo_CalcInfo.DedTaxIncRate)
                                End If
                                le_TaxDedCalc = CInt(lo_CalcInfo.DedTaxIncRate)
                            End If
                        End If
                    Next

                    ' Each Case tests the item's family and, for some report types, the calc code
                    ' just looked up; there is no Case Else, so unlisted report types add nothing.
                    Select Case le_ReportType
                        ' Family-only rules: the cases from here through Deductions match on
                        ' family alone and do not look at the calc codes.
                        Case Support.cEnumB.ppExpandExport.EmployeeDetailReport
                            If ae_Family = cEnum.ExFamily.Bank Or _
                                        ae_Family = cEnum.ExFamily.Earnings Or ae_Family = cEnum.ExFamily.Auto Then
                                lb_EmAcctOneJobFound = True
                            End If
                        Case Support.cEnumB.ppExpandExport.EmployeeDedGarnSum
                            If ae_Family = cEnum.ExFamily.Deduction Or ae_Family = cEnum.ExFamily.Bonus Or _
                                  ae_Family = cEnum.ExFamily.GarnYear Or ae_Family = cEnum.ExFamily.GarnDed Then
                                lb_EmAcctOneJobFound = True
                            End If
                        Case Support.cEnumB.ppExpandExport.PayCodes
                            If (ae_Family = cEnum.ExFamily.Earnings Or ae_Family = cEnum.ExFamily.Auto) Then
                                lb_EmAcctOneJobFound = True
                            End If
                        Case Support.cEnumB.ppExpandExport.JobTypes
                            If (ae_Family = cEnum.ExFamily.Bonus) Then
                                lb_EmAcctOneJobFound = True
                            End If
                        Case Support.cEnumB.ppExpandExport.TimeAwaySummary
                            If (ae_Family = cEnum.ExFamily.Bank) Then
                                lb_EmAcctOneJobFound = True
                            End If
                        Case Support.cEnumB.ppExpandExport.Deductions
                            If (ae_Family = cEnum.ExFamily.Deduction Or ae_Family = cEnum.ExFamily.GarnDed) Then
                                lb_EmAcctOneJobFound = True
                            End If
                        ' When the family is Earnings the test uses the income calc, so it can
                        ' only pass when the category is Income or when an earlier lookup left a
                        ' matching value.
                        Case Support.cEnumB.ppExpandExport.EarningsAndSDI
                            If ae_Family = cEnum.ExFamily.Earnings Then
                                If li_IncCalc = cEnum.IncCalculation.SDIWages Or _
                                    li_IncCalc = cEnum.IncCalculation.TTDWages Or _
                                    li_IncCalc = cEnum.IncCalculation.TotalWagesCapped Then
                                    lb_EmAcctOneJobFound = True
                                End If
                            ElseIf ae_Family = cEnum.ExFamily.Auto Then
                                ' Mixes the non-income calc with an income calc test; which side
                                ' can be non-zero depends on the category, because each lookup
                                ' fills only one of the two.
                                If l_CmpCalc = cEnum.CmpCalculation.ALEPer1000Units Or _
                                l_CmpCalc = cEnum.CmpCalculation.ALEPercent Or _
                                li_IncCalc = cEnum.IncCalculation.TotalWagesNotCapped Then
                                    lb_EmAcctOneJobFound = True
                                End If
                            End If
                        ' Here the category picks which calc variable is tested, and in both
                        ' branches only the Bonus family can match.
                        Case Support.cEnumB.ppExpandExport.EarningsAndSUI
                            If ae_Category = Support.cEnumB.ExCategory.Income Then
                                If ae_Family = cEnum.ExFamily.Bonus Then
                                    If li_IncCalc = cEnum.IncCalculation.SDIWages Or _
                                          li_IncCalc = cEnum.IncCalculation.TotalWagesCapped Or _
                                          li_IncCalc = cEnum.IncCalculation.TTDWages Or _
                                          li_IncCalc = cEnum.IncCalculation.TotalWagesNotCapped Then
                                        lb_EmAcctOneJobFound = True
                                    End If
                                End If
                            Else
                                If ae_Family = cEnum.ExFamily.Bonus Then
                                    If l_CmpCalc = cEnum.CmpCalculation.ALEPer1000Units Or _
                                            l_CmpCalc = cEnum.CmpCalculation.ALEPercent Or _
                                            l_CmpCalc = cEnum.CmpCalculation.ALEPer1000Hours Then
                                        lb_EmAcctOneJobFound = True
                                    End If
                                End If
                            End If

                        ' Earnings is tested against income calc codes and Auto against the
                        ' non-income FutaTax codes; other families never match this report type.
                        Case Support.cEnumB.ppExpandExport.EarningsAndFUI
                            If ae_Family = cEnum.ExFamily.Earnings Then
                                If li_IncCalc = cEnum.IncCalculation.FutaWages1 Or _
                                    li_IncCalc = cEnum.IncCalculation.FutaWages2 Or _
                                    li_IncCalc = cEnum.IncCalculation.FederalWages Or _
                                    li_IncCalc = cEnum.IncCalculation.ALEPer1000Hours Then
                                    lb_EmAcctOneJobFound = True
                                End If
                            ElseIf ae_Family = cEnum.ExFamily.Auto Then
                                If l_CmpCalc = cEnum.CmpCalculation.FutaTax1 Or _
                                    l_CmpCalc = cEnum.CmpCalculation.FutaTax2 Then
                                    lb_EmAcctOneJobFound = True
                                End If
                            End If

                        ' Same code sets as the FUI case, but applied to the Bonus family and
                        ' split by category instead of by family.
                        Case Support.cEnumB.ppExpandExport.EarningsAndWC
                            If ae_Category = Support.cEnumB.ExCategory.Income Then
                                If ae_Family = cEnum.ExFamily.Bonus Then
                                    If li_IncCalc = cEnum.IncCalculation.FutaWages1 Or _
                                            li_IncCalc = cEnum.IncCalculation.FutaWages2 Or _
                                            li_IncCalc = cEnum.IncCalculation.FederalWages Or _
                                            li_IncCalc = cEnum.IncCalculation.ALEPer1000Hours Then
                                        lb_EmAcctOneJobFound = True
                                    End If
                                End If
                            Else
                                If ae_Family = cEnum.ExFamily.Bonus Then
                                    If l_CmpCalc = cEnum.CmpCalculation.FutaTax1 Or _
                                            l_CmpCalc = cEnum.CmpCalculation.FutaTax2 Then
                                        lb_EmAcctOneJobFound = True
                                    End If
                                End If
                            End If
                        ' Requires both a deduction-type family and a TaxDed code of
                        ' GarnishmentBasic from the lookup; with no matching calc-info entry the
                        ' code is whatever was left from before.
                        Case Support.cEnumB.ppExpandExport.EmployeeCommentsReport

                            If (ae_Family = cEnum.ExFamily.Deduction Or ae_Family = cEnum.ExFamily.GarnDed) Then
                                If le_TaxDedCalc = cEnum.TaxDed.GarnishmentBasic Then
                                    lb_EmAcctOneJobFound = True
                                End If
                            End If


                        ' Matches only the Bank family, and only when its looked-up TaxDed code is
                        ' Deduction.
                        Case Support.cEnumB.ppExpandExport.GarnishmentArrears
                            If ae_Family = cEnum.ExFamily.Bank Then
                                If le_TaxDedCalc = cEnum.TaxDed.Deduction Then
                                    lb_EmAcctOneJobFound = True
                                End If
                            End If
                        Case Support.cEnumB.ppExpandExport.AnnualContReport
                            If (ae_Family = cEnum.ExFamily.Deduction Or ae_Family = cEnum.ExFamily.GarnDed) Then
                                If le_TaxDedCalc = cEnum.TaxDed.Deduction Then
                                    lb_EmAcctOneJobFound = True
                                End If
                            End If

                    End Select
                End If
            End If
        Next
        ' The assign pass above never sets lb_ItemFound, so this one-job pass runs on every call.
        If lb_ItemFound = False Then
            lo_Item = ""
            ' One-job list: same entry format and matching rules as the assign list, but a match
            ' marks the item found and tags it EEOneJob.
            lo_Strings = ms_ValueOne.Split(lc_Seperator)
            For Each lo_Item In lo_Strings
                If lo_Item.Trim <> "" Then
                    lo_PartStr = lo_Item.Split(lc_Delim)
                    If IsNumeric(lo_PartStr(0).Trim) And _
                    IsNumeric(lo_PartStr(1).Trim) Then
                        ' The same CInt rounding and overflow rules apply as in the assign pass.
                        If ae_Family = CInt(lo_PartStr(0).Trim) AndAlso _
                            ai_IdItem = CInt(lo_PartStr(1).Trim) Then
                            ' Every match in this pass assigns the same EEOneJob value, so later
                            ' matching entries in the list do not change the result.
                            le_IsSummaryDetail = cEnumB.ppExpandExport.EEOneJob
                            lb_ItemFound = True
                        End If
                    ElseIf (lo_PartStr(0).Trim = "All") AndAlso IsNumeric(lo_PartStr(1).Trim) Then
                        ' A later "All" entry overwrites the report type and may overwrite the
                        ' calc codes, while a found flag already set by an earlier entry stays
                        ' True.
                        le_ReportType = CInt(lo_PartStr(1).Trim)
                        Dim lo_CalcInfo As CalcInfoType
                        ' Calc codes left over from the assign pass are still in the variables
                        ' here and are used if this lookup finds no matching entry.
                        For Each lo_CalcInfo In mo_IsTaxDedIncRatesAL
                            If (lo_CalcInfo.Family = ae_Family And lo_CalcInfo.CoId = ai_IdItem) Then
                                If (lo_CalcInfo.Family = ae_Family And lo_CalcInfo.CoId = ai_IdItem) Then
                                    If ae_Category = Support.cEnumB.ExCategory.Income Then
                                        li_IncCalc = CInt(lo_CalcInfo.DedTaxIncRate)
                                    Else
                                        l_CmpCalc = CInt(lo_CalcInfo.DedTaxIncRate)
                                    End If
                                    le_TaxDedCalc = CInt(lo_CalcInfo.DedTaxIncRate)
                                End If
                            End If
                        Next

                        ' Same rules as the assign pass, with one extra case, EarningsAndFIT, that
                        ' exists only in this pass and the multiple-jobs pass.
                        Select Case le_ReportType
                            Case Support.cEnumB.ppExpandExport.EmployeeDetailReport
                                If ae_Family = cEnum.ExFamily.Bank Or _
                                      ae_Family = cEnum.ExFamily.Earnings Or ae_Family = cEnum.ExFamily.Auto Then
                                    le_IsSummaryDetail = cEnumB.ppExpandExport.EEOneJob
                                    lb_ItemFound = True
                                End If
                            Case Support.cEnumB.ppExpandExport.EmployeeDedGarnSum
                                If ae_Family = cEnum.ExFamily.Deduction Or ae_Family = cEnum.ExFamily.Bonus Or _
                                    ae_Family = cEnum.ExFamily.GarnYear Or ae_Family = cEnum.ExFamily.GarnDed Then
                                    le_IsSummaryDetail = cEnumB.ppExpandExport.EEOneJob
                                    lb_ItemFound = True
                                End If
                            Case Support.cEnumB.ppExpandExport.PayCodes
                                If (ae_Family = cEnum.ExFamily.Earnings Or ae_Family = cEnum.ExFamily.Auto) Then
                                    le_IsSummaryDetail = cEnumB.ppExpandExport.EEOneJob
                                    lb_ItemFound = True
                                End If
                            Case Support.cEnumB.ppExpandExport.JobTypes
                                If (ae_Family = cEnum.ExFamily.Bonus) Then
                                    le_IsSummaryDetail = cEnumB.ppExpandExport.EEOneJob
                                    lb_ItemFound = True
                                End If
                            Case Support.cEnumB.ppExpandExport.TimeAwaySummary
                                If (ae_Family = cEnum.ExFamily.Bank) Then
                                    le_IsSummaryDetail = cEnumB.ppExpandExport.EEOneJob
                                    lb_ItemFound = True
                                End If
                            Case Support.cEnumB.ppExpandExport.Deductions
                                If (ae_Family = cEnum.ExFamily.Deduction Or ae_Family = cEnum.ExFamily.GarnDed) Then
                                    le_IsSummaryDetail = cEnumB.ppExpandExport.EEOneJob
                                    lb_ItemFound = True
                                End If
                            ' The income calc is tested for Earnings, and the Auto branch mixes
                            ' non-income and income codes as in the assign pass.
                            Case Support.cEnumB.ppExpandExport.EarningsAndSDI
                                If ae_Family = cEnum.ExFamily.Earnings Then
                                    If li_IncCalc = cEnum.IncCalculation.SDIWages Or _
                                        li_IncCalc = cEnum.IncCalculation.TTDWages Or _
                                        li_IncCalc = cEnum.IncCalculation.TotalWagesCapped Then
                                        le_IsSummaryDetail = cEnumB.ppExpandExport.EEOneJob
                                        lb_ItemFound = True
                                    End If
                                ElseIf ae_Family = cEnum.ExFamily.Auto Then
                                    If l_CmpCalc = cEnum.CmpCalculation.ALEPer1000Units Or _
                                    l_CmpCalc = cEnum.CmpCalculation.ALEPercent Or _
                                    li_IncCalc = cEnum.IncCalculation.TotalWagesNotCapped Then
                                        le_IsSummaryDetail = cEnumB.ppExpandExport.EEOneJob
                                        lb_ItemFound = True
                                    End If
                                End If
                            ' The category decides whether Bonus items are judged by the income
                            ' codes or by the non-income ALE codes.
                            Case Support.cEnumB.ppExpandExport.EarningsAndSUI
                                If ae_Category = Support.cEnumB.ExCategory.Income Then
                                    If ae_Family = cEnum.ExFamily.Bonus Then
                                        If li_IncCalc = cEnum.IncCalculation.SDIWages Or _
                                              li_IncCalc = cEnum.IncCalculation.TotalWagesCapped Or _
                                              li_IncCalc = cEnum.IncCalculation.TTDWages Or _
                                              li_IncCalc = cEnum.IncCalculation.TotalWagesNotCapped Then
                                            le_IsSummaryDetail = cEnumB.ppExpandExport.EEOneJob
                                            lb_ItemFound = True
                                        End If
                                    End If
                                Else
                                    If ae_Family = cEnum.ExFamily.Bonus Then
                                        If l_CmpCalc = cEnum.CmpCalculation.ALEPer1000Units Or _
                                                l_CmpCalc = cEnum.CmpCalculation.ALEPercent Or _
                                                l_CmpCalc = cEnum.CmpCalculation.ALEPer1000Hours Then
                                            le_IsSummaryDetail = cEnumB.ppExpandExport.EEOneJob
                                            lb_ItemFound = True
                                        End If
                                    End If
                                End If

                            ' Earnings uses the income FUTA and federal codes, Auto uses the
                            ' non-income FutaTax codes.
                            Case Support.cEnumB.ppExpandExport.EarningsAndFUI
                                If ae_Family = cEnum.ExFamily.Earnings Then
                                    If li_IncCalc = cEnum.IncCalculation.FutaWages1 Or _
                                        li_IncCalc = cEnum.IncCalculation.FutaWages2 Or _
                                        li_IncCalc = cEnum.IncCalculation.FederalWages Or _
                                        li_IncCalc = cEnum.IncCalculation.ALEPer1000Hours Then
                                        le_IsSummaryDetail = cEnumB.ppExpandExport.EEOneJob
                                        lb_ItemFound = True
                                    End If
                                ElseIf ae_Family = cEnum.ExFamily.Auto Then
                                    If l_CmpCalc = cEnum.CmpCalculation.FutaTax1 Or _
                                        l_CmpCalc = cEnum.CmpCalculation.FutaTax2 Then
                                        le_IsSummaryDetail = cEnumB.ppExpandExport.EEOneJob
                                        lb_ItemFound = True
                                    End If
                                End If

                            ' Same code sets as EarningsAndFUI, but for Bonus items and split by
                            ' category.
                            Case Support.cEnumB.ppExpandExport.EarningsAndWC
                                If ae_Category = Support.cEnumB.ExCategory.Income Then
                                    If ae_Family = cEnum.ExFamily.Bonus Then
                                        If li_IncCalc = cEnum.IncCalculation.FutaWages1 Or _
                                                li_IncCalc = cEnum.IncCalculation.FutaWages2 Or _
                                                li_IncCalc = cEnum.IncCalculation.FederalWages Or _
                                                li_IncCalc = cEnum.IncCalculation.ALEPer1000Hours Then
                                            le_IsSummaryDetail = cEnumB.ppExpandExport.EEOneJob
                                            lb_ItemFound = True
                                        End If
                                    End If
                                Else
                                    If ae_Family = cEnum.ExFamily.Bonus Then
                                        If l_CmpCalc = cEnum.CmpCalculation.FutaTax1 Or _
                                                l_CmpCalc = cEnum.CmpCalculation.FutaTax2 Then
                                            le_IsSummaryDetail = cEnumB.ppExpandExport.EEOneJob
                                            lb_ItemFound = True
                                        End If
                                    End If
                                End If
                            ' Both conditions are evaluated with the non-short-circuit And; an
                            ' item matches only when its family is Bank and its looked-up TaxDed
                            ' code is GarnishmentBasic.
                            Case Support.cEnumB.ppExpandExport.EarningsAndFIT
                                If ae_Family = cEnum.ExFamily.Bank And le_TaxDedCalc = cEnum.TaxDed.GarnishmentBasic Then
                                    le_IsSummaryDetail = cEnumB.ppExpandExport.EEOneJob
                                    lb_ItemFound = True
                                End If

                            ' As in the assign pass, a deduction-type family alone is not enough;
                            ' the TaxDed code must also be GarnishmentBasic.
                            Case Support.cEnumB.ppExpandExport.EmployeeCommentsReport
                                If (ae_Family = cEnum.ExFamily.Deduction Or ae_Family = cEnum.ExFamily.GarnDed) Then
                                    If le_TaxDedCalc = cEnum.TaxDed.GarnishmentBasic Then
                                        le_IsSummaryDetail = cEnumB.ppExpandExport.EEOneJob
                                        lb_ItemFound = True
                                    End If
                                End If
                            ' Bank items match only when their TaxDed code is Deduction.
                            Case Support.cEnumB.ppExpandExport.GarnishmentArrears
                                If ae_Family = cEnum.ExFamily.Bank Then
                                    If le_TaxDedCalc = cEnum.TaxDed.Deduction Then
                                        le_IsSummaryDetail = cEnumB.ppExpandExport.EEOneJob
                                        lb_ItemFound = True
                                    End If
                                End If
                            ' Deduction and GarnDed items match only when their TaxDed code is
                            ' Deduction.
                            Case Support.cEnumB.ppExpandExport.AnnualContReport
                                If (ae_Family = cEnum.ExFamily.Deduction Or ae_Family = cEnum.ExFamily.GarnDed) Then
                                    If le_TaxDedCalc = cEnum.TaxDed.Deduction Then
                                        le_IsSummaryDetail = cEnumB.ppExpandExport.EEOneJob
                                        lb_ItemFound = True
                                    End If
                                End If

                        End Select
                    End If
                End If
            Next
        End If

        ' Runs only when the one-job list produced no match, so an item listed in both is reported
        ' as one-job.
        If lb_ItemFound = False Then
            lo_Item = ""
            ' Multiple-jobs list: same parsing, with every match tagged EEMultipleJobs instead of
            ' EEOneJob.
            lo_Strings = ms_ValueMulti.Split(lc_Seperator)
            For Each lo_Item In lo_Strings
                If lo_Item.Trim <> "" Then
                    lo_PartStr = lo_Item.Split(lc_Delim)
                    ' Entries here must also contain a comma, or indexing part 1 throws.
                    If IsNumeric(lo_PartStr(0).Trim) And _
                            IsNumeric(lo_PartStr(1).Trim) Then
                        ' A direct "family,id" match here sets the found flag and the
                        ' multiple-jobs tag.
                        If ae_Family = CInt(lo_PartStr(0).Trim) AndAlso _
                            ai_IdItem = CInt(lo_PartStr(1).Trim) Then
                            le_IsSummaryDetail = cEnumB.ppExpandExport.EEMultipleJobs
                            lb_ItemFound = True
                        End If
                    ElseIf (lo_PartStr(0).Trim = "All") AndAlso IsNumeric(lo_PartStr(1).Trim) Then
                        ' Report type comes from this entry alone, even if earlier passes used
                        ' different ones.
                        le_ReportType = CInt(lo_PartStr(1).Trim)
                        Dim lo_CalcInfo As CalcInfoType
                        ' Same lookup as the earlier passes, written without the repeated inner
                        ' condition; the last matching calc-info entry decides the codes.
                        For Each lo_CalcInfo In mo_IsTaxDedIncRatesAL
                            If (lo_CalcInfo.Family = ae_Family And lo_CalcInfo.CoId = ai_IdItem) Then
                                If ae_Category = Support.cEnumB.ExCategory.Income Then
                                    li_IncCalc = CInt(lo_CalcInfo.DedTaxIncRate)
                                Else
                                    l_CmpCalc = CInt(lo_CalcInfo.DedTaxIncRate)
                                End If
                                le_TaxDedCalc = CInt(lo_CalcInfo.DedTaxIncRate)
                            End If
                        Next

                        ' The case list matches the one-job pass exactly, including
                        ' EarningsAndFIT, so the same item qualifies under the same rules in both
                        ' lists.
                        Select Case le_ReportType
                            Case Support.cEnumB.ppExpandExport.EmployeeDetailReport
                                If ae_Family = cEnum.ExFamily.Bank Or _
                                    ae_Family = cEnum.ExFamily.Earnings Or ae_Family = cEnum.ExFamily.Auto Then
                                    le_IsSummaryDetail = cEnumB.ppExpandExport.EEMultipleJobs
                                    lb_ItemFound = True
                                End If
                            Case Support.cEnumB.ppExpandExport.EmployeeDedGarnSum
                                If ae_Family = cEnum.ExFamily.Deduction Or ae_Family = cEnum.ExFamily.Bonus Or _
                                      ae_Family = cEnum.ExFamily.GarnYear Or ae_Family = cEnum.ExFamily.GarnDed Then
                                    le_IsSummaryDetail = cEnumB.ppExpandExport.EEMultipleJobs
                                    lb_ItemFound = True
                                End If
                            Case Support.cEnumB.ppExpandExport.PayCodes
                                If (ae_Family = cEnum.ExFamily.Earnings Or ae_Family = cEnum.ExFamily.Auto) Then
                                    le_IsSummaryDetail = cEnumB.ppExpandExport.EEMultipleJobs
                                    lb_ItemFound = True
                                End If
                            Case Support.cEnumB.ppExpandExport.JobTypes
                                If (ae_Family = cEnum.ExFamily.Bonus) Then
                                    le_IsSummaryDetail = cEnumB.ppExpandExport.EEMultipleJobs
                                    lb_ItemFound = True
                                End If
                            Case Support.cEnumB.ppExpandExport.TimeAwaySummary
                                If (ae_Family = cEnum.ExFamily.Bank) Then
                                    le_IsSummaryDetail = cEnumB.ppExpandExport.EEMultipleJobs
                                    lb_ItemFound = True
                                End If
                            Case Support.cEnumB.ppExpandExport.Deductions
                                If (ae_Family = cEnum.ExFamily.Deduction Or ae_Family = cEnum.ExFamily.GarnDed) Then
                                    le_IsSummaryDetail = cEnumB.ppExpandExport.EEMultipleJobs
                                    lb_ItemFound = True
                                End If
                            ' The Earnings branch tests the income codes; the Auto branch mixes
                            ' ALE non-income codes with an income code.
                            Case Support.cEnumB.ppExpandExport.EarningsAndSDI
                                If ae_Family = cEnum.ExFamily.Earnings Then
                                    If li_IncCalc = cEnum.IncCalculation.SDIWages Or _
                                        li_IncCalc = cEnum.IncCalculation.TTDWages Or _
                                        li_IncCalc = cEnum.IncCalculation.TotalWagesCapped Then
                                        le_IsSummaryDetail = cEnumB.ppExpandExport.EEMultipleJobs
                                        lb_ItemFound = True
                                    End If
                                ElseIf ae_Family = cEnum.ExFamily.Auto Then
                                    If l_CmpCalc = cEnum.CmpCalculation.ALEPer1000Units Or _
                                    l_CmpCalc = cEnum.CmpCalculation.ALEPercent Or _
                                    li_IncCalc = cEnum.IncCalculation.TotalWagesNotCapped Then
                                        le_IsSummaryDetail = cEnumB.ppExpandExport.EEMultipleJobs
                                        lb_ItemFound = True
                                    End If
                                End If
                            ' Only the Bonus family can match, judged by income or non-income
                            ' codes according to the category.
                            Case Support.cEnumB.ppExpandExport.EarningsAndSUI
                                If ae_Category = Support.cEnumB.ExCategory.Income Then
                                    If ae_Family = cEnum.ExFamily.Bonus Then
                                        If li_IncCalc = cEnum.IncCalculation.SDIWages Or _
                                              li_IncCalc = cEnum.IncCalculation.TotalWagesCapped Or _
                                              li_IncCalc = cEnum.IncCalculation.TTDWages Or _
                                              li_IncCalc = cEnum.IncCalculation.TotalWagesNotCapped Then
                                            le_IsSummaryDetail = cEnumB.ppExpandExport.EEMultipleJobs
                                            lb_ItemFound = True
                                        End If
                                    End If
                                Else
                                    If ae_Family = cEnum.ExFamily.Bonus Then
                                        If l_CmpCalc = cEnum.CmpCalculation.ALEPer1000Units Or _
                                                l_CmpCalc = cEnum.CmpCalculation.ALEPercent Or _
                                                l_CmpCalc = cEnum.CmpCalculation.ALEPer1000Hours Then
                                            le_IsSummaryDetail = cEnumB.ppExpandExport.EEMultipleJobs
                                            lb_ItemFound = True
                                        End If
                                    End If
                                End If
                            ' Earnings is judged by the income FUTA and federal codes, Auto by the
                            ' non-income FutaTax codes.
                            Case Support.cEnumB.ppExpandExport.EarningsAndFUI
                                If ae_Family = cEnum.ExFamily.Earnings Then
                                    If li_IncCalc = cEnum.IncCalculation.FutaWages1 Or _
                                        li_IncCalc = cEnum.IncCalculation.FutaWages2 Or _
                                        li_IncCalc = cEnum.IncCalculation.FederalWages Or _
                                        li_IncCalc = cEnum.IncCalculation.ALEPer1000Hours Then
                                        le_IsSummaryDetail = cEnumB.ppExpandExport.EEMultipleJobs
                                        lb_ItemFound = True
                                    End If
                                ElseIf ae_Family = cEnum.ExFamily.Auto Then
                                    If l_CmpCalc = cEnum.CmpCalculation.FutaTax1 Or _
                                        l_CmpCalc = cEnum.CmpCalculation.FutaTax2 Then
                                        le_IsSummaryDetail = cEnumB.ppExpandExport.EEMultipleJobs
                                        lb_ItemFound = True
                                    End If
                                End If

                            ' Bonus items only, with the category choosing between the income and
                            ' non-income code sets.
                            Case Support.cEnumB.ppExpandExport.EarningsAndWC
                                If ae_Category = Support.cEnumB.ExCategory.Income Then
                                    If ae_Family = cEnum.ExFamily.Bonus Then
                                        If li_IncCalc = cEnum.IncCalculation.FutaWages1 Or _
                                                li_IncCalc = cEnum.IncCalculation.FutaWages2 Or _
                                                li_IncCalc = cEnum.IncCalculation.FederalWages Or _
                                                li_IncCalc = cEnum.IncCalculation.ALEPer1000Hours Then
                                            le_IsSummaryDetail = cEnumB.ppExpandExport.EEMultipleJobs
                                            lb_ItemFound = True
                                        End If
                                    End If
                                Else
                                    If ae_Family = cEnum.ExFamily.Bonus Then
                                        If l_CmpCalc = cEnum.CmpCalculation.FutaTax1 Or _
                                                l_CmpCalc = cEnum.CmpCalculation.FutaTax2 Then
                                            le_IsSummaryDetail = cEnumB.ppExpandExport.EEMultipleJobs
                                            lb_ItemFound = True
                                        End If
                                    End If
                                End If
                            ' Bank items match only when their TaxDed code is GarnishmentBasic.
                            Case Support.cEnumB.ppExpandExport.EarningsAndFIT
                                If ae_Family = cEnum.ExFamily.Bank And le_TaxDedCalc = cEnum.TaxDed.GarnishmentBasic Then
                                    le_IsSummaryDetail = cEnumB.ppExpandExport.EEMultipleJobs
                                    lb_ItemFound = True
                                End If
                            ' A deduction-type family must also carry the GarnishmentBasic TaxDed
                            ' code.
                            Case Support.cEnumB.ppExpandExport.EmployeeCommentsReport
                                If (ae_Family = cEnum.ExFamily.Deduction Or ae_Family = cEnum.ExFamily.GarnDed) Then
                                    If le_TaxDedCalc = cEnum.TaxDed.GarnishmentBasic Then
                                        le_IsSummaryDetail = cEnumB.ppExpandExport.EEMultipleJobs
                                        lb_ItemFound = True
                                    End If
                                End If
                            ' Bank items match only when their TaxDed code is Deduction.
                            Case Support.cEnumB.ppExpandExport.GarnishmentArrears
                                If ae_Family = cEnum.ExFamily.Bank Then
                                    If le_TaxDedCalc = cEnum.TaxDed.Deduction Then
                                        le_IsSummaryDetail = cEnumB.ppExpandExport.EEMultipleJobs
                                        lb_ItemFound = True
                                    End If
                                End If
                            ' Deduction and GarnDed items match only when their TaxDed code is
                            ' Deduction.
                            Case Support.cEnumB.ppExpandExport.AnnualContReport
                                If (ae_Family = cEnum.ExFamily.Deduction Or ae_Family = cEnum.ExFamily.GarnDed) Then
                                    If le_TaxDedCalc = cEnum.TaxDed.Deduction Then
                                        le_IsSummaryDetail = cEnumB.ppExpandExport.EEMultipleJobs
                                        lb_ItemFound = True
                                    End If
                                End If
                        End Select
                    End If
                End If
            Next
        End If

        ' ItemFound reflects only the one-job and multiple-jobs lists; the assign list reaches the
        ' caller only through EmAcctOneJob.
        lo_Return.ItemFound = lb_ItemFound
        lo_Return.EmAcctOneJob = lb_EmAcctOneJobFound
        ' EEOneJob, EEMultipleJobs, or the zero default when neither list matched.
        lo_Return.SummaryDetail = le_IsSummaryDetail
        ' This is the code from the last successful lookup across all passes that ran, even one
        ' whose report-type rule did not match; it is zero if no lookup found an entry.
        lo_Return.TaxDedCalc = le_TaxDedCalc

        ParseStrings = lo_Return

    End Function
#End Region

End Class
