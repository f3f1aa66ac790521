' Writes the Form 1099-MISC direct-deposit payments for the selected date range as fixed-width
' 94-character ACH lines. It first collects the distinct logged pay dates that have deposit rows,
' and each date becomes one batch. A batch is a header line, one entry line per eligible payment,
' optional offsetting debit lines per check account, and a control line. Entry amounts must be
' summed before the offset and control lines can be written, so that order matters. Form-level
' counters, hashes and totals (mi_BatchCount, mi_EntryCount, mi_LineCount, mc_EntryHash,
' mc_TotalCredit, mc_TotalDebit) keep running across batches, and progress text is appended to
' ms_Log.
Imports RenbeTix.Support

Partial Public Class frmDDProcess

    Inherits System.Windows.Forms.Form

#Region " private variables "

#End Region

#Region " Form Controls "

#End Region

    ''' <summary>
    ''' ao_Cmd is reused for every query and update in this method, so it must already be tied to an
    ''' open connection. ao_Stream receives the finished lines. Nothing is written unless the
    ''' 1099-MISC checkbox is ticked and at least one matching pay date exists.
    ''' </summary>
    Private Sub Process_1099MISC(ByVal ao_Cmd As System.Data.OleDb.OleDbCommand, _
                                ByVal ao_Stream As System.IO.StreamWriter)

        Dim loDad As OleDb.OleDbDataAdapter
        Dim loDad2 As OleDb.OleDbDataReader
        ' The default "1" converts to True. When the setting is False, entry lines carry nine
        ' zeros in place of the SSAN.
        Dim lb_IncludeSSAN As Boolean = go_Company.GetSetting("Direct Deposit", "Include SSAN", "1")
        Dim lc_Credit As Decimal
        Dim lc_TotalCredit As Decimal
        Dim lc_TotalDebit As Decimal
        Dim lc_EntryHash As Decimal
        Dim lu_PsDates As Date()
        Dim le_TransactionCode As cEnum.DDTransactionCode
        Dim li_Times As Integer
        Dim i As Integer
        Dim i2 As Integer
        Dim li_PayCount As Integer
        Dim li_ProcCount As Integer
        Dim li_DoneCount As Integer
        Dim li_SkipCount As Integer
        Dim li_UnAuthCount As Integer
        Dim lo_Row As DataRow
        Dim lo_Table As DataTable
        Dim lo_SBuilder As Text.StringBuilder
        Dim ls_SQL As String = ""
        Dim ls_Val As String
        Dim li_CkAct As Integer

        If Me.chkIncludeForm1099MISC.Checked Then

            ' Lists distinct pay dates in md_Beginning..md_Ending that have at least one aPaDD
            ' row, logged status and the 1099-MISC form type. Dates are embedded as text between
            ' DTCHAR delimiters, so their string form must be one the database accepts.
            ls_SQL = _
                    "SELECT DISTINCT PayDate FROM aPa INNER JOIN " & _
                           "aPaDD ON aPa.Id = aPaDD.IdPa " & _
                           "WHERE PayDate BETWEEN " & _
                                 DTCHAR & md_Beginning & DTCHAR & " AND " & _
                                          DTCHAR & _
                                                   md_Ending & _
                                                   DTCHAR & " AND Status = " & cEnum.PaStatus.Loggged & _
                                     " AND FormType = " & cEnum.PaFormType.Check1099Misc & " "

            ' With exclusion on, a date whose rows are all processed drops out here. The per-row
            ' check further down still skips processed rows on the dates that remain.
            If Me.chkExcludeProcessed.Checked = True Then
                ls_SQL += "AND IsProcessed = 0 "
            End If

        End If

        'get count of pay dates
        li_Times = -1
        ' ls_SQL is still empty when the checkbox is off, so no query runs and li_Times stays -1,
        ' which suppresses all output below.
        If ls_SQL.Trim <> "" Then
            ao_Cmd.CommandText = ls_SQL
            loDad2 = ao_Cmd.ExecuteReader
            While loDad2.Read
                li_Times += 1
                ' The array grows by one slot per row. After three dates li_Times is 2 and
                ' lu_PsDates holds indexes 0 to 2.
                ReDim Preserve lu_PsDates(li_Times)
                lu_PsDates(li_Times) = loDad2("PayDate")
            End While
            loDad2.Close()
        End If

        If li_Times > -1 Then

            ' Each pay date produces one complete batch: header, entries, optional offsets, then
            ' the control record.
            For i2 = 0 To lu_PsDates.GetUpperBound(0)

                mi_LogIndex += 1
                ReDim Preserve ms_Log(mi_LogIndex)
                ms_Log(mi_LogIndex) = "     Form 1099-MISC data: " & _
                          Format(lu_PsDates(i2), go_Company.DateFormat)

                'update batch counter
                mi_BatchCount += 1

                'initialize entry counter, hash and credit total for this batch
                li_PayCount = 0
                ' These per-batch totals feed only this batch's control record, while the matching
                ' mc_ form fields accumulate across all batches.
                lc_EntryHash = 0D
                lc_TotalDebit = 0D
                lc_TotalCredit = 0D

                'initialize string builder
                lo_SBuilder = New Text.StringBuilder(New String(" "c, 94))

                'write batch header
                lo_SBuilder.Insert(0, "5")

                ' Every record starts as 94 spaces, and fields are inserted (not overwritten) in
                ' ascending position order. Each insert lands where earlier fields and untouched
                ' padding end, and setting Length to 94 cuts off the spaces pushed past the end. A
                ' field longer than its width would shift every later field. Service class 200
                ' (mixed debits and credits) is used when offset debits are written; otherwise 220
                ' (credits only).
                If Me.me_DDFileBalanceOption = cEnumB.DDFileBalanceOption.ACH _
                Or Me.me_DDFileBalanceOption = cEnumB.DDFileBalanceOption.Manual Then
                    ls_Val = "200"
                Else
                    ls_Val = "220"
                End If
                lo_SBuilder.Insert(1, ls_Val)

                ' The company name always takes exactly 16 characters. A 20-character name loses
                ' its last 4; a 5-character one gains 11 spaces.
                lo_SBuilder.Insert(4, go_Company.Name.ToUpper.PadRight(16).Substring(0, 16))
                ' Without intercept, positions 20 to 39 stay as padding spaces, so the company ID
                ' below still lands at position 40.
                If Me.mb_Intercept = True Then
                    lo_SBuilder.Insert(20, "PAYROLL" & New String(" "c, 13))
                End If

                'company id/federal tax id
                Select Case CByte(go_Company.GetSetting("Direct Deposit", "Company Id Option", CByte(1)))
                    ' The leading digit is picked by the Company Id Option setting: 1 with the
                    ' EIN, 3 with the DUNS number, 9 with the assigned ID.
                    Case 1
                        ls_Val = "1" & go_Company.GetSetting("Federal", "EIN", "")
                    Case 2
                        ls_Val = "3" & go_Company.GetSetting("Direct Deposit", "Company Id DUNS", "")
                    Case 3
                        ls_Val = "9" & go_Company.GetSetting("Direct Deposit", "Company Id Assigned", "")
                End Select

                ls_Val = RenbeTix.Support.cGen.FilterString(ls_Val, "- ,.")
                ' The company identification field runs from 40 to 49. The same value is built
                ' again for the control record, which must match it.
                lo_SBuilder.Insert(40, ls_Val)
                ' Intercept mode forces the CCD entry class regardless of the Entry Class MISC
                ' setting.
                If Me.mb_Intercept = True Or go_Company.GetSetting("Direct Deposit", "Entry Class MISC", "PPD") = "CCD" Then
                    lo_SBuilder.Insert(50, "CCD")
                Else
                    lo_SBuilder.Insert(50, "PPD")
                End If
                If Me.mb_Intercept = True Then
                    ls_Val = "PAYROLL   "
                Else
                    ls_Val = UCase(go_Company.GetSetting("Direct Deposit", "Description MISC", "PAYMENT   "))
                End If
                ' The description occupies positions 53 to 62. The default "PAYMENT   " is already
                ' ten characters wide.
                lo_SBuilder.Insert(53, ls_Val)
                'The descriptive date should be used, and should have numeric
                'characters that accurately reflect the actual PPD pay feature
                'or withholding tax deposit date, in the MMDD format
                'The Effective Entry Date represents the specific date on which
                ' the originator (i.e. the employer) wishes that the funds be
                ' transferred and the entry be posted to the individual's account.
                'Hence, the descriptive date and the effective entry date can differ.
                ls_Val = Format(lu_PsDates(i2), "yyMMdd")
                ' The same six-digit year-month-day pay date fills both the descriptive date at 63
                ' and the effective entry date at 69.
                lo_SBuilder.Insert(63, ls_Val)
                lo_SBuilder.Insert(69, ls_Val)
                ' The settlement date is left blank, the originator status is "1", the originating
                ' routing goes at 79 and the batch number at 87.
                lo_SBuilder.Insert(75, "   ")
                lo_SBuilder.Insert(78, "1")
                lo_SBuilder.Insert(79, Me.ms_OriginatingACH)
                ls_Val = Me.mi_BatchCount.ToString.PadLeft(7, "0"c)
                ' The batch number is the running form-level mi_BatchCount, and the control record
                ' repeats the same value.
                lo_SBuilder.Insert(87, Me.mi_BatchCount.ToString.PadLeft(7, "0"c))
                Me.mi_LineCount += 1
                ' Drops the padding spaces that the inserts pushed past position 94.
                lo_SBuilder.Length = 94
                ao_Stream.WriteLine(lo_SBuilder)

                ' Each qualifying row lands in exactly one of these counters or is written, and
                ' the counts are logged after the control record.
                li_ProcCount = 0
                li_UnAuthCount = 0
                li_DoneCount = 0
                li_SkipCount = 0

                ' Only InUse and Amount are reset, so offsets total just this pay date's entries.
                ' Id, BankACH, Account and TransactionCode in each slot are left untouched.
                For i = 0 To mu_CkActArray.GetUpperBound(0)
                    mu_CkActArray(i).InUse = False
                    mu_CkActArray(i).Amount = 0.0
                Next

                ' Ordering by IdCkAct, then ListPosition, writes entries grouped by check account
                ' and in list order within each account.
                ao_Cmd.CommandText = _
                              "SELECT aRc.Id as IdRc, FirstName, MiddleName, LastName, SSAN, " & _
                                     "aPa.IdCkAct, aPaDD.Id as IdPaDD, " & _
                                     "BankACH, aPaDD.Account, Amount, TransactionCode, IsProcessed " & _
                                     "FROM aRc INNER JOIN " & _
                                         "(aPa INNER JOIN aPaDD ON aPa.Id = aPaDD.IdPa) " & _
                                         "ON aRc.Id = aPa.IdRc " & _
                                         "WHERE aPa.Status = " & cEnum.PaStatus.Loggged & _
                                         " AND aPa.PayDate = " & _
                                         DTCHAR & _
                                         lu_PsDates(i2) & _
                                         DTCHAR & _
                                         " AND aPa.FormType = " & cEnum.PaFormType.Check1099Misc & _
                                         " " & _
                                     "ORDER BY aPa.IdCkAct, aRc.ListPosition"

                ' Fill loads every row before the loop starts. No reader stays open, which lets
                ' ao_Cmd be reused for the UPDATE inside the loop.
                loDad = New OleDb.OleDbDataAdapter
                loDad.SelectCommand = ao_Cmd
                lo_Table = New DataTable
                loDad.Fill(lo_Table)

                For Each lo_Row In lo_Table.Rows

                    le_TransactionCode = CType(lo_Row("TransactionCode"), cEnum.DDTransactionCode)

                    ' The conditions are tested in order. An already-processed row is counted as
                    ' done even if its amount is zero. Zero amounts are skipped only for
                    ' transaction code values 22, 32 and 42; zero rows with other codes are still
                    ' written.
                    If CBool(lo_Row("IsProcessed")) And chkExcludeProcessed.Checked = True Then
                        ' skip this record, Has been processed
                        li_DoneCount += 1
                    ElseIf CDec(lo_Row("Amount")) = 0 And (le_TransactionCode = 22 Or le_TransactionCode = 32 Or le_TransactionCode = 42) Then
                        ' skip this 0 amount (regular only)
                        li_SkipCount += 1
                    ElseIf Not clsCMain.IsPermissionGranted(mo_Permissions, _
                                clsRc.GetGroup(lo_Row("IdRc")), cEnumB.UserPermission.RcDD) Then
                        ' Rows for recipients whose group lacks the RcDD permission are neither
                        ' written nor marked processed, so they stay pending for a later run.
                        li_UnAuthCount += 1
                    Else
                        'initialize string builder
                        lo_SBuilder = New Text.StringBuilder(New String(" "c, 94))

                        ' This builds an entry detail record with the same insert-in-order
                        ' technique as the header.
                        lo_SBuilder.Insert(0, "6")
                        ' S1 Transaction Code
                        Select Case le_TransactionCode
                            ' These are ACH codes: 22, 32 and 42 are live credits to checking,
                            ' savings and money market, and 23, 33 and 43 are the matching
                            ' prenotes.
                            Case cEnum.DDTransactionCode.ChkACH
                                ls_Val = "22"
                            Case cEnum.DDTransactionCode.ChkPrenote
                                ls_Val = "23"
                            Case cEnum.DDTransactionCode.SavACH
                                ls_Val = "32"
                            Case cEnum.DDTransactionCode.SavPrenote
                                ls_Val = "33"
                            Case cEnum.DDTransactionCode.MMktACH
                                ls_Val = "42"
                            Case cEnum.DDTransactionCode.MMktPrenote
                                ls_Val = "43"
                        End Select
                        lo_SBuilder.Insert(1, ls_Val)

                        ' S13 ACH
                        lo_SBuilder.Insert(3, CStr(lo_Row("BankACH")))
                        ' accumulate ach leading 8 for entry hash
                        ls_Val = CStr(lo_Row("BankACH")).Substring(0, 8)
                        ' S31 Check Routing
                        mc_EntryHash += CInt(ls_Val)
                        ' The hash adds the first 8 routing digits as a number, so routing
                        ' 123456789 adds 12345678. The batch hash and the file-wide hash grow
                        ' together.
                        lc_EntryHash += CInt(ls_Val)

                        ' S4 Account
                        lo_SBuilder.Insert(12, RenbeTix.Support.cGen.FilterString(lo_Row("Account"), " A"))
                        ' accumulate credit for control total
                        lc_Credit = CType(lo_Row("Amount"), Decimal)
                        Me.mc_TotalCredit += lc_Credit
                        ' Prenote rows are added here too, at whatever amount they carry.
                        lc_TotalCredit += lc_Credit
                        ' insert it in stream
                        ls_Val = Format(lc_Credit, "0.00")
                        ls_Val = RenbeTix.Support.cGen.FilterString(ls_Val, ".")
                        ' S6 Amount
                        ls_Val = ls_Val.PadLeft(10, "0"c)
                        ' The amount is formatted with two decimals, so 1234.5 becomes "1234.50".
                        ' After FilterString with ".", it is left-padded with zeros to the
                        ' ten-character field at 29.
                        lo_SBuilder.Insert(29, ls_Val)

                        ' The identification field starts at 39 and is 15 wide. The SSAN or the
                        ' nine zeros fill its start, and padding covers the rest.
                        If lb_IncludeSSAN Then
                            ' S7 Identification Number 1
                            lo_SBuilder.Insert(39, RenbeTix.Support.cGen.FilterString(lo_Row("SSAN"), "-"))
                        Else
                            ' S7 Identification Number 1
                            lo_SBuilder.Insert(39, New String("0"c, 9))
                        End If

                        ' S8 Individual Name
                        ls_Val = RenbeTix.Support.cGen.FormatName(cEnum.FormatName.LastCommaFirstMiddleMix, _
                                            lo_Row("FirstName"), lo_Row("MiddleName"), _
                                            lo_Row("LastName"), "", "")
                        ' The name is upper-cased and forced to exactly 22 characters, padded or
                        ' cut.
                        lo_SBuilder.Insert(54, ls_Val.ToUpper.PadRight(22).Substring(0, 22))
                        ' S9 & S10 Reserved
                        lo_SBuilder.Insert(76, "  ")
                        ' S11 Addenda Record Indicator
                        lo_SBuilder.Insert(78, "0")
                        ' keep track of entry count and hash for this batch
                        Me.mi_EntryCount += 1
                        ' The trace number is the originating routing plus the 7-digit form-level
                        ' entry count, so it keeps rising across batches. For example, the 42nd
                        ' entry ends in "0000042".
                        li_PayCount += 1
                        ls_Val = Me.ms_OriginatingACH & _
                                Me.mi_EntryCount.ToString.PadLeft(7, "0"c)
                        ' S12 Trace Number
                        lo_SBuilder.Insert(79, ls_Val)
                        Me.mi_LineCount += 1
                        lo_SBuilder.Length = 94
                        ao_Stream.WriteLine(lo_SBuilder)

                        li_ProcCount += 1
                        'write out to aPaDD the process data
                        ao_Cmd.CommandText = "UPDATE aPaDD SET IsProcessed = 1" & _
                                                                  " WHERE Id = " & CInt(lo_Row("IdPaDD"))
                        ' Each written row is marked processed at once, through the same command
                        ' object. On a later run with exclusion on, it is counted as done instead
                        ' of written.
                        ao_Cmd.ExecuteNonQuery()

                        'now we need to sum up the amounts per check account
                        For li_CkAct = 0 To mu_CkActArray.GetUpperBound(0)
                            ' The amount is added to every slot whose Id matches the row's
                            ' IdCkAct. A row whose account has no slot adds to no offset line.
                            If mu_CkActArray(li_CkAct).Id = CType(lo_Row("IdCkAct"), Integer) Then
                                mu_CkActArray(li_CkAct).InUse = True
                                mu_CkActArray(li_CkAct).Amount += _
                                CType(lo_Row("Amount"), Decimal)
                            End If
                        Next li_CkAct

                    End If

                Next

                ' write out all check activity records
                For li_CkAct = 0 To mu_CkActArray.GetUpperBound(0)
                    ' An offset line is written only for slots that received entries, and only
                    ' under the ACH or Manual balance options. These are the same options that set
                    ' service class 200.
                    If mu_CkActArray(li_CkAct).InUse = True _
                    AndAlso (Me.me_DDFileBalanceOption = cEnumB.DDFileBalanceOption.ACH _
                    Or Me.me_DDFileBalanceOption = cEnumB.DDFileBalanceOption.Manual) Then
                        'So now for check activity, if we aren't using a
                        'txcode for each bank then we need to write this
                        'total as a line here.
                        'initialize string builder
                        lo_SBuilder = New Text.StringBuilder(New String(" "c, 94))

                        lo_SBuilder.Insert(0, "6")

                        ' S1 Transaction Code
                        Select Case mu_CkActArray(li_CkAct).TransactionCode
                            ' Offset lines use the debit codes 27, 37 and 47, or their prenotes
                            ' 28, 38 and 48, taken from the slot's own transaction code.
                            Case cEnum.DDTransactionCode.ChkDebit
                                ls_Val = "27"
                            Case cEnum.DDTransactionCode.ChkDebitPrenote
                                ls_Val = "28"
                            Case cEnum.DDTransactionCode.SavDebit
                                ls_Val = "37"
                            Case cEnum.DDTransactionCode.SavDebitPrenote
                                ls_Val = "38"
                            Case cEnum.DDTransactionCode.MMktDebit
                                ls_Val = "47"
                            Case cEnum.DDTransactionCode.MMktDebitPrenote
                                ls_Val = "48"
                        End Select
                        lo_SBuilder.Insert(1, ls_Val)

                        ' S2 ACH
                        lo_SBuilder.Insert(3, mu_CkActArray(li_CkAct).BankACH)
                        ' accumulate ach leading 8 for entry hash
                        ls_Val = CStr(mu_CkActArray(li_CkAct).BankACH).Substring(0, 8)
                        ' S3 Check Routing
                        mc_EntryHash += CInt(ls_Val)
                        lc_EntryHash += CInt(ls_Val)

                        ' S4 Account
                        lo_SBuilder.Insert(12, RenbeTix.Support.cGen.FilterString(mu_CkActArray(li_CkAct).Account, " A"))
                        ' accumulate debit for control total
                        If mu_CkActArray(li_CkAct).TransactionCode = cEnum.DDTransactionCode.ChkDebit _
                        Or mu_CkActArray(li_CkAct).TransactionCode = cEnum.DDTransactionCode.SavDebit _
                        Or mu_CkActArray(li_CkAct).TransactionCode = cEnum.DDTransactionCode.MMktDebit Then
                            ' Only live debit codes carry the account's summed amount; prenote
                            ' debits carry zero.
                            lc_Credit = mu_CkActArray(li_CkAct).Amount
                        Else
                            lc_Credit = 0.0
                        End If
                        ' no debit amount for manual balancing
                        If Me.me_DDFileBalanceOption = cEnumB.DDFileBalanceOption.Manual Then
                            ' Under Manual balancing the offset line is still written, but with a
                            ' zero amount, so lc_TotalDebit stays zero for this batch.
                            lc_Credit = 0.0
                        End If
                        Me.mc_TotalDebit += lc_Credit
                        ' lc_Credit holds the debit amount here. It feeds the debit totals, not
                        ' the credit ones.
                        lc_TotalDebit += lc_Credit
                        ' insert it in stream
                        ls_Val = Format(lc_Credit, "0.00")
                        ls_Val = RenbeTix.Support.cGen.FilterString(ls_Val, ".")
                        ' S6 Amount
                        ls_Val = ls_Val.PadLeft(10, "0"c)
                        lo_SBuilder.Insert(29, ls_Val)

                        ' S7 Identification Number 1
                        ls_Val = go_Company.GetSetting("Federal", "EIN", "")
                        ' Offset lines identify the company itself, using its EIN and its name,
                        ' instead of a recipient.
                        lo_SBuilder.Insert(39, RenbeTix.Support.cGen.FilterString(ls_Val, "-"))
                        ' S8 Individual Name
                        lo_SBuilder.Insert(54, go_Company.Name.ToUpper.PadRight(22).Substring(0, 22))

                        ' S9 & S10 Reserved
                        lo_SBuilder.Insert(76, "  ")
                        ' S11 Addenda Record Indicator
                        lo_SBuilder.Insert(78, "0")
                        ' keep track of entry count and hash for this batch
                        Me.mi_EntryCount += 1
                        ' Offset lines increase the batch entry count and take trace numbers from
                        ' the same running sequence as the payments.
                        li_PayCount += 1
                        ls_Val = Me.ms_OriginatingACH & _
                                Me.mi_EntryCount.ToString.PadLeft(7, "0"c)
                        ' S12 Trace Number
                        lo_SBuilder.Insert(79, ls_Val)
                        Me.mi_LineCount += 1
                        lo_SBuilder.Length = 94
                        ao_Stream.WriteLine(lo_SBuilder)
                    End If
                Next li_CkAct

                'write credit control total line
                'initialize string builder
                lo_SBuilder = New Text.StringBuilder(New String(" "c, 94))

                ' BATCH CONTROL RECORD
                lo_SBuilder.Insert(0, "8")                              ' S1 Record Type Code
                ' S2 Service Class Code
                If Me.me_DDFileBalanceOption = cEnumB.DDFileBalanceOption.ACH _
                Or Me.me_DDFileBalanceOption = cEnumB.DDFileBalanceOption.Manual Then
                    ls_Val = "200"
                Else
                    'changed to 220 7/5/2006
                    ls_Val = "220"
                End If
                ' The control record's service class must match the one in this batch's header,
                ' and it is chosen by the same test.
                lo_SBuilder.Insert(1, ls_Val)
                ' add up entry count, zero fill and insert
                lo_SBuilder.Insert(4, li_PayCount.ToString.PadLeft(6, "0"c))
                ' add up entry hash, 10 digits, zero filled on left and insert
                ls_Val = CStr(lc_EntryHash.ToString.PadLeft(10, "0"c))
                ' keep the right-most 10 characters of the field
                ls_Val = ls_Val.Substring(ls_Val.Length - 10)
                ' The hash is padded to ten digits and only its rightmost ten are kept. A hash of
                ' 12345678901 is written as "2345678901", and 24691356 as "0024691356".
                lo_SBuilder.Insert(10, ls_Val)
                ' S5 Total Debit Entry Dollar Amount in File
                ls_Val = Format(lc_TotalDebit, "0.00")
                ls_Val = RenbeTix.Support.cGen.FilterString(ls_Val, ".")
                ls_Val = ls_Val.PadLeft(12, "0"c)
                ' The debit total goes at 20 and the credit total at 32, each as twelve
                ' zero-filled digits with the decimal point filtered out.
                lo_SBuilder.Insert(20, ls_Val)
                ' S6 Total Credit Entry Dollar Amount in File
                ls_Val = Format(lc_TotalCredit, "0.00")
                ls_Val = RenbeTix.Support.cGen.FilterString(ls_Val, ".")
                ls_Val = ls_Val.PadLeft(12, "0"c)
                lo_SBuilder.Insert(32, ls_Val)
                ' S7 Company Identification
                Select Case CByte(go_Company.GetSetting("Direct Deposit", "Company Id Option", CByte(1)))
                    Case 1
                        ls_Val = "1" & go_Company.GetSetting("Federal", "EIN", "")
                    Case 2
                        ls_Val = "3" & go_Company.GetSetting("Direct Deposit", "Company Id DUNS", "")
                    Case 3
                        ls_Val = "9" & go_Company.GetSetting("Direct Deposit", "Company Id Assigned", "")
                End Select

                ls_Val = RenbeTix.Support.cGen.FilterString(ls_Val, "- ,.")
                ' The company identification is rebuilt the same way as in the header and placed
                ' at 44.
                lo_SBuilder.Insert(44, ls_Val)
                ' S8 Message Authentication Code default space fill
                lo_SBuilder.Insert(54, New String(" "c, 25))
                ' S9 Reserved
                lo_SBuilder.Insert(79, Me.ms_OriginatingACH)
                ' S10 Batch Number Same as header rec
                lo_SBuilder.Insert(87, Me.mi_BatchCount.ToString.PadLeft(7, "0"c))
                Me.mi_LineCount += 1
                lo_SBuilder.Length = 94
                ' Writes the control record, which closes the batch.
                ao_Stream.WriteLine(lo_SBuilder)

                Me.mi_LogIndex += 1
                ReDim Preserve ms_Log(mi_LogIndex)
                ' Each batch adds one processed-count line after its date line, plus optional skip
                ' lines.
                ms_Log(mi_LogIndex) = vbTab & "Total Form 1099-MISC items processed: " & _
                                  li_ProcCount

                If li_DoneCount > 0 Then
                    Me.mi_LogIndex += 1
                    ReDim Preserve ms_Log(mi_LogIndex)
                    ms_Log(mi_LogIndex) = vbTab & "Total Form 1099-MISC items skipped because they were already processed: " & _
                        li_DoneCount
                End If

                If li_SkipCount > 0 Then
                    Me.mi_LogIndex += 1
                    ReDim Preserve ms_Log(mi_LogIndex)
                    ms_Log(mi_LogIndex) = vbTab & "Total Form 1099-MISC items skipped because the amount is zero: " & _
                    li_SkipCount
                End If

                ' The unauthorized count is logged only when the program Authorization setting
                ' equals 3. The default passed in is Exempt.
                If CInt(go_Program.GetSetting("Program", "Authorization", cEnumB.Authorization.Exempt)) = 3 Then
                    If li_UnAuthCount > 0 Then
                        Me.mi_LogIndex += 1
                        ReDim Preserve ms_Log(mi_LogIndex)
                        ms_Log(mi_LogIndex) = vbTab & "Total Form 1099-MISC items skipped because you don't have permission: " & _
                            li_UnAuthCount
                    End If
                End If

            Next i2

            ' The flag is set whenever at least one pay date was found, even if every row in it
            ' was skipped.
            Me.mb_CoHasData = True

        End If

    End Sub

End Class
