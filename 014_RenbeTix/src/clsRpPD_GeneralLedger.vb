Option Strict On
Option Explicit On

Imports RenbeTix.Support
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Math

''' <summary>
''' The class keeps its data in shared fields: Generate fills mo_DataAL, and PrintPage and
''' SendToFile_Text only read it. Generate must therefore run first, and each run replaces the list
''' from the previous run.
''' </summary>
Public Class clsRpPD_GeneralLedger

  '---------------------------------------------------------------------
  ' An ArrayList to hold the data to print.
  '---------------------------------------------------------------------
  Private Shared mo_DataAL As ArrayList

  '---------------------------------------------------------------------
  ' Variables to hold the print-time options.
  '---------------------------------------------------------------------
  ' Print the section headings?
  Private Shared mb_SectionHeadings As Boolean

  '---------------------------------------------------------------------
  ' A structure to hold the necessary data.
  '---------------------------------------------------------------------
  Private Structure GLType
    ''' <summary>
    ''' The row kind depends on which fields are set. PayrollData rows are section titles with only
    ''' Category and Description. Debit rows carry DebitAmount, Credit rows carry CreditAmount, and
    ''' Total rows carry both with an empty Account.
    ''' </summary>
    Dim Category As cEnumB.ExCategory
    Dim Family As cEnum.ExFamily
    Dim IdItem As Integer
    Dim Description As String
    Dim DebitOrCredit As cEnumB.DebitOrCredit
    Dim Account As String
    Dim DebitAmount As Decimal
    Dim CreditAmount As Decimal
  End Structure

  '---------------------------------------------------------------------
  ' Routine: Generate
  '
  '   This routine does the data generation for the report.
  '---------------------------------------------------------------------
  Public Shared Sub Generate()

    ' Generate the data and add it to mo_DataAL.
    ' Set mb_SectionHeadings.

    '----------------------------------------------------------------------------------------------------
    'DescriptiveName: clsRpPD_GeneralLedger.Generate
    '
    '
    'Purpose: Do the data generation for the report.
    '----------------------------------------------------------------------------------------------------
    Dim lo_Ex As New clsEx(cEnumB.ExIdentifier.PayrollDeduction) ' Extension object
    ' The running totals are reset per section, and in the deposit and payment sections per
    ' deposit type, so each Totals row covers only the lines above it.
    Dim ld_Debits As Decimal ' Running debit amount
    Dim ld_Credits As Decimal ' Running credit amount
    Dim li_Ctr As Integer ' A counter
    Dim li_Ctr2 As Integer ' Another counter

    Dim lo_GL As GLType ' A GLType structure
    Dim lo_Pa As clsRpTax.PaAddupType
    Dim lo_Pmt As clsRpTax.PmtAddupType
    Dim lo_Py As clsRpTax.PyAddupType
    ' This counts the sections included. More than one turns on the payroll and 1099 title rows.
    Dim li_SectionCtr As Integer = 0

    ' Start with an empty data list and no section headings.
    mo_DataAL = New ArrayList
    ' The list is reset before the permission checks, so an early exit leaves it empty. PrintPage
    ' then prints only the no-permission page, and the export writes at most its header line.
    mb_SectionHeadings = False

    ' Exit if you don't have a go ahead.
    If CBool(lo_Ex.GetSetting("Include Payroll", "1")) Then
      ' Payroll defaults to included ("1") and the other sections to excluded ("0"). CBool accepts
      ' numeric or True/False text; any other setting text throws InvalidCastException.
      If go_Permissions.Checked(cEnumB.UserPermission.Payroll_Processing) Then
        go_RpController.PermissionOK = True
      Else
        go_RpController.EnableFileButton = False
        go_RpController.PermissionOK = False
        Exit Sub
      End If
    End If

    ' Form 1099 data needs its own permission. If that check fails, it overrides a PermissionOK
    ' already set by the payroll check and stops before any data is built.
    If CBool(lo_Ex.GetSetting("Include Form 1099", "0")) Then
      If go_Permissions.Checked(cEnumB.UserPermission.Form_1099_Processing) Then
        go_RpController.PermissionOK = True
      Else
        go_RpController.EnableFileButton = False
        go_RpController.PermissionOK = False
        Exit Sub
      End If
    End If

    ' Change the cursor so the user knows something is happening.
    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

    ' ----------------------------------------------------------------------
    '                                PAYROLL DATA
    ' ----------------------------------------------------------------------
    If CBool(lo_Ex.GetSetting("Include Payroll", "1")) Then
      ' Increment the Section Counter.
      li_SectionCtr = li_SectionCtr + 1
      ' Set the totals variables.
      ld_Debits = 0
      ld_Credits = 0
      ' Get employee totals.
      lo_Py = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, True, True)
      ' Get the 'sub-title' for the report and add it to the ArrayList.
      lo_GL = New GLType
      ' Title row: IdItem stays 0 and Account stays Nothing, so the export writes an empty Account
      ' field for it.
      With lo_GL
        .Category = cEnumB.ExCategory.Employee
        .Family = cEnum.ExFamily.PayrollData
        .Description = "   Payroll Data"
      End With
      mo_DataAL.Add(lo_GL)

      ' *************************************
      '            Incomes, debits
      ' *************************************
      ' Go through the Incomes monetary categories. For any
      '  amount that is not zero, get the Income title, the
      '  debit account and debit amount and add the information
      '  to the ArrayList.
      For li_Ctr = 1 To lo_Py.IncData.GetUpperBound(0)
        ' Every nonzero income is debited here, including non-monetary ones. The non-monetary loop
        ' below also credits those, so a non-monetary income of 50 adds 50 to both section totals.
        If lo_Py.IncData(li_Ctr).HasIncData And lo_Py.IncData(li_Ctr).Amount <> 0 Then
          lo_GL = New GLType
          With lo_GL
            .Category = cEnumB.ExCategory.Employee
            .Family = cEnum.ExFamily.Income
            .IdItem = li_Ctr
            .Description = clsCoInc.GetTitle(li_Ctr)
            .Account = lo_Ex.GetAccount(cEnumB.ExIdentifier.PayrollDeduction, cEnumB.ExCategory.Employee, cEnum.ExFamily.Income, li_Ctr)
            .DebitOrCredit = cEnumB.DebitOrCredit.Debit
            .DebitAmount = lo_Py.IncData(li_Ctr).Amount
          End With
          mo_DataAL.Add(lo_GL)
          ' Add to the running debit total.
          ld_Debits += lo_Py.IncData(li_Ctr).Amount
        End If
      Next

      ' *************************************
      '         Employee Deductions, debits
      ' *************************************
      ' Go through the employee deduction monetary categories. If
      '  the amount is are not zero and the Payer is Employer, get
      '  the Deduction title, the debit account and debit amount
      '  and add the information to the ArrayList.
      For li_Ctr = 1 To lo_Py.DedData.GetUpperBound(0)
        ' Only deductions the company pays (Payer Employer, e.g. its social security, Medicare and
        ' FUTA) are debited, as expense. The deduction credit loop below takes every payer, so a
        ' company deduction of 40 adds 40 to both sides, while one withheld from the employee adds
        ' 40 only to credits (it is part of the wages debited above).
        If lo_Py.DedData(li_Ctr).HasDedData And lo_Py.DedData(li_Ctr).Amount <> 0 AndAlso lo_Py.DedData(li_Ctr).Payer = cEnum.DedPayer.Employer Then
          lo_GL = New GLType
          With lo_GL
            .Category = cEnumB.ExCategory.Employee
            .Family = cEnum.ExFamily.EmployeeDeduction
            .IdItem = li_Ctr
            .Description = clsCoDed.GetTitle(li_Ctr)
            .Account = lo_Ex.GetAccount(cEnumB.ExIdentifier.PayrollDeduction, cEnumB.ExCategory.Employee, cEnum.ExFamily.CoDeduction, li_Ctr)
            .DebitOrCredit = cEnumB.DebitOrCredit.Debit
            .DebitAmount = lo_Py.DedData(li_Ctr).Amount
          End With
          mo_DataAL.Add(lo_GL)
          ' Add to the running debit total.
          ld_Debits += lo_Py.DedData(li_Ctr).Amount
        End If
      Next

      ' *************************************
      '            Net Pay, Credit
      ' *************************************
      ' Get the credit amount and add the information
      '  to the ArrayList.
      lo_GL = New GLType
      ' The Net Pay line is always added, even when TotalNet is zero. Other lines are skipped when
      ' their amount is zero.
      With lo_GL
        .Category = cEnumB.ExCategory.Employee
        .Family = cEnum.ExFamily.NetPay
        .IdItem = 1
        .Description = "Net Pay"
        .Account = lo_Ex.GetAccount(cEnumB.ExIdentifier.PayrollDeduction, cEnumB.ExCategory.Employee, cEnum.ExFamily.NetPay, 1)
        .DebitOrCredit = cEnumB.DebitOrCredit.Credit
        .CreditAmount = lo_Py.TotalNet
      End With
      mo_DataAL.Add(lo_GL)
      ' Add to the running credit total.
      ld_Credits += lo_Py.TotalNet

      ' *************************************
      '            Deductions, credits
      ' *************************************
      ' Go through the deduction monetary categories. For any
      '  amount that is not zero, get the Deduction title, the
      '  credit account and debit amount and add the information
      '  to the ArrayList.
      For li_Ctr = 1 To lo_Py.DedData.GetUpperBound(0)
        If lo_Py.DedData(li_Ctr).HasDedData And lo_Py.DedData(li_Ctr).Amount <> 0 Then
          lo_GL = New GLType
          With lo_GL
            .Category = cEnumB.ExCategory.Employee
            .Family = cEnum.ExFamily.Deduction
            .IdItem = li_Ctr
            .Description = clsCoDed.GetTitle(li_Ctr)
            .Account = lo_Ex.GetAccount(cEnumB.ExIdentifier.PayrollDeduction, cEnumB.ExCategory.Employee, cEnum.ExFamily.Deduction, li_Ctr)
            .DebitOrCredit = cEnumB.DebitOrCredit.Credit
            .CreditAmount = lo_Py.DedData(li_Ctr).Amount
          End With
          mo_DataAL.Add(lo_GL)
          ' Add to the running credit total.
          ld_Credits += lo_Py.DedData(li_Ctr).Amount
        End If
      Next

      ' *************************************
      '    Non-Monetary Incomes, credits
      ' *************************************
      ' Go through the Income non-monetary categories. For any
      '  amount that is not zero, get the Income title, the
      '  credit account and debit amount and add the information
      '  to the ArrayList.
      For li_Ctr = 1 To lo_Py.IncData.GetUpperBound(0)
        If lo_Py.IncData(li_Ctr).HasIncData And lo_Py.IncData(li_Ctr).Amount <> 0 AndAlso lo_Py.IncData(li_Ctr).IsNonMonetary Then
          lo_GL = New GLType
          With lo_GL
            .Category = cEnumB.ExCategory.Employee
            .Family = cEnum.ExFamily.NonMonetary
            .IdItem = li_Ctr
            .Description = clsCoInc.GetTitle(li_Ctr)
            .Account = lo_Ex.GetAccount(cEnumB.ExIdentifier.PayrollDeduction, cEnumB.ExCategory.Employee, cEnum.ExFamily.NonMonetary, li_Ctr)
            .DebitOrCredit = cEnumB.DebitOrCredit.Credit
            .CreditAmount = lo_Py.IncData(li_Ctr).Amount
          End With
          mo_DataAL.Add(lo_GL)
          ' Add to the running credit total.
          ld_Credits += lo_Py.IncData(li_Ctr).Amount
        End If
      Next

      ' *************************************
      '               Totals
      ' *************************************
      ' Add totals.
      lo_GL = New GLType
      ' Account is "" so that the export writes an empty field. PrintPage draws both amounts for
      ' this row and then leaves a blank line.
      With lo_GL
        .Category = cEnumB.ExCategory.Employee
        .Family = cEnum.ExFamily.Total
        .IdItem = 1
        .Description = "Totals:"
        .Account = ""
        .DebitOrCredit = cEnumB.DebitOrCredit.Total
        .DebitAmount = ld_Debits
        .CreditAmount = ld_Credits
      End With
      mo_DataAL.Add(lo_GL)
    End If

    ' ----------------------------------------------------------------------
    '                                TAX DEPOSITS
    ' ----------------------------------------------------------------------
    If CBool(lo_Ex.GetSetting("Include Tax Deposits", "0")) Then
      ' Increment the Section Counter.
      li_SectionCtr = li_SectionCtr + 1
      ' Get employer totals.
      lo_Pmt = clsRpTax.PmtAddup(go_RpController.DateStart, go_RpController.DateEnd)

      ' Go through the Tax Deposit categories and add data.
      For li_Ctr = 1 To lo_Pmt.CoDpoData.GetUpperBound(0)
        ' The same deposit types are split between this section and Deduction Payments by TaxDed.
        ' The section counter counts this section even when no type matches.
        If lo_Pmt.CoDpoData(li_Ctr).HasDpoData And lo_Pmt.CoDpoData(li_Ctr).TaxDed = cEnum.TaxDed.Tax Then
          ' *************************************
          '              Debits
          ' *************************************
          ' Reset the diebit and credit variables.
          ld_Debits = 0
          ld_Credits = 0
          ' Get the Tax Deposit type title and add the line to
          '  the ArrayList.
          lo_GL = New GLType
          With lo_GL
            .Category = cEnumB.ExCategory.TaxDeposit
            .Family = cEnum.ExFamily.PayrollData
            ' The leading spaces match the other title rows. Each deposit type gets its own title,
            ' lines and Totals row.
            .Description = "   " & clsCoDpo.GetTitle(li_Ctr)
          End With
          mo_DataAL.Add(lo_GL)

          ' Go through the Tax Deposit monetary categories. For any
          '  amount that is not zero, get the Tax Deposit line
          '  title, the debit account and debit amount and add the
          '  information to the ArrayList.
          For li_Ctr2 = 1 To lo_Pmt.CoDpoData(li_Ctr).LineData.GetUpperBound(0)
            If lo_Pmt.CoDpoData(li_Ctr).LineData(li_Ctr2).HasLineData And lo_Pmt.CoDpoData(li_Ctr).LineData(li_Ctr2).Amount <> 0 Then
              lo_GL = New GLType
              With lo_GL
                .Category = cEnumB.ExCategory.TaxDeposit
                .Family = cEnum.ExFamily.DepositLine
                .Description = clsCoDpoLine.GetTitle(li_Ctr2)
                .Account = lo_Ex.GetAccount(cEnumB.ExIdentifier.PayrollDeduction, cEnumB.ExCategory.TaxDeposit, cEnum.ExFamily.DepositLine, li_Ctr2)
                .IdItem = li_Ctr2
                .DebitOrCredit = cEnumB.DebitOrCredit.Debit
                .DebitAmount = lo_Pmt.CoDpoData(li_Ctr).LineData(li_Ctr2).Amount
              End With
              mo_DataAL.Add(lo_GL)
              ' Add to the running debit total.
              ld_Debits += lo_Pmt.CoDpoData(li_Ctr).LineData(li_Ctr2).Amount
            End If
          Next

          ' Get the Deposit Amount line
          lo_GL = New GLType
          With lo_GL
            .Category = cEnumB.ExCategory.TaxDeposit
            .Family = cEnum.ExFamily.DepositAmount
            .Description = "Deposit Amount"
            ' The account for the deposit amount is looked up by the deposit type index li_Ctr,
            ' while IdItem is fixed at 1.
            .Account = lo_Ex.GetAccount(cEnumB.ExIdentifier.PayrollDeduction, cEnumB.ExCategory.TaxDeposit, cEnum.ExFamily.DepositAmount, li_Ctr)
            .IdItem = 1
            .DebitOrCredit = cEnumB.DebitOrCredit.Credit
            .CreditAmount = lo_Pmt.CoDpoData(li_Ctr).PaymentAmount
          End With
          mo_DataAL.Add(lo_GL)
          ' Add to the running credit total.
          ld_Credits += lo_Pmt.CoDpoData(li_Ctr).PaymentAmount

          ' *************************************
          '       Tax Deposit Credits
          ' *************************************
          ' Go through the Tax Deposit monetary categories. For any
          '  amount that is not zero and is a refund, get the Tax Deposit line
          '  title, the credit account and Decrease amount and add the
          '  information to the ArrayList.
          For li_Ctr2 = 1 To lo_Pmt.CoDpoData(li_Ctr).LineData.GetUpperBound(0)
            ' Refund lines were already debited in the loop above. Here they are credited as well,
            ' so each refund appears on both sides.
            If lo_Pmt.CoDpoData(li_Ctr).LineData(li_Ctr2).HasLineData And lo_Pmt.CoDpoData(li_Ctr).LineData(li_Ctr2).Amount <> 0 AndAlso lo_Pmt.CoDpoData(li_Ctr).LineData(li_Ctr2).IsRefund Then
              lo_GL = New GLType
              With lo_GL
                .Category = cEnumB.ExCategory.TaxDeposit
                .Family = cEnum.ExFamily.DepositLine
                .Description = clsCoDpoLine.GetTitle(li_Ctr2)
                ' The row keeps Family DepositLine, but its account comes from the DepositRefund
                ' family. Printing and export cannot tell it from the debit line except by
                ' DebitOrCredit.
                .Account = lo_Ex.GetAccount(cEnumB.ExIdentifier.PayrollDeduction, cEnumB.ExCategory.TaxDeposit, cEnum.ExFamily.DepositRefund, li_Ctr2)
                .IdItem = li_Ctr2
                .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                .CreditAmount = lo_Pmt.CoDpoData(li_Ctr).LineData(li_Ctr2).Amount
              End With
              mo_DataAL.Add(lo_GL)
              ' Add to the running credit total.
              ld_Credits += lo_Pmt.CoDpoData(li_Ctr).LineData(li_Ctr2).Amount
            End If
          Next

          ' *************************************
          '               Totals
          ' *************************************
          ' Add totals.
          lo_GL = New GLType
          With lo_GL
            .Category = cEnumB.ExCategory.TaxDeposit
            .Family = cEnum.ExFamily.Total
            .IdItem = 1
            .Description = "Totals:"
            .Account = ""
            .DebitOrCredit = cEnumB.DebitOrCredit.Total
            .DebitAmount = ld_Debits
            .CreditAmount = ld_Credits
          End With
          mo_DataAL.Add(lo_GL)
        End If
      Next
    End If

    ' ----------------------------------------------------------------------
    '                                DEDUCTION PAYMENTS
    ' ----------------------------------------------------------------------
    If CBool(lo_Ex.GetSetting("Include Deduction Payments", "0")) Then
      ' Increment the Section Counter.
      li_SectionCtr = li_SectionCtr + 1
      ' Get employer totals.
      lo_Pmt = clsRpTax.PmtAddup(go_RpController.DateStart, go_RpController.DateEnd)

      ' Go through the Deduction Payment categories and add date.
      For li_Ctr = 1 To lo_Pmt.CoDpoData.GetUpperBound(0)
        ' This repeats the tax deposit layout for types whose TaxDed is Deduction, with Category
        ' Payment, so the rows get their own accounts.
        If lo_Pmt.CoDpoData(li_Ctr).HasDpoData And lo_Pmt.CoDpoData(li_Ctr).TaxDed = cEnum.TaxDed.Deduction Then
          ' *************************************
          '              Debits
          ' *************************************
          ' Reset the diebit and credit variables.
          ld_Debits = 0
          ld_Credits = 0
          ' Get the Deduction Payment type title and add the line to
          '  the ArrayList.
          lo_GL = New GLType
          With lo_GL
            .Category = cEnumB.ExCategory.Payment
            .Family = cEnum.ExFamily.PayrollData
            .Description = "   " & clsCoDpo.GetTitle(li_Ctr)
          End With
          mo_DataAL.Add(lo_GL)

          ' Go through the Payment monetary categories. For any
          '  amount that is not zero, get the Payment line
          '  title, the debit account and debit amount and add the
          '  information to the ArrayList.
          For li_Ctr2 = 1 To lo_Pmt.CoDpoData(li_Ctr).LineData.GetUpperBound(0)
            If lo_Pmt.CoDpoData(li_Ctr).LineData(li_Ctr2).HasLineData And lo_Pmt.CoDpoData(li_Ctr).LineData(li_Ctr2).Amount <> 0 Then
              lo_GL = New GLType
              With lo_GL
                .Category = cEnumB.ExCategory.Payment
                .Family = cEnum.ExFamily.DepositLine
                .Description = clsCoDpoLine.GetTitle(li_Ctr2)
                .Account = lo_Ex.GetAccount(cEnumB.ExIdentifier.PayrollDeduction, cEnumB.ExCategory.Payment, cEnum.ExFamily.DepositLine, li_Ctr2)
                .IdItem = li_Ctr2
                .DebitOrCredit = cEnumB.DebitOrCredit.Debit
                .DebitAmount = lo_Pmt.CoDpoData(li_Ctr).LineData(li_Ctr2).Amount
              End With
              mo_DataAL.Add(lo_GL)
              ' Add to the running debit total.
              ld_Debits += lo_Pmt.CoDpoData(li_Ctr).LineData(li_Ctr2).Amount
            End If
          Next

          ' Get the Payment Amount line
          lo_GL = New GLType
          With lo_GL
            .Category = cEnumB.ExCategory.Payment
            .Family = cEnum.ExFamily.DepositAmount
            .Description = "Payment Amount"
            .Account = lo_Ex.GetAccount(cEnumB.ExIdentifier.PayrollDeduction, cEnumB.ExCategory.Payment, cEnum.ExFamily.DepositAmount, li_Ctr)
            .IdItem = 1
            .DebitOrCredit = cEnumB.DebitOrCredit.Credit
            .CreditAmount = lo_Pmt.CoDpoData(li_Ctr).PaymentAmount
          End With
          mo_DataAL.Add(lo_GL)
          ' Add to the running credit total.
          ld_Credits += lo_Pmt.CoDpoData(li_Ctr).PaymentAmount

          ' *************************************
          '       Deduction Payment Credits
          ' *************************************
          ' Go through the Payment monetary categories. For any
          '  amount that is not zero and is a refund, get the Payment line
          '  title, the credit account and refund amount and add the
          '  information to the ArrayList.
          For li_Ctr2 = 1 To lo_Pmt.CoDpoData(li_Ctr).LineData.GetUpperBound(0)
            If lo_Pmt.CoDpoData(li_Ctr).LineData(li_Ctr2).HasLineData And lo_Pmt.CoDpoData(li_Ctr).LineData(li_Ctr2).Amount <> 0 AndAlso lo_Pmt.CoDpoData(li_Ctr).LineData(li_Ctr2).IsRefund Then
              lo_GL = New GLType
              With lo_GL
                .Category = cEnumB.ExCategory.Payment
                .Family = cEnum.ExFamily.DepositLine
                .Description = clsCoDpoLine.GetTitle(li_Ctr2)
                .Account = lo_Ex.GetAccount(cEnumB.ExIdentifier.PayrollDeduction, cEnumB.ExCategory.Payment, cEnum.ExFamily.DepositRefund, li_Ctr2)
                .IdItem = li_Ctr2
                .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                .CreditAmount = lo_Pmt.CoDpoData(li_Ctr).LineData(li_Ctr2).Amount
              End With
              mo_DataAL.Add(lo_GL)
              ' Add to the running credit total.
              ld_Credits += lo_Pmt.CoDpoData(li_Ctr).LineData(li_Ctr2).Amount
            End If
          Next

          ' *************************************
          '               Totals
          ' *************************************
          ' Add totals.
          lo_GL = New GLType
          With lo_GL
            .Category = cEnumB.ExCategory.Payment
            .Family = cEnum.ExFamily.Total
            .IdItem = 1
            .Description = "Totals:"
            .Account = ""
            .DebitOrCredit = cEnumB.DebitOrCredit.Total
            .DebitAmount = ld_Debits
            .CreditAmount = ld_Credits
          End With
          mo_DataAL.Add(lo_GL)
        End If
      Next
    End If

    ' ----------------------------------------------------------------------
    '                                FORM 1099
    ' ----------------------------------------------------------------------
    If CBool(lo_Ex.GetSetting("Include Form 1099", "0")) Then
      ' Increment the Section Counter.
      li_SectionCtr = li_SectionCtr + 1
      ' Set the totals variables.
      ld_Debits = 0
      ld_Credits = 0
      ' Get employer totals.
      lo_Pa = clsRpTax.PaAddup(go_RpController.DateStart, go_RpController.DateEnd, False)
      ' Get the 'sub-title' for the report and add it to the ArrayList.
      lo_GL = New GLType
      With lo_GL
        .Category = cEnumB.ExCategory.Form1099
        .Family = cEnum.ExFamily.PayrollData
        .Description = "   Form 1099 Data"
      End With
      mo_DataAL.Add(lo_GL)

      ' *************************************
      '            Company debits
      ' *************************************
      ' Go through the Company categories. For any
      '  amount that is not zero, get the Company title, the
      '  debit account and debit amount and add the information
      '  to the ArrayList.
      For li_Ctr = 1 To lo_Pa.CmpData.GetUpperBound(0)
        If lo_Pa.CmpData(li_Ctr).HasCmpData And lo_Pa.CmpData(li_Ctr).Amount <> 0 Then
          lo_GL = New GLType
          With lo_GL
            .Category = cEnumB.ExCategory.Form1099
            .Family = cEnum.ExFamily.Company
            .IdItem = li_Ctr
            .Description = clsCoCmp.GetTitle(li_Ctr)
            .Account = lo_Ex.GetAccount(cEnumB.ExIdentifier.PayrollDeduction, cEnumB.ExCategory.Form1099, cEnum.ExFamily.Company, li_Ctr)
            .DebitOrCredit = cEnumB.DebitOrCredit.Debit
            .DebitAmount = lo_Pa.CmpData(li_Ctr).Amount
          End With
          mo_DataAL.Add(lo_GL)
          ' Add to the running debit total.
          ld_Debits += lo_Pa.CmpData(li_Ctr).Amount
        End If
      Next

      ' *************************************
      '            Net Pay, Credit
      ' *************************************
      ' Get the credit amount and add the information
      '  to the ArrayList.
      lo_GL = New GLType
      With lo_GL
        .Category = cEnumB.ExCategory.Form1099
        .Family = cEnum.ExFamily.NetPay
        .IdItem = 1
        .Description = "Net Pay"
        .Account = lo_Ex.GetAccount(cEnumB.ExIdentifier.PayrollDeduction, cEnumB.ExCategory.Form1099, cEnum.ExFamily.NetPay, 1)
        .DebitOrCredit = cEnumB.DebitOrCredit.Credit
        .CreditAmount = lo_Pa.TotalNet
      End With
      mo_DataAL.Add(lo_GL)
      ' Add to the running credit total.
      ld_Credits += lo_Pa.TotalNet

      ' *************************************
      '                Tax credits
      ' *************************************
      ' Go through the tax monetary categories. For any
      '  amount that is not zero, get the tax title, the
      '  credit account and credit amount and add the information
      '  to the ArrayList.
      For li_Ctr = 1 To lo_Pa.TaxData.GetUpperBound(0)
        If lo_Pa.TaxData(li_Ctr).HasTaxData And lo_Pa.TaxData(li_Ctr).Amount <> 0 Then
          lo_GL = New GLType
          With lo_GL
            .Category = cEnumB.ExCategory.Form1099
            .Family = cEnum.ExFamily.Tax
            .IdItem = li_Ctr
            .Description = clsCoTax.GetTitle(li_Ctr)
            .Account = lo_Ex.GetAccount(cEnumB.ExIdentifier.PayrollDeduction, cEnumB.ExCategory.Form1099, cEnum.ExFamily.Tax, li_Ctr)
            .DebitOrCredit = cEnumB.DebitOrCredit.Credit
            .CreditAmount = lo_Pa.TaxData(li_Ctr).Amount
          End With
          mo_DataAL.Add(lo_GL)
          ' Add to the running credit total.
          ld_Credits += lo_Pa.TaxData(li_Ctr).Amount
        End If
      Next

      ' *************************************
      '    Non-Monetary Company, credits
      ' *************************************
      ' Go through the Company non-monetary categories. For any
      '  amount that is not zero, get the Company title, the
      '  credit account and credit amount and add the information
      '  to the ArrayList.
      For li_Ctr = 1 To lo_Pa.CmpData.GetUpperBound(0)
        ' Non-monetary company amounts were debited in the company loop above. Crediting them here
        ' puts each one on both sides of the 1099 totals.
        If lo_Pa.CmpData(li_Ctr).HasCmpData And lo_Pa.CmpData(li_Ctr).Amount <> 0 AndAlso lo_Pa.CmpData(li_Ctr).IsNonMonetary Then
          lo_GL = New GLType
          With lo_GL
            .Category = cEnumB.ExCategory.Form1099
            .Family = cEnum.ExFamily.NonMonetary
            .IdItem = li_Ctr
            .Description = clsCoCmp.GetTitle(li_Ctr)
            .Account = lo_Ex.GetAccount(cEnumB.ExIdentifier.PayrollDeduction, cEnumB.ExCategory.Form1099, cEnum.ExFamily.NonMonetary, li_Ctr)
            .DebitOrCredit = cEnumB.DebitOrCredit.Credit
            .CreditAmount = lo_Pa.CmpData(li_Ctr).Amount
          End With
          mo_DataAL.Add(lo_GL)
          ' Add to the running credit total.
          ld_Credits += lo_Pa.CmpData(li_Ctr).Amount
        End If
      Next

      ' *************************************
      '               Totals
      ' *************************************
      ' Add totals.
      lo_GL = New GLType
      With lo_GL
        .Category = cEnumB.ExCategory.Form1099
        .Family = cEnum.ExFamily.Total
        .IdItem = 1
        .Description = "Totals:"
        .Account = ""
        .DebitOrCredit = cEnumB.DebitOrCredit.Total
        .DebitAmount = ld_Debits
        .CreditAmount = ld_Credits
      End With
      mo_DataAL.Add(lo_GL)
    End If

    ' Set the section headings flag based on
    '  the number of sections.
    If li_SectionCtr > 1 Then
      ' The payroll and 1099 title rows print only when this is set. Deposit and payment titles
      ' print regardless, because they name each deposit type.
      mb_SectionHeadings = True
    End If

    ' Change the cursor so the user knows the processing is complete.
    System.Windows.Forms.Cursor.Current = Cursors.Default
  End Sub

  '---------------------------------------------------------------------
  ' Routine: PrintPage
  '
  '   This routine does the printing for the report.
  '
  ' Variables:
  '   PArgs - the print event arguments
  '---------------------------------------------------------------------
  Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)

    ' Print one page and increment the PrintIndex.
    ' Set HasMorePages = False if the end of the report has been reached.

    '----------------------------------------------------------------------------------------------------
    'DescriptiveName: clsRpPD_GeneralLedger.PrintPage
    '
    '
    'Purpose: Print the report.
    '----------------------------------------------------------------------------------------------------
    ' Variables.
    Dim lo_Font As Font
    Dim li_FontHeight As Integer
    Dim lo_Brush As System.Drawing.Brush ' the brush for writing
    Dim lo_BodyFont As Font
    Dim li_BodyHeight As Integer
    ' Only indexes 0 to 4 are set. Stops 3 and 4 are the right edges of the Debit and Credit
    ' columns.
    Dim lf_TabStop(8) As Single ' TabStops
    Dim lf_XFactor As Single ' factor used to adjust the margins to different page widths
    Dim lf_X As Single
    Dim lf_YLn As Single ' current y-position on the page
    Dim lo_GL As GLType


    Dim ls_S As String
    Dim lf_Z As Single
    Dim lo_Pen As Pen
    Dim Length As Single
    Dim lo_SizeF As SizeF ' The string size
    Dim lo_Graphics As Graphics

    ' Print the 'no permissions' message if the user doesn't
    '  have permission to view this report.
    If Not go_RpController.PermissionOK Then
      ' Without permission, the page gets only the heading and the message. HasMorePages stays
      ' False, so this is a single page.
      lf_YLn = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
      clsRpSupport.NoPermission(PArgs, lf_YLn)
      Exit Sub
    End If

    ' Report Heading.
    With go_RpController
      lo_Font = .HeadingFont
      lo_BodyFont = .BodyFont
      lo_Brush = New SolidBrush(Drawing.Color.Black)
      lo_Pen = New Pen(Drawing.Color.Black)
      li_FontHeight = CInt(lo_Font.GetHeight(PArgs.Graphics))
      li_BodyHeight = CInt(lo_BodyFont.GetHeight(PArgs.Graphics))

      ' Note: vertical lines are set using lf_TabStop().

      ' Set a page expansion factor for horizontal lines.
      lf_XFactor = .PageWidth / 750
      ' The layout is sized for a page 750 units wide. Narrower pages shrink it and wider ones
      ' keep it. Example: PageWidth 600 gives a factor of 0.8, so the stops fall at PageLeft +8,
      ' +208, +448 and +568. With a factor of 1 they are +10, +260, +560 and +710.
      If lf_XFactor > 1 Then
        lf_XFactor = 1
      End If

      ' Store the stops for the lines.
      lf_TabStop(0) = .PageLeft
      lf_TabStop(1) = lf_TabStop(0) + (10 * lf_XFactor)
      lf_TabStop(2) = lf_TabStop(1) + (250 * lf_XFactor)
      lf_TabStop(3) = lf_TabStop(2) + (300 * lf_XFactor)
      lf_TabStop(4) = lf_TabStop(3) + (150 * lf_XFactor)

    End With


    ' Increment the Page Number.
    With go_RpController
      ' PageNumber counts every call, including measuring passes.
      .PageNumber += 1
      ' Put the Current and Total page numbers in the Page Info file.
      If .MeasurePages Then
        .TotalPages += 1
        ' A measuring pass records the PrintIndex that each page starts at. A later ranged print
        ' compares against PageInfo(ToPage), so the measuring pass must run first.
        .FirstIndex(.TotalPages) = .PrintIndex
      End If

      ' Print the Heading.
      lf_YLn = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
      ' Small gap between the report heading and the column headings.
      lf_YLn += 10

      ' Print the column headings.
      lo_Graphics = PArgs.Graphics
      With lo_Graphics
        .DrawString("Description", lo_Font, lo_Brush, lf_TabStop(0), lf_YLn)
        .DrawString("Account", lo_Font, lo_Brush, lf_TabStop(2), lf_YLn)
        '---------------------------------------------------------------------
        ' We are going to right justify the Debit and Credit heading columns.
        '---------------------------------------------------------------------
        ' Right justify Debit column heading.
        ls_S = "Debit"
        lf_Z = lf_TabStop(3)
        lo_SizeF = .MeasureString(ls_S, lo_Font)
        Length = lo_SizeF.Width

        lf_X = lf_Z - Length
        .DrawString(ls_S, lo_Font, lo_Brush, lf_X, lf_YLn)

        ' Right justify Credit column heading.
        ls_S = "Credit"
        lf_Z = lf_TabStop(4)
        lo_SizeF = .MeasureString(ls_S, lo_Font)
        Length = lo_SizeF.Width

        lf_X = lf_Z - Length
        .DrawString(ls_S, lo_Font, lo_Brush, lf_X, lf_YLn)

      End With

      lf_YLn += li_FontHeight

      ' Draw underlines under the headings.
      PArgs.Graphics.DrawLine(lo_Pen, lf_TabStop(0), lf_YLn, lf_TabStop(0) + (140), lf_YLn)
      PArgs.Graphics.DrawLine(lo_Pen, lf_TabStop(2), lf_YLn, lf_TabStop(2) + (140), lf_YLn)
      ' The underline lengths (140 and 100) are fixed and do not scale with lf_XFactor.
      PArgs.Graphics.DrawLine(lo_Pen, lf_TabStop(3) - (100), lf_YLn, lf_TabStop(3), lf_YLn)
      PArgs.Graphics.DrawLine(lo_Pen, lf_TabStop(4) - (100), lf_YLn, lf_TabStop(4), lf_YLn)

      ' A third of a body line separates the underlines from the first row.
      lf_YLn += li_BodyHeight / 3.0F

      ' Print the company info.
      Do Until .PrintIndex >= mo_DataAL.Count
        ' CType unboxes a copy of the structure, so nothing done to lo_GL changes the stored row.
        lo_GL = CType(mo_DataAL.Item(.PrintIndex), GLType)
        With lo_GL

          ' A skipped title row takes no vertical space but still uses up a PrintIndex.
          If (.Family = cEnum.ExFamily.PayrollData) Then
            If (.Category = cEnumB.ExCategory.TaxDeposit) _
                    Or (.Category = cEnumB.ExCategory.Payment) _
                    Or mb_SectionHeadings Then
              ' Section heading.
              lo_Graphics.DrawString(.Description, lo_Font, lo_Brush, lf_TabStop(0), lf_YLn)
              lf_YLn += li_BodyHeight
            End If
          Else
            ' Account line.
            lo_Graphics.DrawString(.Description, lo_BodyFont, lo_Brush, lf_TabStop(0), lf_YLn)
            lo_Graphics.DrawString(.Account, lo_BodyFont, lo_Brush, lf_TabStop(2), lf_YLn)
            Select Case .DebitOrCredit
              Case cEnumB.DebitOrCredit.Debit
                ' Debit amount....Right justify
                ls_S = Format(lo_GL.DebitAmount, "0.00")
                lf_Z = lf_TabStop(3)
                lo_SizeF = lo_Graphics.MeasureString(ls_S, lo_BodyFont)
                Length = lo_SizeF.Width

                lf_X = lf_Z - Length
                lo_Graphics.DrawString(ls_S, lo_BodyFont, lo_Brush, lf_X, lf_YLn)
              Case cEnumB.DebitOrCredit.Credit
                ' Credit amount....Right justify
                ls_S = Format(lo_GL.CreditAmount, "0.00")
                lf_Z = lf_TabStop(4)
                lo_SizeF = lo_Graphics.MeasureString(ls_S, lo_BodyFont)
                Length = lo_SizeF.Width

                lf_X = lf_Z - Length
                lo_Graphics.DrawString(ls_S, lo_BodyFont, lo_Brush, lf_X, lf_YLn)
              Case cEnumB.DebitOrCredit.Total
                ' Debit amount....Right justify
                ls_S = Format(lo_GL.DebitAmount, "0.00")
                lf_Z = lf_TabStop(3)
                lo_SizeF = lo_Graphics.MeasureString(ls_S, lo_BodyFont)
                Length = lo_SizeF.Width

                lf_X = lf_Z - Length
                lo_Graphics.DrawString(ls_S, lo_BodyFont, lo_Brush, lf_X, lf_YLn)

                ' Credit amount....Right justify
                ls_S = Format(lo_GL.CreditAmount, "0.00")
                lf_Z = lf_TabStop(4)
                lo_SizeF = lo_Graphics.MeasureString(ls_S, lo_BodyFont)
                Length = lo_SizeF.Width

                lf_X = lf_Z - Length
                lo_Graphics.DrawString(ls_S, lo_BodyFont, lo_Brush, lf_X, lf_YLn)

                ' Leave a blank line below the totals line.
                lf_YLn += li_BodyHeight
            End Select
            ' Every account row advances one body line. A Total row advances two.
            lf_YLn += li_BodyHeight
          End If


        End With
        ' Increment the Print Index.
        .PrintIndex += 1
        ' Go to a new page if the printer is at the bottom of the page.
        If lf_YLn > .PageBottom - 75 Then
          ' The break is tested after a row is drawn and PrintIndex is advanced. Each row
          ' therefore starts at or above PageBottom - 75, and the next page resumes at the
          ' following row.
          If Not .MeasurePages Then
            ' During a real print this stops once PrintIndex passes the start recorded for page
            ' ToPage. A measuring pass always runs to the end of the data.
            If .PrintIndex > .FirstIndex(.ToPage) Then
              ' Stop printing when the last page in the 'Page Range' has printed.
              PArgs.HasMorePages = False
              Exit Do
            End If
          End If
          ' Setting HasMorePages makes the print framework call PrintPage again. When the loop
          ' ends because the data has run out, HasMorePages keeps its default of False and
          ' printing ends.
          PArgs.HasMorePages = True
          Exit Do
        End If
      Loop
    End With
    lo_Brush.Dispose()
    lo_Pen.Dispose()
    lo_Graphics = Nothing
  End Sub

  '---------------------------------------------------------------------
  ' Routine: SendToFile
  '
  '   This routine displays the Report To File Options screen.
  '
  ' Variables:
  '   None
  '---------------------------------------------------------------------
  Public Shared Sub SendToFile()

    '----------------------------------------------------------------------
    ' Display the Report To File Options form.
    '----------------------------------------------------------------------
    Dim lo_Form As New frmRpToFile


    ' Display the form.
    lo_Form.ShowDialog()
    lo_Form.Dispose()

  End Sub

  '---------------------------------------------------------------------
  ' Routine: SendToFile_Text
  '
  '   This routine sends the report data to a text file for Excel.
  '
  ' Variables:
  '   None
  '---------------------------------------------------------------------
  Public Shared Sub SendToFile_Text()

    '---------------------------------------------------------------------
    ' Generate a Text file to send to Excel.
    '---------------------------------------------------------------------

    ' Note: Each entry is written between the selected quote characters
    '       and separated from the next one by the selected delimiter.
    Dim lo_RpFile As New clsRpFile(go_RpController.Identifier)
    ' Writes mo_DataAL as delimited text to FileSpec. The StreamWriter creates the file or
    ' overwrites an existing one. Every written line has four fields: Description, Account, Debit
    ' and Credit.
    Dim li_Ctr As Integer
    Dim lo_SW As System.IO.StreamWriter
    Dim ls_Delimiter As String
    Dim ls_Quote As String
    Dim lo_GL As GLType

    ' Determine which quote is to be used and set the
    '  string to it's character.
    If lo_RpFile.OptionQuotes Then
      ' Chr(34) is the double quote. Quotes inside a description or account are written as they
      ' are.
      ls_Quote = Chr(34) ' A quote
    Else
      ls_Quote = ""
    End If

    ' Determine which delimeter is to be used and set the
    '  string to it's character.
    Select Case lo_RpFile.Delimiter
      Case cEnumB.RpDelimiter.Tab
        ' The delimiter is written only between fields, never at the end of a line.
        ls_Delimiter = vbTab
      Case cEnumB.RpDelimiter.Comma
        ls_Delimiter = ","
      Case cEnumB.RpDelimiter.Semicolon
        ls_Delimiter = ";"
      Case cEnumB.RpDelimiter.Space
        ls_Delimiter = " "
      Case Else
        ' Any other delimiter setting writes the fields with no separator between them.
        ls_Delimiter = ""
    End Select

    ' Create the file to write to.
    lo_SW = New System.IO.StreamWriter(lo_RpFile.FileSpec)

    ' The Heading.
    If lo_RpFile.OptionHeading Then
      lo_SW.Write(ls_Quote)
      lo_SW.Write("Description")
      lo_SW.Write(ls_Quote)
      lo_SW.Write(ls_Delimiter)
      lo_SW.Write(ls_Quote)
      lo_SW.Write("Account")
      lo_SW.Write(ls_Quote)
      lo_SW.Write(ls_Delimiter)
      lo_SW.Write(ls_Quote)
      lo_SW.Write("Debit")
      lo_SW.Write(ls_Quote)
      lo_SW.Write(ls_Delimiter)
      lo_SW.Write(ls_Quote)
      lo_SW.Write("Credit")
      lo_SW.Write(ls_Quote)
      ' WriteLine("") ends the header row. With OptionHeading off, the file starts directly with
      ' data rows.
      lo_SW.WriteLine("")
    End If

    '         Cycle through each item in the array.
    For li_Ctr = 0 To mo_DataAL.Count - 1
      ' The export does not check PermissionOK. It writes whatever Generate left in the list.
      lo_GL = CType(mo_DataAL.Item(li_Ctr), GLType)
      With lo_GL
        ' Section line. If you aren't printing section lines, skip it.
        If (.Family = cEnum.ExFamily.PayrollData) And Not (lo_RpFile.OptionHeading) Then
          Continue For
        End If

        ' Totals. If you aren't printing totals, skip it.
        If (.DebitOrCredit = cEnumB.DebitOrCredit.Total) And Not (lo_RpFile.OptionTotals) Then
          Continue For
        End If


        ' Description
        lo_SW.Write(ls_Quote)
        lo_SW.Write(.Description)
        lo_SW.Write(ls_Quote)
        lo_SW.Write(ls_Delimiter)

        ' Account
        lo_SW.Write(ls_Quote)
        lo_SW.Write(.Account)
        lo_SW.Write(ls_Quote)
        lo_SW.Write(ls_Delimiter)

        ' Amount
        Select Case .DebitOrCredit
          ' The unused amount column is still written as an empty quoted field, so Debit and
          ' Credit stay in fixed columns. Format "0.00" gives two decimals with no grouping, using
          ' the current culture's decimal separator.
          Case cEnumB.DebitOrCredit.Debit
            lo_SW.Write(ls_Quote)
            lo_SW.Write(Format(.DebitAmount, "0.00"))
            lo_SW.Write(ls_Quote)
            lo_SW.Write(ls_Delimiter)
            lo_SW.Write(ls_Quote)
            lo_SW.Write("")
            lo_SW.Write(ls_Quote)
          Case cEnumB.DebitOrCredit.Credit
            lo_SW.Write(ls_Quote)
            lo_SW.Write("")
            lo_SW.Write(ls_Quote)
            lo_SW.Write(ls_Delimiter)
            lo_SW.Write(ls_Quote)
            lo_SW.Write(Format(.CreditAmount, "0.00"))
            lo_SW.Write(ls_Quote)
          Case cEnumB.DebitOrCredit.Total
            lo_SW.Write(ls_Quote)
            lo_SW.Write(Format(.DebitAmount, "0.00"))
            lo_SW.Write(ls_Quote)
            lo_SW.Write(ls_Delimiter)
            lo_SW.Write(ls_Quote)
            lo_SW.Write(Format(.CreditAmount, "0.00"))
            lo_SW.Write(ls_Quote)
          ' Title rows and any other DebitOrCredit value get two empty amount fields, keeping the
          ' line at four fields.
          Case Else
            lo_SW.Write(ls_Quote)
            lo_SW.Write("")
            lo_SW.Write(ls_Quote)
            lo_SW.Write(ls_Delimiter)
            lo_SW.Write(ls_Quote)
            lo_SW.Write("")
            lo_SW.Write(ls_Quote)
        End Select

        lo_SW.WriteLine("")
      End With
    Next
    ' Close flushes the file before the success message is shown.
    lo_SW.Close()

    ' Alert the user.
    MessageBox.Show("The report file has been created successfully.", _
                    "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)

  End Sub

End Class
