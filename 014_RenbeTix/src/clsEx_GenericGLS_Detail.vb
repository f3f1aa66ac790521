' Writes payroll, tax deposit, deduction payment and 1099 payment records for a date range to a
' quoted comma-separated file, one debit or credit row per account line, and records the outcome
' in a shared log that ShowReport later renders. DoExport reads its options through
' ao_Ex.GetSetting and loads a check counter for each bank account. It then runs up to four
' sections in a fixed order; each one queries record ids, loads an object per id and writes that
' object's rows. Each exported item gets its Exported switch set, accounts that GetAccount cannot
' map are collected in ao_Ex.MissingAccountAL, and the counters are saved back as settings at the
' end. ShowReport only reads mu_Log, so it must follow DoExport.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support


''' <summary>
''' Every member shown is Shared, so the export runs without an instance and the log stays at class
''' level between the export call and the report call.
''' </summary>
Public Class clsEx_GenericGLS_Detail


    ''' <summary>
    ''' Shared log record that DoExport fills and ShowReport reads. Because it outlives each call,
    ''' DoExport resets every count and flag before exporting, so a second run does not add to the
    ''' totals of the first.
    ''' </summary>
    Private Shared mu_Log As clsRpMC_ExLog.ExLogType

#Region "Export Routine"
    ''' <summary>
    ''' Exports everything dated from ad_DateStart to ad_DateEnd inclusive, since each query uses
    ''' BETWEEN with both full date-time values. No exception leaves this method: each one becomes a
    ''' Failure result in mu_Log, so callers learn the outcome only through the log or through
    ''' ShowReport.
    ''' </summary>
    Friend Shared Sub DoExport(ByVal ao_Ex As clsEx, _
                        ByVal ad_DateStart As Date, ByVal ad_DateEnd As Date)


        Dim loCmd As OleDb.OleDbCommand
        Dim loDa As OleDb.OleDbDataAdapter
        Dim loDt As DataTable
        Dim loRow As DataRow

        ' Used only for the scan of bank account ids, and closed before the same command runs the
        ' section queries.
        Dim loDr As OleDb.OleDbDataReader

        ' When True, items whose Exported switch is already set are written again instead of being
        ' counted as skipped.
        Dim llIncludeAll As Boolean
        ' Only the exact texts Existing and To Be Printed are matched below; every other value,
        ' misspellings included, falls to the branch that assigns new numbers per bank account.
        Dim lsCheckNumberOption As String

        ' Runs from 1 up to the row count of the current section, and is reset to 0 when each
        ' section starts.
        Dim lnProgress As Integer
        Dim lnActId As Integer
        ' Amount written for the current deduction, either the stored amount or a value computed
        ' by clsPy.CalculateCoDed.
        Dim lnDed As Decimal

        ' Holds one next-check counter per bank account, indexed directly by IdCkAct. It starts
        ' with only slot 0 and grows below to the highest account id. Example: account ids
        ' 1, 2 and 4 give slots 0 to 4, and slot 3 simply stays unused.
        Dim laNextCheck(0) As Integer
        Dim lnNextCheck As Integer



        ''''''''''''''''''''''''''''''''''''''''''
        ' Extraction object variables
        ''''''''''''''''''''''''''''''''''''''''''
        Dim loEm As clsEm
        Dim loPaCmp As clsPaCmp
        Dim loPaTax As clsPaTax
        Dim loPy As clsPy
        Dim loPyDed As clsPyDed
        Dim loPyInc As clsPyInc
        Dim loPa As clsPa
        Dim loPmt As clsPmt
        Dim loPmtLine As clsPmtLine
        Dim loCoDpo As clsCoDpo
        Dim loRc As clsRc
        '''''''''''''''''''''''''''''''''''''''''

        Dim lsTempFile As String

        ' Account text returned by GetAccount. An empty or Nothing value still goes into the row
        ' as an empty quoted field, because VB string concatenation treats Nothing as an empty
        ' string.
        Dim lsAccount As String

        ' Set once per item and reused on every row of that item, so all rows of one paycheck or
        ' payment carry the same reference.
        Dim lsCheckNumber As String

        ' Declared without a value, so it stays Nothing if opening the file throws; the Finally
        ' block relies on this when it checks before closing.
        Dim loWrite As IO.StreamWriter

        Dim lnX As Integer

        '''''''''''''''''''''''''''''''''''''''''''''''''''''

        ' Initialize the command objects
        ' --------------------------------------------------------------
        loCmd = New OleDb.OleDbCommand
        ' This one command object serves every query in the method: each section replaces its
        ' CommandText and hands it to a new data adapter, all on the company connection.
        loCmd.Connection = go_Company.Connection

        ' Initialize some basic variables
        ' --------------------------------------------------------------
        llIncludeAll = CBool(ao_Ex.GetSetting("Include All Items", "0"))


        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '' Initialize the Check Number setup for each account

        lsCheckNumberOption = ao_Ex.GetSetting("Check Number Option", "Existing")

        ' Load the initial check number
        ' ---------------------------------------------------------------------
        lnNextCheck = CInt(ao_Ex.GetSetting("Next Check Number", "0"))


        ' Size the check number array to the highest bank account id
        ' ---------------------------------------------------------------------
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        loCmd.CommandText = "SELECT Id FROM aCkAct"

        ' All bank accounts, inactive ones included, decide the array size, since older items may
        ' still be paid from an inactive account.
        loDr = loCmd.ExecuteReader

        ' The array only grows while ids are read, and the stored counters are loaded only after
        ' this loop ends. ReDim without Preserve throws away the existing contents, so loading the
        ' counters before the sizing would lose them.
        Do While loDr.Read

            lnActId = CInt(loDr("Id"))

            ' Example: ids read in the order 3, 1, 4 resize the array to upper bound 3, leave it
            ' as it is for 1, then resize it to upper bound 4.
            If lnActId > laNextCheck.GetUpperBound(0) Then

                ReDim laNextCheck(lnActId)

            End If

        Loop

        ' Closing the reader frees the command before it runs again through the data adapters.
        loDr.Close()

        ' Load the next check number for each bank account
        ' ---------------------------------------------------------------------
        For lnX = 0 To laNextCheck.GetUpperBound(0)
            ' Each slot reads its own setting, for example "Next Check Number: 2" for account 2,
            ' and defaults to 0 when that setting is absent. Unused slots such as gaps in the id
            ' sequence also read a setting and get 0.
            laNextCheck(lnX) = CInt(ao_Ex.GetSetting("Next Check Number: " & _
                                                CStr(lnX), "0"))

        Next lnX
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''


        '''''''''''''
        ' Start the log
        '''''''''''''
        ' clsRpMC_ExLog.ExLogType
        mu_Log.ExportName = "Export to: " & ao_Ex.Title
        ' The export range is stored so the report can show which dates were covered.
        mu_Log.DateStart = ad_DateStart
        mu_Log.DateEnd = ad_DateEnd

        ' Payroll
        mu_Log.IdCkAct = 0
        ' Each section flag starts False and turns True only when that section's setting enables
        ' it, so the report can tell a section that was turned off from one that found nothing.
        mu_Log.IsPyActive = False
        mu_Log.PyCount = 0
        mu_Log.PySkipped = 0

        ' Tax Deposits
        mu_Log.IsPmtTaxActive = False
        mu_Log.PmtTaxCount = 0
        mu_Log.PmtTaxSkipped = 0

        ' Deduction Payments
        mu_Log.IsPmtDedActive = False
        mu_Log.PmtDedCount = 0
        mu_Log.PmtDedSkipped = 0

        ' 1099/MR
        mu_Log.IsPaActive = False
        mu_Log.PaCount = 0
        mu_Log.PaSkipped = 0


        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Initialize the missing account collection.
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ao_Ex.MissingAccountAL.Clear()


        ' Opening the file, every section, closing the file and saving the counters all sit in
        ' this Try. An error anywhere therefore skips the remaining sections and the counter save,
        ' and it ends as a Failure result.
        Try


            ' Open the export file.
            lsTempFile = ao_Ex.GetSetting("Export File", "")
            ' Creates the file, or overwrites an existing file at that path, so each run replaces
            ' the previous output instead of appending to it.
            loWrite = New IO.StreamWriter(lsTempFile)

            ' ----------------------------------------------------------------------------------------------
            ' ----------------------------------------------------------------------------------------------
            ' Export the Paychecks
            If CBool(ao_Ex.GetSetting("Include Payroll", "1")) = True Then


                ' Payroll is the only section whose setting defaults to "1"; the other three
                ' sections run only when their setting is turned on.
                mu_Log.IsPyActive = True

                ' Initialize the command objects
                ' --------------------------------------------------------------
                loCmd.CommandText = "SELECT aPy.Id FROM aEm " & _
                                    "INNER JOIN aPy ON aEm.Id = aPy.IdEm " & _
                                    "WHERE PayDate BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                                    " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                                    " AND aPy.Status = " & _
                                    CInt(cEnum.RecStatus.Active) & _
                                    " ORDER BY aEm.ListPosition"
                ' The ids are loaded in full into a DataTable before the loop so the row count is
                ' known when the progress bar starts. Rows keep the employee ListPosition order
                ' given by the query.
                loDa = New OleDb.OleDbDataAdapter()
                loDa.SelectCommand = loCmd
                loDt = New DataTable

                loDa.Fill(loDt)

                ' Start the progress bar.
                fMain.ProgressStart("Exporting Payroll Data:", loDt.Rows.Count)
                lnProgress = 0

                For Each loRow In loDt.Rows

                    ' Update the progress bar.
                    lnProgress += 1
                    ' Progress advances for every row, whether the paycheck is then exported or
                    ' skipped.
                    fMain.ProgressUpdate(lnProgress, "")


                    ' ----------------------------------------------------
                    ' Setup the extraction object
                    ' ----------------------------------------------------
                    loPy = New clsPy(CInt(loRow("Id")), False)


                    ' If the exclusion switch is not set, or if
                    ' "Include All Payroll" is on, then do the extract.
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    If llIncludeAll = True Or _
                        cGen.BitCheck(loPy.Switches, cEnum.PySwitches.Exported) = False Then

                        ' Only paychecks that pass the test above are counted here and get rows;
                        ' their Exported switch is set after their last row, so a later run with
                        ' Include All Items off skips them. Because the test uses Or, BitCheck is
                        ' evaluated even when llIncludeAll is True.
                        mu_Log.PyCount += 1

                        ' The employee is loaded for its name, which goes into the last field of
                        ' every row for this paycheck.
                        loEm = New clsEm(loPy.IdEm, False)


                        ' Determine the check number.
                        ' -----------------------------------------------------------------
                        Select Case lsCheckNumberOption

                            ' Uses the number already stored on the paycheck, and any negative
                            ' value is written as "0". Example: -1 gives "0", while 1052 gives
                            ' "1052".
                            Case "Existing"
                                If loPy.CheckNumber < 0 Then
                                    lsCheckNumber = "0"
                                Else
                                    lsCheckNumber = CStr(loPy.CheckNumber)
                                End If


                            ' Writes the literal PRINT as the reference; no number is assigned to
                            ' the paycheck and the counters stay unchanged.
                            Case "To Be Printed"
                                lsCheckNumber = "PRINT"

                            ' Takes the counter for the paycheck's bank account, stores it on the
                            ' paycheck through SaveCheckNumber, then advances it. Example: with
                            ' laNextCheck(2) at 500, two paychecks from account 2 receive 500 and
                            ' 501, and the slot ends at 502.
                            Case Else
                                ' If cEnum.ExCheckNumberMethod.NewByBankAccount
                                loPy.CheckNumber = laNextCheck(loPy.IdCkAct)
                                loPy.SaveCheckNumber()
                                lsCheckNumber = CStr(loPy.CheckNumber)
                                ' The counter advances only after it has been used, so the value
                                ' saved at the end is the next unused number for that account.
                                laNextCheck(loPy.IdCkAct) += 1


                        End Select


                        ' Export Paycheck Income (Wages)
                        ' -------------------------------------------
                        For Each loPyInc In loPy.IncAL
                            ' Zero-amount income lines produce no row. Non-monetary lines with an
                            ' amount get a debit here and also a matching credit in the last loop
                            ' for this paycheck.
                            If loPyInc.Amount <> 0 Then

                                ' The lookup key is the export identifier, the Wages category, the
                                ' WagesWages family and the company income id, so each income type
                                ' can map to its own account.
                                lsAccount = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                             cEnumB.ExCategory.Wages, _
                                                             cEnum.ExFamily.WagesWages, _
                                                             loPyInc.IdCoInc)

                                ' A missing mapping is passed to AddToMissingAccounts every time
                                ' it is met, but the row is still written below with an empty
                                ' account field.
                                If IsNothing(lsAccount) OrElse lsAccount.Length = 0 Then
                                    ' Add to the missing account collection.
                                    ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Wages, _
                                                               cEnum.ExFamily.WagesWages, _
                                                               loPyInc.IdCoInc)

                                End If
                                '''''''''''''''''''''''''


                                loWrite.Write("""" & lsAccount & """" & ",") ' Debit Account Name


                                ' Every row has seven quoted fields in this order: account, date,
                                ' debit amount, credit amount, description, reference and name.
                                ' The date uses a two-digit year.
                                loWrite.Write("""" & Format(loPy.PayDate, "MM/dd/yy") & """" & _
                                              ",")
                                ' Amounts use two fixed decimals. Example: 1234.5 is written as
                                ' "1234.50".
                                loWrite.Write("""" & Format(loPyInc.Amount, "0.00") & """" & _
                                              ",") 'Debit Amount
                                ' An empty fourth field marks this as a debit row, because the
                                ' amount sits in the third field.
                                loWrite.Write("""""" & ",") ' Credit Account Name
                                loWrite.Write("""" & loPyInc.Title & """" & ",") 'Description

                                ' Holds the text from the Select Case above: a stored number, "0",
                                ' PRINT or a newly assigned number.
                                loWrite.Write("""" & lsCheckNumber & """" & ",") ' Reference Number


                                ' The name is written in last-first form, and WriteLine ends the
                                ' row.
                                loWrite.WriteLine("""" & _
                                                  loEm.Name.FormattedAs(cEnum.FormatName.LastFirst) & _
                                                  """")
                            End If

                        Next loPyInc


                        ' Export Paycheck Deduction Employee for Employer
                        ' -------------------------------------------
                        For Each loPyDed In loPy.DedAL

                            ' Only employer-paid deductions get a debit row. All deductions,
                            ' whatever their payer, are credited in the loop after the net pay
                            ' row.
                            If loPyDed.Payer = cEnum.DedPayer.Employer Then

                                ' Deductions calculated as a percent of what the employer pays get
                                ' their amount from CalculateCoDed with the pay date; all others
                                ' use their stored Amount.
                                If loPyDed.Calculation = cEnum.DedCalculation.PercentofEmployerPays Then
                                    lnDed = clsPy.CalculateCoDed(loPyDed, loPy.PayDate)
                                Else
                                    lnDed = loPyDed.Amount

                                End If


                                ' Employer deductions map through the WagesDedEmployer family by
                                ' company deduction id, which keeps them apart from the
                                ' WagesDedEmployee credits below.
                                lsAccount = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                             cEnumB.ExCategory.Wages, _
                                                             cEnum.ExFamily.WagesDedEmployer, _
                                                             loPyDed.IdCoDed)

                                If IsNothing(lsAccount) OrElse lsAccount.Length = 0 Then
                                    ' Add to the missing account collection.
                                    ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Wages, _
                                                               cEnum.ExFamily.WagesDedEmployer, _
                                                               loPyDed.IdCoDed)

                                End If


                                loWrite.Write("""" & lsAccount & """" & ",") ' Debit Account Name

                                loWrite.Write("""" & Format(loPy.PayDate, "MM/dd/yy") & """" & _
                                              ",")
                                ' A computed amount with more than two decimals is rounded to two
                                ' places when it is formatted here.
                                loWrite.Write("""" & Format(lnDed, "0.00") & """" & _
                                              ",") 'Debit Amount
                                loWrite.Write("""""" & ",") ' Credit Account Name
                                loWrite.Write("""" & loPyDed.Title & """" & ",") 'Description
                                loWrite.Write("""" & lsCheckNumber & """" & ",") ' Reference Number


                                loWrite.WriteLine("""" & _
                                                  loEm.Name.FormattedAs(cEnum.FormatName.LastFirst) & _
                                                  """")

                            End If

                        Next loPyDed


                        ' Export Net Pay
                        ' -------------------------------------------
                        lsAccount = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                     cEnumB.ExCategory.Wages, _
                                                     cEnum.ExFamily.WagesPayrollClear, _
                                                     1)

                        ' The clearing account is looked up with the fixed id 1 instead of an item
                        ' id, so every paycheck's net pay goes to the same mapped account, and any
                        ' gap is reported under that id.
                        If IsNothing(lsAccount) OrElse lsAccount.Length = 0 Then
                            ' Add to the missing account collection.
                            ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Wages, _
                                                       cEnum.ExFamily.WagesPayrollClear, _
                                                       1)

                        End If


                        loWrite.Write("""" & lsAccount & """" & ",") ' Debit Account Name

                        loWrite.Write("""" & Format(loPy.PayDate, "MM/dd/yy") & """" & _
                                      ",")
                        ' This field stays empty and NetPay moves to the fourth field, which makes
                        ' the net pay row a credit.
                        loWrite.Write("""""" & ",") ' Debit Amount
                        loWrite.Write("""" & Format(loPy.NetPay, "0.00") & """" & _
                                      ",") 'Credit Title
                        ' The description is the fixed text Net Pay, not a title from the
                        ' paycheck.
                        loWrite.Write("""" & "Net Pay" & """" & ",") 'Description
                        loWrite.Write("""" & lsCheckNumber & """" & ",") ' Reference Number


                        loWrite.WriteLine("""" & _
                                          loEm.Name.FormattedAs(cEnum.FormatName.LastFirst) & _
                                          """")

                        ' Every deduction is credited here, whatever its payer and even when its
                        ' amount is zero. An employer deduction therefore appears twice: as a
                        ' debit under WagesDedEmployer above and as a credit under
                        ' WagesDedEmployee here.
                        For Each loPyDed In loPy.DedAL

                            ' Uses the same amount rule as the employer loop, so the debit and
                            ' credit of an employer deduction carry the same figure.
                            If loPyDed.Calculation = cEnum.DedCalculation.PercentofEmployerPays Then
                                lnDed = clsPy.CalculateCoDed(loPyDed, loPy.PayDate)
                            Else
                                lnDed = loPyDed.Amount

                            End If

                            lsAccount = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                         cEnumB.ExCategory.Wages, _
                                                         cEnum.ExFamily.WagesDedEmployee, _
                                                         loPyDed.IdCoDed)

                            If IsNothing(lsAccount) OrElse lsAccount.Length = 0 Then
                                ' Add to the missing account collection.
                                ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Wages, _
                                                           cEnum.ExFamily.WagesDedEmployee, _
                                                           loPyDed.IdCoDed)

                            End If


                            loWrite.Write("""" & lsAccount & """" & ",") ' Debit Account Name

                            loWrite.Write("""" & Format(loPy.PayDate, "MM/dd/yy") & """" & ",")
                            loWrite.Write("""""" & ",") ' Debit Amount
                            loWrite.Write("""" & Format(lnDed, "0.00") & """" & ",") 'Credit Title
                            loWrite.Write("""" & loPyDed.Title & """" & ",") 'Reference
                            loWrite.Write("""" & lsCheckNumber & """" & ",") ' Reference Number
                            loWrite.WriteLine("""" & _
                                              loEm.Name.FormattedAs(cEnum.FormatName.LastFirst) & _
                                              """")

                        Next loPyDed

                        ' Credits each non-monetary income line that has an amount, matching the
                        ' debit that the first income loop already wrote for it.
                        For Each loPyInc In loPy.IncAL

                            ' Because this uses And, both conditions are evaluated for every
                            ' income line.
                            If loPyInc.Amount <> 0 And loPyInc.NonMonetary = True Then

                                lsAccount = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                             cEnumB.ExCategory.Wages, _
                                                             cEnum.ExFamily.WagesNonMonetary, _
                                                             loPyInc.IdCoInc)

                                If IsNothing(lsAccount) OrElse lsAccount.Length = 0 Then
                                    ' Add to the missing account collection.
                                    ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Wages, _
                                                               cEnum.ExFamily.WagesNonMonetary, _
                                                               loPyInc.IdCoInc)

                                End If
                                '''''''''''''''''''''''''

                                loWrite.Write("""" & lsAccount & """" & ",") ' Debit Account Name

                                loWrite.Write("""" & Format(loPy.PayDate, "MM/dd/yy") & """" & ",")
                                loWrite.Write("""""" & ",") ' Debit Amount
                                loWrite.Write("""" & Format(loPyInc.Amount, "0.00") & """" & ",") 'Credit Title
                                loWrite.Write("""" & loPyInc.Title & """" & ",") 'Reference
                                loWrite.Write("""" & lsCheckNumber & """" & ",") ' Reference Number
                                loWrite.WriteLine("""" & _
                                                  loEm.Name.FormattedAs(cEnum.FormatName.LastFirst) & _
                                                  """")

                            End If

                        Next loPyInc
                        ' ------------------------------------------------------------------------------

                        ' Check off the export tracking switch
                        ' -------------------------------------------
                        loPy.ThrowSwitch(cEnum.PySwitches.Exported, True)

                    Else

                        ' Log this item as skipped.
                        mu_Log.PySkipped += 1

                    End If



                Next loRow


            Else

                ' With payroll turned off, no progress bar is started, yet ProgressEnd below still
                ' runs.
                mu_Log.IsPyActive = False

            End If

            ' ProgressEnd runs after each section, whether or not that section ran.
            fMain.ProgressEnd()


            ' ----------------------------------------------------------------------------------------------
            ' ----------------------------------------------------------------------------------------------
            ' Export the Deductible Tax Payments.
            If CBool(ao_Ex.GetSetting("Include Tax Deposits", "0")) = True Then

                ' The section for tax deposits is turned on only by its setting, which defaults to
                ' "0".
                mu_Log.IsPmtTaxActive = True


                ' Initialize the command objects
                ' --------------------------------------------------------------
                loCmd.CommandText = "SELECT aPmt.Id FROM aCoDpo " & _
                                    "INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                                    "WHERE DateOfPayment BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                                    " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                                    " AND aCoDpo.TaxDed = " & _
                                    CInt(cEnum.TaxDedPayType.Tax) & _
                                    " AND aPmt.Status = " & _
                                    CInt(cEnum.RecStatus.Active)
                ' Selects active payments whose deposit setup has the Tax type. The query has no
                ' ORDER BY, so rows come in whatever order the database returns.
                loDa = New OleDb.OleDbDataAdapter()
                loDa.SelectCommand = loCmd
                loDt = New DataTable

                loDa.Fill(loDt)

                ' Start the progress bar.
                fMain.ProgressStart("Exporting Tax Deposit Data:", loDt.Rows.Count)
                lnProgress = 0

                For Each loRow In loDt.Rows

                    ' Update the progress bar.
                    lnProgress += 1
                    fMain.ProgressUpdate(lnProgress, "")


                    ' ----------------------------------------------------
                    ' Setup the extraction object
                    ' ----------------------------------------------------
                    loPmt = New clsPmt(CInt(loRow("Id")), True)

                    ' If the exclusion switch is not set, or if
                    ' "Include All Deduction Payments" is on, then do the extract.
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    If llIncludeAll = True Or _
                        cGen.BitCheck(loPmt.Switches, cEnum.PySwitches.Exported) = False Then

                        ' Payments are tested against the same PySwitches.Exported bit as
                        ' paychecks, and they are counted separately in PmtTaxCount.
                        mu_Log.PmtTaxCount += 1

                        ' The deposit setup is loaded for its Payee, which fills the name field of
                        ' every row for this payment.
                        loCoDpo = New clsCoDpo(loPmt.IdCoDpo)

                        ' Determine the check number.
                        ' -----------------------------------------------------------------
                        Select Case lsCheckNumberOption

                            ' Follows the same rules as payroll: stored numbers are used as they
                            ' are, and negative numbers are written as "0".
                            Case "Existing"
                                If loPmt.CheckNumber < 0 Then
                                    lsCheckNumber = "0"
                                Else
                                    lsCheckNumber = CStr(loPmt.CheckNumber)
                                End If


                            Case "To Be Printed"
                                lsCheckNumber = "PRINT"

                            ' Draws from the same laNextCheck array as payroll, so items from one
                            ' bank account share one number sequence. Example: if payroll left
                            ' account 2 at 502, the first tax payment from account 2 gets 502.
                            Case Else
                                ' If cEnum.ExCheckNumberMethod.NewByBankAccount
                                loPmt.CheckNumber = laNextCheck(loPmt.IdCkAct)
                                loPmt.SaveCheckNumber()
                                lsCheckNumber = CStr(loPmt.CheckNumber)
                                laNextCheck(loPmt.IdCkAct) += 1


                        End Select


                        ' Export the payment lines
                        ' -------------------------------------------
                        For Each loPmtLine In loPmt.LineAL

                            ' Tax Account
                            ' -----------------------------------------
                            If loPmtLine.Amount <> 0 Then

                                ' Each line with an amount is debited under DepositsTaxTax, keyed
                                ' by that line's IdCoDpoLine.
                                lsAccount = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                             cEnumB.ExCategory.Deposits, _
                                                             cEnum.ExFamily.DepositsTaxTax, _
                                                             loPmtLine.IdCoDpoLine)


                                If IsNothing(lsAccount) OrElse lsAccount.Length = 0 Then
                                    ' Add to the missing account collection.
                                    ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Deposits, _
                                                               cEnum.ExFamily.DepositsTaxTax, _
                                                               loPmtLine.IdCoDpoLine)

                                End If

                                loWrite.Write("""" & lsAccount & """" & ",") ' Debit Account Name

                                loWrite.Write("""" & Format(loPmt.DateOfPayment, "MM/dd/yy") & """" & _
                                              ",")
                                loWrite.Write("""" & Format(loPmtLine.Amount, "0.00") & """" & _
                                              ",") 'Debit Amount
                                loWrite.Write("""""" & ",") ' Credit Account Name
                                loWrite.Write("""" & loPmtLine.Title & """" & ",") 'Description

                                loWrite.Write("""" & lsCheckNumber & """" & ",") ' Reference Number

                                ' The payee of the deposit setup takes the place of a person's
                                ' name in the last field.
                                loWrite.WriteLine("""" & loCoDpo.Payee & """")

                            End If
                            ' -----------------------------------------

                        Next loPmtLine


                        ' Export Deposit Amount Account
                        ' ---------------------------------------------
                        lsAccount = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                     cEnumB.ExCategory.Deposits, _
                                                     cEnum.ExFamily.DepositsTaxDeposit, _
                                                     loPmt.IdCoDpo)

                        ' The deposit account is keyed by the payment's IdCoDpo, not by a line id,
                        ' so all payments from one deposit setup credit the same account.
                        If IsNothing(lsAccount) OrElse lsAccount.Length = 0 Then
                            ' Add to the missing account collection.
                            ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Deposits, _
                                                       cEnum.ExFamily.DepositsTaxDeposit, _
                                                       loPmt.IdCoDpo)

                        End If

                        loWrite.Write("""" & lsAccount & """" & ",") ' Debit Account Name

                        loWrite.Write("""" & Format(loPmt.DateOfPayment, "MM/dd/yy") & """" & _
                                      ",")
                        loWrite.Write("""""" & ",") ' Debit Amount
                        ' The full PaymentAmount is credited, and this row is written even when
                        ' the amount is zero.
                        loWrite.Write("""" & Format(loPmt.PaymentAmount, "0.00") & """" & _
                                      ",") 'Credit Title
                        loWrite.Write("""" & "Deposit Amount" & """" & ",") 'Description
                        loWrite.Write("""" & lsCheckNumber & """" & ",") ' Reference Number


                        loWrite.WriteLine("""" & loCoDpo.Payee & """")

                        For Each loPmtLine In loPmt.LineAL

                            ' Refund lines with an amount get a second, credit row here, in
                            ' addition to the debit they already received in the first line loop.
                            If loPmtLine.Amount <> 0 And loPmtLine.IsRefund = True Then

                                lsAccount = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                             cEnumB.ExCategory.Deposits, _
                                                             cEnum.ExFamily.DepositsTaxRefund, _
                                                             loPmtLine.IdCoDpoLine)

                                If IsNothing(lsAccount) OrElse lsAccount.Length = 0 Then
                                    ' Add to the missing account collection.
                                    ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Deposits, _
                                                               cEnum.ExFamily.DepositsTaxRefund, _
                                                               loPmtLine.IdCoDpoLine)

                                End If


                                loWrite.Write("""" & lsAccount & """" & ",") ' Debit Account Name

                                loWrite.Write("""" & Format(loPmt.DateOfPayment, "MM/dd/yy") & """" & ",")
                                loWrite.Write("""""" & ",") ' Debit Amount
                                loWrite.Write("""" & Format(loPmtLine.Amount, "0.00") & """" & ",") 'Credit Title
                                loWrite.Write("""" & loPmtLine.Title & """" & ",") 'Reference
                                loWrite.Write("""" & lsCheckNumber & """" & ",") ' Reference Number
                                loWrite.WriteLine("""" & loCoDpo.Payee & """")

                            End If

                        Next loPmtLine
                        ' ------------------------------------------------------------------------------

                        ' Check off the export tracking switch
                        ' -------------------------------------------
                        loPmt.ThrowSwitch(cEnum.PySwitches.Exported, True)


                    Else

                        ' Log this item as skipped.
                        mu_Log.PmtTaxSkipped += 1

                    End If


                Next loRow

            End If

            ' Closes the progress bar for tax deposits, whether or not that section ran.
            fMain.ProgressEnd()



            ' ----------------------------------------------------------------------------------------------
            ' ----------------------------------------------------------------------------------------------
            '    |--> 2) Export the Deduction Payments.

            If CBool(ao_Ex.GetSetting("Include Deduction Payments", "0")) = True Then

                ' Follows the same steps as the tax section but selects setups with the Ded type,
                ' and it counts into PmtDedCount and PmtDedSkipped.
                mu_Log.IsPmtDedActive = True

                ' Initialize the command objects
                ' --------------------------------------------------------------
                loCmd.CommandText = "SELECT aPmt.Id FROM aCoDpo " & _
                                    "INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                                    "WHERE DateOfPayment BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                                    " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                                    " AND aCoDpo.TaxDed = " & _
                                    CInt(cEnum.TaxDedPayType.Ded) & _
                                    " AND aPmt.Status = " & _
                                    CInt(cEnum.RecStatus.Active)
                loDa = New OleDb.OleDbDataAdapter()
                loDa.SelectCommand = loCmd
                loDt = New DataTable

                loDa.Fill(loDt)

                ' Start the progress bar.
                fMain.ProgressStart("Exporting Deposit Payment Data:", loDt.Rows.Count)
                lnProgress = 0

                For Each loRow In loDt.Rows

                    ' Update the progress bar.
                    lnProgress += 1
                    fMain.ProgressUpdate(lnProgress, "")


                    ' ----------------------------------------------------
                    ' Setup the extraction object
                    ' ----------------------------------------------------
                    loPmt = New clsPmt(CInt(loRow("Id")), True)

                    ' If the exclusion switch is not set, or if
                    ' "Include All Deduction Payments" is on, then do the extract.
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    If llIncludeAll = True Or _
                        cGen.BitCheck(loPmt.Switches, cEnum.PySwitches.Exported) = False Then

                        ' Only payments that pass the switch test are counted; the others add to
                        ' PmtDedSkipped.
                        mu_Log.PmtDedCount += 1

                        loCoDpo = New clsCoDpo(loPmt.IdCoDpo)


                        ' Determine the check number.
                        ' -----------------------------------------------------------------
                        Select Case lsCheckNumberOption

                            Case "Existing"
                                If loPmt.CheckNumber < 0 Then
                                    lsCheckNumber = "0"
                                Else
                                    lsCheckNumber = CStr(loPmt.CheckNumber)
                                End If


                            Case "To Be Printed"
                                lsCheckNumber = "PRINT"

                            ' Uses the same shared counter array, so deduction payments continue
                            ' the number sequence of the bank account after payroll and tax
                            ' deposits.
                            Case Else
                                ' If cEnum.ExCheckNumberMethod.NewByBankAccount
                                loPmt.CheckNumber = laNextCheck(loPmt.IdCkAct)
                                loPmt.SaveCheckNumber()
                                lsCheckNumber = CStr(loPmt.CheckNumber)
                                laNextCheck(loPmt.IdCkAct) += 1


                        End Select


                        For Each loPmtLine In loPmt.LineAL

                            ' As in the tax section, only lines with a nonzero amount are debited.
                            If loPmtLine.Amount <> 0 Then

                                ' The lookups use the Deductions category with the DepositsTax
                                ' family values, so these mappings stay apart from tax deposits,
                                ' which use the same family values under the Deposits category.
                                lsAccount = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                             cEnumB.ExCategory.Deductions, _
                                                             cEnum.ExFamily.DepositsTaxTax, _
                                                             loPmtLine.IdCoDpoLine)


                                If IsNothing(lsAccount) OrElse lsAccount.Length = 0 Then
                                    ' Add to the missing account collection.
                                    ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Deductions, _
                                                               cEnum.ExFamily.DepositsTaxTax, _
                                                               loPmtLine.IdCoDpoLine)

                                End If

                                loWrite.Write("""" & lsAccount & """" & ",") ' Debit Account Name


                                loWrite.Write("""" & Format(loPmt.DateOfPayment, "MM/dd/yy") & """" & _
                                              ",")
                                loWrite.Write("""" & Format(loPmtLine.Amount, "0.00") & """" & _
                                              ",") 'Debit Amount
                                loWrite.Write("""""" & ",") ' Credit Account Name
                                loWrite.Write("""" & loPmtLine.Title & """" & ",") 'Description
                                loWrite.Write("""" & lsCheckNumber & """" & ",") ' Reference Number


                                loWrite.WriteLine("""" & loCoDpo.Payee & """")

                            End If

                        Next loPmtLine


                        ' The credit for the whole payment is keyed by IdCoDpo under the
                        ' Deductions category.
                        lsAccount = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                     cEnumB.ExCategory.Deductions, _
                                                     cEnum.ExFamily.DepositsTaxDeposit, _
                                                     loPmt.IdCoDpo)

                        If IsNothing(lsAccount) OrElse lsAccount.Length = 0 Then
                            ' Add to the missing account collection.
                            ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Deductions, _
                                                       cEnum.ExFamily.DepositsTaxDeposit, _
                                                       loPmt.IdCoDpo)

                        End If

                        loWrite.Write("""" & lsAccount & """" & ",") ' Debit Account Name


                        loWrite.Write("""" & Format(loPmt.DateOfPayment, "MM/dd/yy") & """" & ",")
                        loWrite.Write("""""" & ",") ' Debit Amount
                        ' The description here is the fixed text Payment Amount, while the tax
                        ' section writes Deposit Amount.
                        loWrite.Write("""" & Format(loPmt.PaymentAmount, "0.00") & """" & ",") 'Credit Title
                        loWrite.Write("""" & "Payment Amount" & """" & ",") 'Description
                        loWrite.Write("""" & lsCheckNumber & """" & ",") ' Reference Number
                        loWrite.WriteLine("""" & loCoDpo.Payee & """")

                        For Each loPmtLine In loPmt.LineAL

                            ' Refund lines with an amount are credited a second time, as in the
                            ' tax section.
                            If loPmtLine.Amount <> 0 And loPmtLine.IsRefund = True Then

                                lsAccount = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                             cEnumB.ExCategory.Deductions, _
                                                             cEnum.ExFamily.DepositsTaxRefund, _
                                                             loPmtLine.IdCoDpoLine)

                                If IsNothing(lsAccount) OrElse lsAccount.Length = 0 Then
                                    ' Add to the missing account collection.
                                    ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Deductions, _
                                                               cEnum.ExFamily.DepositsTaxRefund, _
                                                               loPmtLine.IdCoDpoLine)

                                End If


                                loWrite.Write("""" & lsAccount & """" & ",") ' Debit Account Name

                                loWrite.Write("""" & Format(loPmt.DateOfPayment, "MM/dd/yy") & """" & ",")
                                loWrite.Write("""""" & ",") ' Debit Amount
                                loWrite.Write("""" & Format(loPmtLine.Amount, "0.00") & """" & ",") 'Credit Title
                                loWrite.Write("""" & loPmtLine.Title & """" & ",") 'Reference
                                loWrite.Write("""" & lsCheckNumber & """" & ",") ' Reference Number
                                loWrite.WriteLine("""" & loCoDpo.Payee & """")

                            End If

                        Next loPmtLine
                        ' ------------------------------------------------------------------------------

                        ' Check off the export tracking switch
                        ' -------------------------------------------
                        loPmt.ThrowSwitch(cEnum.PySwitches.Exported, True)

                    Else

                        ' Log this item as skipped.
                        mu_Log.PmtDedSkipped += 1

                    End If


                Next loRow

                ' ----------------------------------------------------------------------------------------------
                ' ----------------------------------------------------------------------------------------------
            End If

            ' Closes the progress bar for deduction payments.
            fMain.ProgressEnd()


            ' ----------------------------------------------------------------------------------------------
            ' ----------------------------------------------------------------------------------------------
            ' Export the 1099/W2

            If CBool(ao_Ex.GetSetting("Include Form 1099", "0")) = True Then

                ' The 1099 section keeps its own counts, PaCount and PaSkipped, and is turned on
                ' only by its setting.
                mu_Log.IsPaActive = True

                ' Initialize the command objects
                ' --------------------------------------------------------------
                loCmd.CommandText = "SELECT aPa.Id FROM aRc " & _
                                    "INNER JOIN aPa ON aRc.Id = aPa.IdRc " & _
                                    "WHERE PayDate BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                                    " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                                    " AND aPa.Status = " & _
                                    CInt(cEnum.RecStatus.Active) & _
                                    " ORDER BY aPa.PayDate, aRc.ListPosition"
                ' These payments are ordered by pay date first and by recipient ListPosition
                ' second, unlike payroll, which follows employee order alone.
                loDa = New OleDb.OleDbDataAdapter()
                loDa.SelectCommand = loCmd
                loDt = New DataTable

                loDa.Fill(loDt)

                ' Start the progress bar.
                fMain.ProgressStart("Exporting Form 1099 Data:", loDt.Rows.Count)
                lnProgress = 0

                For Each loRow In loDt.Rows

                    ' Update the progress bar.
                    lnProgress += 1
                    fMain.ProgressUpdate(lnProgress, "")


                    ' ----------------------------------------------------
                    ' Setup the extraction object
                    ' ----------------------------------------------------
                    loPa = New clsPa(CInt(loRow("Id")), False)


                    ' If the exclusion switch is not set, or if
                    ' "Include All Payments" is on, then do the extract.
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    If llIncludeAll = True Or _
                        cGen.BitCheck(loPa.Switches, cEnum.PySwitches.Exported) = False Then

                        ' Only payments that pass the switch test are counted; the recipient
                        ' loaded next supplies the name field of every row.
                        mu_Log.PaCount += 1


                        ' Setup the payee object
                        ' -----------------------------------------------
                        loRc = New clsRc(loPa.IdRc)


                        ' Determine the check number.
                        ' -----------------------------------------------------------------
                        Select Case lsCheckNumberOption

                            ' Follows the same Existing rule as the other sections, writing
                            ' negative numbers as "0".
                            Case "Existing"
                                If loPa.CheckNumber < 0 Then
                                    lsCheckNumber = "0"
                                Else
                                    lsCheckNumber = CStr(loPa.CheckNumber)
                                End If


                            Case "To Be Printed"
                                lsCheckNumber = "PRINT"

                            ' Uses the same shared counter array, so 1099 payments continue each
                            ' bank account's sequence after the three earlier sections.
                            Case Else
                                ' If cEnum.ExCheckNumberMethod.NewByBankAccount
                                loPa.CheckNumber = laNextCheck(loPa.IdCkAct)
                                loPa.SaveCheckNumber()
                                lsCheckNumber = CStr(loPa.CheckNumber)
                                laNextCheck(loPa.IdCkAct) += 1


                        End Select
                        ' ----------------------------------------------------

                        ' Export 1099/W2 Income
                        ' ----------------------------------------------------
                        For Each loPaCmp In loPa.CmpAL
                            ' Compensation lines with a zero amount are skipped.
                            If loPaCmp.Amount <> 0 Then

                                ' Compensation is debited under the Reportable category and the
                                ' ReportableCompensations family, keyed by IdCoCmp.
                                lsAccount = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                             cEnumB.ExCategory.Reportable, _
                                                             cEnum.ExFamily.ReportableCompensations, _
                                                             loPaCmp.IdCoCmp)

                                If IsNothing(lsAccount) OrElse lsAccount.Length = 0 Then
                                    ' Add to the missing account collection.
                                    ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Reportable, _
                                                               cEnum.ExFamily.ReportableCompensations, _
                                                               loPaCmp.IdCoCmp)

                                End If
                                '''''''''''''''''''''''''


                                loWrite.Write("""" & lsAccount & """" & ",") ' Debit Account Name


                                loWrite.Write("""" & Format(loPa.PayDate, "MM/dd/yy") & """" & _
                                              ",")
                                loWrite.Write("""" & Format(loPaCmp.Amount, "0.00") & """" & _
                                              ",") 'Debit Amount
                                loWrite.Write("""""" & ",") ' Credit Account Name
                                loWrite.Write("""" & loPaCmp.Title & """" & ",") 'Description
                                loWrite.Write("""" & lsCheckNumber & """" & ",") ' Reference Number


                                loWrite.WriteLine("""" & _
                                                  loRc.Name.FormattedAs(cEnum.FormatName.LastFirst) & _
                                                  """")

                            End If

                        Next loPaCmp


                        ' Uses the WagesPayrollClear family with the fixed id 1, as payroll does,
                        ' but under the Reportable category, so it is a mapping separate from the
                        ' payroll clearing account.
                        lsAccount = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                     cEnumB.ExCategory.Reportable, _
                                                     cEnum.ExFamily.WagesPayrollClear, _
                                                     1)

                        If IsNothing(lsAccount) OrElse lsAccount.Length = 0 Then
                            ' Add to the missing account collection.
                            ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Reportable, _
                                                       cEnum.ExFamily.WagesPayrollClear, _
                                                       1)

                        End If


                        loWrite.Write("""" & lsAccount & """" & ",") ' Debit Account Name


                        loWrite.Write("""" & Format(loPa.PayDate, "MM/dd/yy") & """" & _
                                      ",")
                        loWrite.Write("""""" & ",") ' Debit Amount
                        ' The payment's NetPay is credited, with the fixed description Net Pay.
                        loWrite.Write("""" & Format(loPa.NetPay, "0.00") & """" & _
                                      ",") 'Credit Title
                        loWrite.Write("""" & "Net Pay" & """" & ",") 'Description
                        loWrite.Write("""" & lsCheckNumber & """" & ",") ' Reference Number


                        loWrite.WriteLine("""" & _
                                          loRc.Name.FormattedAs(cEnum.FormatName.LastFirst) & _
                                          """")

                        ' 1099/W2 Deduction Taxes Withheld
                        ' ----------------------------------------------------
                        For Each loPaTax In loPa.TaxAL

                            ' Every tax line is credited under ReportableTaxes by IdCoTax, with no
                            ' check for a zero amount.
                            lsAccount = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                         cEnumB.ExCategory.Reportable, _
                                                         cEnum.ExFamily.ReportableTaxes, _
                                                         loPaTax.IdCoTax)

                            If IsNothing(lsAccount) OrElse lsAccount.Length = 0 Then
                                ' Add to the missing account collection.
                                ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Reportable, _
                                                           cEnum.ExFamily.ReportableTaxes, _
                                                           loPaTax.IdCoTax)

                            End If


                            loWrite.Write("""" & lsAccount & """" & ",") ' Debit Account Name

                            loWrite.Write("""" & Format(loPa.PayDate, "MM/dd/yy") & """" & _
                                          ",")
                            loWrite.Write("""""" & ",") ' Debit Amount
                            loWrite.Write("""" & Format(loPaTax.Amount, "0.00") & """" & _
                                          ",") 'Credit Title
                            loWrite.Write("""" & loPaTax.Title & """" & ",") 'Description
                            loWrite.Write("""" & lsCheckNumber & """" & ",") ' Reference Number

                            loWrite.WriteLine("""" & _
                                              loRc.Name.FormattedAs(cEnum.FormatName.LastFirst) & _
                                              """")
                        Next loPaTax

                        ' Non-monetary compensation with an amount is credited here, matching the
                        ' debit from the first compensation loop.
                        For Each loPaCmp In loPa.CmpAL
                            ' Because this uses And, both conditions are evaluated for every
                            ' compensation line.
                            If loPaCmp.Amount <> 0 And loPaCmp.NonMonetary = True Then

                                lsAccount = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                             cEnumB.ExCategory.Reportable, _
                                                             cEnum.ExFamily.WagesNonMonetary, _
                                                             loPaCmp.IdCoCmp)

                                If IsNothing(lsAccount) OrElse lsAccount.Length = 0 Then
                                    ' Add to the missing account collection.
                                    ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Reportable, _
                                                               cEnum.ExFamily.WagesNonMonetary, _
                                                               loPaCmp.IdCoCmp)

                                End If


                                loWrite.Write("""" & lsAccount & """" & ",") ' Debit Account Name

                                loWrite.Write("""" & Format(loPa.PayDate, "MM/dd/yy") & """" & ",")
                                loWrite.Write("""""" & ",") ' Debit Amount
                                loWrite.Write("""" & Format(loPaCmp.Amount, "0.00") & """" & ",") 'Credit Title
                                loWrite.Write("""" & loPaCmp.Title & """" & ",") 'Reference
                                loWrite.Write("""" & lsCheckNumber & """" & ",") ' Reference Number
                                loWrite.WriteLine("""" & _
                                                  loRc.Name.FormattedAs(cEnum.FormatName.LastFirst) & _
                                                  """")

                            End If

                        Next loPaCmp
                        ' ------------------------------------------------------------------------------

                        ' Check off the export tracking switch
                        ' -------------------------------------------
                        loPa.ThrowSwitch(cEnum.PySwitches.Exported, True)


                    Else

                        ' Log this item as skipped.
                        mu_Log.PaSkipped += 1

                    End If

                Next loRow

            Else

                ' With the 1099 section off, its flag stays False in the log.
                mu_Log.IsPaActive = False

            End If


            ' Closes the last progress bar; the output file is closed right after.
            fMain.ProgressEnd()


            ' Close the export file.
            ' ----------------------------------------------------------------------------------------
            loWrite.Close()


            ' Save the next check number for each bank account
            ' ---------------------------------------------------------------------
            For lnX = 0 To laNextCheck.GetUpperBound(0)
                ' Writes back every slot under the same keys used for loading. Example: if account
                ' 2 ended at 503, "Next Check Number: 2" is saved as "503". An exception earlier
                ' in the Try skips this step, leaving the stored counters as they were before the
                ' run.
                ao_Ex.SaveSetting("Next Check Number: " & _
                                  CStr(lnX), CStr(laNextCheck(lnX)))

            Next lnX
            ' ----------------------------------------------------------------------------------------

            If mu_Log.PyCount = 0 And _
                mu_Log.PmtTaxCount = 0 And _
                mu_Log.PmtDedCount = 0 And _
                mu_Log.PaCount = 0 Then
                ' Skipped items do not count toward this test. Example: five paychecks that were
                ' all exported before, with Include All Items off, give PyCount 0 and PySkipped 5,
                ' so the result is NoData.
                mu_Log.Result = cEnumB.ExResult.NoData
                mu_Log.Reason = "There was nothing found to export."

            Else
                mu_Log.Result = cEnumB.ExResult.Success
                mu_Log.Reason = ""

            End If

            ' Any missing account overrides both NoData and Success. The reason text ends with a
            ' colon, and the Finally block attaches the list of missing items to the log.
            If ao_Ex.MissingAccountAL.Count > 0 Then
                mu_Log.Result = cEnumB.ExResult.Missing
                mu_Log.Reason = "However, the account number for the following items was missing:"
            End If

        Catch ioException As System.IO.IOException

            ' Input and output errors, for example while opening or writing the file, end the run
            ' with their message as the reason.
            mu_Log.Result = cEnumB.ExResult.Failure
            mu_Log.Reason = ioException.Message

        Catch Exception As Exception

            ' Any other exception ends the run the same way, with Failure and the exception's
            ' message.
            mu_Log.Result = cEnumB.ExResult.Failure
            mu_Log.Reason = Exception.Message

        Finally
            ' This runs on every path, so even a failed run reports the missing accounts found
            ' before the error.
            mu_Log.MissingAL = ao_Ex.MissingAccountAL

            ' After a normal run the writer has already been closed, and closing a StreamWriter
            ' again has no effect; after an error this call releases the file.
            If loWrite IsNot Nothing Then loWrite.Close()

        End Try


    End Sub
#End Region


    ''' <summary>
    ''' Builds the export log report from mu_Log; before any DoExport call in the session, mu_Log
    ''' holds only default values.
    ''' </summary>
    Public Shared Sub ShowReport()

        Dim lcEmpty As String

        ' Create a parameter for the report
        lcEmpty = "**"

        ' Create and run the report
        go_RpController = New clsRpController(cEnumR.RpIdentifier.ExLog, lcEmpty, 0, Nothing)
        ' Generate receives the shared log record and must run before Display.
        go_RpController.Generate(mu_Log)
        go_RpController.Display()

    End Sub

End Class
