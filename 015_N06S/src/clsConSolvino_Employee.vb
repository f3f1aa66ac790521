''' <summary>
''' Copies one employee's setup from an old database, read through an OleDb connection, into
''' new-system record objects, with one shared method per area: incomes, deductions, education,
''' direct deposit and leave. Income and Deductions take caller-built arrays that are indexed by an
''' old company code id and hold the new id, and both use the deduction array to renumber the bits
''' of each row's Flags string. Each row becomes its own object and is saved at once, so an
''' exception partway through leaves the earlier rows saved. Leave adds the old leave transactions
''' to the given starting balance before capping it, while MdYrConversion_Leave stores its arguments
''' unchanged.
''' </summary>
Public Class clsConSolvino_Employee

#Region "Income"
    ''' <summary>
    ''' Reads every EmInc row of the old employee and turns each row that has an income code into
    ''' one clsEmInc for the new employee id, copying Rate and Basis directly and translating the
    ''' method, shift link and flag bits.
    ''' </summary>
    Public Shared Sub Income(ByVal ao_OldCNN As OleDb.OleDbConnection, _
                             ByVal ai_OldIdEm As Integer, _
                             ByVal ai_IdEm As Integer, _
                             ByVal ai_IdCoIncNew() As Integer, _
                             ByVal ai_IdCoDedNew() As Integer)

        Dim i As Integer
        Dim ldt As New DataTable
        Dim lcmd As New OleDb.OleDbCommand
        Dim lAdp As OleDb.OleDbDataAdapter
        Dim lenmIncMethod As RenbeTix.Support.cEnum_Solvino.ppIncMethod
        Dim li_IdCoInc As Integer
        Dim lemInc As clsEmInc
        Dim ls1 As String
        Dim ls1M1 As String
        Dim li_IdCoDedOn As Short

        lcmd.Connection = ao_OldCNN
        lcmd.CommandText = "SELECT * FROM EmInc WHERE IdEm = " & CStr(ai_OldIdEm)
        lAdp = New OleDb.OleDbDataAdapter
        lAdp.SelectCommand = lcmd
        lAdp.Fill(ldt)

        Dim _Row As DataRow
        For Each _Row In ldt.Rows

            ' A null IdCoInc cannot be used as an index into ai_IdCoIncNew, so such rows are
            ' skipped entirely.
            If IsDBNull(_Row.Item("IdCoInc")) Then Continue For

            ' The old id indexes the map directly; for example, old IdCoInc 7 with
            ' ai_IdCoIncNew(7) = 12 creates the record for new income 12, and an old id above the
            ' array's upper bound raises an exception.
            li_IdCoInc = ai_IdCoIncNew(_Row.Item("IdCoInc"))
            lemInc = New clsEmInc(ai_IdEm, li_IdCoInc)
            lemInc.Rate = _Row.Item("Rate")
            lemInc.Basis = _Row.Item("Basis")

            ' Methods 1 to 7 keep the same number as Calculation, and any other value falls back
            ' to 4; for example, Method 9 becomes Calculation 4.
            lenmIncMethod = _Row.Item("Method")
            Select Case lenmIncMethod
                Case 1
                    lemInc.Calculation = 1  'Amount
                Case 2
                    lemInc.Calculation = 2  'Hourly Rate
                Case 3
                    lemInc.Calculation = 3  'Calc Annual (6 digit)
                Case 4
                    lemInc.Calculation = 4  'Calc Annual (Rate)
                Case 5
                    lemInc.Calculation = 5  'Rate per dollars earned (IdCoIncSrc)
                Case 6
                    lemInc.Calculation = 6  'IRS Daily per diem
                Case 7
                    lemInc.Calculation = 7  'IRS Amount per mile
                Case Else
                    'ERROR
                    lemInc.Calculation = 4
            End Select

            ' The bound shift income goes through the same income map, so ShiftIdCoInc points at
            ' the new income code rather than the old one.
            lemInc.ShiftIdCoInc = ai_IdCoIncNew(_Row.Item("IdBinding"))
            lemInc.ShiftMethod = _Row.Item("BindingMethod")
            lemInc.ShiftRate = _Row.Item("BindingRate")

            'Convert deductions bit fields to new ID's
            ls1 = lemInc.Flags
            ls1M1 = _Row.Item("Flags")
            ' Starting from the flags the new record already holds, each old deduction index i
            ' from 1 upward that maps to a positive new id has its old bit copied to bit
            ' ai_IdCoDedNew(i); for example, old bit 3 set with ai_IdCoDedNew(3) = 8 sets bit 8.
            ' Index 0 is never examined, and bits of unmapped deductions keep their current value.
            For i = 1 To UBound(ai_IdCoDedNew)
                If ai_IdCoDedNew(i) > 0 Then
                    li_IdCoDedOn = CShort(i)
                    If fb_spBitCheck(ls1M1, li_IdCoDedOn) Then
                        ls1 = RenbeTix.Support.cGen.BitSet(ls1, ai_IdCoDedNew(i))
                    Else
                        ls1 = RenbeTix.Support.cGen.BitReset(ls1, ai_IdCoDedNew(i))
                    End If
                End If
            Next i
            lemInc.Flags = ls1

            lemInc.Save()
        Next

    End Sub
#End Region

#Region "Deductions"
    ''' <summary>
    ''' Converts the old employee's deduction rows into clsEmDed records, translating the method,
    ''' tax filing status, exemptions, flag bits and cutoff; the marital and exemption arguments are
    ''' applied only to federal and state anchors.
    ''' </summary>
    Public Shared Sub Deductions(ByVal ao_OldCNN As OleDb.OleDbConnection, _
                         ByVal ai_OldIdEm As Integer, _
                         ByVal ai_IdEm As Integer, _
                         ByVal as_FedMarital As String, _
                         ByVal ai_FedExempt As Integer, _
                         ByVal as_StateMarital As String, _
                         ByVal ai_StateExempt1 As Integer, _
                         ByVal ai_StateExempt2 As Integer, _
                         ByVal ai_IdCoDedNew() As Integer)

        Dim i As Integer
        Dim ldt As New DataTable
        Dim lcmd As New OleDb.OleDbCommand
        Dim lAdp As OleDb.OleDbDataAdapter
        Dim lenmDedMethod As RenbeTix.Support.cEnum_Solvino.ppDedMethod
        Dim li_IdCoDed As Integer
        Dim lemDed As clsEmDed
        Dim ls1 As String
        Dim li_IdCoDedOn As Short
        Dim ls1M1 As String

        lcmd.Connection = ao_OldCNN
        ' The join brings in the company deduction's Anchor, and because the WHERE clause tests
        ' IdEm, company deductions with no EmDed row for this employee have a null IdEm and are
        ' dropped.
        lcmd.CommandText = "SELECT CoDed.Anchor, EmDed.* FROM CoDed LEFT JOIN EmDed ON CoDed.Id = " & _
                            "EmDed.IdCoDed WHERE IdEm = " & CStr(ai_OldIdEm)
        lAdp = New OleDb.OleDbDataAdapter
        lAdp.SelectCommand = lcmd
        lAdp.Fill(ldt)

        Dim _Row As DataRow
        For Each _Row In ldt.Rows

            li_IdCoDed = ai_IdCoDedNew(_Row.Item("IdCoDed"))
            ' A map value of 0 means the deduction is not carried over, so no record is created
            ' for it.
            If li_IdCoDed = 0 Then Continue For

            lemDed = New clsEmDed(ai_IdEm, li_IdCoDed)
            lemDed.Rate = _Row.Item("Rate")
            lemDed.Basis = _Row.Item("Basis")

            ' The mapping is not one-to-one: for example 9 becomes 10, 10 becomes 12, 23 becomes
            ' 11 and 20 becomes 100, while methods 3, 18, 19 and 21 and unknown values leave
            ' Calculation as the constructor set it.
            lenmDedMethod = _Row.Item("Method")
            Select Case lenmDedMethod
                Case 1
                    lemDed.Calculation = 1  'Amount
                Case 2
                    lemDed.Calculation = 2  'Hourly Rate
                Case 3
                    'Don't know yet Basis is calculated in _AfterInsert
                Case 4
                    ' Method 4 is split by anchor: an anchor of 103 to 199 gives Calculation 4,
                    ' and any other gives 3, so anchor 150 yields 4 and anchor 90 yields 3.
                    Dim li As Integer = CInt(_Row.Item("Anchor"))
                    If li >= 103 And li <= 199 Then 'Tax Groups
                        lemDed.Calculation = 4  'Amount * Checkmarks Incs
                    Else
                        lemDed.Calculation = 3  'Calc A+% of IsTaxable Incs
                    End If
                Case 5
                    lemDed.Calculation = 5  'PERM Rate * Worked Hours
                Case 6
                    lemDed.Calculation = 6  'PERM Rate * Paid Hours
                Case 7
                    lemDed.Calculation = 7  'PERM Rate * Days
                Case 8
                    ' Method 8 also depends on the anchor: HSA retirement anchors are left
                    ' untouched, the two employer-match anchors get 9, and all other anchors get
                    ' 8.
                    Select Case CInt(_Row.Item("Anchor"))
                        Case RenbeTix.Support.cEnum.DedAnchor.HSARetirementRoth, RenbeTix.Support.cEnum.DedAnchor.HSARetirementTrad
                            'Handled in Retirement logic
                        Case RenbeTix.Support.cEnum.DedAnchor.EmployerMatch401K, _
                             RenbeTix.Support.cEnum.DedAnchor.EmployerMatch401KRoth
                            lemDed.Calculation = 9
                            ' The new company deduction is loaded by its translated id, and its
                            ' Calculation of 201 overrides the employer-match value 9.
                            Dim lCoDed2 As New clsCoDed(li_IdCoDed)
                            If lCoDed2.Calculation = 201 Then
                                lemDed.Calculation = 201
                            End If

                        Case Else
                            lemDed.Calculation = 8
                    End Select
                Case 9
                    lemDed.Calculation = 10 'Met/Not-Met Age (Removed from enmDedCalculation)
                Case 10
                    lemDed.Calculation = 12  'Last Year * Increase %
                Case 23
                    lemDed.Calculation = 11  '$ No limits
                Case 13
                    lemDed.Calculation = 13  'Goal % after Liabilities Deducted
                Case 16
                    lemDed.Calculation = 14  'Balance * Fixed Rate
                Case 17
                    lemDed.Calculation = 15  'EE amt identical to ER matching code
                Case 18
                    'Handled in Retirement Logic
                Case 19
                    'Handled in Retirement Logic
                Case 20
                    lemDed.Calculation = 100   'Reg Pay * Rate (Penalty)
                Case 21
                    'Handled in Retirement Logic
                Case 22
                    lemDed.Calculation = 101   'Max limit * Hourly rate
                Case Else
                    'ERROR
            End Select

            ' The switch reads the Anchor on the new record, not the old row's Anchor column; for
            ' federal (1), only "M" gives status 1 and every other value gives 0.
            Select Case lemDed.Anchor
                Case 1  'Fed
                    If as_FedMarital = "M" Then
                        lemDed.MaritalStatus = 1
                    Else
                        lemDed.MaritalStatus = 0
                    End If
                    lemDed.ExemptionsA = ai_FedExempt

                Case 90 'State
                    Dim ls As String
                    ' Maryland letters A to K map to fixed status codes, such as "C" to 13 and "G"
                    ' to 0, and any other letter leaves MaritalStatus unchanged.
                    If lemDed.TaxState = "MD" Then
                        ls = as_StateMarital
                        If ls = "A" Then
                            lemDed.MaritalStatus = 23
                        ElseIf ls = "B" Then
                            lemDed.MaritalStatus = 20
                        ElseIf ls = "C" Then
                            lemDed.MaritalStatus = 13
                        ElseIf ls = "D" Then
                            lemDed.MaritalStatus = 1
                        ElseIf ls = "E" Then
                            lemDed.MaritalStatus = 6
                        ElseIf ls = "F" Then
                            lemDed.MaritalStatus = 3
                        ElseIf ls = "G" Then
                            lemDed.MaritalStatus = 0
                        ElseIf ls = "H" Then
                            lemDed.MaritalStatus = 2
                        ElseIf ls = "I" Then
                            lemDed.MaritalStatus = 19
                        ElseIf ls = "J" Then
                            lemDed.MaritalStatus = 24
                        ElseIf ls = "K" Then
                            lemDed.MaritalStatus = 25
                        End If
                    Else
                        ' Other states use the letter's offset from "A", so "C" becomes 2; an
                        ' empty as_StateMarital makes Asc throw.
                        lemDed.MaritalStatus = Asc(as_StateMarital) - Asc("A") '(30 states 0-29)
                    End If
                    lemDed.ExemptionsA = ai_StateExempt1
                    lemDed.ExemptionsB = ai_StateExempt2
                ' Anchors other than 1 and 90 get no marital status or exemption values.
                Case Else
                    'County
            End Select

            'Convert deductions bit fields to new ID's
            ls1 = lemDed.Flags
            ls1M1 = _Row.Item("Flags")
            ' This is the same renumbering of Flags bits through ai_IdCoDedNew as in Income.
            For i = 1 To UBound(ai_IdCoDedNew)
                If ai_IdCoDedNew(i) > 0 Then
                    li_IdCoDedOn = CShort(i)
                    If fb_spBitCheck(ls1M1, li_IdCoDedOn) Then
                        ls1 = RenbeTix.Support.cGen.BitSet(ls1, ai_IdCoDedNew(i))
                    Else
                        ls1 = RenbeTix.Support.cGen.BitReset(ls1, ai_IdCoDedNew(i))
                    End If
                End If
            Next i
            lemDed.Flags = ls1

            ' Cutoff is copied only when the old row enables it, and otherwise the new record
            ' keeps its own UseCutoff and Cutoff values.
            If _Row.Item("UseCutoff") Then
                lemDed.UseCutoff = True
                lemDed.Cutoff = _Row.Item("Cutoff")
            End If

            'Asume in holding balance
            lemDed.CarryForward = False

            lemDed.Save()
        Next

    End Sub
