' Writes payroll, tax deposit, deduction payment and contractor payment records for one checking
' account and date range into a QIF bank-register text file, then keeps a shared log that a
' separate call turns into a report. DoExport reads its options from the export object's settings
' and queries record ids for each enabled section. It then loads each record, writes one
' transaction for it and sets the record's exported flag in the category branch it takes;
' FormattedDate supplies the date field. The sections run in a fixed order into the same file and
' share one check-number counter. The shared log is reset at each export and read by ShowReport,
' so ShowReport reflects only the latest DoExport.
Imports RenbeTix.Support

Public Class clsEx_Quicken
  ''' <summary>
  ''' Each setting falls back to the default passed to GetSetting. With no saved settings the export
  ''' uses checking account 1, date format 1 (MM/dd/yyyy), itemized ByCategory splits and existing
  ''' check numbers, includes payroll only, and writes only records not yet exported. Failures of
  ''' any kind are caught and recorded in the log as FileError instead of being raised, so callers
  ''' learn the outcome only from the log.
  ''' </summary>
  Friend Shared Sub DoExport(ByVal ao_Ex As clsEx, ByVal ad_DateStart As Date, ByVal ad_DateEnd As Date)
    Dim li_IdCkAct As Integer = CInt(ao_Ex.GetSetting("Checking Account", "1"))
    Dim liNameFormat As cEnum.FormatName = CInt(ao_Ex.GetSetting("Name Format", CStr(4)))
    Dim liDateFormat As Integer = CInt(ao_Ex.GetSetting("Date Format", "1"))
    ' Export Data decides how each transaction's category is written: a single L line for
    ' Byemployee or NetByDepartment, or S/E/$ split lines for ByCategory.
    Dim liExportData As cEnumB.ExModifier = CInt(ao_Ex.GetSetting("Export Data", CStr(cEnumB.ExModifier.ByCategory)))
    ' When true, records already flagged HasExported are written again; when false, those records
    ' are counted as skipped in the log and left out of the file.
    Dim lb_IncludeAllItems As Boolean = CBool(ao_Ex.GetSetting("Include All Items", "0"))

    Dim li As Integer
    Dim liLine As Integer
    ' The counter is used only by the sequential check number option. It is saved back once the
    ' file is written and runs on across all four sections in order, so payroll takes the first
    ' numbers and contractor payments the last.
    Dim liNextCheckNumber As Integer = CInt(ao_Ex.GetSetting("Next Check Number", "0"))
    ' Only the exact strings Existing and To Be Printed are treated specially; any other value,
    ' including a misspelling, falls to the sequential branch and renumbers the records.
    Dim ls_ChkNumOption As String = ao_Ex.GetSetting("Check Number Option", "Existing")
    ' One command object serves all four queries; each section replaces its CommandText before
    ' filling a fresh DataTable.
    Dim lo_cDB As New OleDb.OleDbCommand
    lo_cDB.Connection = go_Company.Connection

    ' The title, range and checking account are stored in the log so the report can state what was
    ' exported.
    mu_Log.ExportName = "Export to: " & ao_Ex.Title
    mu_Log.DateStart = ad_DateStart
    mu_Log.DateEnd = ad_DateEnd
    mu_Log.IdCkAct = li_IdCkAct

    ' Every flag and counter is reset here because mu_Log is shared and would otherwise carry
    ' totals from a previous export into this run's result and report.
    mu_Log.IsPyActive = False
    mu_Log.PyCount = 0
    mu_Log.PySkipped = 0
    mu_Log.IsPmtTaxActive = False
    mu_Log.PmtTaxCount = 0
    mu_Log.PmtTaxSkipped = 0
    mu_Log.IsPmtDedActive = False
    mu_Log.PmtDedCount = 0
    mu_Log.PmtDedSkipped = 0
    mu_Log.IsPaActive = False
    mu_Log.PaCount = 0
    mu_Log.PaSkipped = 0

    ' Lookups that find no account append to this list during the run; a non-empty list at the end
    ' turns the result into NotComplete.
    ao_Ex.MissingAccountAL.Clear()

    Dim lo_File As IO.StreamWriter = Nothing
    Try
      Dim ls_FileName As String = ao_Ex.GetSetting("Export File", "")
      ' The writer overwrites any existing file at this path. An empty or invalid path makes the
      ' constructor throw, and the catch blocks turn that into a FileError result before anything
      ' is written.
      lo_File = New IO.StreamWriter(ls_FileName)
      ' The header is written once. Each record below is a transaction of one-letter field lines
      ' (D date, T amount, N check number, P payee, A address, then L or S/E/$ category lines),
      ' closed by a ^ line.
      lo_File.WriteLine("!Type:Bank")

      If CBool(ao_Ex.GetSetting("Include Payroll", "1")) Then
        mu_Log.IsPyActive = True
        ' BETWEEN includes both ends, so records dated exactly on the start or end timestamp are
        ' exported. Dates are formatted with the invariant culture so the literal does not depend
        ' on regional settings. Rows come back in employee ListPosition order, which sets the file
        ' order and, under sequential numbering, the order in which check numbers are given.
        lo_cDB.CommandText = "SELECT aPy.Id " & _
          "FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " & _
          "WHERE PayDate BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & _
          "aPy.IdCkAct = " & li_IdCkAct & " AND aPy.Status = " & 1 & " " & _
          "ORDER BY aEm.ListPosition"
        Dim lo_DA As New OleDb.OleDbDataAdapter
        lo_DA.SelectCommand = lo_cDB
        Dim lo_DT As New DataTable
        lo_DA.Fill(lo_DT)

        ' ProgressStart gets the row count and ProgressUpdate the 1-based position li. ProgressEnd
        ' runs after each section whether or not that section was enabled.
        fMain.ProgressStart("Exporting Payroll Data:", lo_DT.Rows.Count)
        li = 0
        For Each lo_Row As DataRow In lo_DT.Rows
          li += 1
          fMain.ProgressUpdate(li, "")
          ' Id is the only column the query returns; each id is loaded as a full pay record.
          Dim lo_Py As New clsPy(CInt(lo_Row.Item("Id")), False)
          ' Or evaluates both sides, so BitCheck is still called when all items are included, but
          ' the setting alone then decides.
          If lb_IncludeAllItems Or Not cGen.BitCheck(lo_Py.Switches, cEnum.PySwitches.HasExported) Then
            mu_Log.PyCount += 1
            Dim lo_Em As New clsEm(lo_Py.IdEm, False)
            lo_File.WriteLine("D" & FormattedDate(lo_Py.PayDate, liDateFormat))
            ' The amount is written with a leading minus as a withdrawal; a net pay of 1234.5
            ' becomes T-1234.50.
            lo_File.WriteLine("T-" & Format(lo_Py.NetPay, "0.00"))
            Select Case ls_ChkNumOption
              Case "Existing"
                Dim ls_CheckNumber As String = ""
                ' A negative stored check number is written as 0 instead of being passed through.
                If lo_Py.CheckNumber < 0 Then
                  ls_CheckNumber = "0"
                Else
                  ls_CheckNumber = lo_Py.CheckNumber
                End If
                lo_File.WriteLine("N" & ls_CheckNumber)
              Case "To Be Printed"
                ' A fixed ***** marker is written in place of a number.
                lo_File.WriteLine("N*****")
              Case Else
                ' The new number is stored on the record at once, while the file is still being
                ' written. The counter setting is saved only after all sections finish and the
                ' file is closed.
                lo_Py.CheckNumber = liNextCheckNumber
                lo_Py.SaveCheckNumber()
                lo_File.WriteLine("N" & lo_Py.CheckNumber)
                liNextCheckNumber += 1
            End Select
            ' The formatted name is written both as payee and as the first address line, ahead of
            ' the address lines themselves.
            lo_File.WriteLine("P" & lo_Em.Name.FormattedAs(liNameFormat))
            lo_File.WriteLine("A" & lo_Em.Name.FormattedAs(liNameFormat))
            ' GetUpperBound(0) makes the loop cover every element of Lines, writing one A line
            ' each.
            For liLine = 0 To lo_Em.Address.Lines.GetUpperBound(0)
              lo_File.WriteLine("A" & lo_Em.Address.Lines(liLine))
            Next
            Select Case liExportData
              ' All payroll goes to one account looked up with the fixed id 1 in the
              ' PayrollExpense family, so every employee shares the same category line.
              Case cEnumB.ExModifier.Byemployee
                Dim ls_Account As String = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                            cEnumB.ExCategory.ExpImportAccount, cEnum.ExFamily.PayrollExpense, _
                                                            1)
                ' When the lookup returns Nothing or an empty string, the L line is left out and
                ' the missing key is recorded. The record is still closed with ^ and marked
                ' exported.
                If Not IsNothing(ls_Account) AndAlso ls_Account.Length > 0 Then
                  lo_File.WriteLine("L" & ls_Account)
                Else
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.ExpImportAccount, cEnum.ExFamily.PayrollExpense, 1)
                End If
                lo_File.WriteLine("^")
                ' The exported flag is set right after the record's ^ line, so a record is flagged
                ' only once its whole transaction has gone to the writer.
                lo_Py.ThrowSwitch(cEnum.PySwitches.HasExported, True)
              ' The account is picked by the pay record's department id, giving one category line
              ' per record.
              Case cEnumB.ExModifier.NetByDepartment
                Dim ls_Account As String = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                            cEnumB.ExCategory.ExpImportAccount, cEnum.ExFamily.Department, _
                                                            lo_Py.IdDp)
                If Not IsNothing(ls_Account) AndAlso ls_Account.Length > 0 Then
                  lo_File.WriteLine("L" & ls_Account)
                Else
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.ExpImportAccount, cEnum.ExFamily.Department, lo_Py.IdDp)
                End If
                lo_File.WriteLine("^")
                lo_Py.ThrowSwitch(cEnum.PySwitches.HasExported, True)
              ' The split signs follow the withdrawal: incomes are negative and deductions
              ' positive. For an income of 1000.00 and an employee deduction of 100.00 the splits
              ' are -1000.00 and 100.00, which sum to -900.00.
              Case cEnumB.ExModifier.ByCategory
                For Each lo_Inc As clsPyInc In lo_Py.IncAL
                  ' Zero income lines are skipped and add nothing to the file or to the missing
                  ' list.
                  If lo_Inc.Amount <> 0 Then
                    Dim ls_Account As String = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                                cEnumB.ExCategory.ExpImportAccount, cEnum.ExFamily.Income, _
                                                                lo_Inc.IdCoInc)
                    If Not IsNothing(ls_Account) AndAlso ls_Account.Length > 0 Then
                      lo_File.WriteLine("S" & ls_Account)
                      lo_File.WriteLine("E" & lo_Inc.Title)
                      lo_File.WriteLine("$" & Format(-(lo_Inc.Amount), "0.00"))
                    Else
                      ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.ExpImportAccount, cEnum.ExFamily.Income, lo_Inc.IdCoInc)
                    End If
                  End If
                Next
                For Each lo_Ded As clsPyDed In lo_Py.DedAL
                  ' Only employer-expense deductions get this extra negative split under
                  ' CoDeduction.
                  If lo_Ded.Payer = cEnum.DedPayer.EmployerExpense Then
                    Dim ld_Amount As Decimal
                    ' When Calculation is 15 the amount comes from CalculateCoDed with the pay
                    ' date instead of the stored Amount. The next loop repeats the same choice, so
                    ' both splits for a deduction use the same figure.
                    If lo_Ded.Calculation = 15 Then
                      ld_Amount = clsPy.CalculateCoDed(lo_Ded, lo_Py.PayDate)
                    Else
                      ld_Amount = lo_Ded.Amount
                    End If
                    Dim ls_Account As String = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                                cEnumB.ExCategory.ExpImportAccount, cEnum.ExFamily.CoDeduction, _
                                                                lo_Ded.IdCoDed)
                    If Not IsNothing(ls_Account) AndAlso ls_Account.Length > 0 Then
                      lo_File.WriteLine("S" & ls_Account)
                      lo_File.WriteLine("E" & lo_Ded.Title)
                      lo_File.WriteLine("$" & Format(-(ld_Amount), "0.00"))
                    Else
                      ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.ExpImportAccount, cEnum.ExFamily.CoDeduction, lo_Ded.IdCoDed)
                    End If
                  End If
                Next
                ' Every deduction, whoever pays it, is written positive under the Deduction
                ' family.
                For Each lo_Ded As clsPyDed In lo_Py.DedAL
                  ' Unlike incomes, zero-amount deductions are not skipped, so they still produce
                  ' 0.00 splits or missing-account entries. An employer-expense deduction of 50.00
                  ' appears here as +50.00 after its -50.00 above, so the pair cancels in the
                  ' split total.
                  Dim ld_Amount As Decimal
                  If lo_Ded.Calculation = 15 Then
                    ld_Amount = clsPy.CalculateCoDed(lo_Ded, lo_Py.PayDate)
                  Else
                    ld_Amount = lo_Ded.Amount
                  End If
                  Dim ls_Account As String = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                              cEnumB.ExCategory.ExpImportAccount, cEnum.ExFamily.Deduction, _
                                                              lo_Ded.IdCoDed)
                  If Not IsNothing(ls_Account) AndAlso ls_Account.Length > 0 Then
                    lo_File.WriteLine("S" & ls_Account)
                    lo_File.WriteLine("E" & lo_Ded.Title)
                    lo_File.WriteLine("$" & Format(ld_Amount, "0.00"))
                  Else
                    ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.ExpImportAccount, cEnum.ExFamily.Deduction, lo_Ded.IdCoDed)
                  End If
                Next
                For Each lo_Inc As clsPyInc In lo_Py.IncAL
                  ' Non-monetary incomes were already written negative in the first loop. This
                  ' positive split under DtBa cancels that, so an item of 20.00 gives -20.00 and
                  ' +20.00.
                  If lo_Inc.Amount <> 0 And lo_Inc.NonMonetary Then
                    Dim ls_Account As String = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                                cEnumB.ExCategory.ExpImportAccount, cEnum.ExFamily.DtBa, _
                                                                lo_Inc.IdCoInc)
                    If Not IsNothing(ls_Account) AndAlso ls_Account.Length > 0 Then
                      lo_File.WriteLine("S" & ls_Account)
                      lo_File.WriteLine("E" & lo_Inc.Title)
                      lo_File.WriteLine("$" & Format(lo_Inc.Amount, "0.00"))
                    Else
                      ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.ExpImportAccount, cEnum.ExFamily.DtBa, lo_Inc.IdCoInc)
                    End If
                  End If
                Next
                ' This single ^ closes the record after all four split loops.
                lo_File.WriteLine("^")
                lo_Py.ThrowSwitch(cEnum.PySwitches.HasExported, True)
            End Select
          Else
            mu_Log.PySkipped += 1
          End If
        Next
      Else
        mu_Log.IsPyActive = False
      End If
      fMain.ProgressEnd()

      If CBool(ao_Ex.GetSetting("Include Tax Deposits", "0")) Then
        mu_Log.IsPmtTaxActive = True
        ' Tax deposits are the payments whose deposit has TaxDed = 1. No ORDER BY is given, so the
        ' row order, and with it any sequential check numbers, is whatever the database returns.
        lo_cDB.CommandText = "SELECT aPmt.Id " & _
          "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
          "WHERE DateOfPayment BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & _
          "aCoDpo.TaxDed = " & 1 & " AND " & _
          "aPmt.IdCkAct = " & li_IdCkAct & " AND aPmt.Status = " & 1
        Dim lo_DA As New OleDb.OleDbDataAdapter
        lo_DA.SelectCommand = lo_cDB
        Dim lo_DT As New DataTable
        lo_DA.Fill(lo_DT)

        fMain.ProgressStart("Exporting Tax Deposit Data:", lo_DT.Rows.Count)
        li = 0
        For Each lo_Row As DataRow In lo_DT.Rows
          li += 1
          fMain.ProgressUpdate(li, "")
          ' Payment records are tested against the same HasExported bit used for payroll.
          Dim lo_Pmt As New clsPmt(CInt(lo_Row.Item("Id")), True)
          If lb_IncludeAllItems Or Not cGen.BitCheck(lo_Pmt.Switches, cEnum.PySwitches.HasExported) Then
            mu_Log.PmtTaxCount += 1
            ' Payee and address come from the deposit record rather than from an employee, and the
            ' payee text is written unformatted.
            Dim lo_CoDpo As New clsCoDpo(lo_Pmt.IdCoDpo)
            lo_File.WriteLine("D" & FormattedDate(lo_Pmt.DateOfPayment, liDateFormat))
            lo_File.WriteLine("T-" & Format(lo_Pmt.PaymentAmount, "0.00"))
            Select Case ls_ChkNumOption
              Case "Existing"
                Dim ls_CheckNumber As String = ""
                If lo_Pmt.CheckNumber < 0 Then
                  ls_CheckNumber = "0"
                Else
                  ls_CheckNumber = lo_Pmt.CheckNumber
                End If
                lo_File.WriteLine("N" & ls_CheckNumber)
              Case "To Be Printed"
                lo_File.WriteLine("N*****")
              Case Else
                lo_Pmt.CheckNumber = liNextCheckNumber
                lo_Pmt.SaveCheckNumber()
                lo_File.WriteLine("N" & lo_Pmt.CheckNumber)
                liNextCheckNumber += 1
            End Select
            lo_File.WriteLine("P" & lo_CoDpo.Payee)
            lo_File.WriteLine("A" & lo_CoDpo.Payee)
            For liLine = 0 To lo_CoDpo.Address.Lines.GetUpperBound(0)
              lo_File.WriteLine("A" & lo_CoDpo.Address.Lines(liLine))
            Next
            Select Case liExportData
              ' Both summary modes share one branch here: the account is chosen by deposit id in
              ' the TaxDeposit family under the liability category.
              Case cEnumB.ExModifier.Byemployee, cEnumB.ExModifier.NetByDepartment
                Dim ls_Account As String = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                            cEnumB.ExCategory.LiabilityAccount, cEnum.ExFamily.TaxDeposit, _
                                                            lo_Pmt.IdCoDpo)
                If Not IsNothing(ls_Account) AndAlso ls_Account.Length > 0 Then
                  lo_File.WriteLine("L" & ls_Account)
                Else
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.LiabilityAccount, cEnum.ExFamily.TaxDeposit, lo_Pmt.IdCoDpo)
                End If
                lo_File.WriteLine("^")
                lo_Pmt.ThrowSwitch(cEnum.PySwitches.HasExported, True)
              Case cEnumB.ExModifier.ByCategory
                ' Each non-zero payment line is written as a negative split under Due.
                For Each lo_PmtLine As clsPmtLine In lo_Pmt.LineAL
                  If lo_PmtLine.Amount <> 0 Then
                    Dim ls_Account As String = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                                cEnumB.ExCategory.LiabilityAccount, cEnum.ExFamily.Due, _
                                                                lo_PmtLine.IdCoDpoLine)
                    If Not IsNothing(ls_Account) AndAlso ls_Account.Length > 0 Then
                      lo_File.WriteLine("S" & ls_Account)
                      lo_File.WriteLine("E" & lo_PmtLine.Title)
                      lo_File.WriteLine("$" & Format(-(lo_PmtLine.Amount), "0.00"))
                    Else
                      ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.LiabilityAccount, cEnum.ExFamily.Due, lo_PmtLine.IdCoDpoLine)
                    End If
                  End If
                Next
                For Each lo_PmtLine As clsPmtLine In lo_Pmt.LineAL
                  ' Refund lines get a second, positive split under Credit, so the two entries for
                  ' a refund line cancel; a line of 30.00 gives -30.00 and +30.00.
                  If lo_PmtLine.Amount <> 0 And lo_PmtLine.IsRefund Then
                    Dim ls_Account As String = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                                cEnumB.ExCategory.LiabilityAccount, cEnum.ExFamily.Credit, _
                                                                lo_PmtLine.IdCoDpoLine)
                    If Not IsNothing(ls_Account) AndAlso ls_Account.Length > 0 Then
                      lo_File.WriteLine("S" & ls_Account)
                      lo_File.WriteLine("E" & lo_PmtLine.Title)
                      lo_File.WriteLine("$" & Format(lo_PmtLine.Amount, "0.00"))
                    Else
                      ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.LiabilityAccount, cEnum.ExFamily.Credit, lo_PmtLine.IdCoDpoLine)
                    End If
                  End If
                Next
                lo_File.WriteLine("^")
                lo_Pmt.ThrowSwitch(cEnum.PySwitches.HasExported, True)
            End Select
          Else
            mu_Log.PmtTaxSkipped += 1
          End If
        Next
      End If
      fMain.ProgressEnd()

      If CBool(ao_Ex.GetSetting("Include Deduction Payments", "0")) Then
        mu_Log.IsPmtDedActive = True
        ' This works like the tax deposit section but covers deposits with TaxDed = 2, and every
        ' lookup uses the expense category instead of the liability one. The summary modes still
        ' use the TaxDeposit family.
        lo_cDB.CommandText = "SELECT aPmt.Id " & _
          "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
          "WHERE DateOfPayment BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & _
          "aCoDpo.TaxDed = " & 2 & " AND " & _
          "aPmt.IdCkAct = " & li_IdCkAct & " AND aPmt.Status = " & 1
        Dim lo_DA As New OleDb.OleDbDataAdapter
        lo_DA.SelectCommand = lo_cDB
        Dim lo_DT As New DataTable
        lo_DA.Fill(lo_DT)

        fMain.ProgressStart("Exporting Deposit Payment Data:", lo_DT.Rows.Count)
        li = 0
        For Each lo_Row As DataRow In lo_DT.Rows
          li += 1
          fMain.ProgressUpdate(li, "")
          Dim lo_Pmt As New clsPmt(CInt(lo_Row.Item("Id")), True)
          If lb_IncludeAllItems Or Not cGen.BitCheck(lo_Pmt.Switches, cEnum.PySwitches.HasExported) Then
            mu_Log.PmtDedCount += 1
            Dim lo_CoDpo As New clsCoDpo(lo_Pmt.IdCoDpo)
            lo_File.WriteLine("D" & FormattedDate(lo_Pmt.DateOfPayment, liDateFormat))
            lo_File.WriteLine("T-" & Format(lo_Pmt.PaymentAmount, "0.00"))
            Select Case ls_ChkNumOption
              Case "Existing"
                Dim ls_CheckNumber As String = ""
                If lo_Pmt.CheckNumber < 0 Then
                  ls_CheckNumber = "0"
                Else
                  ls_CheckNumber = lo_Pmt.CheckNumber
                End If
                lo_File.WriteLine("N" & ls_CheckNumber)
              Case "To Be Printed"
                lo_File.WriteLine("N*****")
              Case Else
                lo_Pmt.CheckNumber = liNextCheckNumber
                lo_Pmt.SaveCheckNumber()
                lo_File.WriteLine("N" & lo_Pmt.CheckNumber)
                liNextCheckNumber += 1
            End Select
            lo_File.WriteLine("P" & lo_CoDpo.Payee)
            lo_File.WriteLine("A" & lo_CoDpo.Payee)
            For liLine = 0 To lo_CoDpo.Address.Lines.GetUpperBound(0)
              lo_File.WriteLine("A" & lo_CoDpo.Address.Lines(liLine))
            Next
            Select Case liExportData
              Case cEnumB.ExModifier.Byemployee, cEnumB.ExModifier.NetByDepartment
                Dim ls_Account As String = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                            cEnumB.ExCategory.ExpenseAccount, cEnum.ExFamily.TaxDeposit, _
                                                            lo_Pmt.IdCoDpo)
                If Not IsNothing(ls_Account) AndAlso ls_Account.Length > 0 Then
                  lo_File.WriteLine("L" & ls_Account)
                Else
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.ExpenseAccount, cEnum.ExFamily.TaxDeposit, lo_Pmt.IdCoDpo)
                End If
                lo_File.WriteLine("^")
                lo_Pmt.ThrowSwitch(cEnum.PySwitches.HasExported, True)
              Case cEnumB.ExModifier.ByCategory
                For Each lo_PmtLine As clsPmtLine In lo_Pmt.LineAL
                  If lo_PmtLine.Amount <> 0 Then
                    Dim ls_Account As String = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                                cEnumB.ExCategory.ExpenseAccount, cEnum.ExFamily.Due, _
                                                                lo_PmtLine.IdCoDpoLine)
                    If Not IsNothing(ls_Account) AndAlso ls_Account.Length > 0 Then
                      lo_File.WriteLine("S" & ls_Account)
                      lo_File.WriteLine("E" & lo_PmtLine.Title)
                      lo_File.WriteLine("$" & Format(-(lo_PmtLine.Amount), "0.00"))
                    Else
                      ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.ExpenseAccount, cEnum.ExFamily.Due, lo_PmtLine.IdCoDpoLine)
                    End If
                  End If
                Next
                For Each lo_PmtLine As clsPmtLine In lo_Pmt.LineAL
                  If lo_PmtLine.Amount <> 0 And lo_PmtLine.IsRefund Then
                    Dim ls_Account As String = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                                cEnumB.ExCategory.ExpenseAccount, cEnum.ExFamily.Credit, _
                                                                lo_PmtLine.IdCoDpoLine)
                    If Not IsNothing(ls_Account) AndAlso ls_Account.Length > 0 Then
                      lo_File.WriteLine("S" & ls_Account)
                      lo_File.WriteLine("E" & lo_PmtLine.Title)
                      lo_File.WriteLine("$" & Format(lo_PmtLine.Amount, "0.00"))
                    Else
                      ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.ExpenseAccount, cEnum.ExFamily.Credit, lo_PmtLine.IdCoDpoLine)
                    End If
                  End If
                Next
                lo_File.WriteLine("^")
                lo_Pmt.ThrowSwitch(cEnum.PySwitches.HasExported, True)
            End Select
          Else
            mu_Log.PmtDedSkipped += 1
          End If
        Next
      End If
      fMain.ProgressEnd()

      If CBool(ao_Ex.GetSetting("Include Form 1099", "0")) Then
        mu_Log.IsPaActive = True
        ' Contractor payments are joined to their recipients and ordered by the recipient's
        ' ListPosition. They come last in the file and so take the last sequential check numbers.
        lo_cDB.CommandText = "SELECT aPa.Id " & _
          "FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " & _
          "WHERE PayDate BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & _
          "aPa.IdCkAct = " & li_IdCkAct & " AND aPa.Status = " & 1 & " " & _
          "ORDER BY aRc.ListPosition"
        Dim lo_DA As New OleDb.OleDbDataAdapter
        lo_DA.SelectCommand = lo_cDB
        Dim lo_DT As New DataTable
        lo_DA.Fill(lo_DT)

        fMain.ProgressStart("Exporting Form 1099 Data:", lo_DT.Rows.Count)
        li = 0
        For Each lo_Row As DataRow In lo_DT.Rows
          li += 1
          fMain.ProgressUpdate(li, "")
          Dim lo_Pa As New clsPa(CInt(lo_Row.Item("Id")), False)
          If lb_IncludeAllItems Or Not cGen.BitCheck(lo_Pa.Switches, cEnum.PySwitches.HasExported) Then
            mu_Log.PaCount += 1
            Dim lo_Rc As New clsRc(lo_Pa.IdRc)
            lo_File.WriteLine("D" & FormattedDate(lo_Pa.PayDate, liDateFormat))
            lo_File.WriteLine("T-" & Format(lo_Pa.NetPay, "0.00"))
            Select Case ls_ChkNumOption
              Case "Existing"
                Dim ls_CheckNumber As String = ""
                If lo_Pa.CheckNumber < 0 Then
                  ls_CheckNumber = "0"
                Else
                  ls_CheckNumber = lo_Pa.CheckNumber
                End If
                lo_File.WriteLine("N" & ls_CheckNumber)
              Case "To Be Printed"
                lo_File.WriteLine("N*****")
              Case Else
                lo_Pa.CheckNumber = liNextCheckNumber
                lo_Pa.SaveCheckNumber()
                lo_File.WriteLine("N" & lo_Pa.CheckNumber)
                liNextCheckNumber += 1
            End Select
            ' The recipient's name is formatted with the same Name Format setting used for
            ' employees.
            lo_File.WriteLine("P" & lo_Rc.Name.FormattedAs(liNameFormat))
            lo_File.WriteLine("A" & lo_Rc.Name.FormattedAs(liNameFormat))
            For liLine = 0 To lo_Rc.Address.Lines.GetUpperBound(0)
              lo_File.WriteLine("A" & lo_Rc.Address.Lines(liLine))
            Next
            Select Case liExportData
              ' All contractor payments share the account with fixed id 1 in PayrollExpense, but
              ' under OtherAccount, so it is a separate mapping from the payroll one.
              Case cEnumB.ExModifier.Byemployee
                Dim ls_Account As String = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                            cEnumB.ExCategory.OtherAccount, cEnum.ExFamily.PayrollExpense, _
                                                            1)
                If Not IsNothing(ls_Account) AndAlso ls_Account.Length > 0 Then
                  lo_File.WriteLine("L" & ls_Account)
                Else
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.OtherAccount, cEnum.ExFamily.PayrollExpense, 1)
                End If
                lo_File.WriteLine("^")
                lo_Pa.ThrowSwitch(cEnum.PySwitches.HasExported, True)
              Case cEnumB.ExModifier.NetByDepartment
                Dim ls_Account As String = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                            cEnumB.ExCategory.OtherAccount, cEnum.ExFamily.Department, _
                                                            lo_Pa.IdDp)
                If Not IsNothing(ls_Account) AndAlso ls_Account.Length > 0 Then
                  lo_File.WriteLine("L" & ls_Account)
                Else
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.OtherAccount, cEnum.ExFamily.Department, lo_Pa.IdDp)
                End If
                lo_File.WriteLine("^")
                lo_Pa.ThrowSwitch(cEnum.PySwitches.HasExported, True)
              Case cEnumB.ExModifier.ByCategory
                ' Compensation lines are negative, taxes positive, and non-monetary compensation
                ' gets a cancelling positive DtBa split, following the same pattern as payroll
                ' incomes and deductions.
                For Each lo_Cmp As clsPaCmp In lo_Pa.CmpAL
                  If lo_Cmp.Amount <> 0 Then
                    Dim ls_Account As String = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                                cEnumB.ExCategory.OtherAccount, cEnum.ExFamily.Compensation, _
                                                                lo_Cmp.IdCoCmp)
                    If Not IsNothing(ls_Account) AndAlso ls_Account.Length > 0 Then
                      lo_File.WriteLine("S" & ls_Account)
                      lo_File.WriteLine("E" & lo_Cmp.Title)
                      lo_File.WriteLine("$" & Format(-(lo_Cmp.Amount), "0.00"))
                    Else
                      ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.OtherAccount, cEnum.ExFamily.Compensation, lo_Cmp.IdCoCmp)
                    End If
                  End If
                Next
                ' Every tax line is written, including zero amounts, with its amount kept
                ' positive.
                For Each lo_PaTax As clsPaTax In lo_Pa.TaxAL
                  Dim ls_Account As String = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                              cEnumB.ExCategory.OtherAccount, cEnum.ExFamily.Tax, _
                                                              lo_PaTax.IdCoTax)
                  If Not IsNothing(ls_Account) AndAlso ls_Account.Length > 0 Then
                    lo_File.WriteLine("S" & ls_Account)
                    lo_File.WriteLine("E" & lo_PaTax.Title)
                    lo_File.WriteLine("$" & Format(lo_PaTax.Amount, "0.00"))
                  Else
                    ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.OtherAccount, cEnum.ExFamily.Tax, lo_PaTax.IdCoTax)
                  End If
                Next
                For Each lo_Cmp As clsPaCmp In lo_Pa.CmpAL
                  If lo_Cmp.Amount <> 0 And lo_Cmp.NonMonetary Then
                    Dim ls_Account As String = ao_Ex.GetAccount(ao_Ex.Identifier, _
                                                                cEnumB.ExCategory.OtherAccount, cEnum.ExFamily.DtBa, _
                                                                lo_Cmp.IdCoCmp)
                    If Not IsNothing(ls_Account) AndAlso ls_Account.Length > 0 Then
                      lo_File.WriteLine("S" & ls_Account)
                      lo_File.WriteLine("E" & lo_Cmp.Title)
                      lo_File.WriteLine("$" & Format(lo_Cmp.Amount, "0.00"))
                    Else
                      ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.OtherAccount, cEnum.ExFamily.DtBa, lo_Cmp.IdCoCmp)
                    End If
                  End If
                Next
                lo_File.WriteLine("^")
                lo_Pa.ThrowSwitch(cEnum.PySwitches.HasExported, True)
            End Select
          Else
            mu_Log.PaSkipped += 1
          End If
        Next
      Else
        mu_Log.IsPaActive = False
      End If
      fMain.ProgressEnd()

      ' Close flushes the buffered lines before the counter is saved, so a failure here leaves the
      ' Next Check Number setting unchanged.
      lo_File.Close()

      ' The counter is saved back, so the next export with sequential numbers goes on from it.
      ao_Ex.SaveSetting("Next Check Number", CStr(liNextCheckNumber))

      ' And evaluates all four tests. The result is Nothing only when no record in any section was
      ' written; skipped records do not count.
      If mu_Log.PyCount = 0 And mu_Log.PmtTaxCount = 0 And mu_Log.PmtDedCount = 0 And mu_Log.PaCount = 0 Then
        mu_Log.Result = cEnumB.ExResult.[Nothing]
        mu_Log.Reason = "There was nothing found to export."
      Else
        mu_Log.Result = cEnumB.ExResult.Successful
        mu_Log.Reason = ""
      End If
      ' Missing accounts override both earlier outcomes. An export that wrote records but had any
      ' failed lookup is NotComplete, and the list itself is handed to the log in Finally.
      If ao_Ex.MissingAccountAL.Count > 0 Then
        mu_Log.Result = cEnumB.ExResult.NotComplete
        mu_Log.Reason = "However, the category/class setup for the following items was missing:"
      End If

    Catch loX As IO.IOException
      ' An I/O failure and any other exception, including a database error, are logged the same
      ' way. The message becomes the reason, and the result is FileError even when some records
      ' were already written and marked exported.
      mu_Log.Result = cEnumB.ExResult.FileError
      mu_Log.Reason = loX.Message
    Catch loX As Exception
      mu_Log.Result = cEnumB.ExResult.FileError
      mu_Log.Reason = loX.Message
    Finally
      ' Finally runs on success and failure, so the log gets the missing-account list and the
      ' writer is disposed if an exception skipped Close; disposing after Close has no further
      ' effect.
      mu_Log.MissingAL = ao_Ex.MissingAccountAL
      If lo_File IsNot Nothing Then
        lo_File.Dispose()
      End If
    End Try

  End Sub

  ''' <summary>
  ''' Builds and displays the export-log report from mu_Log, so it shows the outcome of the most
  ''' recent DoExport. Each call replaces the global go_RpController.
  ''' </summary>
  Public Shared Sub ShowReport()
    go_RpController = New clsRpController(cEnumR.RpIdentifier.ExportLog, "**", 0, Nothing)
    go_RpController.Generate(mu_Log)
    go_RpController.Display()
  End Sub

  ''' <summary>
  ''' Format 0 gives MM/dd/yy and 1 gives MM/dd/yyyy. Format 2 takes the MM/dd/yy text and replaces
  ''' the character at index 5, the second separator, with an apostrophe, giving MM/dd'yy. Any other
  ''' value leaves ls_Date as Nothing, so the caller writes a bare D line.
  ''' </summary>
  Private Shared Function FormattedDate(ByVal ad_Date As Date,
                                        ByVal ai_Format As Integer) As String
    Dim ls_Date As String
    Select Case ai_Format
      Case 0  ' "mm/dd/yy"
        ls_Date = Format(ad_Date, "MM/dd/yy")
      Case 1  ' "mm/dd/yyyy"
        ls_Date = Format(ad_Date, "MM/dd/yyyy")
      Case 2 ' "mm/dd'yy"
        Dim ls_Temp As String = Format(ad_Date, "MM/dd/yy")
        ls_Date = ls_Temp.Substring(0, 5) & "'" & ls_Temp.Substring(6)
    End Select
    Return ls_Date
  End Function

#Region " Shared Class Variables "

    ''' <summary>
    ''' One log is shared by all calls of the class: DoExport resets and fills it and ShowReport
    ''' reads it, so each new export overwrites the previous one.
    ''' </summary>
    Private Shared mu_Log As clsRpMC_ExLog.ExLogType

#End Region

End Class
