''' <summary>
''' Builds one consolidated Form 940 by opening each company listed in go_RpController.IdCo in turn
''' and running the 940 worksheet for it. Each worksheet run fills shared fields on clsRpTX_Form940,
''' and these are added into local totals before the next company opens. State rows are merged by
''' name and date range. After the loop the saved company is reopened, the totals are written back
''' into the same shared fields, and Generate_Final prints from them.
''' </summary>
Public Class clsRpCON_Form940

    '---------------------------------------------------------------------------------------
    ' Procedure : Generate
    ' Purpose   : Add data from all selected companies to get a single consolidated report
    '             that sums all the various amounts for each such company then print it out.
    '---------------------------------------------------------------------------------------
    Public Shared Sub Generate()

        Dim i As Integer

        Dim et As Integer
        Dim eu As Integer
        Dim col As Integer
        Dim f As Boolean
        Dim cTemp As decimal
        ' Four running totals, indices 0 to 3, one for each mc_QuarterPot slot, summed across
        ' companies.
        Dim al1() As decimal = New Decimal(3) {}
        Dim af_EZ As decimal
        Dim Over7000 As decimal
        Dim TaxableWages As decimal
        Dim DepositTotal As decimal
        Dim key As RenbeTix.Support.cEnumB.OpenCoResults
        Dim rp As clsRpController
        Dim SaveCoId As Integer
        Dim StateTmp As clsRpTX_Form940.StateDataType
        Dim StateTmp2 As clsRpTX_Form940.StateDataType
        ' Merged state rows, with at most one entry for each name, from date and to date.
        Dim NewStateDataCol As New ArrayList

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        fMain.ProgressStart("Generating Report:", go_RpController.IdCo.GetUpperBound(0))
        ' Kept so the company that was open before the loop can be restored, since each
        ' OpenCompany call changes the current company.
        SaveCoId = go_Company.Id
        For col = 0 To go_RpController.IdCo.GetUpperBound(0)
            fMain.ProgressUpdate(col, "")
            key = clsCMain.OpenCompany(RenbeTix.Support.cEnumB.OpenCoCaller.Report, go_RpController.IdCo(col), "")
            ' A company whose open result is anything other than these three is skipped and adds
            ' nothing to the totals.
            If key = RenbeTix.Support.cEnumB.OpenCoResults.Ok Or _
                key = RenbeTix.Support.cEnumB.OpenCoResults.OkInsufficientAccess Or key = RenbeTix.Support.cEnumB.OpenCoResults.AlreadyOpen Then

                rp = New clsRpController(RenbeTix.Support.cEnumR.RpIdentifier.rpTX_940_Worksheet1, "**", 0, Nothing)
                rp.Generate()

                ' Each worksheet run overwrites these shared fields, so they must be collected
                ' right after Generate and before the next company opens.
                af_EZ += clsRpTX_Form940.mc_LineA_EZ
                TaxableWages += clsRpTX_Form940.mc_TotalPayments
                Over7000 += clsRpTX_Form940.mc_Over7000
                cTemp += clsRpTX_Form940.mc_TaxableWages
                DepositTotal += clsRpTX_Form940.mc_DepositTotal

                For i = 0 To 3
                    al1(i) += clsRpTX_Form940.mc_QuarterPot(i)
                Next i

                ' Example: two companies both report the same state and dates, with cTaxable 100
                ' and 50. The second company's row matches the first and leaves one row holding
                ' 150.
                For et = 0 To clsRpTX_Form940.mo_StateDataAL.Count - 1
                    f = False
                    StateTmp = clsRpTX_Form940.mo_StateDataAL(et)
                    For eu = 0 To NewStateDataCol.Count - 1
                        StateTmp2 = NewStateDataCol(eu)
                        If StateTmp.aName = StateTmp2.aName And StateTmp.dFrom = StateTmp2.dFrom And StateTmp.dTo = StateTmp2.dTo Then
                            f = True
                            StateTmp2.cTaxable += StateTmp.cTaxable
                            StateTmp2.iPaid += StateTmp.iPaid
                            ' The changed copy is assigned back so that the sum is stored in the
                            ' list entry.
                            NewStateDataCol(eu) = StateTmp2
                        End If
                    Next

                    If Not f Then
                        NewStateDataCol.Add(clsRpTX_Form940.mo_StateDataAL(et))
                    End If
                Next et

            End If
        Next

        ' Reopen the saved company so the rest of the program sees the same company as before.
        clsCMain.OpenCompany(RenbeTix.Support.cEnumB.OpenCoCaller.Whatever, SaveCoId, "")

        clsRpTX_Form940.mc_LineA_EZ = af_EZ
        clsRpTX_Form940.mc_TotalPayments = TaxableWages
        clsRpTX_Form940.mc_Over7000 = Over7000
        clsRpTX_Form940.mc_TaxableWages = cTemp
        clsRpTX_Form940.mc_DepositTotal = DepositTotal

        For i = 0 To 3
            clsRpTX_Form940.mc_QuarterPot(i) = al1(i)
        Next i

        ' The list reference is replaced, so the per-company rows left by the last worksheet run
        ' are discarded.
        clsRpTX_Form940.mo_StateDataAL = NewStateDataCol


        clsRpTX_Form940.Generate_Final(go_RpController.Identifier)

        fMain.ProgressEnd()
        System.Windows.Forms.Cursor.Current = Cursors.Default


    End Sub


End Class