#End Region

#Region "Education"
    ''' <summary>
    ''' Creates an education record only when the course contains something other than whitespace; a
    ''' course of Nothing makes Trim throw.
    ''' </summary>
    Public Shared Sub Education(ByVal ai_IdEm As Integer, _
                    ByVal as_Course As String)

        If as_Course.Trim.Length > 0 Then
            Dim lemEd As New clsEmEd
            lemEd.Course = as_Course
            lemEd.IdEm = ai_IdEm
            lemEd.Save()
        End If

    End Sub
#End Region

#Region "Direct Deposit"
    Public Shared Sub DirectDeposit(ByVal ao_OldCNN As OleDb.OleDbConnection, _
                    ByVal ai_OldIdEm As Integer, _
                    ByVal ai_IdEm As Integer)

        ' A missing EmDD table ends the conversion silently; a failure on a row is passed to the
        ' caller. Accounts saved before the failure stay saved.
        Dim lb_Filled As Boolean = False
        Try
            Dim ldt As New DataTable
            Dim lcmd As New OleDb.OleDbCommand
            lcmd.Connection = ao_OldCNN
            lcmd.CommandText = "SELECT * FROM EmDD WHERE IdEm = " & CStr(ai_OldIdEm)
            Dim lAdp As New OleDb.OleDbDataAdapter
            lAdp.SelectCommand = lcmd
            lAdp.Fill(ldt)
            ' The flag is set only after Fill, so any exception from building or running the query
            ' is swallowed, not just a missing table, while an exception from a row is rethrown.
            lb_Filled = True

            For Each lRow As DataRow In ldt.Rows
                Dim lemdd As New clsEmDD(ai_IdEm)
                lemdd.ListPosition = lRow.Item("Order")
                lemdd.BankACH = lRow.Item("BankACH")
                lemdd.Account = lRow.Item("Account")
                ' Only a Percent value of exactly 1 selects the percent calculation, and a null or
                ' any other value selects None, while Amount is stored as Rate either way.
                If IsDBNull(lRow.Item("Percent")) Then
                    lemdd.Calculation = RenbeTix.Support.cEnum.DDCalculation.None
                ElseIf CInt(lRow.Item("Percent")) = 1 Then
                    lemdd.Calculation = RenbeTix.Support.cEnum.DDCalculation.Percent
                Else
                    lemdd.Calculation = RenbeTix.Support.cEnum.DDCalculation.None
                End If
                lemdd.Rate = lRow.Item("Amount")
                lemdd.IsActive = lRow.Item("Include")
                ' TransCode values 0 to 3 map to the four ACH codes, with 0 and 2 both going to
                ' checking/saving variants, and any other value leaves TransactionCode as the
                ' constructor set it.
                Select Case CInt(lRow.Item("TransCode"))
                    Case 0      'Check Save
                        lemdd.TransactionCode = RenbeTix.Support.cEnum.DDTransactionCode.CKSaving_PC22
                    Case 1      'Savings Deposit
                        lemdd.TransactionCode = RenbeTix.Support.cEnum.DDTransactionCode.SavingsDeposit_PC32
                    Case 2      'Checking Deposit
                        lemdd.TransactionCode = RenbeTix.Support.cEnum.DDTransactionCode.CKSaving_PC23
                    Case 3      'Savings Deposit PC33 ACH
                        lemdd.TransactionCode = RenbeTix.Support.cEnum.DDTransactionCode.SavingsDeposit_PC33
                End Select
                lemdd.Save()
            Next lRow
        Catch ex As Exception
            'Table doesn't exist with earlier Solvino version
            If lb_Filled Then Throw
        End Try
    End Sub
