Option Strict Off
Option Explicit On

Imports RenbeTix.Support

Partial Public Class clsEx_Expand

    Private Shared Sub JobSearchTax_1099(ByVal ao_Pa As clsPa)
        'retrieve the search criteria from the pay array
        'and retrieve jobs that have the search criteria
        Dim b_EmAcctOneJob As Boolean
        Dim e_SumDet As cEnumB.ppExpandExport
        Dim o_JbFac As JbFactorType
        Dim o_Ded As clsPaTax
        Dim t_ParseInfo As ParseInfoType
        Dim o_RowData As RowDataType

        With ao_Pa
            For Each o_Ded In .TaxAL
                ' Both totals are Shared and only added to here, so they keep growing across
                ' calls until reset elsewhere. md_TotalCredit takes the full amount even when
                ' mo_JbFactorAL is empty and no row is added.
                md_TotalCredit += o_Ded.Amount
                o_RowData.IdEmRc = .IdRc
                o_RowData.ItemTitle = o_Ded.Title
                o_RowData.CoId = o_Ded.IdCoTax

                ' When this flag is off, every tax is spread across mo_JbFactorAL and no parse
                ' settings are looked up.
                If mb_NoAllocationDeductions Then
                    t_ParseInfo = ParseStrings(cEnumB.ExCategory.Tax, cEnum.ExFamily.Tax1099, o_Ded.IdCoTax)

                    If Not t_ParseInfo.ItemFound Then
                        'No parsing information was found for the Pay Contribution, therefore don't necessarily have to show it on export
                        e_SumDet = cEnumB.ppExpandExport.DontShow
                    Else
                        e_SumDet = t_ParseInfo.SummaryDetail
                    End If

                    'allocate employee contribution into categories by Job
                    b_EmAcctOneJob = t_ParseInfo.EmAcctOneJob

                    Select Case e_SumDet
                        Case cEnumB.ppExpandExport.DontShow
                            ' b_EmAcctOneJob is read from t_ParseInfo even when ItemFound was
                            ' False, so an unmatched tax can still take this single-job path.
                            If b_EmAcctOneJob Then
                                'Determine if the Employee has only one active account
                                'If the employee only has one active account, report only one job on the export with discrepency
                                'display the employee contribution amount on the export, and therefore it will automatically be deducted
                                '55412 5/8/2008
                                o_RowData.IdJobCHJ1 = 1
                                o_RowData.IdJobCHJ2 = 1
                                o_RowData.IdJobCHJ3 = 1
                                o_RowData.IdJob = 1
                                o_RowData.JobTitle = ""
                                ' The whole amount goes on one row with every job id set to 1,
                                ' so no per-job split applies.
                                o_RowData.Amount = o_Ded.Amount
                                md_TotalJobCredit += o_RowData.Amount
                                mo_RowDataDedTaxAL.Add(o_RowData)
                            Else
                                For Each o_JbFac In mo_JbFactorAL
                                    o_RowData.IdJob = o_JbFac.IdJob
                                    o_RowData.JobTitle = o_JbFac.JobTitle
                                    ' Each job's share is rounded on its own, so the sum added
                                    ' to md_TotalJobCredit can differ from md_TotalCredit.
                                    o_RowData.Amount = cGen.Round(o_Ded.Amount * o_JbFac.JbFactor, 1)
                                    md_TotalJobCredit += o_RowData.Amount
                                    o_RowData.IdJobCHJ1 = o_JbFac.IdJobCHJ1
                                    o_RowData.IdJobCHJ2 = o_JbFac.IdJobCHJ2
                                    o_RowData.IdJobCHJ3 = o_JbFac.IdJobCHJ3
                                    mo_RowDataDedTaxAL.Add(o_RowData)
                                Next
                            End If
                        Case Else
                            For Each o_JbFac In mo_JbFactorAL
                                o_RowData.IdJob = o_JbFac.IdJob
                                o_RowData.JobTitle = o_JbFac.JobTitle
                                o_RowData.Amount = cGen.Round(o_Ded.Amount * o_JbFac.JbFactor, 1)
                                md_TotalJobCredit += o_RowData.Amount
                                o_RowData.IdJobCHJ1 = o_JbFac.IdJobCHJ1
                                o_RowData.IdJobCHJ2 = o_JbFac.IdJobCHJ2
                                o_RowData.IdJobCHJ3 = o_JbFac.IdJobCHJ3
                                mo_RowDataDedTaxAL.Add(o_RowData)
                            Next
                    End Select
                Else
                    For Each o_JbFac In mo_JbFactorAL
                        o_RowData.IdJob = o_JbFac.IdJob
                        o_RowData.JobTitle = o_JbFac.JobTitle
                        o_RowData.Amount = cGen.Round(o_Ded.Amount * o_JbFac.JbFactor, 1)
                        md_TotalJobCredit += o_RowData.Amount
                        o_RowData.IdJobCHJ1 = o_JbFac.IdJobCHJ1
                        o_RowData.IdJobCHJ2 = o_JbFac.IdJobCHJ2
                        o_RowData.IdJobCHJ3 = o_JbFac.IdJobCHJ3
                        mo_RowDataDedTaxAL.Add(o_RowData)
                    Next
                End If
            Next
        End With

    End Sub

    Private Shared Sub GetHeadingsPy()
        Dim i_ix As Integer
        'the number of last record size, use to decide if a pad is needed
        Dim i_LastRecordSize As Integer
        ' The array runs from 0 to mo_FieldCounter. The default header writes indexes 0 to 7,
        ' so a mo_FieldCounter below 7 throws IndexOutOfRangeException.
        Dim e_ColHead(mo_FieldCounter) As cEnumB.ppExpandExport
        Dim i_FillSize As Integer
        Dim s_Value As String
        Dim arr_ColParts() As String

        ' Starting at -1 keeps the first comparison below from raising a position of 0.
        i_LastRecordSize = -1
        'initialize i_FillSize to NO fill is needed
        i_FillSize = 0

        mo_ColHeaderPyAL.Clear()

        'changes made from here down

        If mb_UseDefaultHeader Then

            e_ColHead(0) = cEnumB.ppExpandExport.BankBranchNum
            mo_ColHeaderPyAL.Add(CStr(e_ColHead(0)) & ":0")

            e_ColHead(1) = cEnumB.ppExpandExport.BankAccount
            mo_ColHeaderPyAL.Add(CStr(e_ColHead(1)) & ":0")

            e_ColHead(2) = cEnumB.ppExpandExport.amount

            mo_ColHeaderPyAL.Add(CStr(e_ColHead(2)) & ":0")

            e_ColHead(3) = cEnumB.ppExpandExport.TrnCode

            mo_ColHeaderPyAL.Add(CStr(e_ColHead(3)) & ":0")

            e_ColHead(4) = cEnumB.ppExpandExport.EmMemo

            mo_ColHeaderPyAL.Add(CStr(e_ColHead(4)) & ":0")

            e_ColHead(5) = cEnumB.ppExpandExport.Name

            mo_ColHeaderPyAL.Add(CStr(e_ColHead(5)) & ":0")

            e_ColHead(6) = cEnumB.ppExpandExport.EmMemoSpecial

            mo_ColHeaderPyAL.Add(CStr(e_ColHead(6)) & ":0")

            e_ColHead(7) = cEnumB.ppExpandExport.NotUsed

            mo_ColHeaderPyAL.Add(CStr(e_ColHead(7)) & ":0")

            ' Clearing the flag means the next header build, Py or Pa, reads from settings, so
            ' only whichever runs first gets the default layout.
            mb_UseDefaultHeader = False

        Else
            For i_ix = 0 To mo_FieldCounter

                ' Each setting is "column:position", and a missing key yields "0:0".
                s_Value = mo_Ex.GetSetting("Header ItemPy" & CStr(i_ix), "0:0")

                'check to see if the format is correct
                arr_ColParts = s_Value.Split(":")

                ' Anything that does not split into exactly two parts becomes "0:0". Without
                ' fixed width the value is kept as read, and the position is parsed by CInt
                ' only in the fixed-width block, where non-numeric text throws.
                If arr_ColParts.Length <> 2 Then
                    s_Value = "0:0"
                    arr_ColParts = s_Value.Split(":")
                End If

                'changes made from here down
                If mb_UseFixedWidth Then

                    ' Positions must not go backwards, so a stored 5 after a previous 10
                    ' becomes "id:10". arr_ColParts is re-split here, so the checks below
                    ' read the raised 10.
                    If i_LastRecordSize > CInt(arr_ColParts(1)) Then
                        s_Value = arr_ColParts(0) & _
                            ":" & _
                            CStr(i_LastRecordSize) 'made changes here
                        arr_ColParts = s_Value.Split(":")
                    End If

                    ' A position past the last record index is clamped to mi_MaxRecord - 1, so
                    ' 95 with mi_MaxRecord 80 becomes 79. When mi_MaxRecord is below 1 it
                    ' becomes 0.
                    If CInt(arr_ColParts(1)) > (mi_MaxRecord - 1) Then
                        i_FillSize = (mi_MaxRecord - CInt(arr_ColParts(1)))
                        If mi_MaxRecord < 1 Then
                            i_FillSize = 0
                        Else
                            i_FillSize = mi_MaxRecord - 1
                        End If
                        s_Value = arr_ColParts(0) & _
                            ":" & _
                            CStr(i_FillSize)
                    End If

                    'do this to make sure the first record row is 0
                    If i_ix = 0 Then
                        ' This runs last, so it overrides both adjustments above for the first
                        ' field.
                        If CInt(arr_ColParts(1)) <> 0 Then
                            s_Value = arr_ColParts(0) & _
                                ":0"
                        End If
                    End If

                    ' Taken from arr_ColParts rather than s_Value, so it tracks the raised
                    ' position, not the clamped one.
                    i_LastRecordSize = CInt(arr_ColParts(1))

                End If
                'changes made to here

                mo_ColHeaderPyAL.Add(s_Value)
            Next

        End If

    End Sub

    Private Shared Sub GetHeadingsPa()
        Dim i_ix As Integer
        'the number of last record size, use to decide if a pad is needed
        Dim i_LastRecordSize As Integer
        ' As in GetHeadingsPy, mo_FieldCounter must be at least 7 for the default header.
        Dim e_ColHead(mo_FieldCounter) As cEnumB.ppExpandExport
        Dim i_FillSize As Integer
        Dim s_Value As String
        Dim arr_ColParts() As String

        ' Starts at 0, unlike the -1 in GetHeadingsPy.
        i_LastRecordSize = 0

        mo_ColHeaderPaAL.Clear()

        If mb_UseDefaultHeader Then

            e_ColHead(0) = cEnumB.ppExpandExport.BankBranchNum
            mo_ColHeaderPaAL.Add(CStr(e_ColHead(0)) & ":0")

            e_ColHead(1) = cEnumB.ppExpandExport.BankAccount
            mo_ColHeaderPaAL.Add(CStr(e_ColHead(1)) & ":0")

            e_ColHead(2) = cEnumB.ppExpandExport.amount

            mo_ColHeaderPaAL.Add(CStr(e_ColHead(2)) & ":0")

            e_ColHead(3) = cEnumB.ppExpandExport.TrnCode

            mo_ColHeaderPaAL.Add(CStr(e_ColHead(3)) & ":0")

            e_ColHead(4) = cEnumB.ppExpandExport.EmMemo

            mo_ColHeaderPaAL.Add(CStr(e_ColHead(4)) & ":0")

            e_ColHead(5) = cEnumB.ppExpandExport.Name

            mo_ColHeaderPaAL.Add(CStr(e_ColHead(5)) & ":0")

            e_ColHead(6) = cEnumB.ppExpandExport.EmMemoSpecial

            mo_ColHeaderPaAL.Add(CStr(e_ColHead(6)) & ":0")

            e_ColHead(7) = cEnumB.ppExpandExport.NotUsed

            mo_ColHeaderPaAL.Add(CStr(e_ColHead(7)) & ":0")

            mb_UseDefaultHeader = False

        Else

            For i_ix = 0 To mo_FieldCounter

                s_Value = mo_Ex.GetSetting("Header ItemPa" & CStr(i_ix), "0:0")

                'check to see if the format is correct
                arr_ColParts = s_Value.Split(":")

                If arr_ColParts.Length <> 2 Then
                    s_Value = "0:0"
                    arr_ColParts = s_Value.Split(":")
                End If

                'changes made from here down
                If mb_UseFixedWidth Then

                    If i_LastRecordSize > CInt(arr_ColParts(1)) Then
                        s_Value = arr_ColParts(0) & _
                            ":" & _
                            CStr(i_LastRecordSize) 'made changes here

                        ' Re-split so the clamp, the first-field check and i_LastRecordSize
                        ' all see the raised position.
                        arr_ColParts = s_Value.Split(":")

                    End If

                    If CInt(arr_ColParts(1)) > (mi_MaxRecord - 1) Then
                        i_FillSize = (mi_MaxRecord - CInt(arr_ColParts(1)))
                        If mi_MaxRecord < 1 Then
                            i_FillSize = 0
                        Else
                            i_FillSize = mi_MaxRecord - 1
                        End If
                        s_Value = arr_ColParts(0) & _
                            ":" & _
                            CStr(i_FillSize)
                    End If

                    'do this to make sure the first record row is 0
                    If i_ix = 0 Then
                        If CInt(arr_ColParts(1)) <> 0 Then
                            s_Value = arr_ColParts(0) & _
                                ":0"
                        End If
                    End If

                    ' Carries the raised position forward, but not the clamp or the
                    ' first-field reset.
                    i_LastRecordSize = CInt(arr_ColParts(1))

                End If
                'changes made to here

                mo_ColHeaderPaAL.Add(s_Value)

            Next

        End If

    End Sub

End Class
