Imports RenbeTix.Support

''' <summary>
''' Builds journal entries for the chosen date range and writes them to the export file only when
''' every account mapping is found. The shared mu_Log keeps the last run's results for ShowReport,
''' so one export runs at a time.
''' </summary>
Public Class clsEx_Charter

   'API: Variables -----------------------------------------------------------------------------------------------------

   'Global Variables
   Private Shared mu_Log As clsRpMC_ExLog.ExLogType
   '--------------------------------------------------------------------------------------------------------------------


   'API: Export Procedures ---------------------------------------------------------------------------------------------

   Friend Shared Sub DoExport(ByVal ao_Ex As clsEx, ByVal ad_DateStart As Date, ByVal ad_DateEnd As Date)

      'Local Variables
      Dim la_DateAL As New ArrayList
      Dim lo_Cmd As New OleDb.OleDbCommand
      Dim lo_Da As OleDb.OleDbDataAdapter
      Dim lo_Rd As OleDb.OleDbDataReader
      Dim lu_Ef As cEnum.ExFamily
      Dim ls_Fx As String
      Dim lb_MissingAccount As Boolean
      Dim ld_Paydate As Date
      Dim lu_Em As cEnumB.ExModifier

      'Initialize Variables
      lo_Cmd.Connection = go_Company.Connection

      '***** NOTE *****
      'Used for the export log report

      'Initialize Log
      mu_Log.Identifier = cEnumB.ExIdentifier.CHARTER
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

      'Initialize Missing Account List
      ao_Ex.MissingAccountAL.Clear()

      'API: The Export Process
      Try

         'Initialize Local Variables
         Dim lo_ExportAL As New ArrayList
         lb_MissingAccount = False

         'Get Employee Payroll Grouping Modifier (how to group transaction totals, by individual or the entire deposit)
         lu_Em = ao_Ex.GetSetting("Export Data", cEnumB.ExModifier.EMPLOYEE)

         'ACTIVITY: Employee Payroll
         If ao_Ex.GetSetting("Include Payroll", "1") Then

            'Initialize Report Activity
            mu_Log.IsPyActive = True

            'Get Payroll Paydate Array List
            la_DateAL = New ArrayList
            lo_Cmd.CommandText = "SELECT DISTINCT PayDate FROM aPy " & _
               "WHERE PayDate BETWEEN ? AND ? " & _
               "AND Status = " & cEnumB.Status.COMPLETE
            lo_Cmd.Parameters.Clear()
            lo_Cmd.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = ad_DateStart
            lo_Cmd.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = ad_DateEnd

            'Get Paydates
            Dim lo_Reader As OleDb.OleDbDataReader = lo_Cmd.ExecuteReader()
            Do While lo_Reader.Read()
               la_DateAL.Add(lo_Reader("PayDate"))
            Loop
            ' The reader must be closed before lo_Cmd and its connection are reused for the
            ' per-paydate queries below. An OleDb connection allows only one open reader at a
            ' time.
            lo_Reader.Close()
            lo_Cmd.Parameters.Clear()

            'Get Payroll Transactions for each Paydate
            If la_DateAL.Count > 0 Then

               'Iterate thru the AL and get the payroll data 
               For Each ld_Paydate In la_DateAL

                  'Get Payroll Data
                  Dim lo_RpData As clsRpTax.PyAddupType = clsRpTax.PyAddup(ld_Paydate, ld_Paydate, False, False)

                  'Get Payroll Transactions
                  Dim la_Trx As New ArrayList
                  Dim lx_I As Integer

                  'Get Export Account - Modifier: Employee
                  If lu_Em = cEnumB.ExModifier.EMPLOYEE Then

                     'Get Incomes
                     For lx_I = 1 To lo_RpData.IncData.GetUpperBound(0)

                        'If No Monetary Data, skip to next Income
                        If Not lo_RpData.IncData(lx_I).HasIncData Then
                           Continue For
                        End If

                        'If Amount = Zero, skip to next
                        If lo_RpData.IncData(lx_I).Amount = 0 Then
                           Continue For
                        End If


                        'GET ACCOUNT: Get DR/CR Income Account from Company Default Account = Wages Tax Alloc
                        ls_Fx = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PAYROLL, cEnum.ExFamily.INCOME, lx_I)

                        'If Account is missing, update Missing Account List and skip
                        If IsNothing(ls_Fx) OrElse ls_Fx.Length = 0 Then
                           ' The item is still built and added below with a blank account. Only
                           ' the flag stops the file from being written, so every missing mapping
                           ' across all activities is collected in one run before it halts.
                           ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PAYROLL, cEnum.ExFamily.INCOME, lx_I)
                           lb_MissingAccount = True
                        End If

                        'Build Employee Income Transaction
                        Dim lo_Trx As New CharterItemType
                        lo_Trx.Account = ls_Fx
                        lo_Trx.Amount = lo_RpData.IncData(lx_I).Amount

                        'Add Billing Transaction to AL
                        la_Trx.Add(lo_Trx)
                        mu_Log.PyCount += 1

                     Next 'Next Income

                     'Modifier: Entire Deposit
                  ElseIf lu_Em = cEnumB.ExModifier.DEPOSIT Then

                     'GET ACCOUNT: Wages Tax Alloc
                     lo_Cmd.CommandText = "SELECT aDp.Id, aDp.Title, SUM(aPyInc.Amount) as Total FROM " & _
                        "(aDp LEFT JOIN aPy ON aDp.Id = aPy.IdDp) LEFT JOIN aPyInc ON aPy.Id = aPyInc.IdPy " & _
                        "WHERE aPy.Status = " & cEnumB.Status.COMPLETE & _
                        " AND aPy.PayDate = " & DTCHAR & ld_Paydate.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " GROUP BY aDp.Id, aDp.Title"

                     'Get Deposit Groups and Totals for Then Paydate
                     lo_Da = New OleDb.OleDbDataAdapter
                     Dim lo_Dt As New DataTable
                     lo_Da.SelectCommand = lo_Cmd
                     lo_Da.Fill(lo_Dt)

                     'Iterate DataTable and get Deposit Totals
                     Dim lo_Row As DataRow

                     For Each lo_Row In lo_Dt.Rows

                        'GET ACCOUNT: Company Default Account = Wages Tax Alloc
                        If CInt(lo_Row("Id")) = 1 Then
                           ls_Fx = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PAYROLL, cEnum.ExFamily.INCOME, 0)
                        Else
                           ' Title is used as the account itself here.
                           ls_Fx = CStr(lo_Row("Title"))
                        End If

                        'If Account is missing, update Missing Account List and skip
                        If IsNothing(ls_Fx) OrElse ls_Fx.Length = 0 Then
                           ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PAYROLL, cEnum.ExFamily.INSIDE, 0)
                           lb_MissingAccount = True
                        End If

                        'Build Employee Income Transaction
                        Dim lo_Trx As New CharterItemType
                        lo_Trx.Account = ls_Fx
                        lo_Trx.Amount = CDec(lo_Row("Total"))

                        'Add Billing Transaction to AL
                        la_Trx.Add(lo_Trx)
                        mu_Log.PyCount += 1

                     Next 'Next Payroll Total

                  ElseIf lu_Em = cEnumB.ExModifier.JOB1 _
                  OrElse lu_Em = cEnumB.ExModifier.JOB2 _
                  OrElse lu_Em = cEnumB.ExModifier.JOB3 Then

                     'Reset Prefixes
                     Select Case lu_Em
                        Case cEnumB.ExModifier.JOB1
                           ls_Fx = "J1"
                           lu_Ef = cEnum.ExFamily.JOB1
                        Case cEnumB.ExModifier.JOB2
                           ls_Fx = "J2"
                           lu_Ef = cEnum.ExFamily.JOB2
                        Case cEnumB.ExModifier.JOB3
                           ls_Fx = "J3"
                           lu_Ef = cEnum.ExFamily.JOB3

                     End Select

                     'Get Job Payroll Group Data
                     lo_Cmd.CommandText = "SELECT a" & ls_Fx & ".Id, a" & ls_Fx & ".Title, SUM(aPyJbInc.Amount) AS Total " & _
                        "FROM (aPy INNER JOIN (a" & ls_Fx & " INNER JOIN aPyJb ON a" & ls_Fx & ".Id = aPyJb.Id" & ls_Fx & ") " & _
                        "ON aPy.Id = aPyJb.IdPy) " & _
                        "INNER JOIN aPyJbInc ON aPyJb.Id = aPyJbInc.IdPyJb " & _
                        "WHERE aPy.Status = " & cEnumB.Status.COMPLETE & _
                        " AND aPy.PayDate = " & DTCHAR & ld_Paydate.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                        " GROUP BY a" & ls_Fx & ".Id, a" & ls_Fx & ".Title"


                     'Get Groups and Totals for Then Paydate
                     lo_Da = New OleDb.OleDbDataAdapter
                     Dim lo_Dt As New DataTable
                     lo_Da.SelectCommand = lo_Cmd
                     lo_Da.Fill(lo_Dt)

                     'Iterate DataTable and get Deposit Totals
                     Dim lo_Row As DataRow

                     For Each lo_Row In lo_Dt.Rows

                        'Get Account
                        ls_Fx = CStr(lo_Row("Title"))

                        'If Account is missing, update Missing Account List and skip
                        If IsNothing(ls_Fx) OrElse ls_Fx.Length = 0 Then
                           ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PAYROLL, lu_Ef, 0)
                           lb_MissingAccount = True
                        End If

                        'Build Employee Income Transaction
                        Dim lo_Trx As New CharterItemType
                        lo_Trx.Account = ls_Fx
                        lo_Trx.Amount = CDec(lo_Row("Total"))

                        'Add Billing Transaction to AL
                        la_Trx.Add(lo_Trx)
                        mu_Log.PyCount += 1

                     Next 'Next Payroll Total

                     'Get Unit Pay <> 0 and add to Deposit Group total
                     lo_Cmd.CommandText = "SELECT SUM(Amount) AS Total " & _
                            "FROM aPy INNER JOIN aPyInc ON aPy.Id = aPyInc.IdPy " & _
                            "WHERE aPy.Status = " & cEnumB.Status.COMPLETE & _
                            " AND aPy.PayDate = " & DTCHAR & ld_Paydate.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                            " AND aPy.PayByJob = 0"

                     'If a Balance exists, then get the Deposit Account and add to Tax Transactions
                     If Not IsDBNull(lo_Cmd.ExecuteScalar()) Then

                        'GET ACCOUNT: DR/CR Tax Account
                        ls_Fx = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PAYROLL, cEnum.ExFamily.INCOME, 0)

                        'If Account is missing for Income, update Missing Account List
                        If IsNothing(ls_Fx) OrElse ls_Fx.Length = 0 Then
                           ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PAYROLL, lu_Ef, 0)
                           lb_MissingAccount = True
                        End If

                        'Build Billing Transaction
                        Dim lo_Trx As New CharterItemType
                        lo_Trx.Account = ls_Fx
                        ' ExecuteScalar returns Object, and CDec converts the summed total to the
                        ' entry amount.
                        lo_Trx.Amount = CDec(lo_Cmd.ExecuteScalar)

                        'Add Billing Transaction to AL
                        la_Trx.Add(lo_Trx)
                        mu_Log.PyCount += 1

                     End If

                  End If 'Inc Modifier


                  'GET DEDUCTIONS: EMPLOYER DEDUCTIONS: COMPANY CHARGED
                  For lx_I = 1 To lo_RpData.DedData.GetUpperBound(0)

                     'If No Monetary Data, skip to next Income
                     If Not lo_RpData.DedData(lx_I).HasDedData Then
                        Continue For
                     End If

                     'If Amount = Zero, skip to next Income
                     If lo_RpData.DedData(lx_I).Amount = 0 Then
                        Continue For
                     End If

                     'If payer is not the Employer, skip
                     If lo_RpData.DedData(lx_I).Payer <> cEnum.DedPayer.EMPLOYER Then
                        Continue For
                     End If

                     'GET ACCOUNT: Get Employer Ded Payable Account from Company Account Deduction Payables
                     ls_Fx = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PAYROLL, cEnum.ExFamily.EMPLOYER_DED, lx_I)

                     'If Account is missing, update Missing Account List and skip
                     If IsNothing(ls_Fx) OrElse ls_Fx.Length = 0 Then
                        ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PAYROLL, cEnum.ExFamily.EMPLOYER_DED, lx_I)
                        lb_MissingAccount = True
                     End If

                     'Build Employer Ded Transaction
                     Dim lo_Trx As New CharterItemType
                     lo_Trx.Account = ls_Fx
                     lo_Trx.Amount = lo_RpData.DedData(lx_I).Amount

                     'Add Billing Transaction to AL
                     la_Trx.Add(lo_Trx)
                     mu_Log.PyCount += 1

                  Next


                  'GET CASH ACCT ON TOTAL NET
                  ls_Fx = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PAYROLL, cEnum.ExFamily.Net, 1)

                  'If Account is missing, update Missing Account List and skip
                  If IsNothing(ls_Fx) OrElse ls_Fx.Length = 0 Then
                     ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PAYROLL, cEnum.ExFamily.Net, 1)
                     lb_MissingAccount = True
                  End If

                  'Build Cash in Bank Account Transaction
                  Dim lo_Trx2 As New CharterItemType
                  lo_Trx2.Account = ls_Fx
                  ' The sign carries the entry's side into the file. Income and employer
                  ' deductions are positive; net pay, deduction liabilities and non-monetary
                  ' income are negative.
                  lo_Trx2.Amount = -lo_RpData.TotalNet

                  'Add Billing Transaction to AL
                  la_Trx.Add(lo_Trx2)
                  mu_Log.PyCount += 1


                  'GET DEDUCTIONS: EE + ER DEDUCTIONS: EMPLOYER'S CHARGE
                  For lx_I = 1 To lo_RpData.DedData.GetUpperBound(0)

                     'If No Monetary Data, skip to next Income
                     If Not lo_RpData.DedData(lx_I).HasDedData Then
                        Continue For
                     End If

                     'If Amount = Zero, skip to next Income
                     If lo_RpData.DedData(lx_I).Amount = 0 Then
                        Continue For
                     End If

                     'GET ACCOUNT: Get DR/CR Ded Liability Account from Company Account Deduction Liabilities
                     ls_Fx = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PAYROLL, cEnum.ExFamily.Ded, lx_I)

                     'If Account is missing, update Missing Account List and skip
                     If IsNothing(ls_Fx) OrElse ls_Fx.Length = 0 Then
                        ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PAYROLL, cEnum.ExFamily.Ded, lx_I)
                        lb_MissingAccount = True
                     End If

                     'Build Employee Deduction Transaction
                     Dim lo_Trx As New CharterItemType
                     lo_Trx.Account = ls_Fx
                     lo_Trx.Amount = -lo_RpData.DedData(lx_I).Amount

                     'Add Billing Transaction to AL
                     la_Trx.Add(lo_Trx)
                     mu_Log.PyCount += 1

                  Next

                  'GET NON-MONETARY INCOMES THAT AFFECT NET PAY
                  For lx_I = 1 To lo_RpData.IncData.GetUpperBound(0)

                     'If No Monetary Data, skip to next Deduction
                     If Not lo_RpData.IncData(lx_I).HasIncData Then
                        Continue For
                     End If

                     'If Amount = Zero, skip to next Deduction
                     If lo_RpData.IncData(lx_I).Amount = 0 Then
                        Continue For
                     End If

                     'If not Non monetary, then skip
                     If Not lo_RpData.IncData(lx_I).IsNonMonetary Then
                        Continue For
                     End If

                     'GET ACCOUNT: Get DR/CR Ded Offset Account from Company Approp Categories
                     ls_Fx = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PAYROLL, cEnum.ExFamily.APPROP, lx_I)

                     'If Account is missing, update Missing Account List and skip
                     If IsNothing(ls_Fx) OrElse ls_Fx.Length = 0 Then
                        ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PAYROLL, cEnum.ExFamily.APPROP, lx_I)
                        lb_MissingAccount = True
                     End If

                     'Build Employee Deduction Transaction
                     Dim lo_Trx As New CharterItemType
                     lo_Trx.Account = ls_Fx
                     lo_Trx.Amount = -lo_RpData.IncData(lx_I).Amount

                     'Add Billing Transaction to AL
                     la_Trx.Add(lo_Trx)
                     mu_Log.PyCount += 1

                  Next

                  'Add to Export List
                  Dim lo_Data As CharterExportType
                  lo_Data.Paydate = ld_Paydate
                  lo_Data.Category = cEnumB.ExCategory.PAYROLL
                  lo_Data.ItemAL = la_Trx
                  lo_ExportAL.Add(lo_Data)

               Next

            End If

         End If


         'ACTIVITY: TAX DEPOSITS (TaxDed = FEDERAL only)
         If ao_Ex.GetSetting("Include Tax Deposits", "0") Then

            'Initialize Report Activity for Log
            mu_Log.IsPmtTaxActive = True

            'Create DP Paydate Array List
            la_DateAL = New ArrayList
            ' Paydates come from the payment date of completed payments, not from payroll
            ' paydates, so the entry date is the day the deposit was paid.
            lo_Cmd.CommandText = "SELECT DISTINCT DateOfPayment FROM aCoDpo " & _
               "INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
               "WHERE DateOfPayment BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " " & _
               "AND aPmt.Status = " & cEnumB.Status.COMPLETE & _
               " AND TaxDed = " & cEnum.TaxDed.FEDERAL

            'Get Pmt Paydates
            lo_Rd = lo_Cmd.ExecuteReader()
            Do While lo_Rd.Read()
               la_DateAL.Add(lo_Rd("DateOfPayment"))
            Loop
            lo_Rd.Close()

            'Get Payroll Transactions for each Paydate
            If la_DateAL.Count > 0 Then

               'Iterate thru the Pmt Paydates and get the DP Data 
               For Each ld_Paydate In la_DateAL

                  'Get Tax Pmt Data
                  Dim lo_RpData As clsRpTax.PmtAddupType = clsRpTax.PmtAddup(ld_Paydate, ld_Paydate)
                  Dim la_Trx As New ArrayList
                  Dim lx_I As Integer
                  Dim lx_Line As Integer

                  ' PmtAddup returns every deposit on the date. The TaxDed test below is what
                  ' limits this activity to FEDERAL deposits, whatever the date query matched.
                  For lx_I = 1 To lo_RpData.CoDpoData.GetUpperBound(0)

                     'If No Monetary Data, skip to next Deduction
                     If Not lo_RpData.CoDpoData(lx_I).HasDpoData Then
                        Continue For
                     End If

                     'If Amount = Zero, skip to next Deduction
                     If lo_RpData.CoDpoData(lx_I).PaymentAmount = 0 Then
                        Continue For
                     End If

                     'If TaxDed <> FEDERAL, skip to next Deduction
                     If lo_RpData.CoDpoData(lx_I).TaxDed <> cEnum.TaxDed.FEDERAL Then
                        Continue For
                     Else

                        'Iterate thru the PMT line items
                        For lx_Line = 1 To lo_RpData.CoDpoData(lx_I).LineData.GetUpperBound(0)
                           If lo_RpData.CoDpoData(lx_I).LineData(lx_Line).Amount <> 0 Then
                              ls_Fx = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PAY_TAX_DEP, cEnum.ExFamily.LINE, lx_Line)
                              If IsNothing(ls_Fx) OrElse ls_Fx.Length = 0 Then
                                 ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PAY_TAX_DEP, cEnum.ExFamily.LINE, lx_Line)
                                 lb_MissingAccount = True
                              End If
                              Dim lo_Trx As New CharterItemType
                              lo_Trx.Account = ls_Fx
                              lo_Trx.Amount = lo_RpData.CoDpoData(lx_I).LineData(lx_Line).Amount
                              la_Trx.Add(lo_Trx)
                              mu_Log.PmtTaxCount += 1
                           End If
                        Next

                        'Get Cash in Bank Account Transaction
                        ls_Fx = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PAY_TAX_DEP, cEnum.ExFamily.CBA, lx_I)
                        If IsNothing(ls_Fx) OrElse ls_Fx.Length = 0 Then
                           ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PAY_TAX_DEP, cEnum.ExFamily.CBA, lx_I)
                           lb_MissingAccount = True
                        End If
                        Dim lo_Trx2 As New CharterItemType
                        lo_Trx2.Account = ls_Fx
                        lo_Trx2.Amount = -lo_RpData.CoDpoData(lx_I).PaymentAmount
                        la_Trx.Add(lo_Trx2)
                        mu_Log.PmtTaxCount += 1

                        'Iterate thru the PMT line items: REFUNDS or CREDITS
                        For lx_Line = 1 To lo_RpData.CoDpoData(lx_I).LineData.GetUpperBound(0)
                           If lo_RpData.CoDpoData(lx_I).LineData(lx_Line).Amount <> 0 _
                           AndAlso lo_RpData.CoDpoData(lx_I).LineData(lx_Line).IsRefund _
                           Then
                              ls_Fx = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PAY_TAX_DEP, cEnum.ExFamily.REFUND, lx_Line)
                              If IsNothing(ls_Fx) OrElse ls_Fx.Length = 0 Then
                                 ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PAY_TAX_DEP, cEnum.ExFamily.REFUND, lx_Line)
                                 lb_MissingAccount = True
                              End If
                              Dim lo_Trx As New CharterItemType
                              lo_Trx.Account = ls_Fx
                              lo_Trx.Amount = -lo_RpData.CoDpoData(lx_I).LineData(lx_Line).Amount
                              la_Trx.Add(lo_Trx)
                              mu_Log.PmtTaxCount += 1
                           End If
                        Next

                     End If

                  Next

                  'Add to export list
                  Dim lo_Data As CharterExportType
                  lo_Data.Paydate = ld_Paydate
                  lo_Data.Category = cEnumB.ExCategory.PAY_TAX_DEP
                  lo_Data.ItemAL = la_Trx
                  lo_ExportAL.Add(lo_Data)

               Next

            End If

         End If


         'ACTIVITY: DEDUCTION PAYMENTS (TaxDed <> FEDERAL) 
         If ao_Ex.GetSetting("Include Deduction Payments", "0") Then

            'Initialize Report Activity for Log
            mu_Log.IsPmtDedActive = True

            'Create Pmt Paydate Array List
            la_DateAL = New ArrayList
            lo_Cmd.CommandText = "SELECT DISTINCT DateOfPayment FROM aCoDpo " & _
               "INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
               "WHERE DateOfPayment BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " " & _
               "AND aPmt.Status = " & cEnumB.Status.COMPLETE & " AND TaxDed = " & cEnum.TaxDed.DEDUCTION

            'Get Pmt Paydates
            lo_Rd = lo_Cmd.ExecuteReader()
            Do While lo_Rd.Read()
               la_DateAL.Add(lo_Rd("DateOfPayment"))
            Loop
            lo_Rd.Close()

            'Get Payroll Transactions for each Paydate
            If la_DateAL.Count > 0 Then

               'Iterate thru the Pmt Paydates and get the DP Data 
               For Each ld_Paydate In la_DateAL

                  'Get Deduction Pmt Data
                  Dim lo_RpData As clsRpTax.PmtAddupType = clsRpTax.PmtAddup(ld_Paydate, ld_Paydate)
                  Dim la_Trx As New ArrayList
                  Dim lx_I As Integer
                  Dim lx_Line As Integer

                  For lx_I = 1 To lo_RpData.CoDpoData.GetUpperBound(0)

                     'If No Monetary Data, skip to next Deduction
                     If Not lo_RpData.CoDpoData(lx_I).HasDpoData Then
                        Continue For
                     End If

                     'If Amount = Zero, skip to next Deduction
                     If lo_RpData.CoDpoData(lx_I).PaymentAmount = 0 Then
                        Continue For
                     End If

                     'If TaxDed <> DEDUCTION, skip to next Deduction
                     If lo_RpData.CoDpoData(lx_I).TaxDed <> cEnum.TaxDed.DEDUCTION Then
                        Continue For
                     Else

                        'Iterate thru the PMT line items
                        For lx_Line = 1 To lo_RpData.CoDpoData(lx_I).LineData.GetUpperBound(0)
                           If lo_RpData.CoDpoData(lx_I).LineData(lx_Line).Amount <> 0 Then
                              ls_Fx = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PAY_DED_PMT, cEnum.ExFamily.LINE, lx_Line)
                              If IsNothing(ls_Fx) OrElse ls_Fx.Length = 0 Then
                                 ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PAY_DED_PMT, cEnum.ExFamily.LINE, lx_Line)
                                 lb_MissingAccount = True
                              End If
                              Dim lo_Trx As New CharterItemType
                              lo_Trx.Account = ls_Fx
                              lo_Trx.Amount = lo_RpData.CoDpoData(lx_I).LineData(lx_Line).Amount
                              la_Trx.Add(lo_Trx)
                              mu_Log.PmtDedCount += 1
                           End If
                        Next

                        'Get Cash in Bank Account Transaction
                        ls_Fx = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PAY_DED_PMT, cEnum.ExFamily.CBA, lx_I)
                        If IsNothing(ls_Fx) OrElse ls_Fx.Length = 0 Then
                           ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PAY_DED_PMT, cEnum.ExFamily.CBA, lx_I)
                           lb_MissingAccount = True
                        End If

                        'Build Cash in Bank Account Transaction
                        Dim lo_Trx2 As New CharterItemType
                        lo_Trx2.Account = ls_Fx
                        lo_Trx2.Amount = -lo_RpData.CoDpoData(lx_I).PaymentAmount

                        'Add Billing Transaction to AL
                        la_Trx.Add(lo_Trx2)
                        mu_Log.PmtDedCount += 1

                        'Iterate thru the PMT line items: REFUNDS or CREDITS
                        For lx_Line = 1 To lo_RpData.CoDpoData(lx_I).LineData.GetUpperBound(0)
                           If lo_RpData.CoDpoData(lx_I).LineData(lx_Line).Amount <> 0 _
                           AndAlso lo_RpData.CoDpoData(lx_I).LineData(lx_Line).IsRefund _
                           Then
                              ls_Fx = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PAY_DED_PMT, cEnum.ExFamily.REFUND, lx_Line)
                              If IsNothing(ls_Fx) OrElse ls_Fx.Length = 0 Then
                                 ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PAY_DED_PMT, cEnum.ExFamily.REFUND, lx_Line)
                                 lb_MissingAccount = True
                              End If
                              Dim lo_Trx As New CharterItemType
                              lo_Trx.Account = ls_Fx
                              lo_Trx.Amount = -lo_RpData.CoDpoData(lx_I).LineData(lx_Line).Amount
                              la_Trx.Add(lo_Trx)
                              mu_Log.PmtDedCount += 1
                           End If
                        Next

                     End If

                  Next

                  'Add to export list
                  Dim lo_Data As CharterExportType
                  lo_Data.Paydate = ld_Paydate
                  lo_Data.Category = cEnumB.ExCategory.PAY_DED_PMT
                  lo_Data.ItemAL = la_Trx
                  lo_ExportAL.Add(lo_Data)

               Next

            End If

         End If


         'ACTIVITY: FORM 1099 PAYROLL
         If ao_Ex.GetSetting("Include Form 1099", "0") Then

            'Initialize Report Activity for Log
            mu_Log.IsPaActive = True

            'Create Payroll Paydate Array List
            la_DateAL = New ArrayList
            lo_Cmd.CommandText = "SELECT DISTINCT PayDate FROM aPa " & _
               "WHERE PayDate BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " " & _
               "AND Status = " & cEnumB.Status.COMPLETE

            'Get Paydates
            lo_Rd = lo_Cmd.ExecuteReader()
            Do While lo_Rd.Read()
               la_DateAL.Add(lo_Rd("PayDate"))
            Loop
            lo_Rd.Close()

            'Get Payroll Transactions for each Paydate
            If la_DateAL.Count > 0 Then

               'Iterate thru the Pmt Paydates and get the DP Data 
               For Each ld_Paydate In la_DateAL

                  'Get Payroll Data
                  Dim lo_RpData As clsRpTax.PaAddupType = clsRpTax.PaAddup(ld_Paydate, ld_Paydate, False)
                  Dim la_Trx As New ArrayList
                  Dim lx_I As Integer

                  'Get Export Account
                  If lu_Em = cEnumB.ExModifier.EMPLOYEE Then

                     'Get Payroll Earnings
                     For lx_I = 1 To lo_RpData.CmpData.GetUpperBound(0)

                        'If No Monetary Data, skip to next Income
                        If Not lo_RpData.CmpData(lx_I).HasCmpData Then
                           Continue For
                        End If

                        'If Amount = Zero, skip to next Income
                        If lo_RpData.CmpData(lx_I).Amount = 0 Then
                           Continue For
                        End If


                        'GET ACCOUNT: Get DR/CR Income Account from Company Default Account = Wages Tax Alloc
                        ls_Fx = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PAY1099, cEnum.ExFamily.EARN, lx_I)

                        'If Account is missing, update Missing Account List and skip
                        If IsNothing(ls_Fx) OrElse ls_Fx.Length = 0 Then
                           ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PAY1099, cEnum.ExFamily.EARN, lx_I)
                           lb_MissingAccount = True
                        End If

                        'Build Employee Income Transaction
                        Dim lo_Trx As New CharterItemType
                        lo_Trx.Account = ls_Fx
                        lo_Trx.Amount = lo_RpData.CmpData(lx_I).Amount

                        'Add Billing Transaction to AL
                        la_Trx.Add(lo_Trx)
                        mu_Log.PaCount += 1

                     Next 'Next Income

                     'Modifier: Entire Deposit
                  ElseIf lu_Em = cEnumB.ExModifier.DEPOSIT Then

                     'GET ACCOUNT: Wages Tax Alloc
                     lo_Cmd.CommandText = "SELECT aDp.Id, aDp.Title, SUM(aPaCmp.Amount) as Total FROM " & _
                        "(aDp LEFT JOIN aPa ON aDp.Id = aPa.IdDp) LEFT JOIN aPaCmp ON aPa.Id = aPaCmp.IdPa " & _
                        "WHERE aPa.Status = " & cEnumB.Status.COMPLETE & _
                        " AND aPa.PayDate = " & DTCHAR & ld_Paydate.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " GROUP BY aDp.Id, aDp.Title"

                     'Get Deposit Groups and Totals for Then Paydate
                     lo_Da = New OleDb.OleDbDataAdapter
                     Dim lo_Dt As New DataTable
                     lo_Da.SelectCommand = lo_Cmd
                     lo_Da.Fill(lo_Dt)

                     'Iterate DataTable and get Deposit Totals
                     Dim lo_Row As DataRow

                     For Each lo_Row In lo_Dt.Rows

                        'GET ACCOUNT: Company Default Account = Wages Tax Alloc
                        If CInt(lo_Row("Id")) = 1 Then
                           ' Same rule as payroll: group Id 1 uses the company default earnings
                           ' entry (index 0), and other groups use their Title.
                           ls_Fx = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PAY1099, cEnum.ExFamily.EARN, 0)
                        Else
                           ls_Fx = CStr(lo_Row("Title"))
                        End If

                        'If Account is missing, update Missing Account List and skip
                        If IsNothing(ls_Fx) OrElse ls_Fx.Length = 0 Then
                           ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PAY1099, cEnum.ExFamily.INSIDE, 0)
                           lb_MissingAccount = True
                        End If

                        'Build Employee Income Transaction
                        Dim lo_Trx As New CharterItemType
                        lo_Trx.Account = ls_Fx
                        lo_Trx.Amount = CDec(lo_Row("Total"))

                        'Add Billing Transaction to AL
                        la_Trx.Add(lo_Trx)
                        mu_Log.PaCount += 1

                     Next 'Next Payroll Total

                  ElseIf lu_Em = cEnumB.ExModifier.JOB1 _
                  OrElse lu_Em = cEnumB.ExModifier.JOB2 _
                  OrElse lu_Em = cEnumB.ExModifier.JOB3 Then

                     'Reset Prefixes
                     Select Case lu_Em
                        Case cEnumB.ExModifier.JOB1
                           ls_Fx = "J1"
                           lu_Ef = cEnum.ExFamily.JOB1
                        Case cEnumB.ExModifier.JOB2
                           ls_Fx = "J2"
                           lu_Ef = cEnum.ExFamily.JOB2
                        Case cEnumB.ExModifier.JOB3
                           ls_Fx = "J3"
                           lu_Ef = cEnum.ExFamily.JOB3

                     End Select

                     'Get Job Payroll Group Data
                     lo_Cmd.CommandText = "SELECT a" & ls_Fx & ".Id, a" & ls_Fx & ".Title, SUM(aPaJbCmp.Amount) AS Total " & _
                        "FROM (aPa INNER JOIN (a" & ls_Fx & " INNER JOIN aPaJb ON a" & ls_Fx & ".Id = aPaJb.Id" & ls_Fx & ") " & _
                        "ON aPa.Id = aPaJb.IdPa) " & _
                        "INNER JOIN aPaJbCmp ON aPaJb.Id = aPaJbCmp.IdPaJb " & _
                        "WHERE aPa.Status = " & cEnumB.Status.COMPLETE & _
                        " AND aPa.PayDate = " & DTCHAR & ld_Paydate.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                        " GROUP BY a" & ls_Fx & ".Id, a" & ls_Fx & ".Title"

                     'Get Groups and Totals for Then Paydate
                     lo_Da = New OleDb.OleDbDataAdapter
                     Dim lo_Dt As New DataTable
                     lo_Da.SelectCommand = lo_Cmd
                     lo_Da.Fill(lo_Dt)

                     'Iterate DataTable and get Deposit Totals
                     Dim lo_Row As DataRow

                     For Each lo_Row In lo_Dt.Rows

                        'Get Account
                        ls_Fx = CStr(lo_Row("Title"))

                        'If Account is missing, update Missing Account List and skip
                        If IsNothing(ls_Fx) OrElse ls_Fx.Length = 0 Then
                           ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PAY1099, lu_Ef, 0)
                           lb_MissingAccount = True
                        End If

                        'Build Employee Income Transaction
                        Dim lo_Trx As New CharterItemType
                        lo_Trx.Account = ls_Fx
                        lo_Trx.Amount = CDec(lo_Row("Total"))

                        'Add Billing Transaction to AL
                        la_Trx.Add(lo_Trx)
                        mu_Log.PaCount += 1

                     Next 'Next Payroll Total

                     'Get Unit Pay <> 0 and add to Deposit Group total
                     lo_Cmd.CommandText = "SELECT SUM(Amount) AS Total " & _
                            "FROM aPa INNER JOIN aPaCmp ON aPa.Id = aPaCmp.IdPa " & _
                            "WHERE aPa.Status = " & cEnumB.Status.COMPLETE & _
                            " AND aPa.PayDate = " & DTCHAR & ld_Paydate.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                            " AND aPa.PayByJob = 0"

                     'If a Balance exists, then get the Deposit Account and add to Tax Transactions
                     If Not IsDBNull(lo_Cmd.ExecuteScalar()) Then

                        'GET ACCOUNT: DR/CR Tax Account
                        ls_Fx = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PAY1099, cEnum.ExFamily.EARN, 0)

                        'If Account is missing for Income, update Missing Account List
                        If IsNothing(ls_Fx) OrElse ls_Fx.Length = 0 Then
                           ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PAY1099, lu_Ef, 0)
                           lb_MissingAccount = True
                        End If

                        'Build Billing Transaction
                        Dim lo_Trx As New CharterItemType
                        lo_Trx.Account = ls_Fx
                        lo_Trx.Amount = CDec(lo_Cmd.ExecuteScalar)

                        'Add Billing Transaction to AL
                        la_Trx.Add(lo_Trx)
                        mu_Log.PaCount += 1

                     End If

                  End If 'Inc Modifier

                  'GET CASH ACCT ON TOTAL NET
                  ls_Fx = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PAY1099, cEnum.ExFamily.Net, 1)

                  'If Account is missing, update Missing Account List and skip
                  If IsNothing(ls_Fx) OrElse ls_Fx.Length = 0 Then
                     ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PAY1099, cEnum.ExFamily.Net, 1)
                     lb_MissingAccount = True
                  End If

                  'Build Cash in Bank Account Transaction
                  Dim lo_Trx2 As New CharterItemType
                  lo_Trx2.Account = ls_Fx
                  lo_Trx2.Amount = -lo_RpData.TotalNet

                  'Add Billing Transaction to AL
                  la_Trx.Add(lo_Trx2)
                  mu_Log.PaCount += 1

                  'GET TAXES
                  For lx_I = 1 To lo_RpData.TaxData.GetUpperBound(0)

                     'If No Monetary Data, skip to next Income
                     If Not lo_RpData.TaxData(lx_I).HasTaxData Then
                        Continue For
                     End If

                     'If Amount = Zero, skip to next Income
                     If lo_RpData.TaxData(lx_I).Amount = 0 Then
                        Continue For
                     End If

                     'GET ACCOUNT: Get DR/CR Income Account from Company Default Account = Wages Tax Alloc
                     ls_Fx = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PAY1099, cEnum.ExFamily.TAX, lx_I)

                     'If Account is missing, update Missing Account List and skip
                     If IsNothing(ls_Fx) OrElse ls_Fx.Length = 0 Then
                        ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PAY1099, cEnum.ExFamily.TAX, lx_I)
                        lb_MissingAccount = True
                     End If

                     'Build Employee Income Transaction
                     Dim lo_Trx As New CharterItemType
                     lo_Trx.Account = ls_Fx
                     lo_Trx.Amount = -lo_RpData.TaxData(lx_I).Amount

                     'Add Billing Transaction to AL
                     la_Trx.Add(lo_Trx)
                     mu_Log.PaCount += 1

                  Next 'Next Tax


                  'GET NON-MONETARY EARNINGS THAT AFFECT NET PAY
                  For lx_I = 1 To lo_RpData.CmpData.GetUpperBound(0)

                     'If No Monetary Data, skip to next Deduction
                     If Not lo_RpData.CmpData(lx_I).HasCmpData Then
                        Continue For
                     End If

                     'If Amount = Zero, skip to next Deduction
                     If lo_RpData.CmpData(lx_I).Amount = 0 Then
                        Continue For
                     End If

                     'If not Non monetary, then skip
                     If Not lo_RpData.CmpData(lx_I).IsNonMonetary Then
                        Continue For
                     End If

                     'GET ACCOUNT: Get DR/CR Ded Offset Account from Company Approp Categories
                     ls_Fx = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PAY1099, cEnum.ExFamily.APPROP, lx_I)

                     'If Account is missing, update Missing Account List and skip
                     If IsNothing(ls_Fx) OrElse ls_Fx.Length = 0 Then
                        ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PAY1099, cEnum.ExFamily.APPROP, lx_I)
                        lb_MissingAccount = True
                     End If

                     'Build Employee Deduction Transaction
                     Dim lo_Trx As New CharterItemType
                     lo_Trx.Account = ls_Fx
                     lo_Trx.Amount = -lo_RpData.CmpData(lx_I).Amount

                     'Add Billing Transaction to AL
                     la_Trx.Add(lo_Trx)
                     mu_Log.PaCount += 1

                  Next

                  'Add to Export List
                  Dim lo_Data As CharterExportType
                  lo_Data.Paydate = ld_Paydate
                  lo_Data.Category = cEnumB.ExCategory.PAY1099
                  lo_Data.ItemAL = la_Trx
                  lo_ExportAL.Add(lo_Data)

               Next

            End If

         End If


         'Go Export!
         If lb_MissingAccount Then

            'Show Export Results Message
            mu_Log.Result = cEnumB.ExResult.Halted
            mu_Log.Reason = "The account for the following items was missing:"

            'ReSet Record Counts
            mu_Log.PyCount = 0
            mu_Log.PmtTaxCount = 0
            mu_Log.PmtDedCount = 0
            mu_Log.PaCount = 0

         Else

            ls_Fx = ao_Ex.GetSetting("Export File", "")
            ' The second argument is True, so the writer appends. Running the same date range
            ' twice leaves both sets of entries in the file. An empty "Export File" setting throws
            ' here and ends in the general Catch below.
            Using lx_Sw As New IO.StreamWriter(ls_Fx, True)

            'Iterate Export List
            For Each lo_Data As CharterExportType In lo_ExportAL

               'Write Grouping Code
               lx_Sw.WriteLine("PCPGL")

               'Write Category
               Select Case lo_Data.Category
                  Case cEnumB.ExCategory.PAYROLL
                     lx_Sw.WriteLine("Payroll for " & Format(lo_Data.Paydate, "MM-dd-yyyy"))
                  Case cEnumB.ExCategory.PAY_TAX_DEP
                     lx_Sw.WriteLine("Tax Deposits for " & Format(lo_Data.Paydate, "MM-dd-yyyy"))
                  Case cEnumB.ExCategory.PAY_DED_PMT
                     lx_Sw.WriteLine("Deduction Payments for " & Format(lo_Data.Paydate, "MM-dd-yyyy"))
                  Case cEnumB.ExCategory.PAY1099
                     lx_Sw.WriteLine("Form 1099 Payroll for " & Format(lo_Data.Paydate, "MM-dd-yyyy"))
               End Select

               'Write Date
               lx_Sw.WriteLine(Format(lo_Data.Paydate, "MM-dd-yy"))

               'Write Transactions Count
               lx_Sw.WriteLine(CStr(lo_Data.ItemAL.Count))

               'Write Transaction Lines
               For Each lo_Item As CharterItemType In lo_Data.ItemAL
                  lx_Sw.WriteLine(lo_Item.Account)
                  ' Amounts keep their sign and two decimals: -800 is written "-800.00" and 12.5
                  ' is written "12.50".
                  lx_Sw.WriteLine(Format(lo_Item.Amount, "0.00"))
               Next

            Next

            'Close File
            lx_Sw.Close()
            End Using

            'Show Export Results Message
            mu_Log.Result = cEnumB.ExResult.Success

         End If


      Catch ex_Io As IO.IOException
         ' An IO error and any other error are recorded the same way. The message becomes the
         ' report's reason.
         mu_Log.Result = cEnumB.ExResult.Exception
         mu_Log.Reason = ex_Io.Message
      Catch ex As Exception
         mu_Log.Result = cEnumB.ExResult.Exception
         mu_Log.Reason = ex.Message
      Finally
         ' This runs on success, halt and exception alike, so the report always gets the
         ' missing-account list.
         mu_Log.MissingAL = ao_Ex.MissingAccountAL
      End Try

   End Sub

   '--------------------------------------------------------------------------------------------------------------------


   'API: Show Report ---------------------------------------------------------------------------------------------------

   Public Shared Sub ShowReport()

      'Create the Report Controller
      go_RpController = New clsRpController(cEnumR.RpIdentifier.MC_ExLog, "**", 0, Nothing)

      'Send Report Data to the Model and Print Report
      go_RpController.Generate(mu_Log)

      'Display Report
      go_RpController.Display()

   End Sub
   '..................................................................................................................

#Region "Structures"

   ''' <summary>
   ''' One journal entry: one activity on one paydate. ItemAL holds only CharterItemType values.
   ''' </summary>
   Private Structure CharterExportType

      'API: Data Transfer Structure ---------------------------------------------------------------------------------------

      Public Category As cEnumB.ExCategory
      Public Paydate As Date

      'Items in a Paydate
      Public ItemAL As ArrayList

   End Structure
   '--------------------------------------------------------------------------------------------------------------------


   Private Structure CharterItemType

      'API: Data Transfer Structure ---------------------------------------------------------------------------------------

      Public Account As String
      ''' <summary>
      ''' Signed amount, written to the file as is. Positive and negative entries are distinguished
      ''' only by this sign.
      ''' </summary>
      Public Amount As Decimal

   End Structure
   '--------------------------------------------------------------------------------------------------------------------

#End Region

End Class