#End Region

#Region "Leave"
    ''' <summary>
    ''' The starting balance is as_OldLvAnchor's given beginning balance plus the net of the old Lv
    ''' transactions, then capped. For example, 40 plus a net 16 gives 56, a MaxCarryOver of 40 cuts
    ''' it to 40, and a MaxBalance of 80 leaves 40. A negative cap disables that cap. as_OldLvAnchor
    ''' is pasted into the SQL unquoted, so it must be text the query accepts as a value.
    ''' </summary>
    Public Shared Sub Leave(ByVal ao_OldCNN As OleDb.OleDbConnection, _
                            ByVal as_OldLvAnchor As String, _
                            ByVal ai_IdEmOld As Integer, _
                            ByVal ai_IdEm As Integer, _
                            ByVal ac_BeginningBalance As Decimal, _
                            ByVal ac_Rate As Decimal, _
                            ByVal ac_MaxBalance As Decimal, _
                            ByVal ac_MaxCarryOver As Decimal)

        Dim lcmdHours As New OleDb.OleDbCommand
        lcmdHours.Connection = ao_OldCNN
        lcmdHours.CommandText = "SELECT SUM(Amount) AS NetChange FROM Lv WHERE IdEm = " & _
            CStr(ai_IdEmOld) & " AND LvType = " & as_OldLvAnchor
        Dim lcDebits As Decimal
        ' SUM over no matching rows returns DBNull, which is treated as zero; the scalar query
        ' runs a second time to read a non-null total.
        If IsDBNull(lcmdHours.ExecuteScalar) = True Then
            lcDebits = 0
        Else
            lcDebits = CDec(lcmdHours.ExecuteScalar)
        End If

        Dim lemLv As New clsEmLv(as_OldLvAnchor)
        lemLv.IdEm = ai_IdEm
        lemLv.BeginningBalance = ac_BeginningBalance + lcDebits


        'Check Max Carry Forward Test Case
        If ac_MaxCarryOver >= 0 Then
            ' The carry-over cap is applied before the MaxBalance cap, and the lower of the two
            ' nonnegative caps is what remains.
            If lemLv.BeginningBalance > ac_MaxCarryOver Then
                lemLv.BeginningBalance = ac_MaxCarryOver
            End If
        End If

        If ac_MaxBalance >= 0 Then
            If lemLv.BeginningBalance > ac_MaxBalance Then
                lemLv.BeginningBalance = ac_MaxBalance
            End If
        End If

        lemLv.Rate = ac_Rate
        lemLv.MaxBalance = ac_MaxBalance
        lemLv.MaxCarryOver = ac_MaxCarryOver

        lemLv.Save()

    End Sub

    ''' <summary>
    ''' Stores the given leave values for the new employee without reading the old database, so no
    ''' transaction total is added and no cap is applied.
    ''' </summary>
    Public Shared Sub MdYrConversion_Leave(ByVal as_OldLvAnchor As String, _
                            ByVal ai_IdEm As Integer, _
                            ByVal ac_BeginningBalance As Decimal, _
                            ByVal ac_Rate As Decimal, _
                            ByVal ac_MaxBalance As Decimal, _
                            ByVal ac_MaxCarryOver As Decimal)

        Dim lemLv As New clsEmLv(as_OldLvAnchor)
        lemLv.IdEm = ai_IdEm
        lemLv.BeginningBalance = ac_BeginningBalance
        lemLv.Rate = ac_Rate
        lemLv.MaxBalance = ac_MaxBalance
        lemLv.MaxCarryOver = ac_MaxCarryOver

        lemLv.Save()

    End Sub
#End Region

End Class
