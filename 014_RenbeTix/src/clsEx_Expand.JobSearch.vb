' Builds the per-job rows and job factors that split a payroll's amounts across jobs for the
' expand export, and keeps the running debit and credit totals that go with them. The income
' search methods handle no job, one job and many jobs, each with a variant for clsPa records read
' from CmpAL. Each one turns a record's income items into rows in mo_RowDataIncCmpAL and appends
' one JbFactorType per job to mo_JbFactorAL. JobSearchDed then reads mo_JbFactorAL to split each
' deduction, so it must follow an income search for the same pay. All methods are Shared and share
' state only through class-level lists, totals and me_Modifier.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB


Partial Public Class clsEx_Expand

#Region "Private Member Variables"

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Handles a pay with no job records. All income goes to a single placeholder job: id 1, or the
    ''' pay's department under the Department modifier. That job gets a factor of 1 when there is
    ''' income, so deductions later land on it in full.
    ''' </summary>
    Private Shared Sub NoJobSearch(ByVal ao_Py As clsPy)

        Dim lo_Py As clsPy = ao_Py
        Dim lo_JbFactorType As JbFactorType

        Dim ldec_ItemAmount As Decimal = 0D
        Dim ldec_JobFactor As Decimal

        Dim lo_PyInc As clsPyInc
        Dim lo_RowData As RowDataType = New RowDataType

        Dim le_IncCalculation As IncCalculation

        ' Picks the job the rows are grouped under from me_Modifier; under any value not listed
        ' here, IdEmRc, IdJob and JobTitle keep what the new RowDataType holds.
        Select Case me_Modifier
            Case cEnumB.ExModifier.Department
                lo_RowData.IdEmRc = lo_Py.IdEm
                lo_RowData.IdJob = ao_Py.IdDp
                ' Under Department the pay's department id stands in as the job id, and its title
                ' comes from clsCoJob.GetTitle.
                lo_RowData.JobTitle = clsCoJob.GetTitle(ao_Py.IdDp, JobType.Department)
            Case cEnumB.ExModifier.JobCode
                lo_RowData.IdEmRc = lo_Py.IdEm
                lo_RowData.IdJob = 1
                lo_RowData.JobTitle = "<No Job Code>"
            Case cEnumB.ExModifier.JobClass
                lo_RowData.IdEmRc = lo_Py.IdEm
                lo_RowData.IdJob = 1
                lo_RowData.JobTitle = "<No Job Class>"
            Case cEnumB.ExModifier.JobCategory
                lo_RowData.IdEmRc = lo_Py.IdEm
                lo_RowData.IdJob = 1
                lo_RowData.JobTitle = "<No Job Category>"
        End Select

        ' With no job record, all three job levels carried on the row are set to 1, the same id
        ' the placeholder job uses.
        lo_RowData.IdJobCHJ1 = 1
        lo_RowData.IdJobCHJ2 = 1
        lo_RowData.IdJobCHJ3 = 1

        ' One row is written per income item; lo_RowData is reused, with only the item fields
        ' changed on each pass.
        For Each lo_PyInc In ao_Py.IncAL

            lo_RowData.Amount = lo_PyInc.Amount

            le_IncCalculation = lo_PyInc.Calculation
            ' Flat-rate items report their Basis in the Rate column; every other calculation
            ' reports the item's own Rate.
            If le_IncCalculation = IncCalculation.FlatRate Then
                lo_RowData.Rate = lo_PyInc.Basis
            Else
                lo_RowData.Rate = lo_PyInc.Rate
            End If

            lo_RowData.Hours = lo_PyInc.Hours
            lo_RowData.CoId = lo_PyInc.IdCoInc
            lo_RowData.ItemTitle = lo_PyInc.Title

            ldec_ItemAmount += lo_RowData.Amount

            mo_RowDataIncCmpAL.Add(lo_RowData)

            ' Non-monetary items with a nonzero amount are also counted as credits and listed
            ' separately, so they appear as a debit through the item total and as a credit here.
            If lo_PyInc.Amount <> 0D And lo_PyInc.NonMonetary Then
                md_TotalJobCredit += lo_RowData.Amount
                md_TotalCredit += lo_RowData.Amount
                mo_RowDataNonMonetaryAL.Add(lo_RowData)
            End If

        Next

        ' The whole income total is debited once here, after the loop; OneJobSearch adds the same
        ' amounts per item instead, which gives the same totals.
        md_TotalDebit += ldec_ItemAmount
        md_TotalJobDebit += ldec_ItemAmount

        ' The factor is all-or-nothing: 1 when income totals anything nonzero, 0 otherwise. A pay
        ' whose income nets to zero therefore splits every deduction to 0 for this job.
        If ldec_ItemAmount = 0D Then
            ldec_JobFactor = 0D
        Else
            ldec_JobFactor = 1D
        End If

        ' The factor entry takes the job id, title and levels left on lo_RowData, which the loop
        ' never changes, so it matches the rows written above.
        lo_JbFactorType.IdJob = lo_RowData.IdJob
        lo_JbFactorType.JobTitle = lo_RowData.JobTitle
        lo_JbFactorType.JbFactor = ldec_JobFactor
        lo_JbFactorType.IdJobCHJ1 = lo_RowData.IdJobCHJ1
        lo_JbFactorType.IdJobCHJ2 = lo_RowData.IdJobCHJ2
        lo_JbFactorType.IdJobCHJ3 = lo_RowData.IdJobCHJ3
        mo_JbFactorAL.Add(lo_JbFactorType)

    End Sub

    ''' <summary>
    ''' Handles a pay with job records but uses only the first entry of JbAL; it expects JbAL to
    ''' hold at least one entry and ignores any later ones. The grouping job comes from that entry's
    ''' IdJ1, IdJ2 or IdJ3, chosen by modifier. As in NoJobSearch, the single job gets a factor of 1
    ''' or 0.
    ''' </summary>
    Private Shared Sub OneJobSearch(ByVal ao_Py As clsPy)

        Dim lo_Py As clsPy = ao_Py
        Dim lo_PyJb As clsPyJb = CType(ao_Py.JbAL(0), clsPyJb)
        Dim lo_JbFactorType As JbFactorType
        Dim ldec_ItemAmount As Decimal = 0D
        Dim ldec_JobFactor As Decimal
        Dim lo_PyInc As clsPyInc
        Dim lo_RowData As RowDataType = New RowDataType
        Dim le_IncCalculation As IncCalculation

        Select Case me_Modifier
            Case cEnumB.ExModifier.Department
                lo_RowData.IdEmRc = lo_Py.IdEm
                lo_RowData.IdJob = ao_Py.IdDp
                lo_RowData.JobTitle = clsCoJob.GetTitle(ao_Py.IdDp, JobType.Department)
            Case cEnumB.ExModifier.JobCode
                lo_RowData.IdEmRc = lo_Py.IdEm
                lo_RowData.IdJob = lo_PyJb.IdJ1
                lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, JobType.JobCode)
            Case cEnumB.ExModifier.JobClass
                lo_RowData.IdEmRc = lo_Py.IdEm
                lo_RowData.IdJob = lo_PyJb.IdJ2
                lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, JobType.JobClass)
            Case cEnumB.ExModifier.JobCategory
                lo_RowData.IdEmRc = lo_Py.IdEm
                lo_RowData.IdJob = lo_PyJb.IdJ3
                lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, JobType.JobCategory)
        End Select

        ' All three job levels from the job record are carried on every row, whichever level
        ' me_Modifier groups by.
        lo_RowData.IdJobCHJ1 = lo_PyJb.IdJ1
        lo_RowData.IdJobCHJ2 = lo_PyJb.IdJ2
        lo_RowData.IdJobCHJ3 = lo_PyJb.IdJ3

        For Each lo_PyInc In ao_Py.IncAL

            lo_RowData.Amount = lo_PyInc.Amount

            le_IncCalculation = lo_PyInc.Calculation
            If le_IncCalculation = IncCalculation.FlatRate Then
                lo_RowData.Rate = lo_PyInc.Basis
            Else
                lo_RowData.Rate = lo_PyInc.Rate
            End If

            lo_RowData.Hours = lo_PyInc.Hours
            lo_RowData.CoId = lo_PyInc.IdCoInc
            lo_RowData.ItemTitle = lo_PyInc.Title

            ldec_ItemAmount += lo_RowData.Amount

            mo_RowDataIncCmpAL.Add(lo_RowData)

            ' Debit totals are built up per item here rather than once after the loop.
            md_TotalDebit += lo_RowData.Amount
            md_TotalJobDebit += lo_RowData.Amount

            If lo_PyInc.Amount <> 0D And lo_PyInc.NonMonetary Then
                md_TotalJobCredit += lo_RowData.Amount
                md_TotalCredit += lo_RowData.Amount
                mo_RowDataNonMonetaryAL.Add(lo_RowData)
            End If

        Next

        ' Same all-or-nothing factor as NoJobSearch: the one job takes the whole amount, or
        ' nothing when income nets to zero.
        If ldec_ItemAmount = 0D Then
            ldec_JobFactor = 0D
        Else
            ldec_JobFactor = 1D
        End If

        lo_JbFactorType.IdJob = lo_RowData.IdJob
        lo_JbFactorType.JobTitle = lo_RowData.JobTitle
        lo_JbFactorType.JbFactor = ldec_JobFactor
        lo_JbFactorType.IdJobCHJ1 = lo_RowData.IdJobCHJ1
        lo_JbFactorType.IdJobCHJ2 = lo_RowData.IdJobCHJ2
        lo_JbFactorType.IdJobCHJ3 = lo_RowData.IdJobCHJ3
        mo_JbFactorAL.Add(lo_JbFactorType)

    End Sub

    ''' <summary>
    ''' Handles a pay spread over several jobs. Rows come from each job's own income list, and each
    ''' job's factor is its share of the pay's income total. Example: pay income totals 1000 and the
    ''' two jobs' items total 600 and 400. That gives factors 0.6 and 0.4, which JobSearchDed later
    ''' uses to split each deduction.
    ''' </summary>
    Private Shared Sub MultiJobSearchInc(ByVal ao_Py As clsPy)

        Dim lo_Py As clsPy = ao_Py
        Dim lo_JbFactorType As JbFactorType
        Dim ldec_TotalAmount As Decimal = 0D
        Dim ldec_ItemAmount As Decimal
        Dim ldec_JobFactor As Decimal
        Dim lo_PyInc As clsPyInc
        Dim lo_PyJb As clsPyJb
        Dim lo_PyJbInc As clsPyJbInc
        Dim lo_RowData As RowDataType
        Dim le_IncCalculation As IncCalculation
        Dim li_JbRow As Integer

        ' The denominator comes from the pay-level income list, not from the per-job lists, so the
        ' factors add to 1 only when the per-job amounts sum to this total.
        For Each lo_PyInc In ao_Py.IncAL
            ldec_TotalAmount += lo_PyInc.Amount
        Next

        ' The general debit total takes the pay-level income total, while md_TotalJobDebit below
        ' takes the per-job sums.
        md_TotalDebit += ldec_TotalAmount

        ' If JbAL is empty, no factor entries are added for this pay, though the debit total above
        ' has already been increased.
        For li_JbRow = 0 To ao_Py.JbAL.Count - 1

            lo_PyJb = CType(ao_Py.JbAL(li_JbRow), clsPyJb)

            ' A new row per job, so each job's rows start from defaults rather than from the
            ' previous job's values.
            lo_RowData = New RowDataType
            Select Case me_Modifier
                Case cEnumB.ExModifier.Department
                    lo_RowData.IdEmRc = lo_Py.IdEm
                    lo_RowData.IdJob = lo_Py.IdDp
                    lo_RowData.JobTitle = clsCoJob.GetTitle(lo_Py.IdDp, JobType.Department)
                Case cEnumB.ExModifier.JobCode
                    lo_RowData.IdEmRc = lo_Py.IdEm
                    lo_RowData.IdJob = lo_PyJb.IdJ1
                    lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, JobType.JobCode)
                Case cEnumB.ExModifier.JobClass
                    lo_RowData.IdEmRc = lo_Py.IdEm
                    lo_RowData.IdJob = lo_PyJb.IdJ2
                    lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, JobType.JobClass)
                Case cEnumB.ExModifier.JobCategory
                    lo_RowData.IdEmRc = lo_Py.IdEm
                    lo_RowData.IdJob = lo_PyJb.IdJ3
                    lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, JobType.JobCategory)
            End Select

            lo_RowData.IdJobCHJ1 = lo_PyJb.IdJ1
            lo_RowData.IdJobCHJ2 = lo_PyJb.IdJ2
            lo_RowData.IdJobCHJ3 = lo_PyJb.IdJ3

            ' Reset per job so each factor reflects only this job's items.
            ldec_ItemAmount = 0D
            For Each lo_PyJbInc In lo_PyJb.JbIncAL

                lo_RowData.Amount = lo_PyJbInc.Amount

                ' A job's income item holds no basis, only its own rate.
                lo_RowData.Rate = lo_PyJbInc.Rate

                lo_RowData.Hours = lo_PyJbInc.Hours
                lo_RowData.CoId = lo_PyJbInc.IdCoInc
                lo_RowData.ItemTitle = lo_PyJbInc.Title

                ldec_ItemAmount += lo_RowData.Amount

                mo_RowDataIncCmpAL.Add(lo_RowData)

                If lo_PyJbInc.Amount <> 0D And lo_PyJbInc.NonMonetary Then
                    md_TotalJobCredit += lo_RowData.Amount
                    md_TotalCredit += lo_RowData.Amount
                    mo_RowDataNonMonetaryAL.Add(lo_RowData)
                End If

            Next

            md_TotalJobDebit += ldec_ItemAmount

            ' A zero pay total gives every job a factor of 0, which also keeps the division below
            ' from running on zero.
            If ldec_TotalAmount = 0D Then
                ldec_JobFactor = 0D
            Else
                ldec_JobFactor = ldec_ItemAmount / ldec_TotalAmount
            End If

            ' Job id, title and levels come from the row built for this job, so each factor entry
            ' matches the rows written for it.
            lo_JbFactorType.IdJob = lo_RowData.IdJob
            lo_JbFactorType.JobTitle = lo_RowData.JobTitle
            lo_JbFactorType.JbFactor = ldec_JobFactor
            lo_JbFactorType.IdJobCHJ1 = lo_RowData.IdJobCHJ1
            lo_JbFactorType.IdJobCHJ2 = lo_RowData.IdJobCHJ2
            lo_JbFactorType.IdJobCHJ3 = lo_RowData.IdJobCHJ3
            mo_JbFactorAL.Add(lo_JbFactorType)

        Next

    End Sub

    ''' <summary>
    ''' Turns each deduction of the pay into job rows by splitting its amount by the entries in
    ''' mo_JbFactorAL, so an income search must have filled that list first. These methods only
    ''' append to that list, so every entry present at the call is used. Employee shares go to
    ''' mo_RowDataDedTaxAL and job credits. Company-paid deductions also produce mo_RowDataCoDedAL
    ''' rows and job debits.
    ''' </summary>
    Private Shared Sub JobSearchDed(ByVal ao_Py As clsPy)

        Dim lo_Py As clsPy = ao_Py
        Dim lo_PyDed As clsPyDed
        Dim lo_JbFactorType As JbFactorType
        Dim lo_ParseInfoType As ParseInfoType
        ' One row instance serves every deduction and job; each branch overwrites the fields it
        ' needs, and Rate and Hours are never set in this method.
        Dim lo_RowData As RowDataType = New RowDataType
        Dim le_Export As cEnumB.ppExpandExport
        Dim lb_EmAcctOneJob As Boolean
        Dim ldec_Amount As Decimal

        For Each lo_PyDed In ao_Py.DedAL

            ' Company-match deductions get their amount from clsPy.CalculateCoDed as of the pay
            ' date; all others use the stored amount.
            If lo_PyDed.Calculation = CalculateFrom.CompanyMatch Then
                ldec_Amount = clsPy.CalculateCoDed(lo_PyDed, ao_Py.PayDate)
            Else
                ldec_Amount = lo_PyDed.Amount
            End If

            '-- taxes & deductions
            md_TotalCredit += ldec_Amount
            ' A company-paid deduction counts on both sides: it was just credited above, and is
            ' debited here as well.
            If lo_PyDed.Payer = DedPayer.Company Then
                '-- co deductions
                md_TotalDebit += ldec_Amount
            End If

            '-- allocation

            lo_RowData.IdEmRc = ao_Py.IdEm
            ' Only the employee id, title and deduction id are set once per deduction; the job
            ' fields are filled inside the split branches below.
            lo_RowData.ItemTitle = lo_PyDed.Title
            lo_RowData.CoId = lo_PyDed.IdCoDed

            '-- this df controls the splitting of gross amount in un-allocated payrolls
            '-- splits by job factor in accts set up to post to two or more jobs
            '-- splits based on one of two methods defined in params table 
            '-- also handles accts set to post to one job, splitting amount based on 
            '-- record posted to CoJbTx or CoJbDed for each of ded/co ded and job factor

            If mb_NoAllocationDeductions Then

                '-- export by co ded account number

                lo_ParseInfoType = ParseStrings(ExCategory.Expand, ExFamily.Ded, lo_PyDed.IdCoDed)
                ' A deduction for which ParseStrings finds no entry is treated as Summary export.
                If lo_ParseInfoType.ItemFound = False Then
                    le_Export = cEnumB.ppExpandExport.Summary
                Else
                    le_Export = lo_ParseInfoType.SummaryDetail
                End If

                ' EmAcctOneJob is taken from the result whether or not ItemFound is true.
                lb_EmAcctOneJob = lo_ParseInfoType.EmAcctOneJob

                '-- deduction taxes
                Select Case le_Export

                    ' Summary export with the one-job flag writes a single row with the full,
                    ' unrounded amount under job 1 and an empty title. Without the flag it splits
                    ' by job factor, as the other export case does.
                    Case cEnumB.ppExpandExport.Summary
                        'case the record will need a job type to be correctly totaled and counted

                        If lb_EmAcctOneJob = True Then
                            lo_RowData.IdJobCHJ1 = 1
                            lo_RowData.IdJobCHJ2 = 1
                            lo_RowData.IdJobCHJ3 = 1
                            lo_RowData.IdJob = 1
                            lo_RowData.JobTitle = ""
                            lo_RowData.Amount = ldec_Amount
                            md_TotalJobCredit += lo_RowData.Amount
                            mo_RowDataDedTaxAL.Add(lo_RowData)
                        Else
                            'case for interface 
                            'One Debit and many credits 

                            For Each lo_JbFactorType In mo_JbFactorAL
                                lo_RowData.IdJob = lo_JbFactorType.IdJob
                                lo_RowData.JobTitle = lo_JbFactorType.JobTitle
                                ' Each share is rounded on its own, so the shares can differ in
                                ' total from the deduction amount. Example: 200 with factors 0.6
                                ' and 0.4 gives 120 and 80; with a factor of 0, every share is 0.
                                lo_RowData.Amount = cGen.Round(ldec_Amount * lo_JbFactorType.JbFactor, cEnum.Round.Normal)
                                md_TotalJobCredit += lo_RowData.Amount
                                lo_RowData.IdJobCHJ1 = lo_JbFactorType.IdJobCHJ1
                                lo_RowData.IdJobCHJ2 = lo_JbFactorType.IdJobCHJ2
                                lo_RowData.IdJobCHJ3 = lo_JbFactorType.IdJobCHJ3
                                mo_RowDataDedTaxAL.Add(lo_RowData)
                            Next
                        End If

                    ' Any export other than Summary always splits the amount by job factor.
                    Case Else

                        For Each lo_JbFactorType In mo_JbFactorAL
                            lo_RowData.IdJob = lo_JbFactorType.IdJob
                            lo_RowData.JobTitle = lo_JbFactorType.JobTitle
                            lo_RowData.Amount = cGen.Round(ldec_Amount * lo_JbFactorType.JbFactor, cEnum.Round.Normal)
                            md_TotalJobCredit += lo_RowData.Amount
                            lo_RowData.IdJobCHJ1 = lo_JbFactorType.IdJobCHJ1
                            lo_RowData.IdJobCHJ2 = lo_JbFactorType.IdJobCHJ2
                            lo_RowData.IdJobCHJ3 = lo_JbFactorType.IdJobCHJ3
                            mo_RowDataDedTaxAL.Add(lo_RowData)
                        Next

                End Select

                '-- co-ded

                If lo_PyDed.Payer = DedPayer.Company Then

                    ' The company side is looked up again under the CoDed family, so its export
                    ' setting can differ from the employee deduction's.
                    lo_ParseInfoType = ParseStrings(ExCategory.Expand, ExFamily.CoDed, lo_PyDed.IdCoDed)
                    If lo_ParseInfoType.ItemFound = False Then
                        le_Export = cEnumB.ppExpandExport.Summary
                    Else
                        le_Export = lo_ParseInfoType.SummaryDetail
                    End If

                    lb_EmAcctOneJob = lo_ParseInfoType.EmAcctOneJob

                    Select Case le_Export

                        ' Same choice as for the deduction above, but rows go to mo_RowDataCoDedAL
                        ' and the amounts add to job debits instead of job credits.
                        Case cEnumB.ppExpandExport.Summary
                            'case the record will need a job type to be correctly totaled and counted

                            If lb_EmAcctOneJob = True Then
                                lo_RowData.IdJobCHJ1 = 1
                                lo_RowData.IdJobCHJ2 = 1
                                lo_RowData.IdJobCHJ3 = 1
                                lo_RowData.IdJob = 1
                                lo_RowData.JobTitle = ""
                                lo_RowData.Amount = ldec_Amount
                                md_TotalJobDebit += lo_RowData.Amount
                                mo_RowDataCoDedAL.Add(lo_RowData)
                            Else
                                'case for interface 
                                'One Debit and many credits 

                                For Each lo_JbFactorType In mo_JbFactorAL
                                    lo_RowData.IdJob = lo_JbFactorType.IdJob
                                    lo_RowData.JobTitle = lo_JbFactorType.JobTitle
                                    ' Uses the same amount, factor and rounding as the deduction
                                    ' split, so the co-ded row for a job carries the same share as
                                    ' that job's deduction row.
                                    lo_RowData.Amount = cGen.Round(ldec_Amount * lo_JbFactorType.JbFactor, cEnum.Round.Normal)
                                    md_TotalJobDebit += lo_RowData.Amount
                                    lo_RowData.IdJobCHJ1 = lo_JbFactorType.IdJobCHJ1
                                    lo_RowData.IdJobCHJ2 = lo_JbFactorType.IdJobCHJ2
                                    lo_RowData.IdJobCHJ3 = lo_JbFactorType.IdJobCHJ3
                                    mo_RowDataCoDedAL.Add(lo_RowData)
                                Next
                            End If

                        Case Else

                            For Each lo_JbFactorType In mo_JbFactorAL
                                lo_RowData.IdJob = lo_JbFactorType.IdJob
                                lo_RowData.JobTitle = lo_JbFactorType.JobTitle
                                lo_RowData.Amount = cGen.Round(ldec_Amount * lo_JbFactorType.JbFactor, cEnum.Round.Normal)
                                md_TotalJobDebit += lo_RowData.Amount
                                lo_RowData.IdJobCHJ1 = lo_JbFactorType.IdJobCHJ1
                                lo_RowData.IdJobCHJ2 = lo_JbFactorType.IdJobCHJ2
                                lo_RowData.IdJobCHJ3 = lo_JbFactorType.IdJobCHJ3
                                mo_RowDataCoDedAL.Add(lo_RowData)
                            Next

                    End Select
                End If

            Else

                '-- everything else N06 payrolls - can be allocated to one or multiple jobs or no jobs

                For Each lo_JbFactorType In mo_JbFactorAL

                    ' Without the no-allocation setting, each deduction is always split by job
                    ' factor, with no ParseStrings lookup and no one-job case.
                    lo_RowData.IdJob = lo_JbFactorType.IdJob
                    lo_RowData.JobTitle = lo_JbFactorType.JobTitle
                    lo_RowData.Amount = cGen.Round(ldec_Amount * lo_JbFactorType.JbFactor, cEnum.Round.Normal)
                    md_TotalJobCredit += lo_RowData.Amount
                    lo_RowData.IdJobCHJ1 = lo_JbFactorType.IdJobCHJ1
                    lo_RowData.IdJobCHJ2 = lo_JbFactorType.IdJobCHJ2
                    lo_RowData.IdJobCHJ3 = lo_JbFactorType.IdJobCHJ3
                    mo_RowDataDedTaxAL.Add(lo_RowData)

                    ' A company-paid deduction adds the same rounded share to mo_RowDataCoDedAL
                    ' and job debits, so the company side matches the employee side job by job.
                    If lo_PyDed.Payer = DedPayer.Company Then
                        md_TotalJobDebit += lo_RowData.Amount
                        mo_RowDataCoDedAL.Add(lo_RowData)
                    End If

                Next

            End If

        Next

    End Sub

    ''' <summary>
    ''' Works like NoJobSearch for a clsPa record. Items come from CmpAL, the row is keyed by IdRc,
    ''' and Rate is always the item's own rate, with no flat-rate case.
    ''' </summary>
    Private Shared Sub NoJobSearch_1099(ByVal ao_Pa As clsPa)

        Dim lo_Pa As clsPa = ao_Pa
        Dim lo_JbFactorType As JbFactorType

        Dim ldec_ItemAmount As Decimal = 0D
        Dim ldec_JobFactor As Decimal

        Dim lo_PaCmp As clsPaCmp
        Dim lo_RowData As RowDataType = New RowDataType


        Select Case me_Modifier
            Case cEnumB.ExModifier.Department
                lo_RowData.IdEmRc = lo_Pa.IdRc
                lo_RowData.IdJob = ao_Pa.IdDp
                lo_RowData.JobTitle = clsCoJob.GetTitle(ao_Pa.IdDp, JobType.Department)
            Case cEnumB.ExModifier.JobCode
                lo_RowData.IdEmRc = lo_Pa.IdRc
                lo_RowData.IdJob = 1
                lo_RowData.JobTitle = "<No Job Code>"
            Case cEnumB.ExModifier.JobClass
                lo_RowData.IdEmRc = lo_Pa.IdRc
                lo_RowData.IdJob = 1
                lo_RowData.JobTitle = "<No Job Class>"
            Case cEnumB.ExModifier.JobCategory
                lo_RowData.IdEmRc = lo_Pa.IdRc
                lo_RowData.IdJob = 1
                lo_RowData.JobTitle = "<No Job Category>"
        End Select

        lo_RowData.IdJobCHJ1 = 1
        lo_RowData.IdJobCHJ2 = 1
        lo_RowData.IdJobCHJ3 = 1

        For Each lo_PaCmp In ao_Pa.CmpAL

            lo_RowData.Amount = lo_PaCmp.Amount
            lo_RowData.CoId = lo_PaCmp.IdCoCmp
            lo_RowData.ItemTitle = lo_PaCmp.Title
            lo_RowData.Rate = lo_PaCmp.Rate
            lo_RowData.Hours = lo_PaCmp.Hours

            ldec_ItemAmount += lo_RowData.Amount

            mo_RowDataIncCmpAL.Add(lo_RowData)

            ' Non-monetary components are handled as in NoJobSearch: debited through the item
            ' total and also credited and listed here.
            If lo_PaCmp.Amount <> 0D And lo_PaCmp.NonMonetary Then
                md_TotalJobCredit += lo_RowData.Amount
                md_TotalCredit += lo_RowData.Amount
                mo_RowDataNonMonetaryAL.Add(lo_RowData)
            End If

        Next

        md_TotalDebit += ldec_ItemAmount
        md_TotalJobDebit += ldec_ItemAmount

        ' The factor is 1 or 0, as in NoJobSearch.
        If ldec_ItemAmount = 0D Then
            ldec_JobFactor = 0D
        Else
            ldec_JobFactor = 1D
        End If

        lo_JbFactorType.IdJob = lo_RowData.IdJob
        lo_JbFactorType.JobTitle = lo_RowData.JobTitle
        lo_JbFactorType.JbFactor = ldec_JobFactor
        lo_JbFactorType.IdJobCHJ1 = lo_RowData.IdJobCHJ1
        lo_JbFactorType.IdJobCHJ2 = lo_RowData.IdJobCHJ2
        lo_JbFactorType.IdJobCHJ3 = lo_RowData.IdJobCHJ3
        mo_JbFactorAL.Add(lo_JbFactorType)

    End Sub

    ''' <summary>
    ''' The clsPa counterpart of OneJobSearch. It uses only the first entry of JbAL, which must
    ''' exist, and debits each component as it is read.
    ''' </summary>
    Private Shared Sub OneJobSearch_1099(ByVal ao_Pa As clsPa)

        Dim lo_Pa As clsPa = ao_Pa
        Dim lo_PaJb As clsPaJb = CType(ao_Pa.JbAL(0), clsPaJb)
        Dim lo_JbFactorType As JbFactorType
        Dim ldec_ItemAmount As Decimal = 0D
        Dim ldec_JobFactor As Decimal
        Dim lo_PaCmp As clsPaCmp
        Dim lo_RowData As RowDataType = New RowDataType

        Select Case me_Modifier
            Case cEnumB.ExModifier.Department
                lo_RowData.IdEmRc = lo_Pa.IdRc
                lo_RowData.IdJob = ao_Pa.IdDp
                lo_RowData.JobTitle = clsCoJob.GetTitle(ao_Pa.IdDp, JobType.Department)
            Case cEnumB.ExModifier.JobCode
                lo_RowData.IdEmRc = lo_Pa.IdRc
                lo_RowData.IdJob = lo_PaJb.IdJ1
                lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, JobType.JobCode)
            Case cEnumB.ExModifier.JobClass
                lo_RowData.IdEmRc = lo_Pa.IdRc
                lo_RowData.IdJob = lo_PaJb.IdJ2
                lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, JobType.JobClass)
            Case cEnumB.ExModifier.JobCategory
                lo_RowData.IdEmRc = lo_Pa.IdRc
                lo_RowData.IdJob = lo_PaJb.IdJ3
                lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, JobType.JobCategory)
        End Select


        lo_RowData.IdJobCHJ1 = lo_PaJb.IdJ1
        lo_RowData.IdJobCHJ2 = lo_PaJb.IdJ2
        lo_RowData.IdJobCHJ3 = lo_PaJb.IdJ3

        For Each lo_PaCmp In ao_Pa.CmpAL

            lo_RowData.Amount = lo_PaCmp.Amount
            lo_RowData.CoId = lo_PaCmp.IdCoCmp
            lo_RowData.ItemTitle = lo_PaCmp.Title

            ldec_ItemAmount += lo_RowData.Amount

            lo_RowData.Rate = lo_PaCmp.Rate
            lo_RowData.Hours = lo_PaCmp.Hours

            mo_RowDataIncCmpAL.Add(lo_RowData)

            ' Debit totals grow per component here, as in OneJobSearch, rather than once after the
            ' loop.
            md_TotalDebit += lo_RowData.Amount
            md_TotalJobDebit += lo_RowData.Amount

            If lo_PaCmp.Amount <> 0D And lo_PaCmp.NonMonetary Then
                md_TotalJobCredit += lo_RowData.Amount
                md_TotalCredit += lo_RowData.Amount
                mo_RowDataNonMonetaryAL.Add(lo_RowData)
            End If

        Next

        If ldec_ItemAmount = 0D Then
            ldec_JobFactor = 0D
        Else
            ldec_JobFactor = 1D
        End If

        lo_JbFactorType.IdJob = lo_RowData.IdJob
        lo_JbFactorType.JobTitle = lo_RowData.JobTitle
        lo_JbFactorType.JbFactor = ldec_JobFactor
        lo_JbFactorType.IdJobCHJ1 = lo_RowData.IdJobCHJ1
        lo_JbFactorType.IdJobCHJ2 = lo_RowData.IdJobCHJ2
        lo_JbFactorType.IdJobCHJ3 = lo_RowData.IdJobCHJ3
        mo_JbFactorAL.Add(lo_JbFactorType)

    End Sub

    ''' <summary>
    ''' The clsPa counterpart of MultiJobSearchInc: the total comes from CmpAL and each job's factor
    ''' from its JbCmpAL items. Example: components totalling 500, with one job's items at 125, give
    ''' that job a factor of 0.25.
    ''' </summary>
    Private Shared Sub MultiJobSearch_1099(ByVal ao_Pa As clsPa)

        Dim lo_Pa As clsPa = ao_Pa
        Dim lo_JbFactorType As JbFactorType
        Dim ldec_TotalAmount As Decimal = 0D
        Dim ldec_ItemAmount As Decimal
        Dim ldec_JobFactor As Decimal
        Dim lo_PaCmp As clsPaCmp
        Dim lo_PaJb As clsPaJb
        Dim lo_PaJbCmp As clsPaJbCmp
        Dim lo_RowData As RowDataType
        Dim li_JbRow As Integer

        ' As in MultiJobSearchInc, the denominator uses the record-level list, so the factors add
        ' to 1 only when the job lists sum to it.
        For Each lo_PaCmp In ao_Pa.CmpAL
            ldec_TotalAmount += lo_PaCmp.Amount
        Next

        md_TotalDebit += ldec_TotalAmount

        For li_JbRow = 0 To ao_Pa.JbAL.Count - 1

            lo_PaJb = CType(ao_Pa.JbAL(li_JbRow), clsPaJb)

            ' A fresh row per job, so one job's values do not carry into the next.
            lo_RowData = New RowDataType
            Select Case me_Modifier
                Case cEnumB.ExModifier.Department
                    lo_RowData.IdEmRc = lo_Pa.IdRc
                    lo_RowData.IdJob = lo_Pa.IdDp
                    lo_RowData.JobTitle = clsCoJob.GetTitle(lo_Pa.IdDp, JobType.Department)
                Case cEnumB.ExModifier.JobCode
                    lo_RowData.IdEmRc = lo_Pa.IdRc
                    lo_RowData.IdJob = lo_PaJb.IdJ1
                    lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, JobType.JobCode)
                Case cEnumB.ExModifier.JobClass
                    lo_RowData.IdEmRc = lo_Pa.IdRc
                    lo_RowData.IdJob = lo_PaJb.IdJ2
                    lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, JobType.JobClass)
                Case cEnumB.ExModifier.JobCategory
                    lo_RowData.IdEmRc = lo_Pa.IdRc
                    lo_RowData.IdJob = lo_PaJb.IdJ3
                    lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, JobType.JobCategory)
            End Select


            lo_RowData.IdJobCHJ1 = lo_PaJb.IdJ1
            lo_RowData.IdJobCHJ2 = lo_PaJb.IdJ2
            lo_RowData.IdJobCHJ3 = lo_PaJb.IdJ3


            ldec_ItemAmount = 0D
            For Each lo_PaJbCmp In lo_PaJb.JbCmpAL

                lo_RowData.Amount = lo_PaJbCmp.Amount

                lo_RowData.CoId = lo_PaJbCmp.IdCoCmp
                lo_RowData.ItemTitle = lo_PaJbCmp.Title

                ldec_ItemAmount += lo_RowData.Amount

                lo_RowData.Rate = lo_PaJbCmp.Rate
                lo_RowData.Hours = lo_PaJbCmp.Hours

                mo_RowDataIncCmpAL.Add(lo_RowData)

                If lo_PaJbCmp.Amount <> 0D And lo_PaJbCmp.NonMonetary Then
                    md_TotalJobCredit += lo_RowData.Amount
                    md_TotalCredit += lo_RowData.Amount
                    mo_RowDataNonMonetaryAL.Add(lo_RowData)
                End If

            Next

            ' The job debit total takes this job's own component sum, while md_TotalDebit above
            ' took the record-level total.
            md_TotalJobDebit += ldec_ItemAmount

            ' A zero total gives each job a factor of 0 and keeps the division below from running
            ' on zero.
            If ldec_TotalAmount = 0D Then
                ldec_JobFactor = 0D
            Else
                ldec_JobFactor = ldec_ItemAmount / ldec_TotalAmount
            End If

            lo_JbFactorType.IdJob = lo_RowData.IdJob
            lo_JbFactorType.JobTitle = lo_RowData.JobTitle
            lo_JbFactorType.JbFactor = ldec_JobFactor
            lo_JbFactorType.IdJobCHJ1 = lo_RowData.IdJobCHJ1
            lo_JbFactorType.IdJobCHJ2 = lo_RowData.IdJobCHJ2
            lo_JbFactorType.IdJobCHJ3 = lo_RowData.IdJobCHJ3
            mo_JbFactorAL.Add(lo_JbFactorType)

        Next

    End Sub

#End Region

End Class
