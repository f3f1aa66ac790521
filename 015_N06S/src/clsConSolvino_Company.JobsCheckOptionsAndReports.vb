' Converts job lists, check and summary print options, direct deposit settings and report
' definitions from an old company database and its settings file into the current company.
' JobsList reads the Dp, J1, J2 and J3 tables through the old connection and saves each row as a
' clsCoJob of the matching type. It also writes nonzero J1 rates into aJ1Rate against two
' insurance deductions and copies each list's sort choice into company settings. CheckOptions and
' DirectDeposit read keys from the converter's old settings file and save them through go_Company,
' and Reports keeps five id arrays in shared fields before calling ConvertReport once per pair of
' old and new report identifiers.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support
Imports RenbeTix.Check

Imports System.Data.OleDb

Partial Friend Class clsConSolvino_Company

  ''' <summary>
  ''' Shared id arrays that Reports assigns before any ConvertReport call, so the rest of the class
  ''' can read them; ConvertReport itself receives only the connection and the two identifiers.
  ''' </summary>
  Private Shared mi_IdCoIncNew() As Integer
  Private Shared mi_IdCoDedNew() As Integer
  Private Shared mi_IdCoLvNew() As Integer
  Private Shared mi_IdCoCmpNew() As Integer
  Private Shared mi_IdCoTaxNew() As Integer

  ''' <summary>
  ''' Reads four old job tables in a fixed order: Dp, then J1, then J2, then J3. The J1 block must
  ''' run before the deduction update that follows it, because only rate rows actually inserted
  ''' there set the two flags that decide whether each insurance deduction is switched to an
  ''' hours-rate-unit calculation.
  ''' </summary>
  Public Shared Sub JobsList(ByVal ao_Converter As clsConverter, ByVal ao_OldCNN As OleDbConnection)
    '**************************************************************************************************
    'Get the Job Lists from the Old Database and add them to the Company Job Lists
    '**************************************************************************************************
    Dim loJobsLists As clsCoJob
    Dim loSqlOld As New OleDbCommand
    Dim loSql As New OleDbCommand
    Dim loReaderOld As OleDbDataReader
    Dim ldRateE As Decimal
    Dim ldRateC As Decimal
    Dim liIdCoDedEmployeeInsurance As Integer
    Dim lbHaveEmployeeInsurance As Boolean = False
    Dim liIdCoDedCompanyInsurance As Integer
    Dim lbHaveCompanyInsurance As Boolean = False
    Dim lsSql As String
    Dim loCoDed As clsCoDed
    Dim lsTitle As String

    ' The connection is opened here and closed only after the J3 block, so it must be closed on
    ' entry; opening an OleDbConnection that is already open throws.
    ao_OldCNN.Open()

    '******************************
    'Do the Department Sortable List
    '******************************
    loSqlOld.Connection = ao_OldCNN
    ' Reads use the old connection while the rate inserts go through the company connection, so
    ' the J1 loop can write while its reader on the old connection stays open.
    loSql.Connection = go_Company.Connection

    '******************************
    'Get the Insurance Ids for Employee and Company
    '******************************
    liIdCoDedEmployeeInsurance = clsCoDed.GetId(CType(cEnum.DedAnchor.Insurance, cEnum.DedAnchor), "WA")
    lbHaveEmployeeInsurance = False
    liIdCoDedCompanyInsurance = clsCoDed.GetId(CType(cEnum.DedAnchor.InsuranceCompany, cEnum.DedAnchor), "WA")
    lbHaveCompanyInsurance = False
    ' Each table block catches only OleDbException, so a missing or unreadable old table leaves
    ' that list empty and lets the next list run. Other exceptions, such as a failed CInt on a
    ' null Order, still leave the method.
    Try
      ' Row Id 1 is left out of each of the four lists read here.
      loSqlOld.CommandText = "SELECT * FROM Dp WHERE Id <> 1"
      loReaderOld = loSqlOld.ExecuteReader
      While loReaderOld.Read
        ' The job type passed to the constructor is all that separates a department row from J1,
        ' J2 and J3 rows, which are otherwise mapped field for field in the same way.
        loJobsLists = New clsCoJob(cEnum.JobType.JobCtg)
        loJobsLists.SId = CInt(loReaderOld.Item("Id"))
        loJobsLists.Title = CStr(loReaderOld.Item("Title0"))
        loJobsLists.Abbreviation = CStr(loReaderOld.Item("Abbrev0"))
        loJobsLists.ListPosition = CInt(loReaderOld.Item("Order"))
        loJobsLists.Save()
      End While
      ' The reader is closed before the next block reuses the same command, because an OleDb
      ' connection serves one open data reader at a time; the catch closes it for the same reason.
      loReaderOld.Close()
    Catch exp As OleDbException
      ' And Do Nothing
      If loReaderOld IsNot Nothing AndAlso Not loReaderOld.IsClosed Then loReaderOld.Close()
    End Try
    'Get the Sort Order of Department
    lsTitle = fs_file_coRead("Sort Options", "Department List", "1", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Program", "Company Department List", lsTitle)

    '******************************
    'Do the J1 Sortable List
    '******************************

    Try
      loSqlOld.CommandText = "SELECT * FROM J1 WHERE Id <> 1"
      loReaderOld = loSqlOld.ExecuteReader
      While loReaderOld.Read
        loJobsLists = New clsCoJob(cEnum.JobType.J1)
        loJobsLists.SId = CInt(loReaderOld.Item("Id"))
        loJobsLists.Title = CStr(loReaderOld.Item("Title0"))
        loJobsLists.Abbreviation = CStr(loReaderOld.Item("Abbrev0"))
        loJobsLists.ListPosition = CInt(loReaderOld.Item("Order"))
        ldRateE = CDec(loReaderOld.Item("RateE"))
        ldRateC = CDec(loReaderOld.Item("RateC"))
        ' Save comes before the rate inserts because they use loJobsLists.Id, the id of the job
        ' just saved, as IdJ1.
        loJobsLists.Save()
        'Add Employer and or Company Rates
        If ldRateE <> 0D AndAlso liIdCoDedEmployeeInsurance <> 0 Then
          lbHaveEmployeeInsurance = True
          lsSql = "INSERT INTO aJ1Rate (IdCoDed, IdJ1, Rate, Status) VALUES (" & _
                            CStr(liIdCoDedEmployeeInsurance) & ", " & CStr(loJobsLists.Id) & ", " & CStr(ldRateE) & ", " & CStr(cEnum.RateSts.Current) & ")"
          loSql.CommandText = lsSql
          loSql.ExecuteNonQuery()
        End If

        ' Company rates are handled like employee rates but kept apart, so one job can get zero,
        ' one or two aJ1Rate rows, each marked with the current rate status.
        If ldRateC <> 0D AndAlso liIdCoDedCompanyInsurance <> 0 Then
          lbHaveCompanyInsurance = True
          lsSql = "INSERT INTO aJ1Rate (IdCoDed, IdJ1, Rate, Status) VALUES (" & _
                            CStr(liIdCoDedCompanyInsurance) & ", " & CStr(loJobsLists.Id) & ", " & CStr(ldRateC) & ", " & CStr(cEnum.RateSts.Current) & ")"
          loSql.CommandText = lsSql
          loSql.ExecuteNonQuery()
        End If
      End While
      loReaderOld.Close()
    Catch exp As OleDbException
      ' And Do Nothing
      If loReaderOld IsNot Nothing AndAlso Not loReaderOld.IsClosed Then loReaderOld.Close()
    End Try
    'Get the J1 Sorting Choice
    lsTitle = fs_file_coRead("Sort Options", "Job Code List", "1", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Program", "Company Job Code List", lsTitle)

    'Set the CoDed for J1 calculations
    If lbHaveEmployeeInsurance = True Then
      loCoDed = New clsCoDed(liIdCoDedEmployeeInsurance)
      loCoDed.Calculation = cEnum.DedCalculation.HrsRateUnit
      loCoDed.Save()
    End If
    If lbHaveCompanyInsurance = True Then
      loCoDed = New clsCoDed(liIdCoDedCompanyInsurance)
      loCoDed.Calculation = cEnum.DedCalculation.HrsRateUnit
      loCoDed.Save()
    End If

    '******************************
    'Do the J2 Sortable List
    '******************************
    Try
      loSqlOld.CommandText = "SELECT * FROM J2 WHERE Id <> 1"
      loReaderOld = loSqlOld.ExecuteReader
      While loReaderOld.Read
        loJobsLists = New clsCoJob(cEnum.JobType.J2)
        loJobsLists.SId = CInt(loReaderOld.Item("Id"))
        loJobsLists.Title = CStr(loReaderOld.Item("Title0"))
        loJobsLists.Abbreviation = CStr(loReaderOld.Item("Abbrev0"))
        loJobsLists.ListPosition = CInt(loReaderOld.Item("Order"))
        loJobsLists.Save()
      End While
      loReaderOld.Close()
    Catch exp As OleDbException
      ' And Do Nothing
      If loReaderOld IsNot Nothing AndAlso Not loReaderOld.IsClosed Then loReaderOld.Close()
    End Try
    'Get J2 Sorting Choice
    lsTitle = fs_file_coRead("Sort Options", "Job Class List", "1", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Program", "Company Job Class List", lsTitle)


    '******************************
    'Do the J3 Sortable List
    '******************************

    Try
      ' Unlike the earlier blocks, this catch does not close the reader; the old connection is
      ' closed right after, which is the last use of it in this method.
      loSqlOld.CommandText = "SELECT * FROM J3 WHERE Id <> 1"
      loReaderOld = loSqlOld.ExecuteReader
      While loReaderOld.Read
        loJobsLists = New clsCoJob(cEnum.JobType.J3)
        loJobsLists.SId = CInt(loReaderOld.Item("Id"))
        loJobsLists.Title = CStr(loReaderOld.Item("Title0"))
        loJobsLists.Abbreviation = CStr(loReaderOld.Item("Abbrev0"))
        loJobsLists.ListPosition = CInt(loReaderOld.Item("Order"))
        loJobsLists.Save()
      End While
      loReaderOld.Close()
    Catch exp As OleDbException
      ' And Do Nothing
    End Try
    ' The state check keeps Close from running on a connection that is not open.
    If ao_OldCNN.State = ConnectionState.Open Then
      ao_OldCNN.Close()
    End If
    'Get J3 Sorting Choice
    lsTitle = fs_file_coRead("Sort Options", "Job Category List", "1", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Program", "Company Job Category List", lsTitle)
  End Sub

  ''' <summary>
  ''' Copies check and summary print flags from the old "Check Setup" section into the "Check
  ''' Options" and "Summary Options" sections. Most values pass through as read, with the section's
  ''' default of "0" or "1" when a key is absent; only the two offsets are scaled.
  ''' </summary>
  Public Shared Sub CheckOptions(ByVal ao_Converter As clsConverter)
    '***************************************************************
    ' Get data from the Check Form Settings  and save as settings
    '***************************************************************

    Dim lsTitle As String

    ' Old keys say "Print" or "PP ..." while new keys say "Include"; each pair is mapped by hand,
    ' so renaming either side means editing that pair.
    lsTitle = fs_file_coRead("Check Setup", "Payroll Print Beginning", "0", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Check Options", "Payroll Include Beginning", lsTitle)
    lsTitle = fs_file_coRead("Check Setup", "Payroll Print Ending", "0", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Check Options", "Payroll Include Ending", lsTitle)
    lsTitle = fs_file_coRead("Check Setup", "Payroll Print Leave", "0", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Check Options", "Payroll Include Leave", lsTitle)
    ' SSAN and company deduction flags default to "1", unlike the date and leave flags, which
    ' default to "0".
    lsTitle = fs_file_coRead("Check Setup", "Payroll Print SSAN", "1", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Check Options", "Payroll Include SSAN", lsTitle)
    lsTitle = fs_file_coRead("Check Setup", "Payroll Print Company Deductions", "1", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Check Options", "Payroll Include CoDed", lsTitle)
    lsTitle = fs_file_coRead("Check Setup", "Form 1099 Print Beginning", "0", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Check Options", "Form 1099 Include Beginning", lsTitle)
    lsTitle = fs_file_coRead("Check Setup", "Form 1099 Print Ending", "0", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Check Options", "Form 1099 Include Ending", lsTitle)

    '***************************************************************
    ' Get data from the Payroll PP Check Form Settings  and save as settings
    '***************************************************************

    lsTitle = fs_file_coRead("Check Setup", "Payroll Assign Numbers", "0", ao_Converter.OLD_CFileName)
    ' Number assignment and envelope format go under "Summary Options", although they are read
    ' from the same "Check Setup" section as the check options.
    go_Company.SaveSetting("Summary Options", "Assign Numbers", lsTitle)
    lsTitle = fs_file_coRead("Check Setup", "Payroll PP Format for Envelope", "0", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Summary Options", "Format for Envelope", lsTitle)

    ' The stored offset is scaled by 3.125 and rounded with CInt, which rounds halves to even: "2"
    ' gives 6.25, stored as "6"; "4" gives 12.5, stored as "12"; "8" gives 25. A value that is not
    ' numeric makes CInt throw.
    lsTitle = fs_file_coRead("Check Setup", "Payroll PP Up/Down", "0", ao_Converter.OLD_CFileName)
    lsTitle = CStr(CInt(CInt(lsTitle) * 3.125))
    go_Company.SaveSetting("Summary Options", "Up/Down Offset", lsTitle)
    lsTitle = fs_file_coRead("Check Setup", "Payroll PP Left/Right", "0", ao_Converter.OLD_CFileName)
    lsTitle = CStr(CInt(CInt(lsTitle) * 3.125))
    go_Company.SaveSetting("Summary Options", "Left/Right Offset", lsTitle)

    lsTitle = fs_file_coRead("Check Setup", "Payroll PP Include Beginning Date", "0", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Summary Options", "Payroll Include Beginning", lsTitle)
    lsTitle = fs_file_coRead("Check Setup", "Payroll PP Include Ending Date", "0", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Summary Options", "Payroll Include Ending", lsTitle)
    lsTitle = fs_file_coRead("Check Setup", "Payroll PP Include Leave", "0", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Summary Options", "Payroll Include Leave", lsTitle)

    ' SSAN and company deductions default to included on the summary, as on the check above.
    lsTitle = fs_file_coRead("Check Setup", "Payroll PP Include SSAN", "1", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Summary Options", "Payroll Include SSAN", lsTitle)
    lsTitle = fs_file_coRead("Check Setup", "Payroll PP Include CoDeds", "1", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Summary Options", "Payroll Include CoDed", lsTitle)
    lsTitle = fs_file_coRead("Check Setup", "Payroll PP Include Department", "0", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Summary Options", "Payroll Include Department", lsTitle)
    lsTitle = fs_file_coRead("Check Setup", "Payroll PP Include Job Costing", "0", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Summary Options", "Payroll Include Job", lsTitle)

    '***************************************************************
    ' Get data from the 1099 PP Check Form Settings  and save as settings
    '***************************************************************

    lsTitle = fs_file_coRead("Check Setup", "Form 1099 PP Include Beginning Date", "0", ao_Converter.OLD_CFileName)
    ' The 1099 summary has no leave or company deduction keys; only dates, SSAN, department and
    ' job are copied.
    go_Company.SaveSetting("Summary Options", "Form 1099 Include Beginning", lsTitle)
    lsTitle = fs_file_coRead("Check Setup", "Form 1099 PP Include Ending Date", "0", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Summary Options", "Form 1099 Include Ending", lsTitle)

    lsTitle = fs_file_coRead("Check Setup", "Form 1099 PP Include SSAN", "1", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Summary Options", "Form 1099 Include SSAN", lsTitle)

    lsTitle = fs_file_coRead("Check Setup", "Form 1099 PP Include Department", "0", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Summary Options", "Form 1099 Include Department", lsTitle)
    lsTitle = fs_file_coRead("Check Setup", "Form 1099 PP Include Job Costing", "0", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Summary Options", "Form 1099 Include Job", lsTitle)

  End Sub
  ''' <summary>
  ''' Copies direct deposit options into company settings and, only when the old file has an ACH
  ''' number, updates the bank account used for payroll.
  ''' </summary>
  Public Shared Sub DirectDeposit(ByVal ao_Converter As clsConverter)
    '******************************************************************************
    'Check and Store the Direct Deposit data in the Company Settings
    '******************************************************************************
    Dim lsTitle As String
    Dim lsACH As String
    Dim liCkActNumber As Integer
    Dim loSql As OleDbCommand
    Dim liIdCkAct As Integer
    Dim lo_Account As cCkAct


    ' Old codes "0", "1" and "2" map to three enum options; anything else falls back to the same
    ' option as "0". The setting is stored as the enum's numeric value converted to text.
    lsTitle = fs_file_coRead("Direct Deposit", "File Balance", "0", ao_Converter.OLD_CFileName)
    Select Case lsTitle
      Case "0" : lsTitle = CStr(CByte(cEnum.DDFileBalanceOption.ChaseManhattanBankNYC))
      Case "1" : lsTitle = CStr(CByte(cEnum.DDFileBalanceOption.NationsBank))
      Case "2" : lsTitle = CStr(CByte(cEnum.DDFileBalanceOption.BankOfAmerica))
      Case Else : lsTitle = CStr(CByte(cEnum.DDFileBalanceOption.ChaseManhattanBankNYC))
    End Select

    go_Company.SaveSetting("Direct Deposit", "File Balance Option", lsTitle)
    lsTitle = fs_file_coRead("Direct Deposit", "Entry Description", "DIRECT PAY", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Direct Deposit", "Description", lsTitle)

    lsTitle = fs_file_coRead("Direct Deposit", "Include SSAN", "1", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Direct Deposit", "Include SSAN", lsTitle)

    'Get  the Account Data.
    lsACH = fs_file_coRead("Direct Deposit", "ACH Number", "", ao_Converter.OLD_CFileName)
    ' An empty ACH number, the default when the key is absent, skips every account change below,
    ' so no account is loaded or saved.
    If lsACH.Length > 0 Then
      ' The payroll account number defaults to 1, and a value that is not numeric makes CInt
      ' throw.
      liCkActNumber = CInt(fs_file_coRead("Check Setup", "Payroll Account", "1", ao_Converter.OLD_CFileName))
      'Get the Bank Account
      loSql = New OleDbCommand
      loSql.Connection = go_Company.Connection
      ' The old account number is matched against SId in aCkAct to find the new Id. If no row
      ' matches, ExecuteScalar returns Nothing and CInt turns it into 0.
      loSql.CommandText = "SELECT Id FROM aCkAct WHERE SId = " & CStr(liCkActNumber)
      liIdCkAct = CInt(loSql.ExecuteScalar)
      lo_Account = New cCkAct(go_Company.Connection, liIdCkAct)

      lo_Account.BankACH = lsACH
      ' An account number already stored on the account is kept; the old file's number is used
      ' only when the stored one is blank.
      If lo_Account.Account.Trim.Length = 0 Then
        lo_Account.Account = fs_file_coRead("Direct Deposit", "Account Number", "", ao_Converter.OLD_CFileName)
      End If

      ' Codes "0" to "3" choose the transaction code, and any other value falls back to a checking
      ' deposit, the same as "0".
      lsTitle = fs_file_coRead("Direct Deposit", "Transaction Code", "0", ao_Converter.OLD_CFileName)
      Select Case lsTitle
        Case "0" : lo_Account.TransactionCode = cEnum.DDTransactionCode.CheckingDeposit
        Case "1" : lo_Account.TransactionCode = cEnum.DDTransactionCode.CheckingCredit
        Case "2" : lo_Account.TransactionCode = cEnum.DDTransactionCode.SavingsDeposit
        Case "3" : lo_Account.TransactionCode = cEnum.DDTransactionCode.SavingsCredit
        Case Else : lo_Account.TransactionCode = cEnum.DDTransactionCode.CheckingDeposit
      End Select
      ' Saving here stores the ACH number, the possibly filled account number and the transaction
      ' code together.
      lo_Account.Save()

    End If

  End Sub
  ''' <summary>
  ''' Stores the five id arrays in the shared fields first, so they are in place before any
  ''' ConvertReport call runs. Each later pair then converts one report from its old identifier to
  ''' its new one.
  ''' </summary>
  Public Shared Sub Reports(ByVal ao_OldCNN As OleDbConnection, ByVal ai_IdCoIncNew() As Integer, ByVal ai_IdCoDedNew() As Integer, ByVal ai_IdCoLvNew() As Integer, ByVal ai_IdCoCmpNew() As Integer, ByVal ai_IdCoTaxNew() As Integer)
    mi_IdCoIncNew = ai_IdCoIncNew
    mi_IdCoDedNew = ai_IdCoDedNew
    mi_IdCoLvNew = ai_IdCoLvNew
    mi_IdCoCmpNew = ai_IdCoCmpNew
    mi_IdCoTaxNew = ai_IdCoTaxNew

    ' The old and new identifiers come from two separate enums, and their member names do not
    ' always match, so each pair is written out by hand.
    Dim lpRpIdentifierOld As cEnum_Solvino.ppRpIdentifier
    Dim lpRpIdentifierNew As cEnumR.RpIdentifier

    'Payroll PP Credit Time Off Due, liabilities and List
    lpRpIdentifierOld = cEnum_Solvino.ppRpIdentifier.PayrollPPCreditTOD
    lpRpIdentifierNew = cEnumR.RpIdentifier.PayrollPPCreditTOD
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    'Payroll Checks
    lpRpIdentifierOld = cEnum_Solvino.ppRpIdentifier.Check
    lpRpIdentifierNew = cEnumR.RpIdentifier.Check
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    'Payroll PP Workers Compensation
    lpRpIdentifierOld = cEnum_Solvino.ppRpIdentifier.PayrollPPWkrsComp
    lpRpIdentifierNew = cEnumR.RpIdentifier.PayrollPPWkrsComp
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    'Payroll Bar Codes for Tax Coupons
    lpRpIdentifierOld = cEnum_Solvino.ppRpIdentifier.PayrollBarCodes
    lpRpIdentifierNew = cEnumR.RpIdentifier.PayrollBarCodes
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    'Payroll PP Base Contracts
    lpRpIdentifierOld = cEnum_Solvino.ppRpIdentifier.PayrollPPBaseContracts
    ' Here the old and new names differ: the old base contracts member maps to a new member
    ' without the PP prefix.
    lpRpIdentifierNew = cEnumR.RpIdentifier.PayrollBaseContracts
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    'Payroll PP DirectDeposit
    lpRpIdentifierOld = cEnum_Solvino.ppRpIdentifier.PayrollPPDirectDeposit
    lpRpIdentifierNew = cEnumR.RpIdentifier.PayrollPPDirectDeposit
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    'Payroll NSF Check Report
    lpRpIdentifierOld = cEnum_Solvino.ppRpIdentifier.PayrollNSFCheck
    ' The old NSF check identifier maps to a new member with a different name.
    lpRpIdentifierNew = cEnumR.RpIdentifier.NsfCheck
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    'EEO -1
    lpRpIdentifierOld = cEnum_Solvino.ppRpIdentifier.EEO1Job
    lpRpIdentifierNew = cEnumR.RpIdentifier.EEO1Job
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    lpRpIdentifierOld = cEnum_Solvino.ppRpIdentifier.EEO1Prevailing
    lpRpIdentifierNew = cEnumR.RpIdentifier.EEO1Prevailing
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    ' The three EEO prevailing identifiers that follow each map to a differently named new EEO-1
    ' report.
    lpRpIdentifierOld = cEnum_Solvino.ppRpIdentifier.EEO2Prevailing
    lpRpIdentifierNew = cEnumR.RpIdentifier.EEO1EmployerSummary
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    lpRpIdentifierOld = cEnum_Solvino.ppRpIdentifier.EEO3Prevailing
    lpRpIdentifierNew = cEnumR.RpIdentifier.EEO1EmployeeDetail
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    lpRpIdentifierOld = cEnum_Solvino.ppRpIdentifier.EEO4Prevailing
    lpRpIdentifierNew = cEnumR.RpIdentifier.EEO1DeptSummary
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    'Cert Report
    lpRpIdentifierOld = 1053
    ' With Option Strict Off, plain integers can be assigned to the enum variables. The numbers
    ' are passed to ConvertReport as written, and whether they match named members is not checked
    ' here.
    lpRpIdentifierNew = 410
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    'RWD in Summary
    lpRpIdentifierOld = 1054
    lpRpIdentifierNew = 411
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    'RWD in Detail
    lpRpIdentifierOld = 1055
    lpRpIdentifierNew = 412
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    ' RWD Compare
    lpRpIdentifierOld = 1056
    lpRpIdentifierNew = 413
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    'EO Statistical Information Reporting; United/Fringe
    lpRpIdentifierOld = 1057
    lpRpIdentifierNew = 414
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    ' Rates pp left
    lpRpIdentifierOld = 1103
    lpRpIdentifierNew = 503
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    ' Rates pp right
    lpRpIdentifierOld = 1104
    lpRpIdentifierNew = 504
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    ' J1 Compare
    lpRpIdentifierOld = 1105
    lpRpIdentifierNew = 510
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    ' J1 In Summary
    lpRpIdentifierOld = 1106
    lpRpIdentifierNew = 511
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    ' J1 in Detail
    lpRpIdentifierOld = 1107
    lpRpIdentifierNew = 512
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    ' J2 in Summary
    lpRpIdentifierOld = 1108
    lpRpIdentifierNew = 513
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    ' J2 Comparision
    lpRpIdentifierOld = 1109
    lpRpIdentifierNew = 514
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    ' Edit List Positions
    lpRpIdentifierOld = 1112
    lpRpIdentifierNew = 552
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    ' Title  pp left
    lpRpIdentifierOld = 1113
    lpRpIdentifierNew = 560
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    ' Title pp right
    lpRpIdentifierOld = 1114
    lpRpIdentifierNew = 561
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    ' Department Budgets
    lpRpIdentifierOld = 1115
    lpRpIdentifierNew = 562
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    ' Affirmative Action For Off Fed PP left
    lpRpIdentifierOld = cEnum_Solvino.ppRpIdentifier.Part2Act1Hire
    ' The last three pairs go back to named enum members, and the demographics pair maps an old
    ' plural name to a new singular one.
    lpRpIdentifierNew = cEnumR.RpIdentifier.Part2Act1Hire
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    ' Affirmative Action For Off Fed PP right
    lpRpIdentifierOld = cEnum_Solvino.ppRpIdentifier.Part2Act1EEO
    lpRpIdentifierNew = cEnumR.RpIdentifier.Part2Act1EEO
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

    ' Demographics
    lpRpIdentifierOld = cEnum_Solvino.ppRpIdentifier.Part2Act1Demographics
    lpRpIdentifierNew = cEnumR.RpIdentifier.Part2Act1Demographic
    ConvertReport(ao_OldCNN, lpRpIdentifierOld, lpRpIdentifierNew)

  End Sub

End Class
