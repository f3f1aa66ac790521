''' <summary>
''' Exports payroll checks, tax deposit payments, deduction payments and contractor (1099) payments
''' in a date range to a comma-separated text file with quoted fields, then shows a log of the run.
''' DoExport reads every option from ao_Ex settings and runs the four sections in a fixed order on
''' one shared command and one open writer. For each selected item it writes one row per non-zero
''' line plus summary rows, and it may assign a check number from per-account counters, which it
''' saves back to settings at the end. Accounts come from ao_Ex.GetAccount, and any that are not
''' found are collected in ao_Ex.MissingAccountAL. The shared mu_Log gathers counts and the outcome
''' during DoExport, and ShowReport hands it to the report controller, so the report reflects the
''' latest DoExport.
''' </summary>
Public Class clsEx_Custom

    ''' <summary>
    ''' The log from the most recent DoExport is kept shared so that ShowReport can display it
    ''' afterwards. A later export replaces it.
    ''' </summary>
    Private Shared mu_Log As clsRpMC_ExLog.ExLogType

    ''' <summary>
    ''' Writes the selected payroll, tax deposit, deduction payment and 1099 items dated between
    ''' ad_DateStart and ad_DateEnd to the export file. It also assigns check numbers, marks each
    ''' written item exported, and fills mu_Log for the report.
    ''' </summary>
    Friend Shared Sub DoExport(ByVal ao_Ex As clsEx, ByVal ad_DateStart As Date, ByVal ad_DateEnd As Date)
        ' Passed to ThrowSwitch for every exported item.
        Const SAME_PAID_OFF_NOW As Boolean = True

        ' One command object serves the account Id lookup and all four section queries. Each
        ' section replaces its CommandText before filling, and each new data adapter reuses this
        ' same command as its SelectCommand.
        Dim lo_CmdS As OleDb.OleDbCommand
        Dim lo_DacT As OleDb.OleDbDataAdapter
        Dim lo_DR As OleDb.OleDbDataReader
        ' Next check number per checking account, indexed by account Id. It starts with one slot
        ' so index 0 exists even when no active accounts are found.
        Dim lin_NextCheck() As Integer = New Integer() {0}
        ' Row counter for the progress bar. It is set back to 0 at the start of each section, so
        ' each bar counts from 1 to that section's row count.
        Dim li_Ln As Integer
        ' Set once per exported item from its Status, before any of that item's rows are written.
        ' Every amount row of the item is multiplied by it.
        Dim lin_Sign As Integer  ' +/-1
        Dim lo_Em As clsEm
        Dim lo_CoDpo As clsCoDpo
        Dim lo_Pa As clsPa
        Dim lo_PaCmp As clsPaCmp
        Dim lo_PaTax As clsPaTax
        Dim lo_Pmt As clsPmt
        Dim lo_PmtLn As clsPmtLine
        Dim lo_Py As clsPy
        Dim lo_PyDed As clsPyDed
        Dim lo_PyInc As clsPyInc
        Dim lo_Rc As clsRc
        Dim ldr_R As DataRow
        ' The only writer for the whole run, shared by all four sections. It stays Nothing until
        ' the constructor succeeds, and the Finally block relies on that to decide whether to
        ' close it.
        Dim lf_Export As System.IO.StreamWriter
        Dim ldt_DataTable As DataTable
        Dim ls_CheckNo As String
        Dim ls_Account As String
        Dim ls_DateFormat As String
        Dim ls_File As String
        ' Both exception variables are filled by the Catch clauses at the end. The IOException
        ' clause comes first, so file errors are caught there and every other exception falls to
        ' the general clause. Both record the same result code.
        Dim lex_File As System.IO.IOException
        Dim lex_Ops As System.Exception
        ' Holds the deduction amount for the current row. It is either the stored Amount or, for
        ' calculation type 15, the computed value, so the zero test and the written value always
        ' agree.
        Dim lcur_Amount As Decimal
        ' Filled from the "Name Format" setting and passed to FormattedAs for every employee and
        ' recipient name. Tax and deduction payee names ignore it.
        Dim le_NameFmt As RenbeTix.Support.cEnum.FormatName

        ' Set before any work starts. The Finally block restores the default cursor, so even a
        ' failed export does not leave the wait cursor showing.
        Cursor.Current = Cursors.WaitCursor

        lo_CmdS = New OleDb.OleDbCommand
        ' Every query in this method runs on the company connection. The method neither opens nor
        ' closes that connection.
        lo_CmdS.Connection = go_Company.Connection

        ' ---- save log
        mu_Log = New clsRpMC_ExLog.ExLogType
        ' Every flag and counter is reset here so the report never mixes figures from an earlier
        ' run.
        mu_Log.ExportName = "Export to: " & ao_Ex.Title
        ' The requested range is copied into the log so the report can show which dates were
        ' exported, even when the run fails partway.
        mu_Log.DateStart = ad_DateStart
        mu_Log.DateEnd = ad_DateEnd

        mu_Log.IdCkAct = 0

        mu_Log.IsPyActive = False
        mu_Log.PyCount = 0
        mu_Log.PyReversed = 0
        mu_Log.PySkipped = 0

        mu_Log.IsPmtTaxActive = False
        mu_Log.PmtTaxCount = 0
        mu_Log.PmtTaxReversed = 0
        mu_Log.PmtTaxSkipped = 0

        mu_Log.IsPmtDedActive = False
        mu_Log.PmtDedCount = 0
        mu_Log.PmtDedReversed = 0
        mu_Log.PmtDedSkipped = 0

        mu_Log.IsPaActive = False
        mu_Log.PaCount = 0
        mu_Log.PaReversed = 0
        mu_Log.PaSkipped = 0

        ' ---- clear collections
        ao_Ex.MissingAccountAL.Clear()

        ' ---- open file
        Try
            ' The file is opened inside the Try so that a bad path or a locked file is logged as
            ' an error instead of escaping. Without "Append Data", an existing file is
            ' overwritten.
            ls_File = ao_Ex.GetSetting("Export File", "")
            ' CBool on the stored text turns "1" into True and "0" into False. Text that is
            ' neither a number nor a Boolean word throws InvalidCastException, which the general
            ' Catch records as an error before any file is opened.
            If CBool(ao_Ex.GetSetting("Append Data", "0")) Then
                lf_Export = New System.IO.StreamWriter(ls_File, True)
            Else
                ' The single-argument constructor creates the file, or truncates it if it already
                ' exists. The True argument above appends to the end of an existing file, so rows
                ' from earlier runs stay ahead of the new ones.
                lf_Export = New System.IO.StreamWriter(ls_File)
            End If

            ' ---- do lookups
            Dim li_IdCkAct As Integer = CInt(ao_Ex.GetSetting("Checking Account", "1"))
            ' Only the exact texts "Existing" and "To Be Printed" get special handling in the
            ' check number Select Case blocks. Any other value, including a misspelt one, assigns
            ' new sequential numbers and saves them on the items.
            Dim ls_Checks As String = ao_Ex.GetSetting("Check Number Option", "Existing")

            lo_CmdS.CommandText = "SELECT Id FROM aCkAct"
            ' This reader must be closed before the same command and connection are used again,
            ' because the adapters below execute the same command object.
            lo_DR = lo_CmdS.ExecuteReader
            While lo_DR.Read = True
                Dim li_Id As Integer = CInt(lo_DR("Id"))
                ' The array grows to the largest account Id, active or not. For example, Ids 1 and
                ' 3 give an upper bound of 3 and four slots, 0 to 3. ReDim without Preserve clears
                ' the slots, which is harmless because every slot is loaded from settings just
                ' below.
                If li_Id > lin_NextCheck.GetUpperBound(0) Then
                    ReDim lin_NextCheck(li_Id)
                End If
            End While
            ' Closing here frees the connection for the Fill calls below. After this point the
            ' array bounds are fixed, and every check number counter is an index into them.
            lo_DR.Close()
            ' Each slot, including Ids with no account, is seeded from its own "Next Check
            ' Number: n" setting, defaulting to 0.
            For li_Id As Integer = 0 To lin_NextCheck.GetUpperBound(0)
                ' For example, with account Ids 1 and 2 the settings read are "Next Check Number:
                ' 0", "Next Check Number: 1" and "Next Check Number: 2". A stored value that is
                ' not numeric makes CInt throw, and the general Catch reports it.
                lin_NextCheck(li_Id) = CInt(ao_Ex.GetSetting("Next Check Number: " & CStr(li_Id), "0"))
            Next li_Id


            ' ---- get preferences
            Dim lb_IncNames As Boolean = CBool(ao_Ex.GetSetting("Include Name", "1"))
            Dim lb_IncSSAN As Boolean = CBool(ao_Ex.GetSetting("Include SSAN", "0"))
            Dim lb_IncNum As Boolean = CBool(ao_Ex.GetSetting("Include Number", "0"))
            ' When this is on, a payroll net row is written even when NetPay is zero, giving a
            ' "0.00" value. When it is off, such rows are left out. Contractor net rows are
            ' written either way.
            Dim lb_IncNet As Boolean = CBool(ao_Ex.GetSetting("Include Net", "0"))

            ' Unknown date format codes fall back to MM/dd/yyyy, the same pattern as the default
            ' setting.
            Select Case CInt(ao_Ex.GetSetting("Date Format", "1"))
                ' For example, a pay date in March prints its month as "03". The first pattern
                ' uses two year digits, and the other two use four year digits with slash or dash
                ' separators.
                Case RenbeTix.Support.DateFormat.MMddyy : ls_DateFormat = "MM/dd/yy"
                Case RenbeTix.Support.DateFormat.MMddyyyy : ls_DateFormat = "MM/dd/yyyy"
                Case RenbeTix.Support.DateFormat.MMdashDDdashYYYY : ls_DateFormat = "MM-dd-yyyy"
                Case Else : ls_DateFormat = "MM/dd/yyyy"
            End Select
            ' The default is FirstLast's numeric value in text form, so CInt can turn it back into
            ' the same enum value when the setting has never been saved.
            le_NameFmt = CInt(ao_Ex.GetSetting("Name Format", CStr(cEnum.FormatName.FirstLast)))
            ' Controls whether items whose Status is not Active are exported at all. The tests
            ' inside each section combine this flag with the item status.
            Dim lb_IncReversing As Boolean = CBool(ao_Ex.GetSetting("Reversing", "0"))
            ' When on, active items with bit 2 of Switches set have that bit cleared in memory
            ' before the skip test, so they are exported again instead of skipped.
            Dim lb_IncAll As Boolean = CBool(ao_Ex.GetSetting("Include All Items", "0"))

            ' ---- export Py:  --------------------------------------------------
            '
            If CBool(ao_Ex.GetSetting("Include Payroll", "1")) Then
                mu_Log.IsPyActive = True

                ' The two queries differ only in the IdCkAct condition. The value 0 selects every
                ' account, and any other value keeps only paychecks drawn on that account.
                If li_IdCkAct = 0 Then
                    ' BETWEEN includes both the start and end dates. Rows are ordered by pay date
                    ' and then the employee list position, and sequential check numbers follow
                    ' that order.
                    lo_CmdS.CommandText = _
                        "SELECT aPy.Id " _
                        & "FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " _
                        & "WHERE PayDate BETWEEN " & DTCHAR & SqlDate(ad_DateStart) & DTCHAR _
                        & " AND " & DTCHAR & SqlDate(ad_DateEnd) & DTCHAR _
                        & " ORDER BY aPy.PayDate, aEm.ListPosition"
                Else
                    lo_CmdS.CommandText = _
                        "SELECT aPy.Id " _
                        & "FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " _
                        & "WHERE PayDate BETWEEN " & DTCHAR & SqlDate(ad_DateStart) & DTCHAR _
                        & " AND " & DTCHAR & SqlDate(ad_DateEnd) & DTCHAR _
                        & " AND aPy.IdCkAct = " & CStr(li_IdCkAct) _
                        & " ORDER BY aPy.PayDate, aEm.ListPosition"
                End If
                ' The Ids are loaded into a table first, so no reader is left open on the shared
                ' connection while each item loads and saves its check number.
                lo_DacT = New OleDb.OleDbDataAdapter
                lo_DacT.SelectCommand = lo_CmdS
                ldt_DataTable = New DataTable
                ' Fill opens, reads and closes its own reader on the command. The table holds only
                ' Id values, and each full item is loaded separately in the loop.
                lo_DacT.Fill(ldt_DataTable)

                ' ---- loop here
                fMain.ProgressStart("Exporting Payroll Data:", ldt_DataTable.Rows.Count)
                li_Ln = 0
                For Each ldr_R In ldt_DataTable.Rows
                    li_Ln += 1
                    fMain.ProgressUpdate(li_Ln, "")
                    ' Each Id is loaded as a full item. Its switches, status and line collections
                    ' drive the steps below.
                    lo_Py = New clsPy(CInt(ldr_R("Id")), False)
                    With lo_Py
                        ' ---- reset switch if user checked it
                        If lb_IncAll Then
                            If .Status = RenbeTix.Support.cEnum.Status.Active Then
                                ' The bit is cleared only on this loaded object and only for
                                ' Active items. Non-active items with bit 2 set stay skipped even
                                ' when "Include All Items" is on.
                                If cGen.BitCheck(.Switches, 2) = True Then
                                    .Switches = cGen.BitReset(.Switches, 2)
                                End If
                            End If
                        End If

                        ' ---- process item if user wants it
                        If Not cGen.BitCheck(.Switches, 2) Then
                            ' Non-active items are treated as reversals. They are exported only
                            ' when "Reversing" is on, and their amounts are written with the sign
                            ' flipped. For example, 125.5 becomes "-125.50".
                            If (.Status = RenbeTix.Support.cEnum.Status.Active) Or lb_IncReversing Then
                                ' Exactly one of the count or reversed counters rises per exported
                                ' item. For example, three active paychecks and one voided
                                ' paycheck with "Reversing" on give PyCount 3 and PyReversed 1.
                                Select Case .Status
                                    Case RenbeTix.Support.cEnum.Status.Active
                                        mu_Log.PyCount += 1
                                        ' The sign multiplies every amount written for this item,
                                        ' including net pay.
                                        lin_Sign = 1
                                    Case Else
                                        mu_Log.PyReversed += 1
                                        lin_Sign = -1
                                End Select

                                ' ---- load object
                                lo_Em = New clsEm(.IdEm, False)

                                ' ---- get check number
                                Select Case ls_Checks
                                    Case "Existing"
                                        ' A negative stored check number is written as "0" so the
                                        ' field always holds a non-negative number.
                                        If .CheckNumber < 0 Then
                                            ls_CheckNo = "0"
                                        Else
                                            ls_CheckNo = CStr(.CheckNumber)
                                        End If
                                    ' "PRINT" goes in the check number field, and nothing is saved
                                    ' on the item.
                                    Case "To Be Printed"
                                        ls_CheckNo = "PRINT"
                                    ' Any option other than "Existing" or "To Be Printed" numbers
                                    ' checks in sequence per checking account, following the row
                                    ' order of the query. The number is saved on the item before
                                    ' any of its lines are written, so a failure later in the item
                                    ' still leaves the new number stored.
                                    Case Else
                                        ' Worked example: if the counter for account 1 is 1001,
                                        ' the first paycheck gets "1001" and that number is saved
                                        ' on it, and the counter becomes 1002. The next paycheck
                                        ' on account 1 gets 1002. The counter is indexed by the
                                        ' item's own IdCkAct, not the filter setting.
                                        ls_CheckNo = CStr(lin_NextCheck(.IdCkAct))
                                        .CheckNumber = lin_NextCheck(.IdCkAct)
                                        .SaveCheckNumber()
                                        lin_NextCheck(.IdCkAct) += 1
                                End Select

                                ' ---- export incomes
                                For Each lo_PyInc In .IncAL
                                    If lo_PyInc.Amount <> 0 Then
                                        ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, Support.cEnumB.ExCategory.Payroll, cEnum.ExFamily.Pi_Py_Incomes, lo_PyInc.IdCoInc)
                                        ' When the account is missing, the line is still written
                                        ' with an empty account field, and the item is recorded
                                        ' for the missing-accounts report.
                                        If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                            ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Payroll, Support.cEnum.ExFamily.Pi_Py_Incomes, lo_PyInc.IdCoInc)
                                        End If
                                        ' Row layout: account, date, two amount columns, title,
                                        ' check number, then the optional name, SSAN and number
                                        ' fields. Incomes use the first amount column and leave
                                        ' the second as an empty quoted field.
                                        lf_Export.Write("""" & ls_Account & """" & ",")
                                        lf_Export.Write("""" & Format(.PayDate, ls_DateFormat) & """" & ",")
                                        ' Amounts are written with exactly two decimals and no
                                        ' thousands separator. For example, 1234.567 becomes
                                        ' "1234.57", and a reversal of it becomes "-1234.57".
                                        lf_Export.Write("""" & Format(lo_PyInc.Amount * lin_Sign, "0.00") & """" & ",")
                                        lf_Export.Write("""""" & ",")
                                        lf_Export.Write("""" & lo_PyInc.Title & """" & ",")
                                        ' The check number is the last field every row has. Each
                                        ' optional field adds a leading comma, so a row with names
                                        ' on looks like
                                        ' "5000","date","100.00","","Salary","1001","name".
                                        lf_Export.Write("""" & ls_CheckNo & """")
                                        If lb_IncNames Then
                                            lf_Export.Write(",""" & lo_Em.Name.FormattedAs(le_NameFmt) & """")
                                        End If
                                        If lb_IncSSAN Then
                                            lf_Export.Write(",""" & lo_Em.SSAN & """")
                                        End If
                                        If lb_IncNum Then
                                            lf_Export.Write(",""" & lo_Em.EmNumber & """")
                                        End If
                                        ' Rows have six fields plus up to three optional ones, so
                                        ' a row can have six to nine fields. All rows in one run
                                        ' have the same count, because the same three flags apply
                                        ' to every section.
                                        lf_Export.WriteLine()
                                    End If
                                Next lo_PyInc

                                ' ---- export Expenses
                                For Each lo_PyDed In .DedAL
                                    ' Only employer-paid deductions are written in this loop,
                                    ' using the first amount column and the employer expense
                                    ' family.
                                    If lo_PyDed.Payer = RenbeTix.Support.cEnum.DedPayer.Employer Then
                                        ' For calculation type 15, the amount is computed for the
                                        ' pay date by clsPy.CalculateCoDed instead of being taken
                                        ' from the stored Amount.
                                        If lo_PyDed.Calculation = 15 Then
                                            lcur_Amount = clsPy.CalculateCoDed(lo_PyDed, .PayDate)
                                        Else
                                            lcur_Amount = lo_PyDed.Amount
                                        End If
                                        ' A zero result is skipped. For calculation type 15 this
                                        ' test applies to the computed amount, so a stored zero
                                        ' can still produce a row if the calculation returns
                                        ' non-zero.
                                        If lcur_Amount <> 0 Then
                                            ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, Support.cEnumB.ExCategory.Payroll, cEnum.ExFamily.Py_Ex_Expense_Employer, lo_PyDed.IdCoDed)
                                            If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                                ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Payroll, Support.cEnum.ExFamily.Py_Ex_Expense_Employer, lo_PyDed.IdCoDed)
                                            End If
                                            lf_Export.Write("""" & ls_Account & """" & ",")
                                            lf_Export.Write("""" & Format(.PayDate, ls_DateFormat) & """" & ",")
                                            ' The computed or stored amount goes through the same
                                            ' sign and two-decimal formatting as incomes, so
                                            ' employer expenses reverse together with the rest of
                                            ' the paycheck.
                                            lf_Export.Write("""" & Format(lcur_Amount * lin_Sign, "0.00") & """" & ",")
                                            lf_Export.Write("""""" & ",")
                                            lf_Export.Write("""" & lo_PyDed.Title & """" & ",")
                                            lf_Export.Write("""" & ls_CheckNo & """")
                                            If lb_IncNames Then
                                                lf_Export.Write(",""" & lo_Em.Name.FormattedAs(le_NameFmt) & """")
                                            End If
                                            If lb_IncSSAN Then
                                                lf_Export.Write(",""" & lo_Em.SSAN & """")
                                            End If
                                            If lb_IncNum Then
                                                lf_Export.Write(",""" & lo_Em.EmNumber & """")
                                            End If
                                            lf_Export.WriteLine()
                                        End If
                                    End If
                                Next lo_PyDed


                                ' ---- export net
                                If lo_Py.NetPay <> 0 Or lb_IncNet Then
                                    ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, Support.cEnumB.ExCategory.Payroll, cEnum.ExFamily.PyNetFamily, 1)
                                    If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                        ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Payroll, Support.cEnum.ExFamily.PyNetFamily, 1)
                                    End If
                                    lf_Export.Write("""" & ls_Account & """" & ",")
                                    lf_Export.Write("""" & Format(.PayDate, ls_DateFormat) & """" & ",")
                                    ' The net row leaves the first amount column empty and puts
                                    ' the net pay in the second one, the reverse of the income
                                    ' rows above.
                                    lf_Export.Write("""""" & ",")
                                    lf_Export.Write("""" & Format(lo_Py.NetPay * lin_Sign, "0.00") & """" & ",")
                                    lf_Export.Write("""" & "Net Pay" & """" & ",")
                                    lf_Export.Write("""" & ls_CheckNo & """")
                                    If lb_IncNames Then
                                        lf_Export.Write(",""" & lo_Em.Name.FormattedAs(le_NameFmt) & """")
                                    End If
                                    If lb_IncSSAN Then
                                        lf_Export.Write(",""" & lo_Em.SSAN & """")
                                    End If
                                    If lb_IncNum Then
                                        lf_Export.Write(",""" & lo_Em.EmNumber & """")
                                    End If
                                    lf_Export.WriteLine()
                                End If

                                ' ---- export  company expenses
                                For Each lo_PyDed In .DedAL
                                    ' The amount is worked out the same way as in the employer
                                    ' loop, so the same deduction gives the same figure in both
                                    ' places.
                                    If lo_PyDed.Calculation = 15 Then
                                        lcur_Amount = clsPy.CalculateCoDed(lo_PyDed, .PayDate)
                                    Else
                                        lcur_Amount = lo_PyDed.Amount
                                    End If
                                    ' Deductions whose stored or computed amount is zero add no
                                    ' row and are never checked for a missing account.
                                    If lcur_Amount <> 0 Then
                                        ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, Support.cEnumB.ExCategory.Payroll, cEnum.ExFamily.Py_Ctp_CoExpenses, lo_PyDed.IdCoDed)
                                        If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                            ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Payroll, Support.cEnum.ExFamily.Py_Ctp_CoExpenses, lo_PyDed.IdCoDed)
                                        End If
                                        lf_Export.Write("""" & ls_Account & """" & ",")
                                        lf_Export.Write("""" & Format(.PayDate, ls_DateFormat) & """" & ",")
                                        lf_Export.Write("""""" & ",")
                                        lf_Export.Write("""" & Format(lcur_Amount * lin_Sign, "0.00") & """" & ",")
                                        lf_Export.Write("""" & lo_PyDed.Title & """" & ",")
                                        lf_Export.Write("""" & ls_CheckNo & """")
                                        If lb_IncNames Then
                                            lf_Export.Write(",""" & lo_Em.Name.FormattedAs(le_NameFmt) & """")
                                        End If
                                        If lb_IncSSAN Then
                                            lf_Export.Write(",""" & lo_Em.SSAN & """")
                                        End If
                                        If lb_IncNum Then
                                            lf_Export.Write(",""" & lo_Em.EmNumber & """")
                                        End If
                                        lf_Export.WriteLine()
                                    End If
                                Next lo_PyDed

                                ' ---- export non-monetary
                                For Each lo_PyInc In .IncAL
                                    If lo_PyInc.Amount <> 0 And lo_PyInc.NonMonetary Then
                                        ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, Support.cEnumB.ExCategory.Payroll, cEnum.ExFamily.Py_CTP_NonMonetary, lo_PyInc.IdCoInc)
                                        If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                            ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Payroll, Support.cEnum.ExFamily.Py_CTP_NonMonetary, lo_PyInc.IdCoInc)
                                        End If
                                        lf_Export.Write("""" & ls_Account & """" & ",")
                                        lf_Export.Write("""" & Format(.PayDate, ls_DateFormat) & """" & ",")
                                        lf_Export.Write("""""" & ",")
                                        lf_Export.Write("""" & Format(lo_PyInc.Amount * lin_Sign, "0.00") & """" & ",")
                                        lf_Export.Write("""" & lo_PyInc.Title & """" & ",")
                                        lf_Export.Write("""" & ls_CheckNo & """")
                                        If lb_IncNames Then
                                            lf_Export.Write(",""" & lo_Em.Name.FormattedAs(le_NameFmt) & """")
                                        End If
                                        If lb_IncSSAN Then
                                            lf_Export.Write(",""" & lo_Em.SSAN & """")
                                        End If
                                        If lb_IncNum Then
                                            lf_Export.Write(",""" & lo_Em.EmNumber & """")
                                        End If
                                        lf_Export.WriteLine()
                                    End If
                                Next lo_PyInc

                                ' ---- set statii
                                .ThrowSwitch(RenbeTix.Support.cEnum.PySwitches.Exported, SAME_PAID_OFF_NOW)

                            End If
                        Else
                            ' Only Active items held back by bit 2 are counted here. The report's
                            ' skipped figure therefore means active paychecks that were already
                            ' exported and not reset.
                            If .Status = RenbeTix.Support.cEnum.Status.Active Then
                                mu_Log.PySkipped += 1
                            End If
                        End If
                    End With
                Next ldr_R
            Else
                ' With payroll turned off, no query runs, the counters keep their reset values of
                ' zero, and the flag stays False.
                mu_Log.IsPyActive = False
            End If

            ' ProgressEnd runs even when the payroll section was skipped, matching the other
            ' sections.
            fMain.ProgressEnd()

            ' ---- export PmtTax  -----------------------------------------------
            '
            If CBool(ao_Ex.GetSetting("Include Tax Deposits", "0")) Then
                ' The tax deposit flag is set before the query, so the report shows this section
                ' as included even when no payments fall in the range.
                mu_Log.IsPmtTaxActive = True

                ' The TaxDed condition keeps only deposits marked as tax. The deduction section
                ' further down uses the same join with the Deduction value instead.
                If li_IdCkAct = 0 Then
                    ' This query has no ORDER BY, so rows and any sequential check numbers follow
                    ' the order the provider returns them in.
                    lo_CmdS.CommandText = _
                        "SELECT aPmt.Id " _
                        & "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " _
                        & "WHERE DateOfPayment BETWEEN " & DTCHAR & SqlDate(ad_DateStart) & DTCHAR _
                        & " AND " & DTCHAR & SqlDate(ad_DateEnd) & DTCHAR _
                        & " AND aCoDpo.TaxDed = " & CStr(cEnum.TaxDed.Tax)
                Else
                    lo_CmdS.CommandText = _
                        "SELECT aPmt.Id " _
                        & "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " _
                        & "WHERE DateOfPayment BETWEEN " & DTCHAR & SqlDate(ad_DateStart) & DTCHAR _
                        & " AND " & DTCHAR & SqlDate(ad_DateEnd) & DTCHAR _
                        & " AND aPmt.IdCkAct = " & CStr(li_IdCkAct) _
                        & " AND aCoDpo.TaxDed = " & CStr(cEnum.TaxDed.Tax)
                End If
                lo_DacT = New OleDb.OleDbDataAdapter
                lo_DacT.SelectCommand = lo_CmdS
                ldt_DataTable = New DataTable
                ' Like the payroll section, this loads only the Ids. Each payment is then loaded
                ' in full inside the loop.
                lo_DacT.Fill(ldt_DataTable)

                ' ---- loop here
                fMain.ProgressStart("Exporting Tax Deposit Data:", ldt_DataTable.Rows.Count)
                li_Ln = 0
                For Each ldr_R In ldt_DataTable.Rows
                    li_Ln += 1
                    fMain.ProgressUpdate(li_Ln, "")
                    ' Tax and deduction payments are loaded with True, unlike payroll and 1099
                    ' items.
                    lo_Pmt = New clsPmt(CInt(ldr_R("Id")), True)
                    ' The skip, reset, sign and counter rules below match the payroll section
                    ' exactly, but they update the PmtTax counters.
                    With lo_Pmt
                        ' ---- reset switch if user checked it
                        If lb_IncAll Then
                            If .Status = RenbeTix.Support.cEnum.Status.Active Then
                                If cGen.BitCheck(.Switches, 2) = True Then
                                    .Switches = cGen.BitReset(.Switches, 2)
                                End If
                            End If
                        End If

                        ' ---- process item if user wants it
                        If Not cGen.BitCheck(.Switches, 2) Then
                            ' A non-active payment is exported only when "Reversing" is on, and
                            ' then every row it writes, including the deposit row, carries a
                            ' negative amount.
                            If (.Status = RenbeTix.Support.cEnum.Status.Active) Or lb_IncReversing Then
                                Select Case .Status
                                    Case RenbeTix.Support.cEnum.Status.Active
                                        mu_Log.PmtTaxCount += 1
                                        lin_Sign = 1
                                    Case Else
                                        mu_Log.PmtTaxReversed += 1
                                        lin_Sign = -1
                                End Select

                                ' ---- get comp dedpmt name
                                lo_CoDpo = New clsCoDpo(.IdCoDpo)

                                ' ---- get check number
                                Select Case ls_Checks
                                    Case "Existing"
                                        If .CheckNumber < 0 Then
                                            ls_CheckNo = "0"
                                        Else
                                            ls_CheckNo = CStr(.CheckNumber)
                                        End If
                                    Case "To Be Printed"
                                        ls_CheckNo = "PRINT"
                                    Case Else
                                        ' Payroll and payment sections index the same
                                        ' lin_NextCheck array. If payroll left account 2's counter
                                        ' at 1005, the first tax payment drawn on account 2 gets
                                        ' 1005.
                                        ls_CheckNo = CStr(lin_NextCheck(.IdCkAct))
                                        .CheckNumber = lin_NextCheck(.IdCkAct)
                                        .SaveCheckNumber()
                                        lin_NextCheck(.IdCkAct) += 1
                                End Select

                                ' ---- export line
                                For Each lo_PmtLn In .LineAL
                                    ' Every non-zero line is written here in the first amount
                                    ' column, refund lines included. Refund lines are written
                                    ' again below in the second column.
                                    If lo_PmtLn.Amount <> 0 Then
                                        ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, Support.cEnumB.ExCategory.PyTaxDed, Support.cEnum.ExFamily.Dp_Tp_Line, lo_PmtLn.IdCoDpoLine)
                                        If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                            ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PyTaxDed, Support.cEnum.ExFamily.Dp_Tp_Line, lo_PmtLn.IdCoDpoLine)
                                        End If
                                        lf_Export.Write("""" & ls_Account & """" & ",")
                                        lf_Export.Write("""" & Format(.DateOfPayment, ls_DateFormat) & """" & ",")
                                        ' For example, with line amounts 300 and 200 and a payment
                                        ' amount of 500, the first column gets 300 and 200 here,
                                        ' and the deposit row below puts 500 in the second column.
                                        lf_Export.Write("""" & Format(lo_PmtLn.Amount * lin_Sign, "0.00") & """" & ",")
                                        lf_Export.Write("""""" & ",")
                                        lf_Export.Write("""" & lo_PmtLn.Title & """" & ",")
                                        lf_Export.Write("""" & ls_CheckNo & """")
                                        ' The payee name is used whatever name format is chosen.
                                        If lb_IncNames Then
                                            lf_Export.Write(",""" & lo_CoDpo.Payee & """")
                                        End If
                                        ' Deposits have no SSAN or number. Empty quoted fields
                                        ' keep the column count equal to payroll rows when these
                                        ' options are on.
                                        If lb_IncSSAN Then
                                            lf_Export.Write(",""""")
                                        End If
                                        If lb_IncNum Then
                                            lf_Export.Write(",""""")
                                        End If
                                        lf_Export.WriteLine()
                                    End If
                                Next lo_PmtLn

                                ' ---- export deposit
                                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, Support.cEnumB.ExCategory.PyTaxDed, Support.cEnum.ExFamily.Dp_Tp_Deposit, .IdCoDpo)
                                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                    ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PyTaxDed, Support.cEnum.ExFamily.Dp_Tp_Deposit, .IdCoDpo)
                                End If
                                lf_Export.Write("""" & ls_Account & """" & ",")
                                lf_Export.Write("""" & Format(.DateOfPayment, ls_DateFormat) & """" & ",")
                                lf_Export.Write("""""" & ",")
                                ' PaymentAmount takes the item's sign too, so a reversed deposit
                                ' writes a negative total next to its negative line rows.
                                lf_Export.Write("""" & Format(.PaymentAmount * lin_Sign, "0.00") & """" & ",")
                                lf_Export.Write("""" & "Deposit Amount" & """" & ",")
                                lf_Export.Write("""" & ls_CheckNo & """")
                                If lb_IncNames Then
                                    lf_Export.Write(",""" & lo_CoDpo.Payee & """")
                                End If
                                If lb_IncSSAN Then
                                    lf_Export.Write(",""""")
                                End If
                                If lb_IncNum Then
                                    lf_Export.Write(",""""")
                                End If
                                lf_Export.WriteLine()

                                ' ---- export refunds
                                For Each lo_PmtLn In .LineAL
                                    ' A row is written here only for a line that is both non-zero
                                    ' and a refund. It goes in the second amount column under the
                                    ' refunds family.
                                    If lo_PmtLn.Amount <> 0 And lo_PmtLn.IsRefund Then
                                        ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, Support.cEnumB.ExCategory.PyTaxDed, Support.cEnum.ExFamily.Dp_Tp_Refunds, lo_PmtLn.IdCoDpoLine)
                                        If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                            ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PyTaxDed, Support.cEnum.ExFamily.Dp_Tp_Refunds, lo_PmtLn.IdCoDpoLine)
                                        End If
                                        lf_Export.Write("""" & ls_Account & """" & ",")
                                        lf_Export.Write("""" & Format(.DateOfPayment, ls_DateFormat) & """" & ",")
                                        lf_Export.Write("""""" & ",")
                                        lf_Export.Write("""" & Format(lo_PmtLn.Amount * lin_Sign, "0.00") & """" & ",")
                                        lf_Export.Write("""" & lo_PmtLn.Title & """" & ",")
                                        lf_Export.Write("""" & ls_CheckNo & """")
                                        If lb_IncNames Then
                                            lf_Export.Write(",""" & lo_CoDpo.Payee & """")
                                        End If
                                        If lb_IncSSAN Then
                                            lf_Export.Write(",""""")
                                        End If
                                        If lb_IncNum Then
                                            lf_Export.Write(",""""")
                                        End If
                                        lf_Export.WriteLine()
                                    End If
                                Next lo_PmtLn

                                ' ---- set statii
                                .ThrowSwitch(RenbeTix.Support.cEnum.PySwitches.Exported, SAME_PAID_OFF_NOW)

                            End If
                        Else
                            ' As in payroll, the skipped count only includes active payments held
                            ' back by bit 2.
                            If .Status = RenbeTix.Support.cEnum.Status.Active Then
                                mu_Log.PmtTaxSkipped += 1
                            End If
                        End If
                    End With
                Next ldr_R
            End If

            fMain.ProgressEnd()

            ' ---- export Pmt Ded  ----------------------------------------------
            '
            If CBool(ao_Ex.GetSetting("Include Deduction Payments", "0")) Then
                ' The deduction payment flag is set before the query so the report lists the
                ' section as included even when nothing matches.
                mu_Log.IsPmtDedActive = True

                If li_IdCkAct = 0 Then
                    ' This query is the same as the tax deposit query except for the Deduction
                    ' filter. Deduction payments are mapped under the PyDeductions category
                    ' instead of PyTaxDed.
                    lo_CmdS.CommandText = _
                        "SELECT aPmt.Id " _
                        & "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " _
                        & "WHERE DateOfPayment BETWEEN " & DTCHAR & SqlDate(ad_DateStart) & DTCHAR _
                        & " AND " & DTCHAR & SqlDate(ad_DateEnd) & DTCHAR _
                        & " AND aCoDpo.TaxDed = " & CStr(cEnum.TaxDed.Deduction)
                Else
                    lo_CmdS.CommandText = _
                        "SELECT aPmt.Id " _
                        & "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " _
                        & "WHERE DateOfPayment BETWEEN " & DTCHAR & SqlDate(ad_DateStart) & DTCHAR _
                        & " AND " & DTCHAR & SqlDate(ad_DateEnd) & DTCHAR _
                        & " AND aPmt.IdCkAct = " & CStr(li_IdCkAct) _
                        & " AND aCoDpo.TaxDed = " & CStr(cEnum.TaxDed.Deduction)
                End If
                lo_DacT = New OleDb.OleDbDataAdapter
                lo_DacT.SelectCommand = lo_CmdS
                ldt_DataTable = New DataTable
                ' The table again holds Ids only, filtered to deduction-type deposit records by
                ' the query above.
                lo_DacT.Fill(ldt_DataTable)

                ' ---- loop here
                fMain.ProgressStart("Exporting Deduction Payment Data:", ldt_DataTable.Rows.Count)
                li_Ln = 0
                For Each ldr_R In ldt_DataTable.Rows
                    li_Ln += 1
                    fMain.ProgressUpdate(li_Ln, "")
                    ' Loaded the same way as tax deposit payments. The steps that follow repeat
                    ' the tax section with the PyDeductions category in every account lookup.
                    lo_Pmt = New clsPmt(CInt(ldr_R("Id")), True)
                    With lo_Pmt
                        ' ---- reset switch if user checked it
                        If lb_IncAll Then
                            If .Status = RenbeTix.Support.cEnum.Status.Active Then
                                If cGen.BitCheck(.Switches, 2) = True Then
                                    .Switches = cGen.BitReset(.Switches, 2)
                                End If
                            End If
                        End If

                        ' ---- process item if user wants it
                        If Not cGen.BitCheck(.Switches, 2) Then
                            ' The same reversal rule applies as elsewhere: active items get sign 1
                            ' and count toward PmtDedCount, while others need "Reversing" and
                            ' count as reversed.
                            If (.Status = RenbeTix.Support.cEnum.Status.Active) Or lb_IncReversing Then
                                Select Case .Status
                                    Case RenbeTix.Support.cEnum.Status.Active
                                        mu_Log.PmtDedCount += 1
                                        lin_Sign = 1
                                    Case Else
                                        mu_Log.PmtDedReversed += 1
                                        lin_Sign = -1
                                End Select

                                ' ---- get comp dedpmt name
                                lo_CoDpo = New clsCoDpo(.IdCoDpo)

                                ' ---- get check number
                                Select Case ls_Checks
                                    Case "Existing"
                                        If .CheckNumber < 0 Then
                                            ls_CheckNo = "0"
                                        Else
                                            ls_CheckNo = CStr(.CheckNumber)
                                        End If
                                    Case "To Be Printed"
                                        ls_CheckNo = "PRINT"
                                    Case Else
                                        ' This continues the shared per-account counter, so
                                        ' deduction payments take numbers after any paychecks and
                                        ' tax payments on the same account in this run.
                                        ls_CheckNo = CStr(lin_NextCheck(.IdCkAct))
                                        .CheckNumber = lin_NextCheck(.IdCkAct)
                                        .SaveCheckNumber()
                                        lin_NextCheck(.IdCkAct) += 1
                                End Select

                                ' ---- export line
                                For Each lo_PmtLn In .LineAL
                                    ' Same layout as tax deposit lines, but mapped under the
                                    ' deduction category.
                                    If lo_PmtLn.Amount <> 0 Then
                                        ' The family and line Id are the same as in the tax
                                        ' section. Only the category differs, so a tax line and a
                                        ' deduction line with the same Id can map to different
                                        ' accounts.
                                        ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, Support.cEnumB.ExCategory.PyDeductions, Support.cEnum.ExFamily.Dp_Tp_Line, lo_PmtLn.IdCoDpoLine)
                                        If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                            ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PyDeductions, Support.cEnum.ExFamily.Dp_Tp_Line, lo_PmtLn.IdCoDpoLine)
                                        End If
                                        lf_Export.Write("""" & ls_Account & """" & ",")
                                        lf_Export.Write("""" & Format(.DateOfPayment, ls_DateFormat) & """" & ",")
                                        lf_Export.Write("""" & Format(lo_PmtLn.Amount * lin_Sign, "0.00") & """" & ",")
                                        lf_Export.Write("""""" & ",")
                                        lf_Export.Write("""" & lo_PmtLn.Title & """" & ",")
                                        lf_Export.Write("""" & ls_CheckNo & """")
                                        If lb_IncNames Then
                                            lf_Export.Write(",""" & lo_CoDpo.Payee & """")
                                        End If
                                        If lb_IncSSAN Then
                                            lf_Export.Write(",""""")
                                        End If
                                        If lb_IncNum Then
                                            lf_Export.Write(",""""")
                                        End If
                                        lf_Export.WriteLine()
                                    End If
                                Next lo_PmtLn

                                ' ---- export deposit
                                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, Support.cEnumB.ExCategory.PyDeductions, Support.cEnum.ExFamily.Dp_Tp_Deposit, .IdCoDpo)
                                ' A missing deposit account is recorded under PyDeductions. The
                                ' report therefore lists it apart from a missing tax deposit
                                ' account for the same family.
                                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                    ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PyDeductions, Support.cEnum.ExFamily.Dp_Tp_Deposit, .IdCoDpo)
                                End If
                                lf_Export.Write("""" & ls_Account & """" & ",")
                                lf_Export.Write("""" & Format(.DateOfPayment, ls_DateFormat) & """" & ",")
                                lf_Export.Write("""""" & ",")
                                ' As with tax deposits, the total goes in the second amount column
                                ' with the item's sign, and the row is written whatever its value.
                                lf_Export.Write("""" & Format(.PaymentAmount * lin_Sign, "0.00") & """" & ",")
                                lf_Export.Write("""" & "Deposit Amount" & """" & ",")
                                lf_Export.Write("""" & ls_CheckNo & """")
                                If lb_IncNames Then
                                    lf_Export.Write(",""" & lo_CoDpo.Payee & """")
                                End If
                                If lb_IncSSAN Then
                                    lf_Export.Write(",""""")
                                End If
                                If lb_IncNum Then
                                    lf_Export.Write(",""""")
                                End If
                                lf_Export.WriteLine()

                                ' ---- export refunds
                                For Each lo_PmtLn In .LineAL
                                    ' Refund lines are written again here in the second amount
                                    ' column, in addition to their first-column rows above.
                                    If lo_PmtLn.Amount <> 0 And lo_PmtLn.IsRefund Then
                                        ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, Support.cEnumB.ExCategory.PyDeductions, Support.cEnum.ExFamily.Dp_Tp_Refunds, lo_PmtLn.IdCoDpoLine)
                                        If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                            ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PyDeductions, Support.cEnum.ExFamily.Dp_Tp_Refunds, lo_PmtLn.IdCoDpoLine)
                                        End If
                                        lf_Export.Write("""" & ls_Account & """" & ",")
                                        lf_Export.Write("""" & Format(.DateOfPayment, ls_DateFormat) & """" & ",")
                                        lf_Export.Write("""""" & ",")
                                        lf_Export.Write("""" & Format(lo_PmtLn.Amount * lin_Sign, "0.00") & """" & ",")
                                        lf_Export.Write("""" & lo_PmtLn.Title & """" & ",")
                                        lf_Export.Write("""" & ls_CheckNo & """")
                                        If lb_IncNames Then
                                            lf_Export.Write(",""" & lo_CoDpo.Payee & """")
                                        End If
                                        If lb_IncSSAN Then
                                            lf_Export.Write(",""""")
                                        End If
                                        If lb_IncNum Then
                                            lf_Export.Write(",""""")
                                        End If
                                        lf_Export.WriteLine()
                                    End If
                                Next lo_PmtLn

                                ' ---- set statii
                                .ThrowSwitch(RenbeTix.Support.cEnum.PySwitches.Exported, SAME_PAID_OFF_NOW)

                            End If
                        Else
                            ' Only active deduction payments held back by bit 2 add to the skipped
                            ' count.
                            If .Status = cEnum.Status.Active Then
                                mu_Log.PmtDedSkipped += 1
                            End If
                        End If
                    End With
                Next ldr_R
            End If

            fMain.ProgressEnd()

            ' ---- export Pa  ---------------------------------------------------
            '
            If CBool(ao_Ex.GetSetting("Include Form 1099", "0")) Then
                ' The 1099 flag is set when the section is included, before any rows are read.
                mu_Log.IsPaActive = True

                If li_IdCkAct = 0 Then
                    ' Contractor payments are ordered by pay date and then the recipient list
                    ' position.
                    lo_CmdS.CommandText = _
                        "SELECT aPa.Id " _
                        & "FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " _
                        & "WHERE PayDate BETWEEN " & DTCHAR & SqlDate(ad_DateStart) & DTCHAR _
                        & " AND " & DTCHAR & SqlDate(ad_DateEnd) & DTCHAR _
                        & " ORDER BY aPa.PayDate, aRc.ListPosition"
                Else
                    lo_CmdS.CommandText = _
                        "SELECT aPa.Id " _
                        & "FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " _
                        & "WHERE PayDate BETWEEN " & DTCHAR & SqlDate(ad_DateStart) & DTCHAR _
                        & " AND " & DTCHAR & SqlDate(ad_DateEnd) & DTCHAR _
                        & " AND aPa.IdCkAct = " & CStr(li_IdCkAct) _
                        & " ORDER BY aPa.PayDate, aRc.ListPosition"
                End If
                lo_DacT = New OleDb.OleDbDataAdapter
                lo_DacT.SelectCommand = lo_CmdS
                ldt_DataTable = New DataTable
                ' Rows come back in pay date then recipient list order, so sequential check
                ' numbers follow that order within this section.
                lo_DacT.Fill(ldt_DataTable)

                ' ---- loop here
                fMain.ProgressStart("Exporting Form 1099 Data:", ldt_DataTable.Rows.Count)
                li_Ln = 0
                For Each ldr_R In ldt_DataTable.Rows
                    li_Ln += 1
                    fMain.ProgressUpdate(li_Ln, "")
                    ' Contractor payments use the same skip, reversal and check number rules as
                    ' payroll.
                    lo_Pa = New clsPa(CInt(ldr_R("Id")), False)
                    ' The skip, reset, sign and counter steps mirror the payroll section and
                    ' update the Pa counters.
                    With lo_Pa
                        ' ---- reset switch if user checked it
                        If lb_IncAll Then
                            If .Status = RenbeTix.Support.cEnum.Status.Active Then
                                If cGen.BitCheck(.Switches, 2) = True Then
                                    .Switches = cGen.BitReset(.Switches, 2)
                                End If
                            End If
                        End If

                        ' ---- process item if user wants it
                        If Not cGen.BitCheck(.Switches, 2) Then
                            ' A non-active contractor payment needs "Reversing" to be exported,
                            ' and then every one of its rows is negated.
                            If (.Status = RenbeTix.Support.cEnum.Status.Active) Or lb_IncReversing Then
                                Select Case .Status
                                    Case RenbeTix.Support.cEnum.Status.Active
                                        mu_Log.PaCount += 1
                                        lin_Sign = 1
                                    Case Else
                                        mu_Log.PaReversed += 1
                                        lin_Sign = -1
                                End Select

                                ' ---- load object
                                lo_Rc = New clsRc(.IdRc)

                                ' ---- get check number
                                Select Case ls_Checks
                                    ' Check numbers follow the same three options. Sequential
                                    ' numbers continue from whatever the earlier sections left in
                                    ' each account's counter.
                                    Case "Existing"
                                        If .CheckNumber < 0 Then
                                            ls_CheckNo = "0"
                                        Else
                                            ls_CheckNo = CStr(.CheckNumber)
                                        End If
                                    Case "To Be Printed"
                                        ls_CheckNo = "PRINT"
                                    Case Else
                                        ' The new number is saved on the contractor payment before
                                        ' any rows are written, and the account's counter moves on
                                        ' by one.
                                        ls_CheckNo = CStr(lin_NextCheck(.IdCkAct))
                                        .CheckNumber = lin_NextCheck(.IdCkAct)
                                        .SaveCheckNumber()
                                        lin_NextCheck(.IdCkAct) += 1
                                End Select

                                ' ---- export incomes
                                For Each lo_PaCmp In .CmpAL
                                    ' Every compensation line with a non-zero amount goes in the
                                    ' first amount column, non-monetary ones included. Those are
                                    ' repeated later in the second column.
                                    If lo_PaCmp.Amount <> 0 Then
                                        ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, Support.cEnumB.ExCategory.PaComp, cEnum.ExFamily.Pa_Pay_Comp, lo_PaCmp.IdCoCmp)
                                        If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                            ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PaComp, Support.cEnum.ExFamily.Pa_Pay_Comp, lo_PaCmp.IdCoCmp)
                                        End If
                                        lf_Export.Write("""" & ls_Account & """" & ",")
                                        lf_Export.Write("""" & Format(.PayDate, ls_DateFormat) & """" & ",")
                                        ' For example, a compensation amount of 750 is written as
                                        ' "750.00", or as "-750.00" for a reversal.
                                        lf_Export.Write("""" & Format(lo_PaCmp.Amount * lin_Sign, "0.00") & """" & ",")
                                        lf_Export.Write("""""" & ",")
                                        lf_Export.Write("""" & lo_PaCmp.Title & """" & ",")
                                        lf_Export.Write("""" & ls_CheckNo & """")
                                        If lb_IncNames Then
                                            lf_Export.Write(",""" & lo_Rc.Name.FormattedAs(le_NameFmt) & """")
                                        End If
                                        If lb_IncSSAN Then
                                            lf_Export.Write(",""" & lo_Rc.SSAN & """")
                                        End If
                                        If lb_IncNum Then
                                            ' For contractors, the optional number field holds the
                                            ' recipient's Account value rather than an employee
                                            ' number.
                                            lf_Export.Write(",""" & lo_Rc.Account & """")
                                        End If
                                        lf_Export.WriteLine()
                                    End If
                                Next lo_PaCmp

                                ' ---- export net
                                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, Support.cEnumB.ExCategory.PaComp, cEnum.ExFamily.PyNetFamily, 1)
                                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                    ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PaComp, Support.cEnum.ExFamily.PyNetFamily, 1)
                                End If
                                ' The contractor net row is written for every exported payment,
                                ' with no zero test and no use of "Include Net". Its account comes
                                ' from the net family with key 1 under the PaComp category.
                                lf_Export.Write("""" & ls_Account & """" & ",")
                                lf_Export.Write("""" & Format(.PayDate, ls_DateFormat) & """" & ",")
                                lf_Export.Write("""""" & ",")
                                ' Net pay goes in the second amount column with the item's sign,
                                ' the same column payroll net uses.
                                lf_Export.Write("""" & Format(lo_Pa.NetPay * lin_Sign, "0.00") & """" & ",")
                                lf_Export.Write("""" & "Net Pay" & """" & ",")
                                lf_Export.Write("""" & ls_CheckNo & """")
                                If lb_IncNames Then
                                    lf_Export.Write(",""" & lo_Rc.Name.FormattedAs(le_NameFmt) & """")
                                End If
                                If lb_IncSSAN Then
                                    lf_Export.Write(",""" & lo_Rc.SSAN & """")
                                End If
                                If lb_IncNum Then
                                    lf_Export.Write(",""" & lo_Rc.Account & """")
                                End If
                                lf_Export.WriteLine()

                                ' ---- export taxes
                                For Each lo_PaTax In .TaxAL
                                    ' Every tax line is written, zero amounts included, because
                                    ' this loop has no amount test. Each one goes in the second
                                    ' amount column under the contractor taxes family.
                                    ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, Support.cEnumB.ExCategory.PaComp, cEnum.ExFamily.Pa_Ctp_Taxes, lo_PaTax.IdCoTax)
                                    If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                        ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PaComp, Support.cEnum.ExFamily.Pa_Ctp_Taxes, lo_PaTax.IdCoTax)
                                    End If
                                    lf_Export.Write("""" & ls_Account & """" & ",")
                                    lf_Export.Write("""" & Format(.PayDate, ls_DateFormat) & """" & ",")
                                    lf_Export.Write("""""" & ",")
                                    ' Tax amounts use the same sign and two-decimal format as the
                                    ' other rows, so a reversed payment also negates its taxes.
                                    lf_Export.Write("""" & Format(lo_PaTax.Amount * lin_Sign, "0.00") & """" & ",")
                                    lf_Export.Write("""" & lo_PaTax.Title & """" & ",")
                                    lf_Export.Write("""" & ls_CheckNo & """")
                                    If lb_IncNames Then
                                        lf_Export.Write(",""" & lo_Rc.Name.FormattedAs(le_NameFmt) & """")
                                    End If
                                    If lb_IncSSAN Then
                                        lf_Export.Write(",""" & lo_Rc.SSAN & """")
                                    End If
                                    If lb_IncNum Then
                                        lf_Export.Write(",""" & lo_Rc.Account & """")
                                    End If
                                    lf_Export.WriteLine()
                                Next lo_PaTax

                                ' ---- export other deductions
                                For Each lo_PaCmp In .CmpAL
                                    ' Non-monetary compensation is repeated here in the second
                                    ' amount column, under the same non-monetary family payroll
                                    ' uses but in the PaComp category.
                                    If lo_PaCmp.Amount <> 0 And lo_PaCmp.NonMonetary Then
                                        ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, Support.cEnumB.ExCategory.PaComp, cEnum.ExFamily.Py_CTP_NonMonetary, lo_PaCmp.IdCoCmp)
                                        If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                            ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PaComp, Support.cEnum.ExFamily.Py_CTP_NonMonetary, lo_PaCmp.IdCoCmp)
                                        End If
                                        lf_Export.Write("""" & ls_Account & """" & ",")
                                        lf_Export.Write("""" & Format(.PayDate, ls_DateFormat) & """" & ",")
                                        lf_Export.Write("""""" & ",")
                                        lf_Export.Write("""" & Format(lo_PaCmp.Amount * lin_Sign, "0.00") & """" & ",")
                                        lf_Export.Write("""" & lo_PaCmp.Title & """" & ",")
                                        lf_Export.Write("""" & ls_CheckNo & """")
                                        If lb_IncNames Then
                                            lf_Export.Write(",""" & lo_Rc.Name.FormattedAs(le_NameFmt) & """")
                                        End If
                                        If lb_IncSSAN Then
                                            lf_Export.Write(",""" & lo_Rc.SSAN & """")
                                        End If
                                        If lb_IncNum Then
                                            lf_Export.Write(",""" & lo_Rc.Account & """")
                                        End If
                                        lf_Export.WriteLine()
                                    End If
                                Next lo_PaCmp

                                ' ---- set statii
                                .ThrowSwitch(RenbeTix.Support.cEnum.PySwitches.Exported, SAME_PAID_OFF_NOW)

                            End If
                        Else
                            ' Only active contractor payments held back by bit 2 count as skipped.
                            If .Status = RenbeTix.Support.cEnum.Status.Active Then
                                mu_Log.PaSkipped += 1
                            End If
                        End If
                    End With
                Next ldr_R
            Else
                ' With 1099 export off, the flag stays False and all Pa counters stay at zero.
                mu_Log.IsPaActive = False
            End If

            ' Each section ends its progress bar here whether or not it ran, so the bar is closed
            ' before the counters are saved.
            fMain.ProgressEnd()

            ' The advanced counters are saved back, so the next export with new numbers goes on
            ' from them.
            For li_Id As Integer = 0 To lin_NextCheck.GetUpperBound(0)
                ' This step runs only if every section finished without an exception. Every slot
                ' is written back, including those for options that assigned no numbers, in which
                ' case the values read at the start are saved unchanged.
                ao_Ex.SaveSetting("Next Check Number: " & CStr(li_Id), CStr(lin_NextCheck(li_Id)))
            Next li_Id

            ' ---- determine end result
            If mu_Log.PyCount = 0 And mu_Log.PmtTaxCount = 0 And mu_Log.PmtDedCount = 0 And mu_Log.PaCount = 0 Then
                ' Only the four exported counts decide this. A run where every item was skipped or
                ' reversed still counts as having found nothing.
                mu_Log.Result = cEnumB.ExResult.Warning
                mu_Log.Reason = "There was nothing found to export."
            Else
                ' Any one exported item in any section is enough for Success. The empty reason
                ' leaves nothing extra to show on the report.
                mu_Log.Result = cEnumB.ExResult.Success
                mu_Log.Reason = ""
            End If
            ' Missing accounts override both Success and Warning. The report then lists them after
            ' this reason text.
            If ao_Ex.MissingAccountAL.Count > 0 Then
                ' This test runs after the Success or Warning choice, so a run with exports and
                ' missing accounts ends with the MissingAccounts result.
                mu_Log.Result = cEnumB.ExResult.MissingAccounts
                mu_Log.Reason = "However, the account number for the following items was missing:"
            End If
        Catch lex_File
            ' File errors, such as a path that does not exist or a file in use, land here with the
            ' system message as the reason. Rows already written stay in the file.
            mu_Log.Result = cEnumB.ExResult.IOerror
            mu_Log.Reason = lex_File.Message
        Catch lex_Ops
            ' Any other failure, such as a bad setting value or a query error, is also reported as
            ' an IOerror result with its message as the reason.
            mu_Log.Result = cEnumB.ExResult.IOerror
            mu_Log.Reason = lex_Ops.Message
        Finally
            ' The writer is Nothing when opening the file failed. Closing it otherwise flushes
            ' what was written.
            If lf_Export IsNot Nothing Then
                ' Closing in Finally releases the file even after an error, so the file can be
                ' opened again by a later export.
                lf_Export.Close()
            End If

            ' ---- show results
            mu_Log.MissingAL = ao_Ex.MissingAccountAL

            ' The cursor is restored whether or not the export succeeded.
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Displays the log from the most recent DoExport.
    ''' </summary>
    Public Shared Sub ShowReport()

        ' Each call builds a new controller and stores it in go_RpController, replacing any
        ' earlier one, with the export log report identifier.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.RcpExLog, "**", 0, Nothing)
        ' The controller builds the report from whatever mu_Log holds at this moment, meaning the
        ' most recent export's counts, result, reason and missing accounts.
        go_RpController.Generate(mu_Log)
        ' Display runs only after Generate has built the report from the log.
        go_RpController.Display()

    End Sub

    ''' <summary>
    ''' Formats a date for the SQL text in the four section queries. The caller places DTCHAR on
    ''' both sides of the result.
    ''' </summary>
    Private Shared Function SqlDate(ByVal ad_Date As Date) As String
        ' The invariant culture keeps the text the same on any machine locale. A Date with no time
        ' part formats its time as 00:00:00.
        Return ad_Date.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
