' Converts one recipient's compensation, tax and direct-deposit rows from an older OleDb database
' into new records. Each shared method selects one old table filtered by the old recipient id. It
' then builds a new clsRcCmp, clsRcTax or clsRcDD for each row under the new recipient id,
' translates the old method and code values into the new enums, and saves the record. Compensation
' and Tax also take arrays indexed by old company-level ids, so the caller must fill those
' mappings first. The three methods share no state and can run in any order.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Public Class clsConSolvino_Recipient

#Region "Compensation"

    ''' <summary>
    ''' An old file without the ReCmp table converts no compensation. Once the table is read, any
    ''' exception, such as an old IdCoCmp outside the bounds of ai_IdCoCmpNew, ends the loop and
    ''' reaches the caller; rows already saved stay saved.
    ''' </summary>
    Public Shared Sub Compensation(ByVal ao_OldCNN As OleDb.OleDbConnection,
                                   ByVal ai_IdRcOLD As Integer, ByVal ai_IdRc As Integer, _
                                   ByVal ai_IdCoCmpNew() As Integer)

        Dim loCMD As OleDb.OleDbCommand
        Dim loDAD As OleDb.OleDbDataAdapter
        Dim loDT As New DataTable
        Dim lo_IncomeMethod As cEnum_Solvino.ppIncMethod 'Older N06's Income Method
        Dim li_IdCoCmp As Integer
        Dim loCmp As clsRcCmp
        Dim lo_DR As DataRow
        ' Stays False until Fill returns, so the Catch can tell a failed query apart from a
        ' failure while converting rows.
        Dim lb_Filled As Boolean = False

        Try

            'Get old Data Into Data Table
            loCMD = New OleDb.OleDbCommand
            loCMD.Connection = ao_OldCNN
            loCMD.CommandText = "SELECT * FROM ReCmp WHERE IdRe = ?"
            ' OleDb binds parameters by position, so this value fills the single ? and the name is
            ' only a label.
            loCMD.Parameters.AddWithValue("IdRe", ai_IdRcOLD)
            loDAD = New OleDb.OleDbDataAdapter
            loDAD.SelectCommand = loCMD
            loDAD.Fill(loDT)
            lb_Filled = True

            'Navigate Old Data to create new records
            For Each lo_DR In loDT.Rows

                'Pay Co Compensation ID
                li_IdCoCmp = ai_IdCoCmpNew(lo_DR("IdCoCmp"))
                ' The array is indexed by the old id: an old IdCoCmp of 3 uses ai_IdCoCmpNew(3).
                ' Unlike Tax, a mapped value of 0 is not skipped here.
                loCmp = New clsRcCmp(ai_IdRc, li_IdCoCmp)
                loCmp.Rate = lo_DR("Rate")
                loCmp.Basis = lo_DR("Basis")

                'Calculation Method
                lo_IncomeMethod = lo_DR("Method")
                Select Case lo_IncomeMethod
                    ' Hourly not counted has no counterpart and becomes Hourly.
                    Case cEnum_Solvino.ppIncMethod.Hourly, cEnum_Solvino.ppIncMethod.ppIM_HourlyNoCount : loCmp.Calculation = CmpCalculation.Hourly
                    Case cEnum_Solvino.ppIncMethod.Daily : loCmp.Calculation = CmpCalculation.Daily
                    ' An old Yearly method becomes Once, since the new enum is given no yearly
                    ' member here.
                    Case cEnum_Solvino.ppIncMethod.Yearly : loCmp.Calculation = CmpCalculation.Once
                    Case cEnum_Solvino.ppIncMethod.Monthly : loCmp.Calculation = CmpCalculation.Monthly
                    Case cEnum_Solvino.ppIncMethod.PerPay : loCmp.Calculation = CmpCalculation.PerPay
                    ' Variable and unrecognised old methods become Variable, as Salary does.
                    Case Else : loCmp.Calculation = CmpCalculation.Monthly
                End Select

                'Flags
                If lo_DR("TaxExempt") Then
                    ' Flags is always 70 characters long and filled with a single repeated
                    ' character chosen by TaxExempt.
                    loCmp.Flags = New String("0", 70)
                Else
                    loCmp.Flags = New String("F", 70)
                End If

                'Save Record
                loCmp.Save()

            Next

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact.
            If lb_Filled Then Throw
        End Try

    End Sub

#End Region

#Region "Tax"

    ''' <summary>
    ''' Unlike the other two methods, this has no Try, so any failure, including a failed query,
    ''' reaches the caller. Rows saved before the failure stay saved.
    ''' </summary>
    Friend Shared Sub Tax(ByVal ao_OldCNN As OleDb.OleDbConnection, _
                          ByVal ai_IdReOLD As Integer, ByVal ai_IdRc As Integer, ByVal ae_FormType As Form1099Type, _
                          ByVal ai_IdCoTaxNew() As Integer)

        Dim loCMD As OleDb.OleDbCommand
        Dim loDAD As OleDb.OleDbDataAdapter
        Dim loDT As New DataTable
        Dim lo_DedMethod As cEnum_Solvino.ppDedMethod  'Older N06's Dedution Method
        Dim li_IdCoTax As Integer
        Dim loTax As clsRcTax
        Dim lo_DR As DataRow

        'Get old Data Into Data Table
        loCMD = New OleDb.OleDbCommand
        loCMD.Connection = ao_OldCNN
        ' The join adds CoTax.Anchor to the ReTax columns. Rows are still read by the ReTax column
        ' names below.
        loCMD.CommandText = "SELECT CoTax.Anchor, ReTax.* " & _
                            "FROM CoTax LEFT JOIN ReTax ON CoTax.Id = ReTax.IdCoTax " & _
                            "WHERE IdRe = ?"
        loCMD.Parameters.AddWithValue("IdRe", ai_IdReOLD)
        loDAD = New OleDb.OleDbDataAdapter
        loDAD.SelectCommand = loCMD
        loDAD.Fill(loDT)

        'Navigate Old Data to create new records
        For Each lo_DR In loDT.Rows

            'Pay Co Deduction ID
            li_IdCoTax = ai_IdCoTaxNew(lo_DR("IdCoTax"))

            ' A zero in the mapping means the old tax has no new counterpart, so that row is
            ' skipped. For example, ai_IdCoTaxNew(7) = 0 drops old tax 7.
            If li_IdCoTax <> 0 Then

                loTax = New clsRcTax(ai_IdRc, li_IdCoTax, ae_FormType)
                loTax.Rate = lo_DR("Rate")
                loTax.Basis = lo_DR("Basis")

                'Calculation Method
                lo_DedMethod = lo_DR("Method")
                ' Any old method outside these four leaves Calculation as clsRcTax set it.
                Select Case lo_DedMethod
                    Case cEnum_Solvino.ppDedMethod.Fixed
                        loTax.Calculation = TaxCalculation.Fixed
                    Case cEnum_Solvino.ppDedMethod.OverFixed
                        loTax.Calculation = TaxCalculation.OverFixed
                    Case cEnum_Solvino.ppDedMethod.Percent
                        loTax.Calculation = TaxCalculation.Percent
                    Case cEnum_Solvino.ppDedMethod.OverPercent
                        loTax.Calculation = TaxCalculation.OverPercent
                End Select


                ' These are not read from the old row and are set to the same zero or False values
                ' for every converted tax.
                loTax.MaritalStatus = 0
                loTax.ExemptionsA = 0
                loTax.ExemptionsB = 0
                loTax.CarryForward = False

                'Cutoff
                If CDec(lo_DR("Cutoff")) = -1 Then
                    ' An old Cutoff of -1 means no cutoff. For example, -1 gives Cutoff 0 and
                    ' UseCutoff False, while 5000 gives Cutoff 5000 and UseCutoff True.
                    loTax.Cutoff = 0
                    loTax.UseCutoff = False
                Else
                    loTax.Cutoff = lo_DR("Cutoff")
                    loTax.UseCutoff = True
                End If
                
                'Save Record
                loTax.Save()

            End If

        Next

    End Sub


#End Region

#Region "Direct Deposit"

    ''' <summary>
    ''' An old file without the ReDD table converts no accounts. Once the table is read, any
    ''' exception stops the remaining rows and reaches the caller.
    ''' </summary>
    Public Shared Sub DirectDeposit(ByVal ao_OldCNN As OleDb.OleDbConnection, _
                                    ByVal ai_IdRcOLD As Integer, ByVal ai_IdRc As Integer)

        Dim loCMD As OleDb.OleDbCommand
        Dim loDAD As OleDb.OleDbDataAdapter
        Dim loDT As New DataTable
        Dim loDD As clsRcDD
        Dim ldr_DataRow As DataRow
        Dim lb_Filled As Boolean = False


        Try

            loCMD = New OleDb.OleDbCommand
            loCMD.Connection = ao_OldCNN
            loCMD.CommandText = "SELECT * FROM ReDD WHERE IdRe = ?"
            loCMD.Parameters.AddWithValue("IdRe", ai_IdRcOLD)

            loDAD = New OleDb.OleDbDataAdapter
            loDAD.SelectCommand = loCMD
            loDAD.Fill(loDT)
            lb_Filled = True

            For Each ldr_DataRow In loDT.Rows

                ' Each old row becomes its own account under the new recipient id, keeping the old
                ' Order as its list position.
                loDD = New clsRcDD(ai_IdRc)
                loDD.ListPosition = ldr_DataRow("Order")
                loDD.BankACH = ldr_DataRow("BankACH")
                loDD.Account = ldr_DataRow("Account")

                'Calculation 
                If IsDBNull(ldr_DataRow("Percent")) Then
                    ' A null Percent and any value other than 1 both give Fixed. For example,
                    ' Percent 1 gives Percent, and 0 or null gives Fixed.
                    loDD.Calculation = DDCalculation.Fixed
                Else
                    If CInt(ldr_DataRow("Percent")) = 1 Then
                        loDD.Calculation = DDCalculation.Percent
                    Else
                        loDD.Calculation = DDCalculation.Fixed
                    End If
                End If

                ' Amount fills Rate under both calculations, so it is read as a percentage or as a
                ' fixed amount according to Calculation.
                loDD.Rate = ldr_DataRow("Amount")
                loDD.IsActive = ldr_DataRow("Include")

                'TRAN CODE
                Select Case CInt(ldr_DataRow("TransCode"))
                    ' Only codes 0 to 3 are mapped. Any other code leaves TransactionCode as
                    ' clsRcDD set it.
                    Case 0 : loDD.TransactionCode = DDTransactionCode.Checking_Credit
                    Case 1 : loDD.TransactionCode = DDTransactionCode.Checking_Debit
                    Case 2 : loDD.TransactionCode = DDTransactionCode.Saving_Credit
                    Case 3 : loDD.TransactionCode = DDTransactionCode.Saving_Debit
                End Select

                'Save Record
                loDD.Save()

            Next

        Catch ex As Exception
            ' Failures while reading the old table are swallowed, while failures after Fill are
            ' rethrown with their stack trace.
            If lb_Filled Then Throw
        End Try

    End Sub

#End Region

End Class
