' Writes the payroll part of an ACH direct-deposit file. For each distinct final pay date in the
' form's date range, it writes a batch header (type 5), one entry (type 6) for each eligible
' direct-deposit line, one offsetting debit entry for each funding check account that was used,
' and a batch control record (type 8). Each written line is marked processed in aPyDD as soon as
' it is written. Batch counts and totals live in locals and are reset for each pay date. The form
' fields (batch, entry and line counts, entry hash, credit and debit totals, and the log array)
' keep accumulating across batches. The caller supplies an open command and writer, and this
' routine reuses that one command for every query and update.
#Region "Imports"
Imports System
Imports System.IO
Imports System.Text
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support

#End Region

Partial Public Class frmDDProcess
	Inherits System.Windows.Forms.Form

#Region "Fields"

#End Region

#Region "Process Methods"

#Region " Payroll"
    Private Sub Process_Payroll(ByVal ao_Cmd As OleDbCommand, ByVal ao_Stream As StreamWriter)
        Dim lu_DDTrans() As Date
        Dim lc_Amount, lc_BatchTotalCred, lc_BatchTotalDeb, lc_BatchEntryHash As Decimal
        Dim le_DDTrans As DDTransactionCode
        Dim li_Lines As Integer
        Dim lb_Include As Boolean

        Dim lu_Rows() As Object
        Dim lo_Row As DataRow
        Dim lo_DA As OleDbDataAdapter = Nothing
        Dim lo_DT As DataTable
        Dim lo_Rdr As OleDbDataReader
        Dim li_Row, li_CkAct, li_Io As Integer
        Dim li_Count15, li_Count15Skip, li_Count25Skip, li_CountZeroSkip As Integer
        Dim ls_SQL As String = ""
        Dim ls_Tmp As String
        Dim lo_L3 As System.Text.StringBuilder
        ' The setting defaults to "1", which CBool turns into True, so the SSAN goes into each
        ' entry's ID field unless the setting is changed.
        Dim lb_SSANInEntry As Boolean = CBool(go_Company.GetSetting( _
            "Direct Deposit", "Include SSAN", "1"))

		If Me.chkIncludePayroll.Checked Then
            ls_SQL = "SELECT DISTINCT PayDate FROM aPy INNER JOIN aPyDD ON " & _
              "aPy.Id = aPyDD.IdPy WHERE PayDate BETWEEN ? AND ? " & _
              "AND Status = " & PaymentStatus.Final & " "
			' This filter only limits which pay dates are found. The query for each date does not
			' filter on IsProcessed, so processed rows are checked again one by one further down.
			If Me.chkExcludeProcessed.Checked Then ls_SQL += "AND IsProcessed = 0 "
		End If

		' -1 is a sentinel. It stays -1 when payroll is unchecked or no pay date matches, so the
		' whole batch loop is skipped and mb_CoHasData is left as it was.
		li_Row = -1
		If ls_SQL.Trim <> "" Then
			ao_Cmd.CommandText = ls_SQL
			ao_Cmd.Parameters.Clear()
			ao_Cmd.Parameters.Add("@Beginning", OleDbType.Date).Value = Me.md_Beginning
			ao_Cmd.Parameters.Add("@Ending", OleDbType.Date).Value = Me.md_Ending
			lo_Rdr = ao_Cmd.ExecuteReader

			With lo_Rdr
				Do While .Read
					li_Row += 1
					ReDim Preserve lu_DDTrans(li_Row)
					lu_DDTrans(li_Row) = CDate(.Item("PayDate"))
				Loop
				' The reader must be closed before ao_Cmd is reused for the per-date queries and
				' updates below.
				.Close()
			End With
		End If

		' Each distinct pay date becomes its own ACH batch with its own batch number.
		If li_Row > -1 Then
			For li_Row = 0 To lu_DDTrans.GetUpperBound(0)
				Me.mi_LogIndex += 1
				ReDim Preserve Me.ms_Log(Me.mi_LogIndex)
				Me.ms_Log(Me.mi_LogIndex) = "     Payroll data: " & Format(lu_DDTrans(li_Row), go_Company.DateFormat)

				' process pay period
				Me.mi_BatchCount += 1
				' These batch accumulators feed only this batch's control record. The form-level
				' counterparts keep running totals across all batches.
				li_Lines = 0
				lc_BatchEntryHash = 0
				lc_BatchTotalDeb = 0
				lc_BatchTotalCred = 0

				' Each record starts as 94 spaces, and fields are inserted at increasing offsets,
				' so every insert pushes the padding to the right. A field lands at its offset
				' only if the text before it fills exactly that many characters, for example "5" +
				' "200" + a 16-character name = 20. A skipped insert, such as the one at 20 when
				' not intercepting, is covered by the original spaces. Setting Length = 94 then
				' cuts off the surplus padding.
				lo_L3 = New StringBuilder(Space(94))
				lo_L3.Insert(0, "5") 'record type code
				' service class code
				If Me.me_DDFileBalanceOption = _
                  RenbeTix.Support.cEnumB.DDFileBalanceOption.DrAndCr Or Me.me_DDFileBalanceOption = cEnumB.DDFileBalanceOption.CrOnly Then ls_Tmp = "200" Else ls_Tmp = "220"
				lo_L3.Insert(1, ls_Tmp)
				lo_L3.Insert(4, go_Company.Name.ToUpper.PadRight(16).Substring(0, 16))
				If Me.mb_Intercept Then lo_L3.Insert(20, "PAYROLL" & New String(" "c, 13))

				' The prefix digit marks the kind of company identifier: 1 for EIN, 3 for DUNS, 9
				' for assigned. The same selection is repeated for the control record so the
				' header and control carry the same Id.
				Select Case CByte(go_Company.GetSetting("Direct Deposit", "Company Id Option", CStr(cEnumB.DDCompanyIdOption.EIN)))
					Case cEnumB.DDCompanyIdOption.EIN
                        ls_Tmp = "1" & go_Company.GetSetting("Federal", "EIN", "")
					Case cEnumB.DDCompanyIdOption.DUNS
                        ls_Tmp = "3" & go_Company.GetSetting("Direct Deposit", "Company Id DUNS", "")
					Case cEnumB.DDCompanyIdOption.Assigned
                        ls_Tmp = "9" & go_Company.GetSetting("Direct Deposit", "Company Id Assigned", "")
				End Select
                ' Dashes, spaces, commas and periods are stripped, so an EIN typed as 12-3456789
                ' is written as 1123456789 after the "1" prefix.
                ls_Tmp = cGen.FilterString(ls_Tmp, "- ,.")
				lo_L3.Insert(40, ls_Tmp) ' Company Id
				lo_L3.Insert(50, "PPD") ' std entry class code
				If Me.mb_Intercept Then
					ls_Tmp = "PAYROLL   "
				Else
                    ls_Tmp = UCase(go_Company.GetSetting( _
                      "Direct Deposit", "Description Payroll", "DIRECT PAY"))
				End If
				lo_L3.Insert(53, ls_Tmp.PadRight(10).Substring(0, 10)) ' Company descrepiton
				' The pay date, for example 2024-03-15 as 240315, fills both the descriptive date
				' and the effective entry date.
				ls_Tmp = Format(lu_DDTrans(li_Row), "yyMMdd")
				lo_L3.Insert(63, ls_Tmp) ' descriptive date
				lo_L3.Insert(69, ls_Tmp) ' Adjusted Financial Institution Effective Entry Date
				lo_L3.Insert(75, "   ") ' Settlement date - blank until ACH operator fills
				lo_L3.Insert(78, "1") ' originator status, reserved number always 1
                lo_L3.Insert(79, Me.ms_OriginatingACH) ' Originating DFI
                ls_Tmp = CStr(Me.mi_BatchCount).PadLeft(7, "0"c)
                lo_L3.Insert(87, CStr(Me.mi_BatchCount).PadLeft(7, "0"c)) ' Company batch number
				Me.mi_LineCount += 1 ' for last line
				lo_L3.Length = 94
                ao_Stream.WriteLine(lo_L3)

				' process for each CkAct the payroll  items
				li_Count15 = 0
				li_Count15Skip = 0
				li_Count25Skip = 0
				li_CountZeroSkip = 0
				' Check account accumulators are reset for each batch so the offset debits below
				' cover only this pay date's entries.
				For li_CkAct = 0 To Me.mu_CkActArray.GetUpperBound(0)
					Me.mu_CkActArray(li_CkAct).InUse = False
					Me.mu_CkActArray(li_CkAct).Amount = 0
				Next

				' determine the employees being paid

                ao_Cmd.CommandText = _
                  "SELECT aEm.Id as IdEm, FirstName, MiddleName, LastName, " & _
                  "SSAN, aPy.IdCkAct, aPyDD.Id as IdPyDD, BankACH, Account, " & _
                  "Amount, TransactionCode, IsProcessed " & _
                  "FROM aEm INNER JOIN (aPy INNER JOIN aPyDD ON aPy.Id = aPyDD.IdPy) " & _
                  "ON aEm.Id = aPy.IdEm WHERE aPy.Status = " & PaymentStatus.Final & _
                  " AND aPy.PayDate = ?" & _
                  " ORDER BY aPy.IdCkAct, aEm.ListPosition"
				ao_Cmd.Parameters.Clear()
				ao_Cmd.Parameters.Add("@PayDate", OleDbType.Date).Value = lu_DDTrans(li_Row)
				lo_DA = New OleDbDataAdapter
				lo_DA.SelectCommand = ao_Cmd
				lo_DT = New DataTable
				' The rows are loaded into memory first, which frees ao_Cmd to run the UPDATE for
				' each row inside the loop.
				lo_DA.Fill(lo_DT)

				For Each lo_Row In lo_DT.Rows

                    le_DDTrans = CType(lo_Row.Item("TransactionCode"), DDTransactionCode)

                    'If we are not processing previously processed items and this has been processed
                    'skip it
                    If CBool(lo_Row.Item("IsProcessed")) And chkExcludeProcessed.Checked Then
                        li_Count25Skip += 1
                    ElseIf CDec(lo_Row.Item("Amount")) = 0 And _
                      (le_DDTrans = DDTransactionCode.DemandCredit Or _
                      le_DDTrans = DDTransactionCode.SavingsCredit Or _
                      le_DDTrans = DDTransactionCode.LoanCredit) Then
                        li_CountZeroSkip += 1
                    ElseIf Not clsCMain.IsPermissionGranted( _
                      Me.mo_Permissions, clsEm.GetGroup(CInt(lo_Row.Item("IdEm"))), _
                      cEnumB.UserPermission.DD_Orig) Then
                        li_Count15Skip += 1
                    Else

                        lo_L3 = New StringBuilder(Space(94))
                        lo_L3.Insert(0, "6") ' record type code

                        Select Case le_DDTrans
                            Case DDTransactionCode.DemandCredit
                                ls_Tmp = "22"
                            Case DDTransactionCode.DemandCreditPrenoteActVerify
                                ls_Tmp = "23"
                            Case DDTransactionCode.SavingsCredit
                                ls_Tmp = "32"
                            Case DDTransactionCode.SavingsCreditPrenoteAccVerify
                                ls_Tmp = "33"
                            Case DDTransactionCode.LoanCredit
                                ls_Tmp = "42"
                            Case DDTransactionCode.LoanCreditPrenoteAccVerify
                                ls_Tmp = "43"
                        End Select
                        lo_L3.Insert(1, ls_Tmp) ' transaction code
                        lo_L3.Insert(3, CStr(lo_Row.Item("BankACH")))  ' FI ACH
                        ' The first eight digits of the routing number feed the entry hash.
                        ' BankACH must be at least 8 characters of digits, or Substring or CInt
                        ' throws.
                        ls_Tmp = CStr(lo_Row.Item("BankACH")).Substring(0, 8)
                        Me.mc_EntryHash += CInt(ls_Tmp)
                        lc_BatchEntryHash += CInt(ls_Tmp)
                        lo_L3.Insert(12, cGen.FilterString(CStr(lo_Row.Item("Account")), " A")) ' account
                        lc_Amount = CDec(lo_Row.Item("Amount"))
                        Me.mc_TotalCredit += lc_Amount
                        lc_BatchTotalCred += lc_Amount
                        ' Amounts are written in cents with no decimal point: 1234.5 becomes
                        ' "1234.50", then "123450", then "0000123450".
                        ls_Tmp = Format(lc_Amount, "0.00")
                        ls_Tmp = cGen.FilterString(ls_Tmp, ".")
                        ls_Tmp = ls_Tmp.PadLeft(10, "0"c)
                        lo_L3.Insert(29, ls_Tmp)    ' amount
                        If lb_SSANInEntry Then lo_L3.Insert(39, cGen.FilterString(CStr(lo_Row.Item("SSAN")), "-")) Else lo_L3.Insert(39, New String("0"c, 9)) 'ID Number
                        ls_Tmp = cGen.FormatName(RenbeTix.Support.cEnum.FormatName.FirstInitialLast, CStr(lo_Row.Item("FirstName")), CStr(lo_Row.Item("MiddleName")), CStr(lo_Row.Item("LastName")), "", "")
                        lo_L3.Insert(54, ls_Tmp.ToUpper.PadRight(22).Substring(0, 22)) ' Individual name
                        lo_L3.Insert(76, "  ") ' discretionary data
                        lo_L3.Insert(78, "0") ' Add. rec. indicator
                        Me.mi_EntryCount += 1
                        li_Lines += 1
                        ' The trace number is the originating routing number followed by the
                        ' running entry count, 7 digits. The count runs across all batches, so
                        ' trace numbers are not reused within the file.
                        ls_Tmp = Me.ms_OriginatingACH & CStr(Me.mi_EntryCount).PadLeft(7, "0"c)
                        lo_L3.Insert(79, ls_Tmp) ' Trace num
                        Me.mi_LineCount += 1
                        lo_L3.Length = 94
                        ao_Stream.WriteLine(lo_L3)

                        li_Count15 += 1
                        ' Each row is flagged as processed right after its line is written, not at
                        ' the end of the batch.
                        ao_Cmd.CommandText = "UPDATE aPyDD SET IsProcessed = 1 WHERE " & _
                          "Id = ?"
                        ao_Cmd.Parameters.Clear()
                        ao_Cmd.Parameters.Add("@Id", OleDbType.Integer).Value = CInt(lo_Row.Item("IdPyDD"))
                        ao_Cmd.ExecuteNonQuery()

                        ' lastly, find the CkAct in the array and add the amount in debit section
                        For li_CkAct = 0 To Me.mu_CkActArray.GetUpperBound(0)
                            If Me.mu_CkActArray(li_CkAct).Id = CInt(lo_Row.Item("IdCkAct")) Then
                                Me.mu_CkActArray(li_CkAct).InUse = True
                                Me.mu_CkActArray(li_CkAct).Amount += CDec(lo_Row.Item("Amount"))
                            End If
                        Next li_CkAct
                    End If
				Next lo_Row

				For li_CkAct = 0 To Me.mu_CkActArray.GetUpperBound(0)
					' Offset debits are written only for accounts used in this batch, and only
					' under the DrAndCr or CrOnly options. Under any other option the batch holds
					' credits only.
					If Me.mu_CkActArray(li_CkAct).InUse AndAlso _
					  ((Me.me_DDFileBalanceOption = cEnumB.DDFileBalanceOption.DrAndCr) Or _
					  (Me.me_DDFileBalanceOption = cEnumB.DDFileBalanceOption.CrOnly)) Then
						' create debit record
						lo_L3 = New StringBuilder(Space(94))
						lo_L3.Insert(0, "6") ' record type code

						' just redefine the amount as debit here
						Select Case Me.mu_CkActArray(li_CkAct).TransactionCode
							Case DDTransactionCode.LoanDebit
								ls_Tmp = "47"
							Case DDTransactionCode.LoanDebitPrenoteAccVerify
								ls_Tmp = "48"
							Case DDTransactionCode.SavingsDebit
								ls_Tmp = "37"
							Case DDTransactionCode.SavingsDebitPrenoteAccVerify
								ls_Tmp = "38"
							Case DDTransactionCode.DemandDebit
								ls_Tmp = "27"
							Case DDTransactionCode.DemandDebitPrenoteAccVerify
								ls_Tmp = "28"
						End Select
						lo_L3.Insert(1, ls_Tmp) ' transaction code
						lo_L3.Insert(3, CStr(Me.mu_CkActArray(li_CkAct).BankACH)) ' FI ACH
						ls_Tmp = CStr(Me.mu_CkActArray(li_CkAct).BankACH).Substring(0, 8)
						Me.mc_EntryHash += CInt(ls_Tmp)
						lc_BatchEntryHash += CInt(ls_Tmp)
						lo_L3.Insert(12, cGen.FilterString(Me.mu_CkActArray(li_CkAct).Account, " A")) ' account
						' Only a plain debit code carries the accumulated amount. A prenote debit
						' code gets zero, and under CrOnly the line is still written but with a
						' zero amount.
						If Me.mu_CkActArray(li_CkAct).TransactionCode = _
						  DDTransactionCode.DemandDebit Or _
						  Me.mu_CkActArray(li_CkAct).TransactionCode = _
						  DDTransactionCode.SavingsDebit Or _
						  Me.mu_CkActArray(li_CkAct).TransactionCode = _
						  DDTransactionCode.LoanDebit Then
							lc_Amount = Me.mu_CkActArray(li_CkAct).Amount
						Else
							lc_Amount = 0
						End If
						If Me.me_DDFileBalanceOption = _
						  cEnumB.DDFileBalanceOption.CrOnly Then lc_Amount = 0
                        Me.mc_TotalDebit += lc_Amount
                        lc_BatchTotalDeb += lc_Amount
                        ls_Tmp = Format(lc_Amount, "0.00")
                        ls_Tmp = cGen.FilterString(ls_Tmp, ".")
                        ls_Tmp = ls_Tmp.PadLeft(10, "0"c)
                        lo_L3.Insert(29, ls_Tmp) ' amount
						ls_Tmp = go_Company.GetSetting("Federal", "EIN", "")
                        ' Offset entries are identified by the company EIN and name rather than by
                        ' an employee.
                        lo_L3.Insert(39, cGen.FilterString(ls_Tmp, "-")) ' ID number
                        lo_L3.Insert(54, go_Company.Name.ToUpper.PadRight(22).Substring(0, 22)) ' indiv name
						lo_L3.Insert(76, "  ") ' discretionary data
						lo_L3.Insert(78, "0") ' Add. rec. indicator
						Me.mi_EntryCount += 1
                        li_Lines += 1
                        ls_Tmp = Me.ms_OriginatingACH & CStr(Me.mi_EntryCount).PadLeft(7, "0"c)
                        lo_L3.Insert(79, ls_Tmp) ' Trace num
                        Me.mi_LineCount += 1
                        lo_L3.Length = 94
                        ao_Stream.WriteLine(lo_L3)
                    End If
                Next li_CkAct

                ' now create the batch footer
                lo_L3 = New StringBuilder(Space(94))
                lo_L3.Insert(0, "8") ' record type code

                ' service class code
                If Me.me_DDFileBalanceOption = _
                  RenbeTix.Support.cEnumB.DDFileBalanceOption.DrAndCr Or Me.me_DDFileBalanceOption = cEnumB.DDFileBalanceOption.CrOnly Then ls_Tmp = "200" Else ls_Tmp = "220"
                lo_L3.Insert(1, ls_Tmp)
                ' The entry/addenda count covers both employee entries and offset debits written
                ' in this batch.
                lo_L3.Insert(4, li_Lines.ToString.PadLeft(6, "0"c))
                ls_Tmp = lc_BatchEntryHash.ToString.PadLeft(10, "0"c)
                ' Only the rightmost ten digits of the hash are kept: 12345678901 becomes
                ' "2345678901". A shorter hash is zero-padded on the left.
                ls_Tmp = ls_Tmp.Substring(ls_Tmp.Length - 10)
                lo_L3.Insert(10, ls_Tmp) ' Entry Hash
                ls_Tmp = Format(lc_BatchTotalDeb, "0.00")
                ls_Tmp = cGen.FilterString(ls_Tmp, ".")
                ls_Tmp = ls_Tmp.PadLeft(12, "0"c)
                lo_L3.Insert(20, ls_Tmp) ' Tot Deb
                ls_Tmp = Format(lc_BatchTotalCred, "0.00")
                ls_Tmp = cGen.FilterString(ls_Tmp, ".")
                ls_Tmp = ls_Tmp.PadLeft(12, "0"c)
                lo_L3.Insert(32, ls_Tmp) ' Tot Cred
                Select Case CByte(go_Company.GetSetting("Direct Deposit", "Company Id Option", CStr(cEnumB.DDCompanyIdOption.EIN)))
                    Case cEnumB.DDCompanyIdOption.EIN
                        ls_Tmp = "1" & go_Company.GetSetting("Federal", "EIN", "")
                    Case cEnumB.DDCompanyIdOption.DUNS
                        ls_Tmp = "3" & go_Company.GetSetting("Direct Deposit", "Company Id DUNS", "")
                    Case cEnumB.DDCompanyIdOption.Assigned
                        ls_Tmp = "9" & go_Company.GetSetting("Direct Deposit", "Company Id Assigned", "")
                End Select
                ls_Tmp = cGen.FilterString(ls_Tmp, "- ,.")
                lo_L3.Insert(44, ls_Tmp) ' Company Id
                ' The 25 blank characters keep the originating DFI at offset 79, since the company
                ' Id ends at 54 when it is exactly 10 characters.
                lo_L3.Insert(54, New String(" "c, 25))
                lo_L3.Insert(79, Me.ms_OriginatingACH) ' Originating DFI
                lo_L3.Insert(87, CStr(Me.mi_BatchCount).PadLeft(7, "0"c)) ' Company batch number
                Me.mi_LineCount += 1 ' for last line
                lo_L3.Length = 94
                ao_Stream.WriteLine(lo_L3)

                Me.mi_LogIndex += 1
                ReDim Preserve Me.ms_Log(Me.mi_LogIndex)
                Me.ms_Log(Me.mi_LogIndex) = _
                  vbTab & "Total payroll items processed: " & _
                  CStr(li_Count15)
                If li_Count25Skip > 0 Then
                    Me.mi_LogIndex += 1
                    ReDim Preserve Me.ms_Log(Me.mi_LogIndex)
                    Me.ms_Log(Me.mi_LogIndex) = _
                      vbTab & "Total payroll items skipped because they were " & _
                      "already processed: " & _
                      CStr(li_Count25Skip)
                End If
                If li_CountZeroSkip > 0 Then
                    Me.mi_LogIndex += 1
                    ReDim Preserve Me.ms_Log(Me.mi_LogIndex)
                    Me.ms_Log(Me.mi_LogIndex) = _
                      vbTab & "Total payroll items skipped because the amount " & _
                      "is zero: " & _
                      CStr(li_CountZeroSkip)
                End If
                ' The permission skip count is logged only when the program authorization setting
                ' is Restricted. The other counts are always logged when non-zero.
                If (CInt(go_Program.GetSetting("Program", "Authorization", CStr(cEnum.ProgramAuthorization.Unencumbered))) = _
                  cEnum.ProgramAuthorization.Restricted) Then
                    If li_Count15Skip > 0 Then
                        Me.mi_LogIndex += 1
                        ReDim Preserve Me.ms_Log(Me.mi_LogIndex)
                        Me.ms_Log(Me.mi_LogIndex) = _
                          vbTab & "Total payroll items skipped because you don't " & _
                          "have permission: " & _
                          CStr(li_Count15Skip)
                    End If
                End If
            Next li_Row
            ' This is set only when at least one pay date was found, even if every row in it was
            ' skipped.
            Me.mb_CoHasData = True
        End If
        ' Parameters are cleared so the caller's next use of the shared command starts with none.
        ao_Cmd.Parameters.Clear()

    End Sub
#End Region

#End Region

End Class
