''' <summary>
''' Builds one consolidated Form 941 by opening each company in go_RpController.IdCo and running the
''' 941 worksheet for it over the consolidated report's end date. The worksheet leaves its results
''' in shared fields of clsRpTX_Form941 (mu_Data, mc_Daily, mc_Monthly and mc_Quarter). These are
''' summed into local accumulators right after each run, before the next company overwrites them.
''' Once all companies are done, the saved company is reopened, the sums are copied back into those
''' shared fields, and GenerateFinal produces the report from them.
''' </summary>
Public Class clsRpCON_Form941

    '---------------------------------------------------------------------------------------
    ' Procedure : Generate
    ' Purpose   : Add data from all selected companies to get a single consolidated report
    '             that sums all the various amounts for each such company then print it out.
    '---------------------------------------------------------------------------------------
    Public Shared Sub Generate()
        Dim i As Integer
        Dim c As Integer
        Dim d As Integer
        ' The first index runs from 0 to 2, one slot for each month of the quarter. Days use
        ' indices 1 to 31, so index 0 of the second dimension is never read or written.
        Dim cTmpContainer(2, 31) As Decimal
        Dim mTmpContainer(2) As Decimal
        Dim qTmpContainer As Decimal
        Dim uTmpContainer As clsRpTX_Form941.Form941DataType
        Dim key As RenbeTix.Support.cEnumB.OpenCoResults
        ' Kept so the originally open company can be restored after the loop switches companies.
        Dim SaveCoId As Integer

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        fMain.ProgressStart("Generating Form 941:", go_RpController.IdCo.GetUpperBound(0))

        SaveCoId = go_Company.Id
        For i = 0 To go_RpController.IdCo.GetUpperBound(0)
            fMain.ProgressUpdate(i, "")
            key = clsCMain.OpenCompany(RenbeTix.Support.cEnumB.OpenCoCaller.Report, go_RpController.IdCo(i), "")
            ' Any other open result skips the company, so it contributes nothing to the sums.
            If key = RenbeTix.Support.cEnumB.OpenCoResults.Ok Or _
                key = RenbeTix.Support.cEnumB.OpenCoResults.OkInsufficientAccess Or key = RenbeTix.Support.cEnumB.OpenCoResults.AlreadyOpen Then

                'Generate line amounts
                Dim rp As New clsRpController(RenbeTix.Support.cEnumR.RpIdentifier.rpTX_941_Worksheet1, _
                            "**", 0, Nothing)
                ' Every company's worksheet uses the consolidated end date, so all of the sums
                ' cover the same period.
                rp.DateEnd = go_RpController.DateEnd
                rp.Generate()

                'Add Amount to consolidated array
                uTmpContainer.HolderForTotalWages += clsRpTX_Form941.mu_Data.HolderForTotalWages
                uTmpContainer.TotalIncomeTaxWithheld += clsRpTX_Form941.mu_Data.TotalIncomeTaxWithheld
                uTmpContainer.HolderForSSWagesAndTips += clsRpTX_Form941.mu_Data.HolderForSSWagesAndTips
                uTmpContainer.TaxableSocialSecurityTips += clsRpTX_Form941.mu_Data.TaxableSocialSecurityTips
                uTmpContainer.TaxableMedicareWagesTips += clsRpTX_Form941.mu_Data.TaxableMedicareWagesTips
                uTmpContainer.HolderForSickPayAmount += clsRpTX_Form941.mu_Data.HolderForSickPayAmount
                uTmpContainer.AdvanceEarnedIncomeCreditPymts += clsRpTX_Form941.mu_Data.AdvanceEarnedIncomeCreditPymts
                uTmpContainer.TotalDepositsOverpaymentForQtr += clsRpTX_Form941.mu_Data.TotalDepositsOverpaymentForQtr

                ' Example: if mc_Daily(0, 15) is 200 for one company and 300 for the next,
                ' cTmpContainer(0, 15) ends at 500.
                For c = 0 To 2
                    For d = 1 To 31
                        cTmpContainer(c, d) += clsRpTX_Form941.mc_Daily(c, d)
                    Next d
                    mTmpContainer(c) += clsRpTX_Form941.mc_Monthly(c)
                Next c

                qTmpContainer += clsRpTX_Form941.mc_Quarter

            End If
        Next
        ' Reopen the company that was current before consolidation began.
        clsCMain.OpenCompany(RenbeTix.Support.cEnumB.OpenCoCaller.Whatever, SaveCoId, "")


        'Update/Transfer global temporary consolidated accumulates to class variables to enable generation of report.
        clsRpTX_Form941.mu_Data.HolderForTotalWages = uTmpContainer.HolderForTotalWages
        clsRpTX_Form941.mu_Data.TotalIncomeTaxWithheld = uTmpContainer.TotalIncomeTaxWithheld
        clsRpTX_Form941.mu_Data.HolderForSSWagesAndTips = uTmpContainer.HolderForSSWagesAndTips
        clsRpTX_Form941.mu_Data.TaxableSocialSecurityTips = uTmpContainer.TaxableSocialSecurityTips
        clsRpTX_Form941.mu_Data.TaxableMedicareWagesTips = uTmpContainer.TaxableMedicareWagesTips
        clsRpTX_Form941.mu_Data.HolderForSickPayAmount = uTmpContainer.HolderForSickPayAmount
        clsRpTX_Form941.mu_Data.AdvanceEarnedIncomeCreditPymts = uTmpContainer.AdvanceEarnedIncomeCreditPymts
        clsRpTX_Form941.mu_Data.TotalDepositsOverpaymentForQtr = uTmpContainer.TotalDepositsOverpaymentForQtr

        For c = 0 To 2
            For d = 1 To 31
                clsRpTX_Form941.mc_Daily(c, d) = cTmpContainer(c, d)
            Next d
            clsRpTX_Form941.mc_Monthly(c) = mTmpContainer(c)
        Next c

        clsRpTX_Form941.mc_Quarter = qTmpContainer
        clsRpTX_Form941.GenerateFinal()

        fMain.ProgressEnd()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

End Class
