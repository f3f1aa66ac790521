' Writes payroll checks, tax deposits, deduction payments and Form 1099 payments dated within a
' range to a comma-separated text file, one quoted seven-field line per posting: account, date,
' two amount columns, title, check number and name. Each enabled section queries matching record
' Ids, loads each record, skips ones already flagged exported unless the include-all setting is
' on, picks a check number by the configured option, writes its lines, then flags the record
' exported. Per-account next check numbers are loaded from export settings first and saved back
' after the file is closed. DoExport fills the shared log that ShowReport later renders, so it
' must run first.
Option Explicit On 

Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnumR
Imports RenbeTix.Support.cEnumM

Public Class clsEx_SoftwareTechnology

  ''' <summary>
  ''' Shared across calls: DoExport resets and fills it, and ShowReport reads it, so it only ever
  ''' describes the most recent export. Before any export has run it still holds its default field
  ''' values.
  ''' </summary>
  Shared mu_Log As clsRpMC_ExLog.ExLogType

  ''' <summary>
  ''' ao_Ex supplies the settings, the account lookup and the missing-account list. Both dates are
  ''' inclusive because the queries use BETWEEN. Any exception is caught and recorded in mu_Log
  ''' rather than thrown to the caller.
  ''' </summary>
  Friend Shared Sub DoExport(ao_Ex As clsEx, ad_DateStart As DateTime, ad_DateEnd As DateTime)
    ' One command object is reused: first for the account-Id reader, then as the select command
    ' for each section's adapter, with its text replaced each time.
    Dim lo_Cm As New OleDbCommand
    Dim lo_Da As OleDbDataAdapter

    Dim lo_Dr As OleDbDataReader
    Dim lb_IncludeAll As Boolean
    Dim ld_Total As Decimal
    Dim li_NextCkNumber As Integer
    Dim li_IdCkAct As Integer
    ' Holds the next check number for each check account, indexed by the account Id. The item's
    ' IdCkAct must not be above the highest account Id, because the array is only sized
    ' that far.
    Dim lai_NextCkNumber(0) As Integer
    Dim li_Count As Integer
    Dim ll_Com As clsCoDpo
    Dim lo_Em As clsEm
    Dim lo_Pa As clsPa
    Dim lo_PaCmp As clsPaCmp
    Dim lo_PaTax As clsPaTax
    Dim lo_Pmt As clsPmt
    Dim lo_PmtLine As clsPmtLine
    Dim lo_Py As clsPy
    Dim lo_PyDed As clsPyDed
    Dim lo_PyInc As clsPyInc
    Dim lo_Rc As clsRc
    Dim lo_Row As DataRow
    Dim lo_Sw As System.IO.StreamWriter

    Dim ls_Account As String
    Dim lo_DisplayList As DataTable
    Dim ls_CkNumber As String
    Dim ls_Option As String
    Dim li_Count2 As Integer
    Dim le_Exception As System.IO.IOException
    Dim ex As Exception

    lo_Cm.Connection = go_Company.Connection

    ' The flags come back as strings, so "1" gives True and "0" gives False. The option value
    ' "Existing" keeps stored numbers and "To Be Printed" writes PRINT. Any other value, including
    ' a misspelled one, assigns new numbers.
    lb_IncludeAll = CBool(ao_Ex.GetSetting("Include All Items", "0"))
    ls_Option = ao_Ex.GetSetting("Check Number Option", "Existing")
    li_NextCkNumber = CInt(ao_Ex.GetSetting("Next Check Number", "0"))

    ' Finds the highest check-account Id and sizes the array to it. ReDim without Preserve clears
    ' the array, which is harmless because values are loaded only afterwards. For Ids 1, 3, 2, the
    ' upper bound becomes 1, then 3, and stays 3.
    lo_Cm.CommandText = "SELECT Id FROM aCkAct"
    lo_Dr = lo_Cm.ExecuteReader

    Do While lo_Dr.Read
      li_IdCkAct = CInt(lo_Dr("Id"))
      If li_IdCkAct > lai_NextCkNumber.GetUpperBound(0) Then
        ReDim lai_NextCkNumber(li_IdCkAct)
      End If
    Loop

    ' The reader must be closed before the same command and connection are used again by the
    ' adapters below.
    lo_Dr.Close()

    ' Every index gets its own setting, keyed by the index; an index with no saved setting starts
    ' at 0.
    For li_Count2 = 0 To lai_NextCkNumber.GetUpperBound(0)
      lai_NextCkNumber(li_Count2) = CInt(ao_Ex.GetSetting("Next Check Number: " & li_Count2, "0"))
    Next

    ' Only counters and flags are reset here. Result and Reason are set later on every path,
    ' either by the summary logic or by a Catch block.
    mu_Log.ExportName = "Export to: " & ao_Ex.Title
    mu_Log.DateStart = ad_DateStart
    mu_Log.DateEnd = ad_DateEnd
    mu_Log.IdCkAct = 0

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


    ' Cleared so the list reflects only this run. Each failed GetAccount lookup below adds to it
    ' through AddToMissingAccounts.
    ao_Ex.MissingAccountAL.Clear()

    Try

      ' ls_Account first holds the output path and is later reused for each account code.
      ls_Account = ao_Ex.GetSetting("Export File", "")

      ' This constructor overwrites any existing file. If the path is bad, the exception leaves
      ' lo_Sw as Nothing, so the Finally block skips closing it.
      lo_Sw = New System.IO.StreamWriter(ls_Account)


      If CBool(ao_Ex.GetSetting("Include Payroll", "1")) Then
        mu_Log.IsPyActive = True

        ' Selects only active pay records in the range, in employee list order. The dates are
        ' formatted with the invariant culture so the literal does not depend on the machine's
        ' locale.
        lo_Cm.CommandText = "SELECT aPy.Id FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm WHERE PayDate BETWEEN " &
                                                                          DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " &
                                                                          DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR &
                                                                          " AND aPy.Status = " & CStr(cEnum.StatusType.cActive) &
                                                                          " ORDER BY aEm.ListPosition"
        ' Fill reads every matching Id into memory before the loop starts. The loop then works on
        ' a fixed list, and the command is free while each record is loaded.
        lo_Da = New OleDbDataAdapter
        lo_Da.SelectCommand = lo_Cm
        lo_DisplayList = New DataTable
        lo_Da.Fill(lo_DisplayList)

        ' The progress bar counts one step per selected row, including rows that are later
        ' skipped.
        fMain.ProgressStart("Exporting Payroll Data:", lo_DisplayList.Rows.Count)
        li_Count = 0

        For Each lo_Row In lo_DisplayList.Rows
          li_Count += 1
          fMain.ProgressUpdate(li_Count, "")

          lo_Py = New clsPy(CInt(lo_Row("Id")), False)
          ' A record is written when include-all is on or its exported bit is clear; otherwise it
          ' only adds to PySkipped. Or does not short-circuit, so BitCheck runs either way.
          If lb_IncludeAll Or Not cGen.BitCheck(lo_Py.Switches, cEnum.PySwitches.cExported) Then
            mu_Log.PyCount += 1

            lo_Em = New clsEm(lo_Py.IdEm, False)

            ' Under the numbering option, the record takes the account's next number, stores it
            ' with SaveCheckNumber, and the counter advances. For example, if account 2 holds
            ' 1001, this record gets 1001 and the counter becomes 1002. Under "Existing", a
            ' negative stored number is written as 0.
            Select Case ls_Option
              Case "Existing"
                If lo_Py.CheckNumber < 0 Then
                  ls_CkNumber = "0"
                Else
                  ls_CkNumber = CStr(lo_Py.CheckNumber)
                End If
              Case "To Be Printed"
                ls_CkNumber = "PRINT"
              Case Else
                lo_Py.CheckNumber = lai_NextCkNumber(lo_Py.IdCkAct)
                lo_Py.SaveCheckNumber()
                ls_CkNumber = CStr(lo_Py.CheckNumber)
                lai_NextCkNumber(lo_Py.IdCkAct) += 1
            End Select
            ' Each nonzero income goes in the third column with an empty fourth. A missing account
            ' still produces a line, with an empty first field, because concatenating Nothing
            ' yields an empty string.
            For Each lo_PyInc In lo_Py.IncAL
              If lo_PyInc.Amount <> 0 Then
                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.cExCatEm, cEnum.ExFamily.cExFamEmInc, lo_PyInc.IdCoInc)
                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.cExCatEm, cEnum.ExFamily.cExFamEmInc, lo_PyInc.IdCoInc)
                End If
                lo_Sw.Write("""" & ls_Account & """,")
                lo_Sw.Write("""" & Format(lo_Py.PayDate, "MM/dd/yy") & """,")
                lo_Sw.Write("""" & Format(lo_PyInc.Amount, "0.00") & """,")
                lo_Sw.Write("""""" & ",")
                lo_Sw.Write("""" & lo_PyInc.Title & """,")
                lo_Sw.Write("""" & ls_CkNumber & """,")
                lo_Sw.WriteLine("""" & lo_Em.Name.FormattedAs(cEnum.FormatName.cListAs) & """")
              End If
            Next
            For Each lo_PyDed In lo_Py.DedAL
              ' Only company-paid deductions are written here, in the third column. Unlike
              ' incomes, zero amounts are not filtered.
              If lo_PyDed.Payer = cEnum.DedPayer.cCompany Then
                ' When-called deductions are recomputed for the pay date through CalculateCoDed;
                ' all others use their stored amount.
                If lo_PyDed.Calculation = cEnum.DedCalc.cWhenCalled Then
                  ld_Total = clsPy.CalculateCoDed(lo_PyDed, lo_Py.PayDate)
                Else
                  ld_Total = lo_PyDed.Amount
                End If
                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.cExCatEm, cEnum.ExFamily.cExFamEmDed, lo_PyDed.IdCoDed)
                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.cExCatEm, cEnum.ExFamily.cExFamEmDed, lo_PyDed.IdCoDed)
                End If
                lo_Sw.Write("""" & ls_Account & """,")
                lo_Sw.Write("""" & Format(lo_Py.PayDate, "MM/dd/yy") & """,")
                lo_Sw.Write("""" & Format(ld_Total, "0.00") & """,")
                lo_Sw.Write("""""" & ",")
                lo_Sw.Write("""" & lo_PyDed.Title & """,")
                lo_Sw.Write("""" & ls_CkNumber & """,")
                lo_Sw.WriteLine("""" & lo_Em.Name.FormattedAs(cEnum.FormatName.cListAs) & """")
              End If
            Next


            'Net Pay
            ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.cExCatEm, cEnum.ExFamily.cExFamEmBasic, cEnum.ExKeyEmBasic.cNetPay)
            If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
              ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.cExCatEm, cEnum.ExFamily.cExFamEmBasic, cEnum.ExKeyEmBasic.cNetPay)
            End If
            ' The net pay line uses a fixed key rather than a record Id, and puts the amount in
            ' the fourth column.
            lo_Sw.Write("""" & ls_Account & """,")
            lo_Sw.Write("""" & Format(lo_Py.PayDate, "MM/dd/yy") & """,")
            lo_Sw.Write("""""" & ",")
            lo_Sw.Write("""" & Format(lo_Py.NetPay, "0.00") & """,")
            lo_Sw.Write("""Net Pay"",")
            lo_Sw.Write("""" & ls_CkNumber & """,")
            lo_Sw.WriteLine("""" & lo_Em.Name.FormattedAs(cEnum.FormatName.cListAs) & """")


            'Allocations
            For Each lo_PyDed In lo_Py.DedAL
              ' Every deduction is written here whatever its payer, in the fourth column under the
              ' allocation family. A company-paid deduction therefore appears twice: once above in
              ' the third column and once here.
              If lo_PyDed.Calculation = cEnum.DedCalc.cWhenCalled Then
                ld_Total = clsPy.CalculateCoDed(lo_PyDed, lo_Py.PayDate)
              Else
                ld_Total = lo_PyDed.Amount
              End If
              ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.cExCatEm, cEnum.ExFamily.cExFamEmAlloc, lo_PyDed.IdCoDed)
              If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.cExCatEm, cEnum.ExFamily.cExFamEmAlloc, lo_PyDed.IdCoDed)
              End If
              lo_Sw.Write("""" & ls_Account & """,")
              lo_Sw.Write("""" & Format(lo_Py.PayDate, "MM/dd/yy") & """,")
              lo_Sw.Write("""""" & ",")
              lo_Sw.Write("""" & Format(ld_Total, "0.00") & """,")
              lo_Sw.Write("""" & lo_PyDed.Title & """,")
              lo_Sw.Write("""" & ls_CkNumber & """,")
              lo_Sw.WriteLine("""" & lo_Em.Name.FormattedAs(cEnum.FormatName.cListAs) & """")
            Next

            'nonmonetary
            For Each lo_PyInc In lo_Py.IncAL
              ' A nonmonetary income already got a third-column line in the first income loop.
              ' Here it gets a second, fourth-column line under the nonmonetary family.
              If lo_PyInc.Amount <> 0 And lo_PyInc.NonMonetary Then
                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.cExCatEm, cEnum.ExFamily.cExFamEmNonMon, lo_PyInc.IdCoInc)
                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.cExCatEm, cEnum.ExFamily.cExFamEmNonMon, lo_PyInc.IdCoInc)
                End If
                lo_Sw.Write("""" & ls_Account & """,")
                lo_Sw.Write("""" & Format(lo_Py.PayDate, "MM/dd/yy") & """,")
                lo_Sw.Write("""""" & ",")
                lo_Sw.Write("""" & Format(lo_PyInc.Amount, "0.00") & """,")
                lo_Sw.Write("""" & lo_PyInc.Title & """,")
                lo_Sw.Write("""" & ls_CkNumber & """,")
                lo_Sw.WriteLine("""" & lo_Em.Name.FormattedAs(cEnum.FormatName.cListAs) & """")
              End If
            Next
            ' The flag is set after the lines are written, even when some accounts were missing.
            ' Later runs then skip this record unless include-all is on.
            lo_Py.ThrowSwitch(cEnum.PySwitches.cExported, True)
          Else
            mu_Log.PySkipped += 1
          End If
        Next
      Else
        mu_Log.IsPyActive = False
      End If
      ' Runs whether or not the section was enabled, closing the progress display that section may
      ' have opened.
      fMain.ProgressEnd()


      If CBool(ao_Ex.GetSetting("Include Tax Deposits", "0")) Then
        mu_Log.IsPmtTaxActive = True
        ' Selects active payments whose deposit record is of the tax type. There is no ORDER BY,
        ' so rows come in whatever order the database returns.
        lo_Cm.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo WHERE DateOfPayment BETWEEN " &
                                                                      DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " &
                                                                      DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR &
                                                                      " AND aCoDpo.TaxDed = " & CInt(cEnum.DepositType.cDpTax) &
                                                                      " AND aPmt.Status = " & CStr(cEnum.StatusType.cActive)
        lo_Da = New OleDbDataAdapter
        lo_Da.SelectCommand = lo_Cm
        lo_DisplayList = New DataTable
        lo_Da.Fill(lo_DisplayList)

        fMain.ProgressStart("Exporting Tax Deposit Data:", lo_DisplayList.Rows.Count)
        li_Count = 0

        For Each lo_Row In lo_DisplayList.Rows
          li_Count += 1
          fMain.ProgressUpdate(li_Count, "")

          ' Payments use the same exported bit from the pay-switch enum as pay records do, for
          ' both the skip test and the flag set below.
          lo_Pmt = New clsPmt(CInt(lo_Row("Id")), True)
          If lb_IncludeAll Or Not cGen.BitCheck(lo_Pmt.Switches, cEnum.PySwitches.cExported) Then
            mu_Log.PmtTaxCount += 1

            ' The deposit record is loaded only for its Payee, which fills the name column on
            ' every line of this payment.
            ll_Com = New clsCoDpo(lo_Pmt.IdCoDpo)

            Select Case ls_Option
              Case "Existing"
                If lo_Pmt.CheckNumber < 0 Then
                  ls_CkNumber = "0"
                Else
                  ls_CkNumber = CStr(lo_Pmt.CheckNumber)
                End If
              Case "To Be Printed"
                ls_CkNumber = "PRINT"
              Case Else
                lo_Pmt.CheckNumber = lai_NextCkNumber(lo_Pmt.IdCkAct)
                lo_Pmt.SaveCheckNumber()
                ls_CkNumber = CStr(lo_Pmt.CheckNumber)
                lai_NextCkNumber(lo_Pmt.IdCkAct) += 1
            End Select

            ' Each nonzero payment line goes in the third column, with its account keyed by the
            ' line's deposit-line Id.
            For Each lo_PmtLine In lo_Pmt.LineAL
              If lo_PmtLine.Amount <> 0 Then
                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.cExCatCoDpo, cEnum.ExFamily.cExFamCoDpo, lo_PmtLine.IdCoDpoLine)
                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.cExCatCoDpo, cEnum.ExFamily.cExFamCoDpo, lo_PmtLine.IdCoDpoLine)
                End If
                lo_Sw.Write("""" & ls_Account & """,")
                lo_Sw.Write("""" & Format(lo_Pmt.DateOfPayment, "MM/dd/yy") & """,")
                lo_Sw.Write("""" & Format(lo_PmtLine.Amount, "0.00") & """,")
                lo_Sw.Write("""""" & ",")
                lo_Sw.Write("""" & lo_PmtLine.Title & """,")
                lo_Sw.Write("""" & ls_CkNumber & """,")
                lo_Sw.WriteLine("""" & ll_Com.Payee & """")
              End If
            Next
            ' The total payment amount goes in the fourth column, keyed by the deposit Id. It is
            ' written even when the amount is zero.
            ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.cExCatCoDpo, cEnum.ExFamily.cExFamCoDpoBasic, lo_Pmt.IdCoDpo)
            If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
              ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.cExCatCoDpo, cEnum.ExFamily.cExFamCoDpoBasic, lo_Pmt.IdCoDpo)
            End If
            lo_Sw.Write("""" & ls_Account & """,")
            lo_Sw.Write("""" & Format(lo_Pmt.DateOfPayment, "MM/dd/yy") & """,")
            lo_Sw.Write("""""" & ",")
            lo_Sw.Write("""" & Format(lo_Pmt.PaymentAmount, "0.00") & """,")
            lo_Sw.Write("""Deposit Amount"",")
            lo_Sw.Write("""" & ls_CkNumber & """,")
            lo_Sw.WriteLine("""" & ll_Com.Payee & """")
            ' Refund lines, which already appeared in the loop above, get an additional
            ' fourth-column line under the nonmonetary family.
            For Each lo_PmtLine In lo_Pmt.LineAL
              If lo_PmtLine.Amount <> 0 And lo_PmtLine.IsRefund Then
                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.cExCatCoDpo, cEnum.ExFamily.cExFamCoDpoNonMon, lo_PmtLine.IdCoDpoLine)
                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.cExCatCoDpo, cEnum.ExFamily.cExFamCoDpoNonMon, lo_PmtLine.IdCoDpoLine)
                End If
                lo_Sw.Write("""" & ls_Account & """,")
                lo_Sw.Write("""" & Format(lo_Pmt.DateOfPayment, "MM/dd/yy") & """,")
                lo_Sw.Write("""""" & ",")
                lo_Sw.Write("""" & Format(lo_PmtLine.Amount, "0.00") & """,")
                lo_Sw.Write("""" & lo_PmtLine.Title & """,")
                lo_Sw.Write("""" & ls_CkNumber & """,")
                lo_Sw.WriteLine("""" & ll_Com.Payee & """")
              End If
            Next
            lo_Pmt.ThrowSwitch(cEnum.PySwitches.cExported, True)
          Else
            mu_Log.PmtTaxSkipped += 1
          End If
        Next
      End If
      fMain.ProgressEnd()


      ' Mirrors the tax deposit section, but selects withheld-type deposits and looks up accounts
      ' under the deduction-payment category. Its total line is labelled "Payment Amount".
      If CBool(ao_Ex.GetSetting("Include Deduction Payments", "0")) Then
        mu_Log.IsPmtDedActive = True
        lo_Cm.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo WHERE DateOfPayment BETWEEN " &
                                                                        DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " &
                                                                        DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR &
                                                                        " AND aCoDpo.TaxDed = " & CInt(cEnum.DepositType.cDpWithheld) &
                                                                        " AND aPmt.Status = " & CStr(cEnum.StatusType.cActive)
        lo_Da = New OleDbDataAdapter
        lo_Da.SelectCommand = lo_Cm
        lo_DisplayList = New DataTable
        lo_Da.Fill(lo_DisplayList)

        fMain.ProgressStart("Exporting Deposit Payment Data:", lo_DisplayList.Rows.Count)
        li_Count = 0

        For Each lo_Row In lo_DisplayList.Rows
          li_Count += 1
          fMain.ProgressUpdate(li_Count, "")

          lo_Pmt = New clsPmt(CInt(lo_Row("Id")), True)
          If lb_IncludeAll Or Not cGen.BitCheck(lo_Pmt.Switches, cEnum.PySwitches.cExported) Then
            mu_Log.PmtDedCount += 1

            ll_Com = New clsCoDpo(lo_Pmt.IdCoDpo)

            Select Case ls_Option
              Case "Existing"
                If lo_Pmt.CheckNumber < 0 Then
                  ls_CkNumber = "0"
                Else
                  ls_CkNumber = CStr(lo_Pmt.CheckNumber)
                End If
              Case "To Be Printed"
                ls_CkNumber = "PRINT"
              Case Else
                lo_Pmt.CheckNumber = lai_NextCkNumber(lo_Pmt.IdCkAct)
                lo_Pmt.SaveCheckNumber()
                ls_CkNumber = CStr(lo_Pmt.CheckNumber)
                lai_NextCkNumber(lo_Pmt.IdCkAct) += 1
            End Select

            For Each lo_PmtLine In lo_Pmt.LineAL
              If lo_PmtLine.Amount <> 0 Then
                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.cExCatDedPay, cEnum.ExFamily.cExFamCoDpo, lo_PmtLine.IdCoDpoLine)
                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.cExCatDedPay, cEnum.ExFamily.cExFamCoDpo, lo_PmtLine.IdCoDpoLine)
                End If
                lo_Sw.Write("""" & ls_Account & """,")
                lo_Sw.Write("""" & Format(lo_Pmt.DateOfPayment, "MM/dd/yy") & """,")
                lo_Sw.Write("""" & Format(lo_PmtLine.Amount, "0.00") & """,")
                lo_Sw.Write("""""" & ",")
                lo_Sw.Write("""" & lo_PmtLine.Title & """,")
                lo_Sw.Write("""" & ls_CkNumber & """,")
                lo_Sw.WriteLine("""" & ll_Com.Payee & """")
              End If
            Next
            ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.cExCatDedPay, cEnum.ExFamily.cExFamCoDpoBasic, lo_Pmt.IdCoDpo)
            If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
              ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.cExCatDedPay, cEnum.ExFamily.cExFamCoDpoBasic, lo_Pmt.IdCoDpo)
            End If
            lo_Sw.Write("""" & ls_Account & """,")
            lo_Sw.Write("""" & Format(lo_Pmt.DateOfPayment, "MM/dd/yy") & """,")
            lo_Sw.Write("""""" & ",")
            lo_Sw.Write("""" & Format(lo_Pmt.PaymentAmount, "0.00") & """,")
            lo_Sw.Write("""Payment Amount"",")
            lo_Sw.Write("""" & ls_CkNumber & """,")
            lo_Sw.WriteLine("""" & ll_Com.Payee & """")
            For Each lo_PmtLine In lo_Pmt.LineAL
              If lo_PmtLine.Amount <> 0 And lo_PmtLine.IsRefund Then
                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.cExCatDedPay, cEnum.ExFamily.cExFamCoDpoNonMon, lo_PmtLine.IdCoDpoLine)
                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.cExCatDedPay, cEnum.ExFamily.cExFamCoDpoNonMon, lo_PmtLine.IdCoDpoLine)
                End If
                lo_Sw.Write("""" & ls_Account & """,")
                lo_Sw.Write("""" & Format(lo_Pmt.DateOfPayment, "MM/dd/yy") & """,")
                lo_Sw.Write("""""" & ",")
                lo_Sw.Write("""" & Format(lo_PmtLine.Amount, "0.00") & """,")
                lo_Sw.Write("""" & lo_PmtLine.Title & """,")
                lo_Sw.Write("""" & ls_CkNumber & """,")
                lo_Sw.WriteLine("""" & ll_Com.Payee & """")
              End If
            Next
            lo_Pmt.ThrowSwitch(cEnum.PySwitches.cExported, True)
          Else
            mu_Log.PmtDedSkipped += 1
          End If
        Next
      End If
      fMain.ProgressEnd()

      ' Selects active 1099 payments in the range, ordered by pay date and then by recipient list
      ' position.
      If CBool(ao_Ex.GetSetting("Include Form 1099", "0")) Then
        mu_Log.IsPaActive = True

        lo_Cm.CommandText = "SELECT aPa.Id FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc WHERE PayDate BETWEEN " &
                                                                      DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " &
                                                                      DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR &
                                                                      " AND aPa.Status = " & CStr(cEnum.StatusType.cActive) &
                                                                      " ORDER BY aPa.PayDate, aRc.ListPosition"
        lo_Da = New OleDbDataAdapter
        lo_Da.SelectCommand = lo_Cm
        lo_DisplayList = New DataTable
        lo_Da.Fill(lo_DisplayList)

        fMain.ProgressStart("Exporting Form 1099 Data:", lo_DisplayList.Rows.Count)
        li_Count = 0

        For Each lo_Row In lo_DisplayList.Rows
          li_Count += 1
          fMain.ProgressUpdate(li_Count, "")

          ' Also updates the 1099 payment counters: PaCount for each written record and PaSkipped
          ' for each skipped one.
          lo_Pa = New clsPa(CInt(lo_Row("Id")), False)
          If lb_IncludeAll Or Not cGen.BitCheck(lo_Pa.Switches, cEnum.PySwitches.cExported) Then
            mu_Log.PaCount += 1

            lo_Rc = New clsRc(lo_Pa.IdRc)

            Select Case ls_Option
              Case "Existing"
                If lo_Pa.CheckNumber < 0 Then
                  ls_CkNumber = "0"
                Else
                  ls_CkNumber = CStr(lo_Pa.CheckNumber)
                End If
              Case "To Be Printed"
                ls_CkNumber = "PRINT"
              Case Else
                lo_Pa.CheckNumber = lai_NextCkNumber(lo_Pa.IdCkAct)
                lo_Pa.SaveCheckNumber()
                ls_CkNumber = CStr(lo_Pa.CheckNumber)
                lai_NextCkNumber(lo_Pa.IdCkAct) += 1
            End Select

            ' Nonzero compensation lines go in the third column, keyed by the compensation Id.
            For Each lo_PaCmp In lo_Pa.CmpAL
              If lo_PaCmp.Amount <> 0 Then
                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.cExCatRc, cEnum.ExFamily.cExFamRcCmp, lo_PaCmp.IdCoCmp)
                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.cExCatRc, cEnum.ExFamily.cExFamRcCmp, lo_PaCmp.IdCoCmp)
                End If
                lo_Sw.Write("""" & ls_Account & """,")
                lo_Sw.Write("""" & Format(lo_Pa.PayDate, "MM/dd/yy") & """,")
                lo_Sw.Write("""" & Format(lo_PaCmp.Amount, "0.00") & """,")
                lo_Sw.Write("""""" & ",")
                lo_Sw.Write("""" & lo_PaCmp.Title & """,")
                lo_Sw.Write("""" & ls_CkNumber & """,")
                lo_Sw.WriteLine("""" & lo_Rc.Name.FormattedAs(cEnum.FormatName.cListAs) & """")
              End If
            Next

            'Net Pay
            ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.cExCatRc, cEnum.ExFamily.cExFamEmBasic, cEnum.ExKeyEmBasic.cNetPay)
            ' The net pay key is the same one the payroll section uses, but it is looked up under
            ' the recipient category, so it can map to a different account.
            If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
              ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.cExCatRc, cEnum.ExFamily.cExFamEmBasic, cEnum.ExKeyEmBasic.cNetPay)
            End If
            lo_Sw.Write("""" & ls_Account & """,")
            lo_Sw.Write("""" & Format(lo_Pa.PayDate, "MM/dd/yy") & """,")
            lo_Sw.Write("""""" & ",")
            lo_Sw.Write("""" & Format(lo_Pa.NetPay, "0.00") & """,")
            lo_Sw.Write("""Net Pay"",")
            lo_Sw.Write("""" & ls_CkNumber & """,")
            lo_Sw.WriteLine("""" & lo_Rc.Name.FormattedAs(cEnum.FormatName.cListAs) & """")

            ' Every tax line is written in the fourth column, with no zero filter, keyed by the
            ' tax Id.
            For Each lo_PaTax In lo_Pa.TaxAL
              ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.cExCatRc, cEnum.ExFamily.cExFamCoCmpBasic, lo_PaTax.IdCoTax)
              If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.cExCatRc, cEnum.ExFamily.cExFamCoCmpBasic, lo_PaTax.IdCoTax)
              End If
              lo_Sw.Write("""" & ls_Account & """,")
              lo_Sw.Write("""" & Format(lo_Pa.PayDate, "MM/dd/yy") & """,")
              lo_Sw.Write("""""" & ",")
              lo_Sw.Write("""" & Format(lo_PaTax.Amount, "0.00") & """,")
              lo_Sw.Write("""" & lo_PaTax.Title & """,")
              lo_Sw.Write("""" & ls_CkNumber & """,")
              lo_Sw.WriteLine("""" & lo_Rc.Name.FormattedAs(cEnum.FormatName.cListAs) & """")
            Next

            For Each lo_PaCmp In lo_Pa.CmpAL
              ' Nonmonetary compensation gets a second, fourth-column line in addition to its
              ' third-column line above.
              If lo_PaCmp.Amount <> 0 And lo_PaCmp.NonMonetary Then
                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.cExCatRc, cEnum.ExFamily.cExFamEmNonMon, lo_PaCmp.IdCoCmp)
                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                  ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.cExCatRc, cEnum.ExFamily.cExFamEmNonMon, lo_PaCmp.IdCoCmp)
                End If
                lo_Sw.Write("""" & ls_Account & """,")
                lo_Sw.Write("""" & Format(lo_Pa.PayDate, "MM/dd/yy") & """,")
                lo_Sw.Write("""""" & ",")
                lo_Sw.Write("""" & Format(lo_PaCmp.Amount, "0.00") & """,")
                lo_Sw.Write("""" & lo_PaCmp.Title & """,")
                lo_Sw.Write("""" & ls_CkNumber & """,")
                lo_Sw.WriteLine("""" & lo_Rc.Name.FormattedAs(cEnum.FormatName.cListAs) & """")
              End If
            Next
            lo_Pa.ThrowSwitch(cEnum.PySwitches.cExported, True)
          Else
            mu_Log.PaSkipped += 1
          End If
        Next
      Else
        mu_Log.IsPaActive = False
      End If
      fMain.ProgressEnd()

      ' Closing here flushes the file before the settings are saved. The second Close in Finally
      ' has no further effect on an already closed writer.
      lo_Sw.Close()

      ' Saves one setting for every index from 0 to the highest Id, including indexes
      ' that have no account.
      For li_Count = 0 To lai_NextCkNumber.GetUpperBound(0)
        ' This loop runs only when every section completed without an exception. Otherwise the
        ' saved next numbers stay as they were, although records may already have had numbers
        ' stored by SaveCheckNumber.
        ao_Ex.SaveSetting("Next Check Number: " & li_Count, CStr(lai_NextCkNumber(li_Count)))
      Next

      ' Nothing is reported only when no record in any section was written. Missing accounts then
      ' override either result, and Reason introduces the list that the report takes from
      ' MissingAL.
      If mu_Log.PyCount = 0 And mu_Log.PmtTaxCount = 0 And mu_Log.PmtDedCount = 0 And mu_Log.PaCount = 0 Then
        mu_Log.Result = cEnumB.ExResult.cNothing
        mu_Log.Reason = "There was nothing found to export."
      Else
        mu_Log.Result = cEnumB.ExResult.cSuccess
        mu_Log.Reason = ""
      End If
      If ao_Ex.MissingAccountAL.Count > 0 Then
        mu_Log.Result = cEnumB.ExResult.cMissingAccount
        mu_Log.Reason = "However, the account number for the following items was missing:"
      End If

    Catch le_Exception
      ' An I/O failure and any other exception both record the OS-error result with the
      ' exception's message. Sections after the failure do not run, but lines already written and
      ' records already flagged exported remain.
      mu_Log.Result = cEnumB.ExResult.cOSError
      mu_Log.Reason = le_Exception.Message
    Catch ex
      mu_Log.Result = cEnumB.ExResult.cOSError
      mu_Log.Reason = ex.Message
    Finally
      ' Set in Finally so the missing-account list reaches the log whether the export succeeded or
      ' failed.
      mu_Log.MissingAL = ao_Ex.MissingAccountAL
      If lo_Sw IsNot Nothing Then
        lo_Sw.Close()
      End If
    End Try
  End Sub

  ''' <summary>
  ''' Replaces the global report controller with an export-log summary, builds it from mu_Log and
  ''' shows it. It therefore reports whatever the last DoExport call left in the log.
  ''' </summary>
  Public Shared Sub ShowReport()
    go_RpController = New clsRpController(cEnumR.RpIdentifier.cExLogSummary, "**", 0, Nothing)
    go_RpController.Generate(mu_Log)
    go_RpController.Display()
    Return
  End Sub

End Class
