' Declares the value types that carry calculation, job-factor, parse and row data for the expand
' export, and fills the shared list mo_IsTaxDedIncRatesAL with one CalcInfoType entry per active
' company item for the chosen category. Distinguish runs a fixed sequence of queries on
' go_Company.Connection, tags each row's Id and its Calculation or TaxDed text with a family, and
' appends entries in query order, each query sorted by ListPosition. Entries are appended to
' whatever the list already holds. ShowReport builds a report controller for the expand export,
' generates it with mu_Log and displays it.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix.Support
Partial Public Class clsEx_Expand

  ''' <summary>
  ''' Pairs a family and a company item Id with that item's calculation or tax/deduction code held
  ''' as text; Distinguish never sets SummaryDetail, so it keeps its default there.
  ''' </summary>
  Friend Structure CalcInfoType
    Dim Family As cEnum.ExFamily
    Dim CoId As Integer
    Dim DedTaxIncRate As String
    Dim SummaryDetail As cEnumB.ppExpandExport
  End Structure

  Private Structure JbFactorType
    Dim IdJob As Integer
    Dim JbFactor As Decimal
    Dim JobTitle As String
    Dim Breakout As cEnumB.Breakout
    Dim IdJobCHJ1 As Integer
    Dim IdJobCHJ2 As Integer
    Dim IdJobCHJ3 As Integer
  End Structure

  Friend Structure ParseInfoType
    Dim ItemFound As Boolean
    Dim EmAcctOneJob As Boolean
    Dim AllItemId As cEnumB.ppExpandExport
    Dim IncCalc As cEnum.IncCalculation
    Dim TaxDedCalc As cEnum.TaxDed
    Dim SummaryDetail As cEnumB.ppExpandExport
  End Structure

  Private Structure RowDataType
    Dim IdEmRc As Integer
    Dim IdJob As Integer
    Dim JobTitle As String
    Dim Family As cEnum.ExFamily
    Dim Category As cEnumB.ExCategory
    Dim Amount As Decimal
    Dim Rate As Decimal
    Dim Hours As Decimal
    Dim ItemTitle As String
    Dim CoId As Integer
    Dim CheckNumber As String
    Dim IdJobCHJ1 As Integer
    Dim IdJobCHJ2 As Integer
    Dim IdJobCHJ3 As Integer
    Dim Employee As clsEm
    Dim Payroll As clsPy
    Dim Recipient As clsRc
    Dim Form1099Data As clsPa
    Dim PayDate As DateTime
    Dim NoEmInfo As Boolean
    Dim SummaryByJob As Boolean
    Dim PayeeName As String
  End Structure

  ''' <summary>
  ''' For CHK it appends, in order, Income, employer-paid EMCObligations, one OverrideTax, Liability
  ''' and IncomeBucket entries; for Invoice it appends InvoiceIncome, one OverrideTax, Tax and
  ''' IncomeBucket entries.
  ''' </summary>
  Friend Shared Sub Distinguish(ByVal ae_Category As cEnumB.ExCategory)
    Dim lo_Cmd As OleDbCommand
    Dim lo_Da As OleDbDataAdapter
    Dim ldr_Row As DataRow
    Dim lo_Dt As DataTable

    Dim lu_Calc As CalcInfoType

    ' Any other category adds nothing to the list.
    Select Case ae_Category
      Case cEnumB.ExCategory.CHK
        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Dt = New DataTable
        lo_Da = New OleDbDataAdapter
        lo_Cmd.CommandText = "SELECT Id, Title, Calculation FROM aCoInc WHERE Status = " & _
            CInt(cEnumA.Active).ToString & " ORDER BY ListPosition"
        lo_Da.SelectCommand = lo_Cmd
        lo_Da.Fill(lo_Dt)
        For Each ldr_Row In lo_Dt.Rows
          ' Resetting to Nothing zeroes every field, so no value from the previous row carries
          ' over. Because the structure is a value type, each Add stores its own copy, which lets
          ' the same local be reused.
          lu_Calc = Nothing
          With lu_Calc
            .Family = cEnum.ExFamily.Income
            .CoId = ldr_Row("Id")
            ' Option Strict Off lets the untyped DataRow values go straight into the Integer and
            ' String fields through implicit conversion.
            .DedTaxIncRate = ldr_Row("Calculation")
          End With
          mo_IsTaxDedIncRatesAL.Add(lu_Calc)
        Next
        'Deduction
        lo_Cmd.CommandText = "SELECT Id, Title, TaxDed FROM aCoDed WHERE Status = " & _
            CInt(cEnumA.Active).ToString & " AND Payer = " & CInt(cEnum.Payer.Employer).ToString & _
            " ORDER BY ListPosition"
        lo_Da.SelectCommand = lo_Cmd
        ' Clear drops the rows but keeps the earlier columns. Fill then adds the TaxDed column,
        ' and the loop reads only Id and TaxDed.
        lo_Dt.Clear()
        lo_Da.Fill(lo_Dt)
        For Each ldr_Row In lo_Dt.Rows
          lu_Calc = Nothing
          With lu_Calc
            ' Only deductions whose Payer is Employer reach this family.
            .Family = cEnum.ExFamily.EMCObligations
            .CoId = ldr_Row("Id")
            .DedTaxIncRate = ldr_Row("TaxDed")
          End With
          mo_IsTaxDedIncRatesAL.Add(lu_Calc)
        Next
        'Override Tax
        lu_Calc = Nothing
        ' The override entry is fixed rather than read from a table. CoId and DedTaxIncRate both
        ' carry GoodId, the second as its text form.
        With lu_Calc
          .Family = cEnum.ExFamily.OverrideTax
          .CoId = cEnum.OverrideTaxId.GoodId
          .DedTaxIncRate = CStr(cEnum.OverrideTaxId.GoodId)
        End With
        mo_IsTaxDedIncRatesAL.Add(lu_Calc)
        'Tax
        lo_Cmd.CommandText = "SELECT Id, Title, TaxDed FROM aCoDed WHERE Status = " & _
            CInt(cEnumA.Active).ToString & " ORDER BY ListPosition"
        ' This query has no Payer filter, so every active deduction is tagged Liability.
        ' Employer-paid ones therefore appear twice: once as EMCObligations and once here.
        lo_Da.SelectCommand = lo_Cmd
        lo_Dt.Clear()
        lo_Da.Fill(lo_Dt)
        For Each ldr_Row In lo_Dt.Rows
          lu_Calc = Nothing
          With lu_Calc
            .Family = cEnum.ExFamily.Liability
            .CoId = ldr_Row("Id")
            .DedTaxIncRate = ldr_Row("TaxDed")
          End With
          mo_IsTaxDedIncRatesAL.Add(lu_Calc)
        Next

        'Bucket
        lo_Cmd.CommandText = "SELECT Id, Title, Calculation, ReportCode FROM aCoInc WHERE Status = " & _
                              CInt(cEnumA.Active).ToString & " ORDER BY ListPosition"
        lo_Da.SelectCommand = lo_Cmd
        lo_Dt.Clear()
        lo_Da.Fill(lo_Dt)
        For Each ldr_Row In lo_Dt.Rows
          ' The bitwise test keeps only rows whose ReportCode has the IsBucket bit set. For a flag
          ' value of 4, a ReportCode of 6 gives 6 And 4 = 4 and is kept, while 3 gives 0 and is
          ' skipped. Kept rows were already added as Income, so they appear under both families.
          If (CInt(ldr_Row("ReportCode")) And CInt(cEnumR.InfoCode.IsBucket)) = CInt(cEnumR.InfoCode.IsBucket) Then
            lu_Calc = Nothing
            With lu_Calc
              .Family = cEnum.ExFamily.IncomeBucket
              .CoId = ldr_Row("Id")
              .DedTaxIncRate = ldr_Row("Calculation")
            End With
            mo_IsTaxDedIncRatesAL.Add(lu_Calc)
          End If
        Next
      ' This branch mirrors CHK but reads aCoCmp and aCoTax and has no employer-deduction step.
      Case cEnumB.ExCategory.Invoice
        'Income
        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Dt = New DataTable
        lo_Da = New OleDbDataAdapter
        lo_Cmd.CommandText = "SELECT Id, Title, Calculation FROM aCoCmp WHERE Status = " & _
            CInt(cEnumA.Active).ToString & " ORDER BY ListPosition"
        lo_Da.SelectCommand = lo_Cmd
        lo_Da.Fill(lo_Dt)
        For Each ldr_Row In lo_Dt.Rows
          lu_Calc = Nothing
          With lu_Calc
            .Family = cEnum.ExFamily.InvoiceIncome
            .CoId = ldr_Row("Id")
            .DedTaxIncRate = ldr_Row("Calculation")
          End With
          mo_IsTaxDedIncRatesAL.Add(lu_Calc)
        Next
        'Override Tax
        lu_Calc = Nothing
        With lu_Calc
          .Family = cEnum.ExFamily.OverrideTax
          .CoId = cEnum.OverrideTaxId.GoodId
          .DedTaxIncRate = CStr(cEnum.OverrideTaxId.GoodId)
        End With
        mo_IsTaxDedIncRatesAL.Add(lu_Calc)
        'Tax
        lo_Cmd.CommandText = "SELECT Id, Title, TaxDed FROM aCoTax WHERE Status = " & _
            CInt(cEnumA.Active).ToString & " ORDER BY ListPosition"
        ' Every active aCoTax row becomes a Tax entry carrying its TaxDed text.
        lo_Da.SelectCommand = lo_Cmd
        lo_Dt.Clear()
        lo_Da.Fill(lo_Dt)
        For Each ldr_Row In lo_Dt.Rows
          lu_Calc = Nothing
          With lu_Calc
            .Family = cEnum.ExFamily.Tax
            .CoId = ldr_Row("Id")
            .DedTaxIncRate = ldr_Row("TaxDed")
          End With
          mo_IsTaxDedIncRatesAL.Add(lu_Calc)
        Next

        'Bucket
        lo_Cmd.CommandText = "SELECT Id, Title, Calculation, ReportCode FROM aCoCmp WHERE Status = " & _
                              CInt(cEnumA.Active).ToString & " ORDER BY ListPosition"
        lo_Da.SelectCommand = lo_Cmd
        lo_Dt.Clear()
        lo_Da.Fill(lo_Dt)
        For Each ldr_Row In lo_Dt.Rows
          ' Uses the same IsBucket bit test as the CHK branch, here over compensation items.
          If (CInt(ldr_Row("ReportCode")) And CInt(cEnumR.InfoCode.IsBucket)) = CInt(cEnumR.InfoCode.IsBucket) Then
            lu_Calc = Nothing
            With lu_Calc
              .Family = cEnum.ExFamily.IncomeBucket
              .CoId = ldr_Row("Id")
              .DedTaxIncRate = ldr_Row("Calculation")
            End With
            mo_IsTaxDedIncRatesAL.Add(lu_Calc)
          End If
        Next
    End Select
  End Sub

  ''' <summary>
  ''' Replaces any controller already held in go_RpController. It then calls Generate with mu_Log
  ''' and Display on that same new instance, in that order.
  ''' </summary>
  Public Shared Sub ShowReport()
    go_RpController = New clsRpController(cEnumR.RpIdentifier.EXPAND_export, "**", 0, Nothing)
    go_RpController.Generate(mu_Log)
    go_RpController.Display()
  End Sub

End Class
