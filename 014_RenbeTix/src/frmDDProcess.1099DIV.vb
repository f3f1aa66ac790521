' Builds the Form 1099-DIV direct-deposit batches of an ACH file, writing fixed-width 94-character
' records to the supplied stream. For each distinct verified pay date in the chosen range it
' writes a batch header, one detail entry per eligible deposit row, optional offsetting ledger
' entries per check account, and a batch control record. Each written detail row is flagged
' processed in the database right away through the shared command. Form-level counters (batch,
' entry, line and log indexes, entry hash, debit and credit totals) keep growing across calls, so
' they carry on from whatever batches came before.
Imports System.Data.OleDb
Imports System.IO
Imports System.Text
Imports RenbeTix.Common
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cGen

Partial Public Class frmDDProcess
    Inherits System.Windows.Forms.Form

#Region " Private Vars "

#End Region

#Region " Windows Controls "

#End Region

#Region " Private Methods "

    '*******************************************************
    '* Process Form 1099-DIV
    '*******************************************************

    Private Sub Process_1099DIV(ByVal ao_Cmd As OleDbCommand, ByVal ao_Stream As StreamWriter)

        Dim lo_DA As OleDbDataAdapter
        Dim lo_DR As OleDbDataReader

        ' CBool of the default "1" yields True, so the SSN is included unless the setting is
        ' stored as zero or false.
        Dim lb_IncludeSSAN As Boolean = CBool(go_Company.GetSetting("Direct Deposit", "Include SSAN", "1"))

        Dim lc_Amount As Decimal
        Dim lc_CheckTotalCredit As Decimal
        Dim lc_CheckTotalDebit As Decimal
        Dim lc_HashTotal As Decimal

        Dim ld_1099DIVData() As DateTime
        Dim le_DDTransactionCode As DDTransactionCode

        Dim li_CoEntryCount As Int32

        Dim li_ProcessedCount As Int32
        Dim li_SkippedCount As Int32
        Dim li_ZeroCount As Int32
        Dim li_NoPermission As Int32

        Dim lo_DRow As DataRow
        Dim lo_Table As DataTable
        Dim lo_SB As StringBuilder

        Dim ls_SQL As String = ""
        Dim ls_Str As String

        Dim li_I As Integer
        Dim li_J As Integer
        Dim li_X As Integer

        '* Process Form 1099-DIV data

        If Me.chkIncludeForm1099DIV.Checked Then
            ' DISTINCT leaves one row per pay date, so each date becomes exactly one batch. If the
            ' checkbox is off, ls_SQL stays empty and the whole routine writes nothing.
            ls_SQL = "SELECT DISTINCT PayDate FROM aPa INNER JOIN aPaDD ON aPa.Id = aPaDD.IdPa WHERE PayDate BETWEEN " & DTCHAR & CStr(md_Beginning) & DTCHAR & " AND " & DTCHAR & CStr(md_Ending) & DTCHAR & " AND Status = " & CStr(PayStatus.Verified)
            ls_SQL &= " AND FormType = " & CStr(cEnum.Form1099Type.DIV) & " "
            If Me.chkExcludeProcessed.Checked Then
                ls_SQL &= "AND IsProcessed = 0 "
            End If
        End If

        ' -1 marks "no dates found". The date array is only read when at least one row raised this
        ' above -1.
        li_X = -1
        If Not (ls_SQL.Trim = "") Then
            ao_Cmd.CommandText = ls_SQL
            lo_DR = ao_Cmd.ExecuteReader
            Do While lo_DR.Read
                li_X += 1
                ReDim Preserve ld_1099DIVData(li_X)
                ld_1099DIVData(li_X) = CDate(lo_DR.Item("PayDate"))
            Loop
            ' The reader must be closed before ao_Cmd is reused for the detail query and updates
            ' below.
            lo_DR.Close()
        End If

        If li_X > -1 Then
            For li_J = 0 To ld_1099DIVData.GetUpperBound(0)
                mi_LogIndex += 1
                ReDim Preserve ms_Log(mi_LogIndex)
                ms_Log(mi_LogIndex) = "     Form 1099-DIV data: " & Format(ld_1099DIVData(li_J), go_Company.DateFormat)

                '* Initialize the batch

                mi_BatchCount += 1

                ' These totals are per batch and feed the batch control record. The mc_ and mi_
                ' counters stay file-wide and are not reset here.
                li_CoEntryCount = 0
                lc_HashTotal = 0
                lc_CheckTotalDebit = 0
                lc_CheckTotalCredit = 0

                ' Fields are placed with Insert into a blank 94-space buffer in ascending offset
                ' order. A value shorter than its slot leaves blank padding, while a longer one
                ' pushes later fields right. Setting Length to 94 before writing cuts off the
                ' surplus.
                lo_SB = New System.Text.StringBuilder(New String(" "c, 94))

                lo_SB.Insert(0, "5")
                ' Service class 200 (mixed) is used when the ledger debit offsets below can be
                ' written. Otherwise it is 220, credits only. The control record repeats the same
                ' choice.
                If me_DDFileBalanceOption = DDFileBalanceOption.Net_of_Items_Include_Pre_Notes_As_Zero_Dollar_Credit Or me_DDFileBalanceOption = DDFileBalanceOption.Unbalanced_Items_Include_Zero_Dollar_Credit_Settlement Then
                    ls_Str = "200"
                Else
                    ls_Str = "220"
                End If
                lo_SB.Insert(1, ls_Str)
                lo_SB.Insert(4, go_Company.Name.ToUpper.PadRight(16).Substring(0, 16))
                If mb_Intercept Then
                    ' Without intercept mode, the 20-character slot at 20 stays blank.
                    lo_SB.Insert(20, "PAYROLL" & New String(" "c, 20 - 7))
                End If

                ' The company ID gets a one-digit prefix (1, 3 or 9) by option and has separators
                ' stripped. The batch control record rebuilds it the same way, because both
                ' records must carry the same ID.
                Select Case CType(go_Company.GetSetting("Direct Deposit", "Company Id Option", CStr(DDCompanyID.IRS_Assigned_EIN)), DDCompanyID)
                    Case DDCompanyID.IRS_Assigned_EIN
                        ls_Str = "1" & go_Company.GetSetting("Federal", "EIN", "")
                    Case DDCompanyID.DUNS_Number
                        ls_Str = "3" & go_Company.GetSetting("Direct Deposit", "Company Id DUNS", "")
                    Case DDCompanyID.Company_Assigned_ID
                        ls_Str = "9" & go_Company.GetSetting("Direct Deposit", "Company Id Assigned", "")
                End Select
                ls_Str = FilterString(ls_Str, "- ,.")

                lo_SB.Insert(40, ls_Str)
                lo_SB.Insert(50, "PPD")
                If mb_Intercept Then
                    ls_Str = "PAYROLL   "
                Else
                    ls_Str = UCase(go_Company.GetSetting("Direct Deposit", "Description DIV", "DIVIDEND  "))
                End If

                lo_SB.Insert(53, ls_Str)

                ' The pay date fills both the descriptive date and the effective entry date
                ' fields, for example 2 March 2024 as "240302".
                ls_Str = Format(ld_1099DIVData(li_J), "yyMMdd")
                lo_SB.Insert(63, ls_Str)
                lo_SB.Insert(69, ls_Str)

                lo_SB.Insert(75, "   ")
                lo_SB.Insert(78, "1")
                lo_SB.Insert(79, ms_OriginatingACH)

                ls_Str = mi_BatchCount.ToString.PadLeft(7, "0"c)
                ' The batch number is zero-padded to 7 digits, for example batch 3 becomes
                ' "0000003". The control record repeats it.
                lo_SB.Insert(87, mi_BatchCount.ToString.PadLeft(7, "0"c))

                mi_LineCount += 1

                lo_SB.Length = 94
                ao_Stream.WriteLine(lo_SB)


                '* Add details

                li_ProcessedCount = 0
                li_SkippedCount = 0
                li_ZeroCount = 0
                li_NoPermission = 0

                '* Reset ledger accounts

                For li_I = 0 To mu_CkActArray.GetUpperBound(0)
                    mu_CkActArray(li_I).InUse = False
                    mu_CkActArray(li_I).Amount = Nothing
                Next

                ' Ordering by check account keeps entries grouped by funding account. Unlike the
                ' date query, this one does not filter on IsProcessed, so already-processed rows
                ' are counted as skipped below.
                ao_Cmd.CommandText = "SELECT aRc.Id as IdRc, FirstName, MiddleName, LastName, SSAN, aPa.IdCkAct, aPaDD.Id as IdPaDD, BankACH, " &
                                     "aPaDD.Account, Amount, TransactionCode, IsProcessed FROM aRc INNER JOIN (aPa INNER JOIN aPaDD ON " &
                                     "aPa.Id = aPaDD.IdPa) ON aRc.Id = aPa.IdRc WHERE aPa.Status = " & CStr(PayStatus.Verified) & " AND " &
                                     "aPa.PayDate = " & DTCHAR & CStr(ld_1099DIVData(li_J)) & DTCHAR & " AND aPa.FormType = " & CStr(cEnum.Form1099Type.DIV) & " " &
                                                    "ORDER BY aPa.IdCkAct, aRc.ListPosition"

                lo_DA = New OleDb.OleDbDataAdapter
                lo_DA.SelectCommand = ao_Cmd
                lo_Table = New DataTable
                ' Filling a DataTable, rather than holding a reader open, lets ao_Cmd run the
                ' per-row UPDATE inside the loop.
                lo_DA.Fill(lo_Table)

                For Each lo_DRow In lo_Table.Rows

                    le_DDTransactionCode = CType(lo_DRow.Item("TransactionCode"), DDTransactionCode)

                    '* Skip item because it is already processed.
                    If CBool(lo_DRow.Item("IsProcessed")) And Me.chkExcludeProcessed.Checked Then
                        li_SkippedCount += 1

                        '* Skip zero amounts.
                    ElseIf CDec(lo_DRow.Item("Amount")) = 0 And (le_DDTransactionCode = DDTransactionCode.Checking_Account_Credit Or le_DDTransactionCode = DDTransactionCode.Savings_Account_Credit Or le_DDTransactionCode = DDTransactionCode.General_Ledger_Credit) Then
                        li_ZeroCount += 1

                        '* Skip not permitted accounts
                    ElseIf Not clsCMain.IsPermissionGranted(mo_Permissions, clsRc.GetGroup(CInt(lo_DRow("IdRc"))), UserPermission.View_Form1099DIV) Then
                        li_NoPermission += 1
                    Else
                        lo_SB = New StringBuilder(New String(" "c, 94))

                        lo_SB.Insert(0, "6")

                        ' Credit codes map to ACH transaction codes. The codes ending in 3 are the
                        ' prenote forms of those ending in 2.
                        Select Case le_DDTransactionCode
                            Case DDTransactionCode.Checking_Account_Credit
                                ls_Str = "22"
                            Case DDTransactionCode.Checking_Account_Credit_Prenote
                                ls_Str = "23"
                            Case DDTransactionCode.Savings_Account_Credit
                                ls_Str = "32"
                            Case DDTransactionCode.Savings_Account_Credit_Prenote
                                ls_Str = "33"
                            Case DDTransactionCode.General_Ledger_Credit
                                ls_Str = "42"
                            Case DDTransactionCode.General_Ledger_Credit_Prenote
                                ls_Str = "43"
                        End Select
                        lo_SB.Insert(1, ls_Str)

                        lo_SB.Insert(3, CStr(lo_DRow.Item("BankACH")))

                        ' The first 8 digits of the routing number are summed into the entry hash,
                        ' both file-wide and per batch.
                        ls_Str = CStr(lo_DRow.Item("BankACH")).Substring(0, 8)
                        mc_EntryHash += CInt(ls_Str)
                        lc_HashTotal += CInt(ls_Str)

                        lo_SB.Insert(12, FilterString(CStr(lo_DRow.Item("Account")), " A"))

                        lc_Amount = CDec(lo_DRow.Item("Amount"))
                        mc_TotalCredit += lc_Amount
                        lc_CheckTotalCredit += lc_Amount

                        ' The amount becomes cents without a decimal point, zero-padded to 10
                        ' digits. For example, 123.45 gives "123.45", then "12345", then
                        ' "0000012345".
                        ls_Str = Format(lc_Amount, "0.00")
                        ls_Str = FilterString(ls_Str, ".")
                        ls_Str = ls_Str.PadLeft(10, "0"c)

                        lo_SB.Insert(29, ls_Str)

                        If lb_IncludeSSAN Then
                            ' The 15-character individual ID field gets the SSN without dashes, or
                            ' nine zeros when SSNs are excluded.
                            lo_SB.Insert(39, FilterString(CStr(lo_DRow.Item("SSAN")), "-"))
                        Else
                            lo_SB.Insert(39, New String("0"c, 9))
                        End If

                        ls_Str = Support.cGen.FormatName(Support.cEnum.FormatName.FMLSNS, CStr(lo_DRow.Item("FirstName")), CStr(lo_DRow.Item("MiddleName")), CStr(lo_DRow.Item("LastName")), "", "")
                        ' The name is upper-cased and forced to exactly 22 characters, padded or
                        ' truncated.
                        lo_SB.Insert(54, ls_Str.ToUpper.PadRight(22).Substring(0, 22))

                        lo_SB.Insert(76, "  ")
                        lo_SB.Insert(78, "0")

                        mi_EntryCount += 1
                        li_CoEntryCount += 1

                        ' The trace number is the originating routing value followed by the
                        ' file-wide entry sequence. Because mi_EntryCount is not reset per batch,
                        ' trace numbers stay unique across batches.
                        ls_Str = ms_OriginatingACH & mi_EntryCount.ToString.PadLeft(7, "0"c)
                        lo_SB.Insert(79, ls_Str)

                        mi_LineCount += 1

                        lo_SB.Length = 94
                        ao_Stream.WriteLine(lo_SB)

                        li_ProcessedCount += 1

                        '* Mark Detail item as processed

                        ao_Cmd.CommandText = "UPDATE aPaDD SET IsProcessed = 1 WHERE Id = " & CStr(CInt(lo_DRow.Item("IdPaDD")))
                        ao_Cmd.ExecuteNonQuery()

                        ' The deposited amount is added to every check-account slot whose Id
                        ' matches the row. This builds the debit offset that the ledger loop
                        ' writes.
                        For li_I = 0 To mu_CkActArray.GetUpperBound(0)
                            If mu_CkActArray(li_I).Id = CInt(lo_DRow.Item("IdCkAct")) Then
                                mu_CkActArray(li_I).InUse = True
                                mu_CkActArray(li_I).Amount += CDec(lo_DRow.Item("Amount"))
                            End If
                        Next

                    End If

                Next

                ' Ledgers

                For li_I = 0 To mu_CkActArray.GetUpperBound(0)
                    ' Offsets are written only for accounts used in this batch, and only under the
                    ' two balance options that also select service class 200.
                    If mu_CkActArray(li_I).InUse AndAlso (me_DDFileBalanceOption = DDFileBalanceOption.Net_of_Items_Include_Pre_Notes_As_Zero_Dollar_Credit Or me_DDFileBalanceOption = DDFileBalanceOption.Unbalanced_Items_Include_Zero_Dollar_Credit_Settlement) Then
                        lo_SB = New StringBuilder(New String(" "c, 94))

                        lo_SB.Insert(0, "6")

                        Select Case mu_CkActArray(li_I).TransactionCode
                            Case DDTransactionCode.Checking_Account_Debit
                                ls_Str = "27"
                            Case DDTransactionCode.Checking_Account_Debit_Prenote
                                ls_Str = "28"
                            Case DDTransactionCode.Savings_Account_Debit
                                ls_Str = "37"
                            Case DDTransactionCode.Savings_Account_Debit_Prenote
                                ls_Str = "38"
                            Case DDTransactionCode.General_Ledger_Debit
                                ls_Str = "47"
                            Case DDTransactionCode.General_Ledger_Debit_Prenote
                                ls_Str = "48"
                        End Select

                        lo_SB.Insert(1, ls_Str)

                        lo_SB.Insert(3, mu_CkActArray(li_I).BankACH)

                        ls_Str = mu_CkActArray(li_I).BankACH.Substring(0, 8)
                        mc_EntryHash += CInt(ls_Str)
                        lc_HashTotal += CInt(ls_Str)

                        lo_SB.Insert(12, FilterString(mu_CkActArray(li_I).Account, " A"))

                        ' Only non-prenote debit codes carry the accumulated amount. Prenote
                        ' debits are written as zero.
                        If mu_CkActArray(li_I).TransactionCode = DDTransactionCode.Checking_Account_Debit Or mu_CkActArray(li_I).TransactionCode = DDTransactionCode.Savings_Account_Debit Or mu_CkActArray(li_I).TransactionCode = DDTransactionCode.General_Ledger_Debit Then
                            lc_Amount = mu_CkActArray(li_I).Amount
                        Else
                            lc_Amount = 0
                        End If
                        ' Under the unbalanced-with-zero-settlement option, the offset entry is
                        ' always written for zero dollars. The batch then carries credits only,
                        ' with a zero-dollar debit per account.
                        If me_DDFileBalanceOption = DDFileBalanceOption.Unbalanced_Items_Include_Zero_Dollar_Credit_Settlement Then
                            lc_Amount = 0
                        End If

                        mc_TotalDebit += lc_Amount
                        lc_CheckTotalDebit += lc_Amount

                        ls_Str = Format(lc_Amount, "0.00")
                        ls_Str = FilterString(ls_Str, ".")
                        ls_Str = ls_Str.PadLeft(10, "0"c)

                        lo_SB.Insert(29, ls_Str)

                        ls_Str = go_Company.GetSetting("Federal", "EIN", "")
                        ' The offset entry's ID field holds the company EIN without dashes, and
                        ' its name field holds the company name.
                        lo_SB.Insert(39, FilterString(ls_Str, "-"))

                        lo_SB.Insert(54, go_Company.Name.ToUpper.PadRight(22).Substring(0, 22))
                        lo_SB.Insert(76, "  ")
                        lo_SB.Insert(78, "0")

                        mi_EntryCount += 1
                        li_CoEntryCount += 1

                        ls_Str = ms_OriginatingACH & mi_EntryCount.ToString.PadLeft(7, "0"c)
                        lo_SB.Insert(79, ls_Str)

                        mi_LineCount += 1

                        lo_SB.Length = 94
                        ao_Stream.WriteLine(lo_SB)

                    End If

                Next

                '* Write Batch Footer here once we figure out the count of entry detail records

                lo_SB = New StringBuilder(New String(" "c, 94))

                lo_SB.Insert(0, "8")
                If me_DDFileBalanceOption = DDFileBalanceOption.Net_of_Items_Include_Pre_Notes_As_Zero_Dollar_Credit Or me_DDFileBalanceOption = DDFileBalanceOption.Unbalanced_Items_Include_Zero_Dollar_Credit_Settlement Then
                    ls_Str = "200"
                Else
                    ls_Str = "220"
                End If
                lo_SB.Insert(1, ls_Str)

                ' The entry count includes both detail credits and ledger offsets, padded to 6
                ' digits.
                lo_SB.Insert(4, li_CoEntryCount.ToString.PadLeft(6, "0"c))

                'Keep the rightmost 10 digits of the hash total

                ls_Str = lc_HashTotal.ToString.PadLeft(10, "0"c)
                ' The hash keeps only its rightmost 10 digits, for example 12345678901 becomes
                ' "2345678901". Smaller sums are zero-padded.
                ls_Str = ls_Str.Substring(ls_Str.Length - 10)

                lo_SB.Insert(10, ls_Str)

                ' Debit and credit totals use the same cents formatting as entries but are padded
                ' to 12 digits. A batch with no offsets shows a debit total of zeros.
                ls_Str = Format(lc_CheckTotalDebit, "0.00")
                ls_Str = FilterString(ls_Str, ".").PadLeft(12, "0"c)

                lo_SB.Insert(20, ls_Str)

                ls_Str = Format(lc_CheckTotalCredit, "0.00")
                ls_Str = FilterString(ls_Str, ".").PadLeft(12, "0"c)
                lo_SB.Insert(32, ls_Str)

                'company ID
                Select Case CType(go_Company.GetSetting("Direct Deposit", "Company Id Option", CStr(DDCompanyID.IRS_Assigned_EIN)), DDCompanyID)
                    Case DDCompanyID.IRS_Assigned_EIN
                        ls_Str = "1" & go_Company.GetSetting("Federal", "EIN", "")
                    Case DDCompanyID.DUNS_Number
                        ls_Str = "3" & go_Company.GetSetting("Direct Deposit", "Company Id DUNS", "")
                    Case DDCompanyID.Company_Assigned_ID
                        ls_Str = "9" & go_Company.GetSetting("Direct Deposit", "Company Id Assigned", "")
                End Select

                ls_Str = FilterString(ls_Str, "- ,.")
                lo_SB.Insert(44, ls_Str)

                ' The 25 positions from 54 are kept blank before the originating routing value and
                ' batch number.
                lo_SB.Insert(54, New String(" "c, 25))
                lo_SB.Insert(79, ms_OriginatingACH)
                lo_SB.Insert(87, mi_BatchCount.ToString.PadLeft(7, "0"c))

                mi_LineCount += 1

                lo_SB.Length = 94
                ao_Stream.WriteLine(lo_SB)

                '* Item was successfully written

                mi_LogIndex += 1
                ReDim Preserve ms_Log(mi_LogIndex)
                ' The processed count is always logged. The skip counts below are logged only when
                ' non-zero.
                ms_Log(mi_LogIndex) = vbTab & "Total Form 1099-DIV items processed: " & CStr(li_ProcessedCount)

                If li_SkippedCount > 0 Then
                    mi_LogIndex += 1
                    ReDim Preserve ms_Log(mi_LogIndex)
                    ms_Log(mi_LogIndex) = vbTab & "Total Form 1099-DIV items skipped because they were already processed: " & CStr(li_SkippedCount)
                End If
                If li_ZeroCount > 0 Then
                    mi_LogIndex += 1
                    ReDim Preserve ms_Log(mi_LogIndex)
                    ms_Log(mi_LogIndex) = vbTab & "Total Form 1099-DIV items skipped because the amount is zero: " & CStr(li_ZeroCount)
                End If
                ' The permission-skip count is logged only when the program's Authorization
                ' setting equals 3.
                If CInt(go_Program.GetSetting("Program", "Authorization", CStr(1))) = 3 AndAlso li_NoPermission > 0 Then
                    mi_LogIndex += 1
                    ReDim Preserve ms_Log(mi_LogIndex)
                    ms_Log(mi_LogIndex) = vbTab & "Total Form 1099-DIV items skipped because you don't have permission: " & CStr(li_NoPermission)
                End If

            Next
            ' Set whenever at least one pay date produced a batch, even if every row in it was
            ' skipped.
            mb_CoHasData = True
        End If

    End Sub

#End Region

End Class
