' Writes a comma-separated ledger summary for a date range and records the outcome in a shared
' log. DoExport runs up to four sections: payroll, tax deposits, deduction payments and Form 1099
' payments, each switched on by an export setting. Each section first collects the distinct
' pending dates in the range. It then totals each date through a clsRpTax addup and writes one
' quoted five-field line for each nonzero item, with the amount in either the third or the fourth
' field. Items with no account number are still written and are also collected on ao_Ex for the
' log. ShowReport only renders mu_Log, so it shows useful data only after DoExport has run.
Option Strict On
Option Explicit On

Imports RenbeTix.Support

Public Class clsEx_GenericGLS_Summary
  ''' <summary>
  ''' Outcome of the most recent DoExport call. It is shared, so each export replaces the previous
  ''' one's log and ShowReport always reports the latest run.
  ''' </summary>
  Private Shared mu_Log As clsRpMC_ExLog.ExLogType

  ''' <summary>
  ''' Walks every enabled section in a fixed order (payroll, tax deposits, deduction payments, 1099)
  ''' into one file. Each section reuses the same command, date list and writer. Any exception ends
  ''' the whole export, and the log records it as an error rather than passing it to the caller.
  ''' </summary>
  Friend Shared Sub DoExport(ByVal ao_Ex As clsEx, _
                             ByVal ad_DateStart As Date, _
                             ByVal ad_DateEnd As Date)
    Dim lo_Command As New OleDb.OleDbCommand()
    Dim lo_Row As OleDb.OleDbDataReader
    Dim ld_Date As Date
    Dim li_Item_A As Integer
    Dim li_Item_B As Integer
    ' Holds one section's dates at a time. Each section assigns a fresh list, so dates never carry
    ' over from one section to the next.
    Dim lal_Pay As New ArrayList
    ' Starts as Nothing so the Finally block can tell whether the file was ever opened.
    Dim lo_SW As System.IO.StreamWriter = Nothing
    Dim ls_Date As String

    Dim lo_PyX As clsRpTax.PyAddupType
    Dim lo_PmtTax As clsRpTax.PmtAddupType
    Dim lo_Pa As clsRpTax.PaAddupType
    Dim ls_Account As String

    Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

    ' A fresh log is built on every call. Sections that are turned off stay inactive with zero
    ' counts instead of keeping values from an earlier run.
    mu_Log = New clsRpMC_ExLog.ExLogType
    mu_Log.ExportName = "Export to: " & ao_Ex.Title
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

    ' Cleared first so that only accounts missing in this run reach the log's MissingAL in
    ' Finally.
    ao_Ex.MissingAccountAL.Clear()

    lo_Command.Connection = go_Company.Connection
    Try
      ' ls_Account briefly holds the output file path here, before it is reused for account
      ' numbers. This StreamWriter constructor overwrites an existing file. An empty or bad path
      ' throws, and the catch blocks turn that into a kError result.
      ls_Account = ao_Ex.GetSetting("Export File", "")
      lo_SW = New System.IO.StreamWriter(ls_Account)
      ' Payroll defaults to "1" (included), while the three other sections default to "0". CBool
      ' accepts numeric strings, so "1" gives True and "0" gives False.
      If CBool(ao_Ex.GetSetting("Include Payroll", "1")) Then
        mu_Log.IsPyActive = True

        lal_Pay = New ArrayList
        ' The range bounds use the invariant culture so the SQL literal does not depend on the
        ' machine's locale. BETWEEN includes both ends, and only pay runs with pending status are
        ' picked up.
        lo_Command.CommandText = "SELECT DISTINCT PayDate " & _
          "FROM aPy " & _
          "WHERE PayDate BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
            " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
            " AND Status = " & ModCkResults.PayStatus.kPending

        ' The reader is drained into lal_Pay and closed before any addup runs, so no reader stays
        ' open on the shared connection during the per-date work.
        lo_Row = lo_Command.ExecuteReader
        Do Until Not lo_Row.Read
          lal_Pay.Add(CDate(lo_Row.Item("PayDate")))
        Loop
        lo_Row.Close()

        If lal_Pay.Count > 0 Then
          For Each ld_Date In lal_Pay
            ' Passing the same date as start and end limits the totals to that one pay date.
            lo_PyX = clsRpTax.PyAddup(ld_Date, ld_Date, False, False)

            ' The "/" in this custom format is the current culture's date separator, so the date
            ' field can differ between machines.
            ls_Date = Format(ld_Date, "MM/dd/yy")
            ' Loops start at 1, so element 0 of each data array is never written. An array whose
            ' upper bound is 0 gives no lines.
            For li_Item_A = 1 To lo_PyX.IncData.GetUpperBound(0)
              If lo_PyX.IncData(li_Item_A).HasIncData And lo_PyX.IncData(li_Item_A).Amount <> 0 Then
                ' The account is looked up by export identifier, category, family and item index.
                ' For example, income item 3 is looked up as kCategory1, Family_01, 3.
                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.kCategory1, cEnum.ExFamily.Family_01, li_Item_A)
                ' A missing account does not stop the line. The line is still written with an
                ' empty first field, and the item is listed as missing.
                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.kCategory1, cEnum.ExFamily.Family_01, li_Item_A)
                End If

                ' Line layout is "account","date","amount","","title". For example, account 5000
                ' with 1234.5 on 03/15/24 becomes "5000","03/15/24","1234.50","","title". Lines in
                ' this loop put the amount in the third field.
                lo_SW.Write("""" & ls_Account & """,")
                lo_SW.Write("""" & ls_Date & """,")
                lo_SW.Write("""" & Format(lo_PyX.IncData(li_Item_A).Amount, "0.00") & """,")
                lo_SW.Write(""""",")
                lo_SW.WriteLine("""" & clsCoInc.GetTitle(li_Item_A) & """")
              End If
            Next
            ' Only deductions whose payer is kTaxDeptDED2 are written here, in the third field
            ' under Family_02.
            For li_Item_A = 1 To lo_PyX.DedData.GetUpperBound(0)
              If lo_PyX.DedData(li_Item_A).HasDedData And lo_PyX.DedData(li_Item_A).Amount <> 0 AndAlso
                lo_PyX.DedData(li_Item_A).Payer = cEnum.DedPayer.kTaxDeptDED2 Then
                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.kCategory1, cEnum.ExFamily.Family_02, li_Item_A)
                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.kCategory1, cEnum.ExFamily.Family_02, li_Item_A)
                End If

                lo_SW.Write("""" & ls_Account & """,")
                lo_SW.Write("""" & ls_Date & """,")
                lo_SW.Write("""" & Format(lo_PyX.DedData(li_Item_A).Amount, "0.00") & """,")
                lo_SW.Write(""""",")
                lo_SW.WriteLine("""" & clsCoDed.GetTitle(li_Item_A) & """")
              End If
            Next

            ' Net pay is written once per date with account index 1, even when TotalNet is zero.
            ' Its amount goes in the fourth field.
            ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.kCategory1, cEnum.ExFamily.Family_03, 1)
            If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
              ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.kCategory1, cEnum.ExFamily.Family_03, 1)
            End If

            lo_SW.Write("""" & ls_Account & """,")
            lo_SW.Write("""" & ls_Date & """,")
            lo_SW.Write(""""",")
            lo_SW.Write("""" & Format(lo_PyX.TotalNet, "0.00") & """,")
            lo_SW.WriteLine("""Net Pay""")

            ' Every nonzero deduction goes in the fourth field under Family_04. A kTaxDeptDED2
            ' deduction therefore appears twice: in the third field from the loop above and in the
            ' fourth field here.
            For li_Item_A = 1 To lo_PyX.DedData.GetUpperBound(0)
              If lo_PyX.DedData(li_Item_A).HasDedData And lo_PyX.DedData(li_Item_A).Amount <> 0 Then
                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.kCategory1, cEnum.ExFamily.Family_04, li_Item_A)
                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.kCategory1, cEnum.ExFamily.Family_04, li_Item_A)
                End If

                lo_SW.Write("""" & ls_Account & """,")
                lo_SW.Write("""" & ls_Date & """,")
                lo_SW.Write(""""",")
                lo_SW.Write("""" & Format(lo_PyX.DedData(li_Item_A).Amount, "0.00") & """,")
                lo_SW.WriteLine("""" & clsCoDed.GetTitle(li_Item_A) & """")
              End If
            Next
            ' Nonzero non-monetary income items are written again in the fourth field under
            ' Family_05. They were already written in the third field by the first income loop.
            For li_Item_A = 1 To lo_PyX.IncData.GetUpperBound(0)
              If lo_PyX.IncData(li_Item_A).HasIncData And lo_PyX.IncData(li_Item_A).Amount <> 0 AndAlso
                lo_PyX.IncData(li_Item_A).IsNonMonetary Then
                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.kCategory1, cEnum.ExFamily.Family_05, li_Item_A)
                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.kCategory1, cEnum.ExFamily.Family_05, li_Item_A)
                End If

                lo_SW.Write("""" & ls_Account & """,")
                lo_SW.Write("""" & ls_Date & """,")
                lo_SW.Write(""""",")
                lo_SW.Write("""" & Format(lo_PyX.IncData(li_Item_A).Amount, "0.00") & """,")
                lo_SW.WriteLine("""" & clsCoInc.GetTitle(li_Item_A) & """")
              End If
            Next

            ' PyCount counts pay dates exported, not lines written.
            mu_Log.PyCount += 1
          Next
        End If
      End If

      ' -----------
      ' Tax Deposit
      ' -----------
      If CBool(ao_Ex.GetSetting("Include Tax Deposits", "0")) Then
        ' This section runs only when its setting is on, and it defaults to off.
        mu_Log.IsPmtTaxActive = True

        lal_Pay = New ArrayList
        ' Dates come from deposits joined to their payments. Only pending payments marked as Taxes
        ' are selected, and DISTINCT gives one entry per payment date.
        lo_Command.CommandText = "SELECT DISTINCT DateOfPayment " & _
          "FROM aCoDpo " & _
          "INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
          "WHERE DateOfPayment BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
            " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
            " AND aPmt.Status = " & ModCkResults.PaymentStatus.kPending & _
            " AND TaxDed = " & cEnum.TaxDed.Taxes

        lo_Row = lo_Command.ExecuteReader
        Do Until Not lo_Row.Read
          lal_Pay.Add(CDate(lo_Row.Item("DateOfPayment")))
        Loop
        lo_Row.Close()

        If lal_Pay.Count > 0 Then
          For Each ld_Date In lal_Pay
            ' PmtAddup returns every deposit on that date, so the TaxDed test below is needed to
            ' skip deduction deposits.
            lo_PmtTax = clsRpTax.PmtAddup(ld_Date, ld_Date)

            ls_Date = Format(ld_Date, "MM/dd/yy")
            For li_Item_A = 1 To lo_PmtTax.CoDpoData.GetUpperBound(0)
              If lo_PmtTax.CoDpoData(li_Item_A).HasDpoData And lo_PmtTax.CoDpoData(li_Item_A).PaymentAmount <> 0 AndAlso
                lo_PmtTax.CoDpoData(li_Item_A).TaxDed = cEnum.TaxDed.Taxes Then
                ' Each nonzero deposit line goes in the third field. Its account is keyed by the
                ' line index li_Item_B under Family_200.
                For li_Item_B = 1 To lo_PmtTax.CoDpoData(li_Item_A).LineData.GetUpperBound(0)
                  If lo_PmtTax.CoDpoData(li_Item_A).LineData(li_Item_B).Amount <> 0 Then
                    ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.kCategory2, cEnum.ExFamily.Family_200, li_Item_B)
                    If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                      ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.kCategory2, cEnum.ExFamily.Family_200, li_Item_B)
                    End If

                    lo_SW.Write("""" & ls_Account & """,")
                    lo_SW.Write("""" & ls_Date & """,")
                    lo_SW.Write("""" & Format(lo_PmtTax.CoDpoData(li_Item_A).LineData(li_Item_B).Amount, "0.00") & """,")
                    lo_SW.Write(""""",")
                    lo_SW.WriteLine("""" & clsCoDpoLine.GetTitle(li_Item_B) & """")
                  End If
                Next

                ' The deposit total goes in the fourth field. Its account is keyed by the deposit
                ' index li_Item_A under Family_202, not by a line index.
                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.kCategory2, cEnum.ExFamily.Family_202, li_Item_A)
                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.kCategory2, cEnum.ExFamily.Family_202, li_Item_A)
                End If

                lo_SW.Write("""" & ls_Account & """,")
                lo_SW.Write("""" & ls_Date & """,")
                lo_SW.Write(""""",")
                lo_SW.Write("""" & Format(lo_PmtTax.CoDpoData(li_Item_A).PaymentAmount, "0.00") & """,")
                lo_SW.WriteLine("""Deposit Amount""")

                ' Refund lines are written a second time in the fourth field under Family_201, in
                ' addition to their third-field entry from the first line loop.
                For li_Item_B = 1 To lo_PmtTax.CoDpoData(li_Item_A).LineData.GetUpperBound(0)
                  If lo_PmtTax.CoDpoData(li_Item_A).LineData(li_Item_B).Amount <> 0 AndAlso
                    lo_PmtTax.CoDpoData(li_Item_A).LineData(li_Item_B).IsRefund Then
                    ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.kCategory2, cEnum.ExFamily.Family_201, li_Item_B)
                    If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                      ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.kCategory2, cEnum.ExFamily.Family_201, li_Item_B)
                    End If

                    lo_SW.Write("""" & ls_Account & """,")
                    lo_SW.Write("""" & ls_Date & """,")
                    lo_SW.Write(""""",")
                    lo_SW.Write("""" & Format(lo_PmtTax.CoDpoData(li_Item_A).LineData(li_Item_B).Amount, "0.00") & """,")
                    lo_SW.WriteLine("""" & clsCoDpoLine.GetTitle(li_Item_B) & """")
                  End If
                Next

                ' This counts qualifying deposits, not dates. For example, one date with two tax
                ' deposits adds 2 here, whereas payroll would add 1 for that date.
                mu_Log.PmtTaxCount += 1
              End If
            Next
          Next
        End If
      End If  'Tax deposits

      ' ------------------
      ' Deduction Payments
      ' ------------------
      If CBool(ao_Ex.GetSetting("Include Deduction Payments", "0")) Then
        ' Works like the tax-deposit section, with three differences: it keeps Deductions
        ' deposits, looks up accounts under kCategory3, and labels the total "Payment Amount".
        mu_Log.IsPmtDedActive = True

        lal_Pay = New ArrayList
        lo_Command.CommandText = "SELECT DISTINCT DateOfPayment " & _
          "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
          "WHERE DateOfPayment BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
            " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
            " AND aPmt.Status = " & ModCkResults.PaymentStatus.kPending & _
            " AND TaxDed = " & cEnum.TaxDed.Deductions

        lo_Row = lo_Command.ExecuteReader
        Do Until Not lo_Row.Read
          lal_Pay.Add(CDate(lo_Row.Item("DateOfPayment")))
        Loop
        lo_Row.Close()

        If lal_Pay.Count > 0 Then
          For Each ld_Date In lal_Pay
            ' The same addup call and variable as the tax section are used. Only the TaxDed filter
            ' below separates the two sections.
            lo_PmtTax = clsRpTax.PmtAddup(ld_Date, ld_Date)

            ls_Date = Format(ld_Date, "MM/dd/yy")
            For li_Item_A = 1 To lo_PmtTax.CoDpoData.GetUpperBound(0)
              If lo_PmtTax.CoDpoData(li_Item_A).HasDpoData And lo_PmtTax.CoDpoData(li_Item_A).PaymentAmount <> 0 AndAlso
                lo_PmtTax.CoDpoData(li_Item_A).TaxDed = cEnum.TaxDed.Deductions Then
                For li_Item_B = 1 To lo_PmtTax.CoDpoData(li_Item_A).LineData.GetUpperBound(0)
                  If lo_PmtTax.CoDpoData(li_Item_A).LineData(li_Item_B).Amount <> 0 Then
                    ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.kCategory3, cEnum.ExFamily.Family_200, li_Item_B)
                    If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                      ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.kCategory3, cEnum.ExFamily.Family_200, li_Item_B)
                    End If

                    lo_SW.Write("""" & ls_Account & """,")
                    lo_SW.Write("""" & ls_Date & """,")
                    lo_SW.Write("""" & Format(lo_PmtTax.CoDpoData(li_Item_A).LineData(li_Item_B).Amount, "0.00") & """,")
                    lo_SW.Write(""""",")
                    lo_SW.WriteLine("""" & clsCoDpoLine.GetTitle(li_Item_B) & """")
                  End If
                Next

                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.kCategory3, cEnum.ExFamily.Family_202, li_Item_A)
                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.kCategory3, cEnum.ExFamily.Family_202, li_Item_A)
                End If

                lo_SW.Write("""" & ls_Account & """,")
                lo_SW.Write("""" & ls_Date & """,")
                lo_SW.Write(""""",")
                lo_SW.Write("""" & Format(lo_PmtTax.CoDpoData(li_Item_A).PaymentAmount, "0.00") & """,")
                lo_SW.WriteLine("""Payment Amount""")

                For li_Item_B = 1 To lo_PmtTax.CoDpoData(li_Item_A).LineData.GetUpperBound(0)
                  If lo_PmtTax.CoDpoData(li_Item_A).LineData(li_Item_B).Amount <> 0 AndAlso
                    lo_PmtTax.CoDpoData(li_Item_A).LineData(li_Item_B).IsRefund Then
                    ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.kCategory3, cEnum.ExFamily.Family_201, li_Item_B)
                    If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                      ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.kCategory3, cEnum.ExFamily.Family_201, li_Item_B)
                    End If

                    lo_SW.Write("""" & ls_Account & """,")
                    lo_SW.Write("""" & ls_Date & """,")
                    lo_SW.Write(""""",")
                    lo_SW.Write("""" & Format(lo_PmtTax.CoDpoData(li_Item_A).LineData(li_Item_B).Amount, "0.00") & """,")
                    lo_SW.WriteLine("""" & clsCoDpoLine.GetTitle(li_Item_B) & """")
                  End If
                Next

                ' As in the tax section, this counts qualifying deposits.
                mu_Log.PmtDedCount += 1
              End If
            Next
          Next
        End If
      End If  'Deduction deposits

      ' ---------
      ' Form 1099
      ' ---------
      If CBool(ao_Ex.GetSetting("Include Form 1099", "0")) Then
        ' The 1099 section reads pending payments from aPa, using the payroll pay-status values.
        mu_Log.IsPaActive = True

        lal_Pay = New ArrayList
        lo_Command.CommandText = "SELECT DISTINCT PayDate " & _
          "FROM aPa " & _
          "WHERE PayDate BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
            " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
            " AND Status = " & ModCkResults.PayStatus.kPending

        lo_Row = lo_Command.ExecuteReader
        Do Until Not lo_Row.Read
          lal_Pay.Add(CDate(lo_Row.Item("PayDate")))
        Loop
        lo_Row.Close()

        If lal_Pay.Count > 0 Then
          For Each ld_Date In lal_Pay
            ' Totals 1099 payments for the single date ld_Date.
            lo_Pa = clsRpTax.PaAddup(ld_Date, ld_Date, False)

            ls_Date = Format(ld_Date, "MM/dd/yy")
            ' Each nonzero compensation item goes in the third field under kCategory4, Family_100.
            For li_Item_A = 1 To lo_Pa.CmpData.GetUpperBound(0)
              If lo_Pa.CmpData(li_Item_A).HasCmpData And lo_Pa.CmpData(li_Item_A).Amount <> 0 Then
                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.kCategory4, cEnum.ExFamily.Family_100, li_Item_A)
                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.kCategory4, cEnum.ExFamily.Family_100, li_Item_A)
                End If

                lo_SW.Write("""" & ls_Account & """,")
                lo_SW.Write("""" & ls_Date & """,")
                lo_SW.Write("""" & Format(lo_Pa.CmpData(li_Item_A).Amount, "0.00") & """,")
                lo_SW.Write(""""",")
                lo_SW.WriteLine("""" & clsCoCmp.GetTitle(li_Item_A) & """")
              End If
            Next

            ' Uses the same Family_03, index 1 key as payroll net pay, but under kCategory4. The
            ' two net-pay lines can therefore map to different accounts.
            ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.kCategory4, cEnum.ExFamily.Family_03, 1)
            If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
              ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.kCategory4, cEnum.ExFamily.Family_03, 1)
            End If

            lo_SW.Write("""" & ls_Account & """,")
            lo_SW.Write("""" & ls_Date & """,")
            lo_SW.Write(""""",")
            lo_SW.Write("""" & Format(lo_Pa.TotalNet, "0.00") & """,")
            lo_SW.WriteLine("""Net Pay""")

            ' Each nonzero tax amount goes in the fourth field under Family_101.
            For li_Item_A = 1 To lo_Pa.TaxData.GetUpperBound(0)
              If lo_Pa.TaxData(li_Item_A).HasTaxData And lo_Pa.TaxData(li_Item_A).Amount <> 0 Then
                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.kCategory4, cEnum.ExFamily.Family_101, li_Item_A)
                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.kCategory4, cEnum.ExFamily.Family_101, li_Item_A)
                End If

                lo_SW.Write("""" & ls_Account & """,")
                lo_SW.Write("""" & ls_Date & """,")
                lo_SW.Write(""""",")
                lo_SW.Write("""" & Format(lo_Pa.TaxData(li_Item_A).Amount, "0.00") & """,")
                lo_SW.WriteLine("""" & clsCoTax.GetTitle(li_Item_A) & """")
              End If
            Next
            ' Non-monetary compensation is written again in the fourth field under Family_05, in
            ' addition to its third-field line above.
            For li_Item_A = 1 To lo_Pa.CmpData.GetUpperBound(0)
              If lo_Pa.CmpData(li_Item_A).HasCmpData And lo_Pa.CmpData(li_Item_A).Amount <> 0 AndAlso
                lo_Pa.CmpData(li_Item_A).IsNonMonetary Then
                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.kCategory4, cEnum.ExFamily.Family_05, li_Item_A)
                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.kCategory4, cEnum.ExFamily.Family_05, li_Item_A)
                End If

                lo_SW.Write("""" & ls_Account & """,")
                lo_SW.Write("""" & ls_Date & """,")
                lo_SW.Write(""""",")
                lo_SW.Write("""" & Format(lo_Pa.CmpData(li_Item_A).Amount, "0.00") & """,")
                lo_SW.WriteLine("""" & clsCoCmp.GetTitle(li_Item_A) & """")
              End If
            Next

            ' PaCount counts payment dates, the same way PyCount does.
            mu_Log.PaCount += 1
          Next
        End If
      End If

      ' Closed on the success path before the result is set. The Finally block handles the case
      ' where an exception skipped this line.
      lo_SW.Close()

      ' Nothing found means no section exported a date or deposit. The output file has still been
      ' created, and it is empty.
      If mu_Log.PyCount = 0 And mu_Log.PmtTaxCount = 0 And mu_Log.PmtDedCount = 0 And mu_Log.PaCount = 0 Then
        mu_Log.Result = cEnumB.ExResult.kNothingFound
        mu_Log.Reason = "There was nothing found to export."
      Else
        mu_Log.Result = cEnumB.ExResult.kSuccess
        mu_Log.Reason = ""
      End If

      ' This overrides kSuccess. Missing accounts are only recorded inside loops that also raise a
      ' count, so kNothingFound can never be overridden here. The report lists the items from
      ' MissingAL after this reason.
      If ao_Ex.MissingAccountAL.Count > 0 Then
        mu_Log.Result = cEnumB.ExResult.kAccountInfoMissing
        mu_Log.Reason = "However, the account number for the following items was missing:"
      End If

    Catch ex As System.IO.IOException
      ' Both catches record the message as kError. Lines written before the failure remain in the
      ' file.
      mu_Log.Result = cEnumB.ExResult.kError
      mu_Log.Reason = ex.Message
    Catch ex As Exception
      mu_Log.Result = cEnumB.ExResult.kError
      mu_Log.Reason = ex.Message
    Finally
      ' Runs on every path, so even a failed export reports the accounts found missing before the
      ' error.
      mu_Log.MissingAL = ao_Ex.MissingAccountAL

      ' Restores the cursor that was set to the wait cursor at the start, whatever the outcome.
      Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

      If lo_SW IsNot Nothing Then
        lo_SW.Close()
      End If
    End Try
  End Sub

  ''' <summary>
  ''' Replaces the global report controller and renders mu_Log as the export log report. It depends
  ''' on DoExport having filled mu_Log beforehand.
  ''' </summary>
  Public Shared Sub ShowReport()
    go_RpController = New clsRpController(cEnumR.RpIdentifier.MC_ExLog, "**", 0, Nothing)
    go_RpController.Generate(mu_Log)
    go_RpController.Display()
  End Sub
End Class
