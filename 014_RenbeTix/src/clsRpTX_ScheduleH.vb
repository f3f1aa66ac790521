' Builds and prints a Schedule H form from payroll and payment data, and keeps every figure in
' shared fields that persist between calls. Generate sums deduction data over four quarter ranges
' into numbered slots of mc_RpData. It also splits each active state unemployment deduction into
' rows of consecutive quarters at one rate, then totals credits and payments. Generate_Final loads
' the yes/no answers, derives the remaining slots and sets the page count. PrintPage runs once per
' page, picks page one, page two or the overrun page from the controller's PageNumber, and
' advances that number itself. Generate must run before Generate_Final, and both before printing,
' because each step reads what the earlier one stored.
#Region " Imports "

Imports RenbeTix.Support
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cGenB
Imports RenbeTix.Support.cEnum

Imports RenbeTix.clsRpSupport
Imports RenbeTix.clsRpTax
Imports RenbeTix.Forms.clsScheduleH

#End Region

''' <summary>
''' Every member is Shared, so only one report's figures exist at a time, and a new Generate
''' overwrites the previous run.
''' </summary>
Public Class clsRpTX_ScheduleH

#Region " Structures "

    ''' <summary>
    ''' One row of the state table: a single deduction over a run of quarters that share one rate.
    ''' The fields print left to right in the order declared, from aName at the left edge to iPaid
    ''' at the right.
    ''' </summary>
    Private Structure StateDataType
        Dim IdCoDed As Integer
        Dim IdCoDpoLine As Integer
        Dim aName As String
        Dim bNumber As String
        Dim cTaxable As Decimal
        Dim dFrom As Date
        Dim dTo As Date
        Dim eRate As Decimal
        Dim fAt54 As Decimal
        Dim gAtRate As Decimal
        Dim hCredit As Decimal
        Dim iPaid As Decimal
    End Structure

    ''' <summary>
    ''' Names the mc_RpData slots by index. Generate and PrintPage index the array with literal
    ''' numbers, so renumbering a member here would not move any value.
    ''' </summary>
    Private Enum ppScheduleH
        SocialSecurityWages = 1
        SocialSecurityTax = 2
        MedicareWages = 3
        MedicareTax = 4
        IncomeTax = 5
        TotalFedTax = 6
        EIC = 7
        NetFedTaxes = 8
        StateContribution = 9
        TotalSubjectToFUTA = 10
        FUTATaxA = 11
        Column_H = 12
        Column_I = 13
        Total_HI = 14
        AtRateAll = 15
        AtRateCredit = 16
        MaxCredit = 17
        FUTATaxB = 18
        AllTaxes = 19
        NYChecked = 20
    End Enum

#End Region

#Region " Class Constants & Variables "

    ''' <summary>
    ''' Filled in Generate_Final. Question10 to Question12 come from the Form 940 report settings,
    ''' and the others come from this report's own settings.
    ''' </summary>
    Private Structure rpQuestionsType
        Dim QuestionA As Boolean
        Dim QuestionB As Boolean
        Dim QuestionC As Boolean
        Dim Question10 As Boolean
        Dim Question11 As Boolean
        Dim Question12 As Boolean
        Dim Question1040 As Boolean
        Dim QuestionPartIV As Boolean
    End Structure

    ''' <summary>
    ''' mc_RpData slots 1 to 20 carry the form figures described by ppScheduleH, and slot 20 is a
    ''' 0/1 flag rather than an amount. The state name and number are filled only in Generate_Final
    ''' and print only in the short Part 4.
    ''' </summary>
    Private Shared mo_rpQuestions As rpQuestionsType, mc_RpData() As Decimal
    Private Shared ms_NameOfState As String, ms_StateNumber As String
    ''' <summary>
    ''' Holds boxed StateDataType values. Reading an item unboxes a copy, so changing a row means
    ''' assigning it back into the list.
    ''' </summary>
    Private Shared mo_StateDataAL As New ArrayList

#End Region

#Region " Setup "

    ''' <summary>
    ''' Shows the setup dialog modally and reports True only when it closes with OK. Any other
    ''' close, including the window's close box, returns False.
    ''' </summary>
    Public Shared Function Setup() As Boolean
        Using ofrm As New frmRpTX_ScheduleH_Setup
            ofrm.ShowDialog()
            If ofrm.DialogResult = DialogResult.OK Then Return True Else Return False
        End Using
    End Function

    ''' <summary>
    ''' Reads a stored answer from the "Report:TX_ScheduleH" settings group, defaulting to "Yes"
    ''' when none is stored. A key not listed falls out of the Select, and the function returns
    ''' Nothing, which never equals "Yes" in the callers' comparisons.
    ''' </summary>
    Public Shared Function GetSetting(ByVal as_Setting As String) As String
        Select Case as_Setting
            Case "Question A"
                Return go_Company.GetSetting("Report:TX_ScheduleH", "Question A", "Yes")
            Case "Question B"
                Return go_Company.GetSetting("Report:TX_ScheduleH", "Question B", "Yes")
            Case "Question C"
                Return go_Company.GetSetting("Report:TX_ScheduleH", "Question C", "Yes")
            Case "Question 1040"
                Return go_Company.GetSetting("Report:TX_ScheduleH", "Question 1040", "Yes")
            Case "Question Part IV"
                Return go_Company.GetSetting("Report:TX_ScheduleH", "Question Part IV", "Yes")
        End Select
    End Function

    ''' <summary>
    ''' Prepares the controller for a new print run: starts at page index 0 and assumes two pages
    ''' until Generate_Final decides whether a third is needed.
    ''' </summary>
    Public Shared Sub ReSet()
        go_RpController.PrintAll = False
        go_RpController.PageNumber = 0
        go_RpController.TotalPages = 2
    End Sub

#End Region

#Region " Generate "

    ''' <summary>
    ''' Fills the figures that do not depend on the yes/no answers: slots 1 to 5, 7, 10 to 18 and
    ''' 20, plus the state rows.
    ''' </summary>
    Public Shared Sub Generate()
        ' Clears the answers so nothing from an earlier run survives. Generate_Final must reload
        ' them before printing.
        mo_rpQuestions = New rpQuestionsType
        ' ReDim without Preserve zeroes every slot, so the += accumulators below start from zero
        ' on each run.
        ReDim mc_RpData(24) ' Maximum 20

        Dim cn As New OleDb.OleDbCommand
        cn.Connection = go_Company.Connection

        Dim oDr As OleDb.OleDbDataReader
        Dim II, IdCoDed As Integer
        Dim bOn As Boolean
        Dim cRate, cRate0, cRate1, cRate2, cRate3, cNYTaxable As Decimal
        Dim ac_Rate(3) As Decimal
        Dim StateData As StateDataType

        '   Quarter.                                                            '
        '   *******                                                             '

        For III As Integer = 0 To 3
            ' Quarter index III runs 0 to 3, and the add-up is called once per quarter range
            ' rather than once for the year.
            Dim dDate1 As Date = FirstDateOfQuarter(III)
            Dim dDate2 As Date = LastDateOfQuarter(III)

            Dim oPyAddup As PyAddupType = PyAddup(dDate1, dDate2, True, False)

            ' Each quarter adds its pots and amounts into the slots. Each rate variable is
            ' overwritten whenever its anchor appears, so the rate from the last quarter
            ' containing that anchor is the one used. A rate whose anchor never appears stays 0.
            For II = 0 To oPyAddup.DedData.GetUpperBound(0)
                Select Case oPyAddup.DedData(II).Anchor
                    Case DedAnchor.FICA_C
                        ' Slot 1 collects the FICA_C pot, and its rate is paired with the
                        ' AccidentalDeathBenefit rate in the slot 2 calculation.
                        mc_RpData(1) += oPyAddup.DedData(II).Pot : cRate0 = oPyAddup.DedData(II).Rate
                    Case DedAnchor.AccidentalDeathBenefit
                        cRate1 = oPyAddup.DedData(II).Rate
                    Case DedAnchor.IncomeDeduction
                        ' Slot 3 collects the IncomeDeduction pot, and its rate is paired with the
                        ' EmployeeAdditionalW4 rate in the slot 4 calculation.
                        mc_RpData(3) += oPyAddup.DedData(II).Pot : cRate2 = oPyAddup.DedData(II).Rate
                    Case DedAnchor.EmployeeAdditionalW4
                        cRate3 = oPyAddup.DedData(II).Rate
                    ' A range Case matches every anchor whose value lies between Fed
                    ' and FedFixed inclusive. A value inserted between them would also be
                    ' counted.
                    Case DedAnchor.Fed To DedAnchor.FedFixed
                        mc_RpData(5) += oPyAddup.DedData(II).Amount
                    Case DedAnchor.Workmen_Compensation, _
                         DedAnchor.EmployerExpenseDeduction, _
                         DedAnchor.EmployeeExpenseDeduction
                        ' Slot 7 adds the amounts of three anchors together. It is later added to
                        ' slot 6 to give slot 8.
                        mc_RpData(7) += oPyAddup.DedData(II).Amount
                End Select
            Next

        Next

        ' Both rates are percentages summed before applying. For example, a pot of 50000 with
        ' rates 5 and 3 gives 50000 × 8 / 100 = 4000.
        mc_RpData(2) = cGen.Round(mc_RpData(1) * ((cRate0 + cRate1) / 100), cEnum.Round.Normal)
        mc_RpData(4) = cGen.Round(mc_RpData(3) * ((cRate2 + cRate3) / 100), cEnum.Round.Normal)

        ' Looks up the single ContributionToCreditScheme deduction. Its pot over all edited pays,
        ' with no date filter, becomes slot 10, the base for several Part 4 figures.
        IdCoDed = clsCoDed.GetId(DedAnchor.ContributionToCreditScheme, "**")

        cn.CommandText = "SELECT Sum(aPyDed.Pot) AS Total" _
        & " FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy" _
        & " WHERE aPy.Status = " & cEnumP.Pay.Edited _
        & " AND aPyDed.IdCoDed = " & IdCoDed

        ' A SUM over no rows returns DBNull, which is mapped to 0. Otherwise the query runs a
        ' second time to read the value.
        If IsDBNull(cn.ExecuteScalar) Then
            mc_RpData(10) = 0
        Else
            mc_RpData(10) = cn.ExecuteScalar
        End If

        ' For example, a slot 10 of 20000 gives 20000 × 0.8 / 100 = 160 in slot 11.
        mc_RpData(11) = cGen.Round(mc_RpData(10) * 0.8D / 100, cEnum.Round.Normal)

        '                                                                       '
        '   State Columns.                                                      '
        '   ****** *******                                                      '

        mo_StateDataAL.Clear()

        ' Active state unemployment deductions, sorted by abbreviation, which sets the row order
        ' on page 2 and the overrun page. Each one carries four quarterly rates, Rate0 to Rate3.
        cn.CommandText = "SELECT Id, TaxState, Rate0, Rate1, Rate2, Rate3, IdCoDpoLine" _
        & " FROM aCoDed" _
        & " WHERE aCoDed.Anchor = " & DedAnchor.StateUI _
        & " AND aCoDed.Status = " & cEnumP.StatusCoDef.Active _
        & " ORDER BY Abbreviation"

        oDr = cn.ExecuteReader
        Do While oDr.Read

            ' The -1 start value ensures the first quarter always differs from cRate and opens a
            ' new row. bOn stays False until a row exists, so nothing is added before the first
            ' one.
            cRate = -1
            bOn = False
            ac_Rate(0) = oDr("Rate0")
            ac_Rate(1) = oDr("Rate1")
            ac_Rate(2) = oDr("Rate2")
            ac_Rate(3) = oDr("Rate3")

            ' Consecutive quarters with the same rate merge into one row by extending dTo. For
            ' example, rates 2.7, 2.7, 3.1, 3.1 give two rows: quarters 0 to 1 at 2.7 and quarters
            ' 2 to 3 at 3.1. Rates 2, 3, 2, 3 give four rows, because only neighbouring quarters
            ' merge.
            For II = 0 To 3
                If ac_Rate(II) <> cRate Then
                    ' A rate change closes the row being built. Because StateData is a structure,
                    ' Add stores a boxed copy, so rebuilding StateData next does not alter the
                    ' stored row.
                    If bOn Then mo_StateDataAL.Add(StateData)

                    StateData = New StateDataType
                    StateData.IdCoDed = oDr("Id")
                    StateData.IdCoDpoLine = oDr("IdCoDpoLine")
                    StateData.aName = oDr("Taxstate")
                    StateData.dFrom = FirstDateOfQuarter(II)
                    StateData.dTo = LastDateOfQuarter(II)
                    StateData.eRate = ac_Rate(II)

                    cRate = ac_Rate(II)
                    bOn = True
                Else
                    ' Same rate as the previous quarter, so the open row is stretched to the end
                    ' of this quarter.
                    StateData.dTo = LastDateOfQuarter(II)
                End If
            Next

            ' The last open row is never closed inside the loop, so it is added here. Every
            ' deduction therefore yields between one and four rows.
            mo_StateDataAL.Add(StateData)
        Loop
        oDr.Close()

        ' The NY flag is cleared before scanning the rows, so it is 1 only when some row in this
        ' run is NY.
        mc_RpData(20) = 0 ' Reset.

        For II = 0 To mo_StateDataAL.Count - 1
            ' Works on an unboxed copy of the row, and the result is written back at the end of
            ' the iteration.
            StateData = mo_StateDataAL(II)
            StateData.bNumber = New clsCoState(StateData.aName).AccountUI

            ' Clears the TaxState parameter added by the previous row. Otherwise each row would
            ' append another value for the single "?" placeholder.
            cn.Parameters.Clear()
            ' Taxable pot for this deduction over the row's date span, limited to edited pays. The
            ' dates are inlined between DTCHAR delimiters rather than passed as parameters.
            cn.CommandText = "SELECT SUM(Pot) AS Total" _
            & " FROM aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy" _
            & " WHERE aPyDed.IdCoDed = " & StateData.IdCoDed _
            & " AND aPy.Status = " & cEnumP.Pay.Edited _
            & " AND PayDate BETWEEN " & DTCHAR & StateData.dFrom & DTCHAR _
            & " AND " & DTCHAR & StateData.dTo & DTCHAR

            If IsDBNull(cn.ExecuteScalar) Then
                StateData.cTaxable = 0
            Else
                StateData.cTaxable = cn.ExecuteScalar
            End If

            ' For example, a taxable amount of 10000 at a rate of 2.7 gives fAt54 = 540 and
            ' gAtRate = 270, so the credit is 270. At a rate of 6, gAtRate is 600, the difference
            ' is negative, and the credit is floored at 0.
            StateData.fAt54 = cGen.Round(StateData.cTaxable * 0.054D, cEnum.Round.Normal)
            StateData.gAtRate = cGen.Round(StateData.cTaxable * (StateData.eRate / 100), cEnum.Round.Normal)
            StateData.hCredit = StateData.fAt54 - StateData.gAtRate
            If StateData.hCredit < 0 Then StateData.hCredit = 0

            ' Payments for this state's unemployment deductions that apply to liability,
            ' restricted to payments whose QuarterApply falls in the row's quarter range.
            cn.CommandText = "SELECT SUM(Amount) AS Total" _
            & " FROM (aPmt INNER JOIN (aCoDpoLine INNER JOIN aPmtLine ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine) ON aPmt.Id = aPmtLine.IdPmt)" _
            & " INNER JOIN aCoDed ON aCoDpoLine.Id = aCoDed.IdCoDpoLine" _
            & " WHERE aPmt.Status = " & cEnumP.Pmt.Edited _
            & " AND aCoDed.Anchor = " & DedAnchor.StateUI _
            & " AND aCoDed.TaxState = ?" _
            & " AND aPmtLine.ApplyToLiability <> 0" _
            & " AND (aPmt.QuarterApply BETWEEN " & cGen.Quarter(StateData.dFrom) _
            & " AND " & cGen.Quarter(StateData.dTo) & ")"
            ' The OleDb provider binds parameters by position, so this value fills the single "?".
            ' The name "@TaxState" only labels it. A null name is sent as an empty string.
            cn.Parameters.AddWithValue("@TaxState", If(StateData.aName, String.Empty))

            If IsDBNull(cn.ExecuteScalar) Then
                StateData.iPaid = 0
            Else
                StateData.iPaid = cn.ExecuteScalar
            End If

            ' Refund lines on state deposits for the same state and quarter range are added to
            ' iPaid. The parameter added above is still in the collection and fills this query's
            ' "?".
            cn.CommandText = "SELECT Sum(Amount) AS Total" _
            & " FROM aCoDpo" _
            & " INNER JOIN (aPmt" _
            & " INNER JOIN aPmtLine ON aPmt.Id = aPmtLine.IdPmt)" _
            & " ON aCoDpo.Id = aPmt.IdCoDpo" _
            & " WHERE aCoDpo.Anchor = " & DpoAnchor.States _
            & " AND aCoDpo.TaxState = ?" _
            & " AND aPmt.Status = " & cEnumP.Pmt.Edited _
            & " AND aPmtLine.ApplyToLiability <> 0" _
            & " AND aPmtLine.IsRefund <> 0" _
            & " AND (aPmt.QuarterApply BETWEEN " & cGen.Quarter(StateData.dFrom) _
            & " AND " & cGen.Quarter(StateData.dTo) & ")"

            If Not IsDBNull(cn.ExecuteScalar) Then
                StateData.iPaid += cn.ExecuteScalar
            End If

            ' Writes the finished copy back, since changes to StateData do not reach the boxed
            ' list item on their own.
            mo_StateDataAL(II) = StateData

            ' Matches NY regardless of case and surrounding spaces. The taxable amounts of all NY
            ' rows are summed and slot 20 is set as the NY flag.
            If StateData.aName.ToUpper.Trim = "NY" Then
                cNYTaxable += StateData.cTaxable  ' Add NY Taxes.
                mc_RpData(20) = 1 ' NY Checked.
            End If
        Next

        '                                                                       '
        '   Grand Totals.                                                       '
        '   ***** ******                                                       '

        If cNYTaxable > mc_RpData(10) Then cNYTaxable = mc_RpData(10) ' Note: NY is capped.

        ' The NY taxable sum was capped at slot 10 just before this loop. For example, 30000 of NY
        ' taxable against a slot 10 of 20000 uses 20000.
        For II = 0 To mo_StateDataAL.Count - 1
            mc_RpData(12) += CType(mo_StateDataAL(II), StateDataType).hCredit
            mc_RpData(13) += CType(mo_StateDataAL(II), StateDataType).iPaid
        Next
        mc_RpData(14) = mc_RpData(12) + mc_RpData(13)

        ' With a slot 10 of 20000, slot 15 is 1240 and slot 16 is 1080.
        mc_RpData(15) = cGen.Round(mc_RpData(10) * 0.062D, cEnum.Round.Normal)
        mc_RpData(16) = cGen.Round(mc_RpData(10) * 0.054D, cEnum.Round.Normal)

        ' Slot 17 takes the smaller of slots 14 and 16, then subtracts 0.003 of the capped NY
        ' taxable amount. For example, a slot 14 of 900 and NY taxable of 5000 give 900 − 15 =
        ' 885. The multiplication is done in Double and converted back with CDec.
        If mc_RpData(14) < mc_RpData(16) Then mc_RpData(17) = mc_RpData(14) Else mc_RpData(17) = mc_RpData(16)
        mc_RpData(17) -= CDec(cNYTaxable * 0.003)

        ' Continuing the example, slot 18 = 1240 − 885 = 355. It is added to slot 8 in Part 5 when
        ' the full state table prints.
        mc_RpData(18) = mc_RpData(15) - mc_RpData(17)

    End Sub

    ''' <summary>
    ''' Runs after Generate and reads its slots and state rows. It loads the answers, fills slots 6,
    ''' 8 and 9, picks the state shown in the short Part 4, and sets TotalPages.
    ''' </summary>
    Public Shared Sub Generate_Final()
        ' Each answer is True only when the stored setting is exactly "Yes".
        mo_rpQuestions.QuestionA = GetSetting("Question A") = "Yes"
        mo_rpQuestions.QuestionB = GetSetting("Question B") = "Yes"
        mo_rpQuestions.QuestionC = GetSetting("Question C") = "Yes"

        ' Questions 10 to 12 reuse the Form 940 report's Question A to C settings rather than keys
        ' of this report.
        mo_rpQuestions.Question10 = clsRpTX_Form940.GetSetting("Question A") = "Yes" ' Form 940.
        mo_rpQuestions.Question11 = clsRpTX_Form940.GetSetting("Question B") = "Yes"
        mo_rpQuestions.Question12 = clsRpTX_Form940.GetSetting("Question C") = "Yes"
        mo_rpQuestions.Question1040 = GetSetting("Question 1040") = "Yes"
        mo_rpQuestions.QuestionPartIV = GetSetting("Question Part IV") = "Yes"

        ' << Call For NY >>
        If mc_RpData(20) = 1 Then mo_rpQuestions.Question10 = False

        ' After the NY override, Question10 is always False when slot 20 is 1, so the three-way
        ' All test fails and the full state table prints. Slot 6 includes slots 2 and 4 only when
        ' Question A is answered Yes. For example, slots 2, 4 and 5 of 4000, 600 and 900 give
        ' 5500; without Question A, slot 6 is just 900.
        If mo_rpQuestions.QuestionA Then
            mc_RpData(6) = mc_RpData(2) + mc_RpData(4) + mc_RpData(5)
        Else
            mc_RpData(6) = mc_RpData(5)
        End If
        ' Slot 8 feeds both Part 5 lines on page 2.
        mc_RpData(8) = mc_RpData(6) + mc_RpData(7)

        Dim cn As OleDb.OleDbCommand

        ' The state comes from the Form 940 report's "Id State" setting. Its name, account number
        ' and abbreviation drive the short Part 4.
        Dim oState As New clsCoState(CInt(clsRpTX_Form940.GetSetting("Id State")))
        ms_NameOfState = oState.Name
        ms_StateNumber = oState.AccountUI
        cn = New OleDb.OleDbCommand
        cn.Connection = go_Company.Connection

        ' Same payment query as the per-row one in Generate, but for this one state with no
        ' quarter restriction. Its total becomes slot 9.
        cn.CommandText = "SELECT SUM(Amount) AS Total" _
        & " FROM (aPmt INNER JOIN (aCoDpoLine INNER JOIN aPmtLine ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine) ON aPmt.Id = aPmtLine.IdPmt)" _
        & " INNER JOIN aCoDed ON aCoDpoLine.Id = aCoDed.IdCoDpoLine" _
        & " WHERE aPmt.Status = " & cEnumP.Pmt.Edited _
        & " AND aCoDed.Anchor = " & DedAnchor.StateUI _
        & " AND aCoDed.TaxState = ?" _
        & " AND aPmtLine.ApplyToLiability <> 0"
        ' Bound by position to the single "?". The command is new here, so the collection holds
        ' only this value, which the refund query below reuses.
        cn.Parameters.AddWithValue("@TaxState", If(oState.Abbreviation, String.Empty))

        If IsDBNull(cn.ExecuteScalar) Then
            mc_RpData(9) = 0
        Else
            mc_RpData(9) = cn.ExecuteScalar
        End If

        ' Refund lines on deposits for the same state are added into slot 9, with no quarter
        ' filter.
        cn.CommandText = "SELECT Sum(Amount) AS Total" _
        & " FROM aCoDpo" _
        & " INNER JOIN (aPmt" _
        & " INNER JOIN aPmtLine ON aPmt.Id = aPmtLine.IdPmt)" _
        & " ON aCoDpo.Id = aPmt.IdCoDpo" _
        & " WHERE aCoDpo.Anchor = " & DpoAnchor.States _
        & " AND aCoDpo.TaxState = ?" _
        & " AND aPmt.Status = " & cEnumP.Pmt.Edited _
        & " AND aPmtLine.ApplyToLiability <> 0" _
        & " AND aPmtLine.IsRefund <> 0"

        ' A DBNull sum, meaning no refund lines, leaves slot 9 unchanged. Otherwise the scalar is
        ' read again and added.
        If Not IsDBNull(cn.ExecuteScalar) Then
            mc_RpData(9) += cn.ExecuteScalar
        End If

        '   Set Number Of Pages.                                                '
        '   *** ****** ** *****                                                 '

        If mo_StateDataAL.Count <= 2 Or Not UsesStateTable() Then
            ' Page 2 holds two state rows, so a third page is needed only when the state table
            ' prints with three or more rows.
            go_RpController.TotalPages = 2   '    Print Pages.
        Else
            ' A third page holds the rows from index 2 onward. PrintPage uses the same test to
            ' decide whether to continue past page 2.
            go_RpController.TotalPages = 3   '    Print Pages.
        End If

    End Sub

    ''' <summary>
    ''' True when page 2 prints the full state table rather than the short Part 4 or no Part 4.
    ''' </summary>
    Private Shared Function UsesStateTable() As Boolean
        ' Same test as page 2's Part 4 branch in PrintPage, since (A Or (Not A And B)) And C
        ' reduces to (A Or B) And C. Change both together, or the page count and the printed table
        ' will disagree.
        Return (mo_rpQuestions.QuestionA Or mo_rpQuestions.QuestionB) AndAlso mo_rpQuestions.QuestionC AndAlso _
            Not (mo_rpQuestions.Question10 And mo_rpQuestions.Question11 And mo_rpQuestions.Question12)
    End Function

#End Region

#Region " Print "

    ''' <summary>
    ''' Draws one page per call, chosen by go_RpController.PageNumber (0, 1 or 2), and then
    ''' increments that number. HasMorePages tells the print framework whether to call again.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        ' Vertical row pitch. Every field's Y position is a multiple of this plus small offsets.
        Dim pdSpace As Single = 16.6667
        Dim oSd As StateDataType
        Dim II As Integer
        Dim cQuarter1TaxExp As Decimal

        '   Prepare The Header.                                                 '
        '   ******* *** ******                                                  '
        Dim iX As Single, iY As Single, iRowY As Single

        ' All X and Y positions below are offsets from the controller's page margins.
        Dim oPoint As System.Drawing.Point = _
        New System.Drawing.Point(go_RpController.PageLeft, go_RpController.PageTop)

        iX = oPoint.X + 35 ' Note: Original Graphic Coordinates.
        ' The +25 and −25 cancel, so iY starts at the top margin.
        iY = oPoint.Y + 25 - 25
        ' When printing on preprinted forms (FS), the user's LeftRight and UpDown adjustments
        ' shift every value. The screen preview and the other options ignore them.
        If Not go_RpController.IsDisplayed And go_RpController.FormOption = cEnumB.RpFormOption.FS Then iX += go_RpController.LeftRight : iY += go_RpController.UpDown

        Dim oFont As Font = go_RpController.BodyFont
        Dim oBrush As Brush = Brushes.Black
        Dim iToQuarter As Integer = cGen.Quarter(go_RpController.DateStart)
        Dim sString As String, i As Integer, [iS] As Single
        Dim iString As Single, sString1 As String, sString2 As String
        Dim oSize As SizeF

        '
        '   Print 1st Page - Overlay.
        '
        oSize = PArgs.Graphics.MeasureString("X", oFont)
        [iS] = oSize.Height

        ' Check if yes or no.
        If Not go_RpController.IsDisplayed And go_RpController.FormOption = cEnumB.RpFormOption.FS AndAlso _
           go_RpController.PagePause Then
            ' Only when printing on preprinted forms with PagePause on: answering No marks the run
            ' canceled and stops at once, without advancing PageNumber.
            If MessageBox.Show("Are you ready to print page number " & go_RpController.PageNumber + 1 & "?", _
                "Print Schedule H", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                go_RpController.PrintIsCanceled = True
                PArgs.Cancel = True
                Exit Sub
            End If
        End If

        go_RpController(2) = 0
        ' Defaults to more pages. Pages 1 and 2 override this, and the PagePause check at the end
        ' can force it off.
        PArgs.HasMorePages = True

        If go_RpController.PageNumber = 0 Then
            ' The blank form graphic is drawn for the preview and for the AS and MS options. FS
            ' prints only the values, onto paper that already carries the form.
            If go_RpController.IsDisplayed Or go_RpController.FormOption = cEnumB.RpFormOption.[AS] Or _
            go_RpController.FormOption = cEnumB.RpFormOption.MS Then
                DrawScheduleH_Page1(PArgs.Graphics, oPoint, go_Program.Year, 1300, 1000)
            End If
            ' Values are drawn for the preview and for every option except MS, so MS prints only
            ' the blank form graphic.
            If go_RpController.IsDisplayed Or go_RpController.FormOption <> cEnumB.RpFormOption.MS Then
                With PArgs.Graphics

                    'Name Of Company & Address Info.
                    .DrawString(go_Company.Name, oFont, oBrush, iX + 10, iY + pdSpace * 7)
                    ' Hyphens are stripped so the number can be split into fixed character
                    ' positions.
                    sString = go_Company.GetSetting("Federal", "EIN", "").Replace("-", "")

                    'Company EIN Info.
                    If CBool(go_Company.GetSetting("Federal", "Use SSAN", "0")) Then
                        ' SSAN layout: the number prints as 3, 2 and 4 characters in separate
                        ' boxes. Any other length prints nothing.
                        If sString.Length = 9 Then
                            .DrawString(sString.Substring(0, 3), oFont, oBrush, iX + 585, iY + pdSpace * 6)
                            .DrawString(sString.Substring(3, 2), oFont, oBrush, iX + 626, iY + pdSpace * 6)
                            .DrawString(sString.Substring(5, 4), oFont, oBrush, iX + 660, iY + pdSpace * 6)
                        End If
                    Else
                        ' The EIN layout spaces each character into its own box.
                        PrintOddSpacing(PArgs, oFont, oBrush, sString, iX + 576, iY + pdSpace * 8, 17.7)
                        '                            9 digits
                        '                            17.7 width
                    End If

                    'Correct Questions.
                    If mo_rpQuestions.QuestionA Then
                        .DrawString("X", oFont, oBrush, iX + 32, iY + pdSpace * 14 + 1)
                        ' Question Is Off 1 Point.
                    Else
                        .DrawString("X", oFont, oBrush, iX + 32, iY + pdSpace * 15 + 1)
                    End If
                    ' The Question B box is marked only when Question A is No, and Question C only
                    ' when both A and B are No. The page therefore shows the first Yes answer, or
                    ' the final No.
                    If Not mo_rpQuestions.QuestionA Then
                        If mo_rpQuestions.QuestionB Then
                            .DrawString("X", oFont, oBrush, iX + 32, iY + pdSpace * 19 + 1)
                            ' Question Is Off 1 Point.
                        Else
                            .DrawString("X", oFont, oBrush, iX + 32, iY + pdSpace * 20 + 1)
                        End If
                    End If
                    If Not mo_rpQuestions.QuestionA Then
                        If Not mo_rpQuestions.QuestionB Then
                            If mo_rpQuestions.QuestionC Then
                                .DrawString("X", oFont, oBrush, iX + 32, iY + pdSpace * 26 + 1)
                                ' Question Is Off 1 Point.
                            Else
                                .DrawString("X", oFont, oBrush, iX + 32, iY + pdSpace * 25 + 1)
                            End If
                        End If
                    End If

                    If mo_rpQuestions.QuestionA Then
                        'Question A Wages And Such.
                        sString = Format(mc_RpData(1), "0.00")
                        ' Amounts split at the decimal point: the whole part is right-aligned
                        ' against x+545 or x+695, and the cents start at x+555 or x+705. For
                        ' example, 1234.5 formats as "1234.50", printing "1234" ending at the line
                        ' and "50" after it.
                        i = sString.IndexOf(".")

                        sString1 = sString.Substring(0, i)
                        iString = PArgs.Graphics.MeasureString(sString1, oFont).Width()
                        sString2 = sString.Substring(i + 1)
                        PArgs.Graphics.DrawString(sString1, oFont, oBrush, iX + 545 - iString, iY + pdSpace * 32)
                        PArgs.Graphics.DrawString(sString2, oFont, oBrush, iX + 555, iY + pdSpace * 32)

                        sString = Format(mc_RpData(2), "0.00")
                        i = sString.IndexOf(".")
                        sString1 = sString.Substring(0, i)
                        iString = PArgs.Graphics.MeasureString(sString1, oFont).Width()
                        sString2 = sString.Substring(i + 1)
                        PArgs.Graphics.DrawString(sString1, oFont, oBrush, iX + 695 - iString, iY + pdSpace * 34)
                        PArgs.Graphics.DrawString(sString2, oFont, oBrush, iX + 705, iY + pdSpace * 34)

                        sString = Format(mc_RpData(3), "0.00")
                        i = sString.IndexOf(".")
                        sString1 = sString.Substring(0, i)
                        iString = PArgs.Graphics.MeasureString(sString1, oFont).Width()
                        sString2 = sString.Substring(i + 1)
                        PArgs.Graphics.DrawString(sString1, oFont, oBrush, iX + 545 - iString, iY + pdSpace * 36)
                        PArgs.Graphics.DrawString(sString2, oFont, oBrush, iX + 555, iY + pdSpace * 36)

                        sString = Format(mc_RpData(4), "0.00")
                        i = sString.IndexOf(".")
                        sString1 = sString.Substring(0, i)
                        iString = PArgs.Graphics.MeasureString(sString1, oFont).Width()
                        sString2 = sString.Substring(i + 1)
                        PArgs.Graphics.DrawString(sString1, oFont, oBrush, iX + 695 - iString, iY + pdSpace * 38)
                        PArgs.Graphics.DrawString(sString2, oFont, oBrush, iX + 705, iY + pdSpace * 38)
                    End If

                    ' This reduces to A Or B. Slots 5 to 8 and the Question C box print when
                    ' either is Yes.
                    If mo_rpQuestions.QuestionA Or _
                    Not mo_rpQuestions.QuestionA And mo_rpQuestions.QuestionB Then
                        'Question B Wages And Such.
                        sString = Format(mc_RpData(5), "0.00")
                        i = sString.IndexOf(".")
                        sString1 = sString.Substring(0, i)
                        iString = PArgs.Graphics.MeasureString(sString1, oFont).Width()
                        sString2 = sString.Substring(i + 1)
                        PArgs.Graphics.DrawString(sString1, oFont, oBrush, iX + 695 - iString, iY + pdSpace * 40)
                        PArgs.Graphics.DrawString(sString2, oFont, oBrush, iX + 705, iY + pdSpace * 40)

                        sString = Format(mc_RpData(6), "0.00")
                        i = sString.IndexOf(".")
                        sString1 = sString.Substring(0, i)
                        iString = PArgs.Graphics.MeasureString(sString1, oFont).Width()
                        sString2 = sString.Substring(i + 1)
                        PArgs.Graphics.DrawString(sString1, oFont, oBrush, iX + 695 - iString, iY + pdSpace * 42)
                        PArgs.Graphics.DrawString(sString2, oFont, oBrush, iX + 705, iY + pdSpace * 42)

                        sString = Format(mc_RpData(7), "0.00")
                        i = sString.IndexOf(".")
                        sString1 = sString.Substring(0, i)
                        iString = PArgs.Graphics.MeasureString(sString1, oFont).Width()
                        sString2 = sString.Substring(i + 1)
                        PArgs.Graphics.DrawString(sString1, oFont, oBrush, iX + 695 - iString, iY + pdSpace * 44)
                        PArgs.Graphics.DrawString(sString2, oFont, oBrush, iX + 705, iY + pdSpace * 44)

                        sString = Format(mc_RpData(8), "0.00")
                        i = sString.IndexOf(".")
                        sString1 = sString.Substring(0, i)
                        iString = PArgs.Graphics.MeasureString(sString1, oFont).Width()
                        sString2 = sString.Substring(i + 1)
                        PArgs.Graphics.DrawString(sString1, oFont, oBrush, iX + 695 - iString, iY + pdSpace * 46)
                        PArgs.Graphics.DrawString(sString2, oFont, oBrush, iX + 705, iY + pdSpace * 46)

                        ' The box near row 54 marks Question C as Yes, and the one at row 51 marks
                        ' it as No.
                        If mo_rpQuestions.QuestionC Then
                            .DrawString("X", oFont, oBrush, iX + 32, iY + pdSpace * 54 + 1)
                            ' Question Is Off 1 Point.
                        Else
                            .DrawString("X", oFont, oBrush, iX + 32, iY + pdSpace * 51 + 1)
                        End If
                    End If
                End With
            End If
            PArgs.HasMorePages = True
        End If

        ' Page 2 holds Parts 4 to 7. Its Part 4 is either the short single-state block or the full
        ' state table, depending on questions 10 to 12.
        If go_RpController.PageNumber = 1 Then
            '
            '   Print 2nd Page - Overlay.
            '
            If go_RpController.IsDisplayed Or go_RpController.FormOption = cEnumB.RpFormOption.[AS] Or _
              go_RpController.FormOption = cEnumB.RpFormOption.MS Then
                ' Same overlay rule as page 1: graphic for preview, AS and MS only.
                DrawScheduleH_Page2(PArgs.Graphics, oPoint, go_Program.Year)
            End If

            If go_RpController.IsDisplayed Or go_RpController.FormOption <> cEnumB.RpFormOption.MS Then
                With PArgs.Graphics

                    ' Parts 4 to 6 print only under the same condition UsesStateTable checks, less
                    ' its 10–12 test. Otherwise page 2 carries only the overlay.
                    If (mo_rpQuestions.QuestionA Or _
                    Not mo_rpQuestions.QuestionA And _
                    mo_rpQuestions.QuestionB) AndAlso _
                    mo_rpQuestions.QuestionC Then

                        'Question Correctness For 940.
                        If mo_rpQuestions.Question10 Then
                            .DrawString("X", oFont, oBrush, iX + 680, iY + pdSpace * 4)
                        Else
                            .DrawString("X", oFont, oBrush, iX + 710, iY + pdSpace * 4)
                        End If

                        If mo_rpQuestions.Question11 Then
                            .DrawString("X", oFont, oBrush, iX + 680, iY + pdSpace * 5)
                        Else
                            .DrawString("X", oFont, oBrush, iX + 710, iY + pdSpace * 5)
                        End If

                        If mo_rpQuestions.Question12 Then
                            .DrawString("X", oFont, oBrush, iX + 680, iY + pdSpace * 6)
                        Else
                            .DrawString("X", oFont, oBrush, iX + 710, iY + pdSpace * 6)
                        End If

                        ' All three Yes: the short Part 4 with the Form 940 state's name, number
                        ' and slot 9. Slot 11 then feeds Part 5's second line.
                        If mo_rpQuestions.Question10 And mo_rpQuestions.Question11 And mo_rpQuestions.Question12 Then

                            'Part 4. A.
                            iString = PArgs.Graphics.MeasureString(ms_NameOfState, oFont).Width()
                            ' State name and number are right-aligned against x+560.
                            PArgs.Graphics.DrawString(ms_NameOfState, oFont, oBrush, iX + 560 - iString, iY + pdSpace * 11)

                            'Part 4. B.
                            iString = PArgs.Graphics.MeasureString(ms_StateNumber, oFont).Width()
                            PArgs.Graphics.DrawString(ms_StateNumber, oFont, oBrush, iX + 560 - iString, iY + pdSpace * 12)

                            'Part 4. C.
                            sString = Format(mc_RpData(9), "0.00")
                            i = sString.IndexOf(".")
                            sString1 = sString.Substring(0, i)
                            iString = PArgs.Graphics.MeasureString(sString1, oFont).Width()
                            sString2 = sString.Substring(i + 1)
                            PArgs.Graphics.DrawString(sString1, oFont, oBrush, iX + 545 - iString, iY + pdSpace * 14)
                            PArgs.Graphics.DrawString(sString2, oFont, oBrush, iX + 555, iY + pdSpace * 14)

                            'Part 4. D.
                            sString = Format(mc_RpData(10), "0.00")
                            i = sString.IndexOf(".")
                            sString1 = sString.Substring(0, i)
                            iString = PArgs.Graphics.MeasureString(sString1, oFont).Width()
                            sString2 = sString.Substring(i + 1)
                            PArgs.Graphics.DrawString(sString1, oFont, oBrush, iX + 695 - iString, iY + pdSpace * 15)
                            PArgs.Graphics.DrawString(sString2, oFont, oBrush, iX + 705, iY + pdSpace * 15)

                            'Part 4. E.
                            sString = Format(mc_RpData(11), "0.00")
                            i = sString.IndexOf(".")
                            sString1 = sString.Substring(0, i)
                            iString = PArgs.Graphics.MeasureString(sString1, oFont).Width()
                            sString2 = sString.Substring(i + 1)
                            PArgs.Graphics.DrawString(sString1, oFont, oBrush, iX + 695 - iString, iY + pdSpace * 17)
                            PArgs.Graphics.DrawString(sString2, oFont, oBrush, iX + 705, iY + pdSpace * 17)

                            ' Remembers which Part 4 result was printed, so Part 5 can add it to
                            ' slot 8.
                            cQuarter1TaxExp = mc_RpData(11)
                        Else

                            ' Page 2 has room for two state rows, indexes 0 and 1. Later rows
                            ' print on the overrun page.
                            For II = 0 To mo_StateDataAL.Count - 1
                                If II > 1 Then Exit For
                                ' Each row takes two line pitches, so rows sit at 25 and 27
                                ' pitches below the top.
                                iRowY = iY + pdSpace * (25 + II * 2)

                                oSd = mo_StateDataAL(II)

                                'State A. B. C. Strings.
                                .DrawString(oSd.aName, oFont, oBrush, iX + 5, iRowY)
                                .DrawString(oSd.bNumber, oFont, oBrush, iX + 40, iRowY)
                                sString = Format(oSd.cTaxable, "0.00")
                                iString = .MeasureString(sString, oFont).Width()
                                .DrawString(sString, oFont, oBrush, iX + 250 - iString, iRowY)

                                sString = Format(oSd.dFrom, "MM/dd/yyyy")
                                ' Dates print as "MM/dd" one pitch above the row and the year on
                                ' the row itself. For example, 04/01/2024 prints "04/01" above and
                                ' "2024" below.
                                .DrawString(sString.Substring(0, 5), oFont, oBrush, iX + 258, iRowY - pdSpace)
                                .DrawString(sString.Substring(6), oFont, oBrush, iX + 260, iRowY)
                                sString = Format(oSd.dTo, "MM/dd/yyyy")
                                .DrawString(sString.Substring(0, 5), oFont, oBrush, iX + 313, iRowY - pdSpace)
                                .DrawString(sString.Substring(6), oFont, oBrush, iX + 315, iRowY)

                                ' Changing oSd only affects this unboxed copy, so the stored row
                                ' keeps its original rate.
                                If Math.Abs(oSd.eRate) < 0.000001D Then oSd.eRate = 0 ' Correction.
                                sString = Format(oSd.eRate, "0.00####")
                                iString = .MeasureString(sString, oFont).Width()
                                .DrawString(sString, oFont, oBrush, iX + 420 - iString, iRowY)

                                sString = Format(oSd.fAt54, "0.00")
                                iString = .MeasureString(sString, oFont).Width()
                                .DrawString(sString, oFont, oBrush, iX + 500 - iString, iRowY)

                                sString = Format(oSd.gAtRate, "0.00")
                                iString = .MeasureString(sString, oFont).Width()
                                .DrawString(sString, oFont, oBrush, iX + 580 - iString, iRowY)

                                sString = Format(oSd.hCredit, "0.00")
                                iString = .MeasureString(sString, oFont).Width()
                                .DrawString(sString, oFont, oBrush, iX + 660 - iString, iRowY)

                                sString = Format(oSd.iPaid, "0.00")
                                iString = .MeasureString(sString, oFont).Width()
                                .DrawString(sString, oFont, oBrush, iX + 730 - iString, iRowY)

                            Next

                            'Print the Total Row.
                            'Total H
                            sString = Format(mc_RpData(12), "0.00")
                            ' Column totals print on the line below the two rows, with slot 12
                            ' under column H and slot 13 under column I.
                            iString = .MeasureString(sString, oFont).Width()
                            .DrawString(sString, oFont, oBrush, iX + 660 - iString, iY + pdSpace * 29)

                            'Total I
                            sString = Format(mc_RpData(13), "0.00")
                            iString = .MeasureString(sString, oFont).Width()
                            .DrawString(sString, oFont, oBrush, iX + 730 - iString, iY + pdSpace * 29)

                            'Part 4. F.
                            sString = Format(mc_RpData(14), "0.00")
                            i = sString.IndexOf(".")
                            sString1 = sString.Substring(0, i)
                            iString = PArgs.Graphics.MeasureString(sString1, oFont).Width()
                            sString2 = sString.Substring(i + 1)
                            PArgs.Graphics.DrawString(sString1, oFont, oBrush, iX + 545 - iString, iY + pdSpace * 31)
                            PArgs.Graphics.DrawString(sString2, oFont, oBrush, iX + 555, iY + pdSpace * 31)

                            'Part 4. G.
                            sString = Format(mc_RpData(10), "0.00")
                            i = sString.IndexOf(".")
                            sString1 = sString.Substring(0, i)
                            iString = PArgs.Graphics.MeasureString(sString1, oFont).Width()
                            sString2 = sString.Substring(i + 1)
                            PArgs.Graphics.DrawString(sString1, oFont, oBrush, iX + 695 - iString, iY + pdSpace * 32)
                            PArgs.Graphics.DrawString(sString2, oFont, oBrush, iX + 705, iY + pdSpace * 32)

                            'Part 4. H.
                            sString = Format(mc_RpData(15), "0.00")
                            i = sString.IndexOf(".")
                            sString1 = sString.Substring(0, i)
                            iString = PArgs.Graphics.MeasureString(sString1, oFont).Width()
                            sString2 = sString.Substring(i + 1)
                            PArgs.Graphics.DrawString(sString1, oFont, oBrush, iX + 695 - iString, iY + pdSpace * 34)
                            PArgs.Graphics.DrawString(sString2, oFont, oBrush, iX + 705, iY + pdSpace * 34)

                            'Part 4. I.
                            sString = Format(mc_RpData(16), "0.00")
                            i = sString.IndexOf(".")
                            sString1 = sString.Substring(0, i)
                            iString = PArgs.Graphics.MeasureString(sString1, oFont).Width()
                            sString2 = sString.Substring(i + 1)
                            PArgs.Graphics.DrawString(sString1, oFont, oBrush, iX + 545 - iString, iY + pdSpace * 36)
                            PArgs.Graphics.DrawString(sString2, oFont, oBrush, iX + 555, iY + pdSpace * 36)

                            'Part 4. J.
                            sString = Format(mc_RpData(17), "0.00")
                            i = sString.IndexOf(".")
                            sString1 = sString.Substring(0, i)
                            iString = PArgs.Graphics.MeasureString(sString1, oFont).Width()
                            sString2 = sString.Substring(i + 1)
                            PArgs.Graphics.DrawString(sString1, oFont, oBrush, iX + 695 - iString, iY + pdSpace * 37)
                            PArgs.Graphics.DrawString(sString2, oFont, oBrush, iX + 705, iY + pdSpace * 37)

                            'Part 4. K.
                            If mc_RpData(20) = 1 Then .DrawString("X", oFont, oBrush, iX + 554, iY + pdSpace * 37 + 21)

                            'Part 4. L.
                            sString = Format(mc_RpData(18), "0.00")
                            i = sString.IndexOf(".")
                            sString1 = sString.Substring(0, i)
                            iString = PArgs.Graphics.MeasureString(sString1, oFont).Width()
                            sString2 = sString.Substring(i + 1)
                            PArgs.Graphics.DrawString(sString1, oFont, oBrush, iX + 695 - iString, iY + pdSpace * 40)
                            PArgs.Graphics.DrawString(sString2, oFont, oBrush, iX + 705, iY + pdSpace * 40)

                            ' With the full table, slot 18 is the Part 4 result added to slot 8 in
                            ' Part 5.
                            cQuarter1TaxExp = mc_RpData(18)
                        End If

                        'Part 5.
                        sString = Format(mc_RpData(8), "0.00")
                        i = sString.IndexOf(".")
                        sString1 = sString.Substring(0, i)
                        iString = PArgs.Graphics.MeasureString(sString1, oFont).Width()
                        sString2 = sString.Substring(i + 1)
                        PArgs.Graphics.DrawString(sString1, oFont, oBrush, iX + 695 - iString, iY + pdSpace * 43)
                        PArgs.Graphics.DrawString(sString2, oFont, oBrush, iX + 705, iY + pdSpace * 43)

                        ' cQuarter1TaxExp holds slot 11 or slot 18 from the branch above.
                        sString = Format(mc_RpData(8) + cQuarter1TaxExp, "0.00")
                        i = sString.IndexOf(".")
                        sString1 = sString.Substring(0, i)
                        iString = PArgs.Graphics.MeasureString(sString1, oFont).Width()
                        sString2 = sString.Substring(i + 1)
                        PArgs.Graphics.DrawString(sString1, oFont, oBrush, iX + 695 - iString, iY + pdSpace * 45)
                        PArgs.Graphics.DrawString(sString2, oFont, oBrush, iX + 705, iY + pdSpace * 45)

                        'Part 6.

                        If mo_rpQuestions.Question1040 Then
                            ' Question 1040 Yes marks the upper box and skips Part 7. The No box
                            ' sits two pitches lower.
                            .DrawString("X", oFont, oBrush, iX + 32, iY + pdSpace * 47 + 1)
                            ' Question Is Off 1 Point.
                        Else
                            .DrawString("X", oFont, oBrush, iX + 32, iY + pdSpace * 49 - 1)
                            ' Question Is Off 1 Point.

                            '
                            'Part 7.
                            '
                            If mo_rpQuestions.QuestionPartIV Then

                                'Part 7. A.
                                .DrawString(go_Company.Address.Street1, oFont, oBrush, iX + 10, iY + pdSpace * 52)
                                ' Part 7 prints the company address only when Question 1040 is No
                                ' and Question Part IV is Yes.
                                .DrawString(go_Company.Address.Street2, oFont, oBrush, iX + 585, iY + pdSpace * 52)

                                'Part 7. B.
                                .DrawString(go_Company.Address.CityStateZip, oFont, oBrush, iX + 10, iY + pdSpace * 54)
                            End If
                        End If

                    End If
                End With
            End If

            '   Any Other Pages.                                                '
            '   **** ***** *****                                                '
            If mo_StateDataAL.Count <= 2 Or Not UsesStateTable() Then
                ' Ends after page 2 unless the full state table printed and has three or more
                ' rows, matching Generate_Final's page count.
                PArgs.HasMorePages = False
            Else
                PArgs.HasMorePages = True
            End If

        End If

        ' Overrun page for state rows from index 2 onward. It is reached only when page 2 set
        ' HasMorePages for the state table.
        If go_RpController.PageNumber = 2 Then
            '
            '   Print Overrun Page - Overlay.
            '
            DrawScheduleH_Overrun(PArgs.Graphics, oPoint, mo_StateDataAL.Count - 2)

            ' The overlay is drawn on every option here, and is told how many extra rows follow.
            With PArgs.Graphics

                'State Columns When Over Runs.
                For II = 2 To mo_StateDataAL.Count - 1

                    ' The row for index II sits 4 + 2×II pitches down, so index 2 starts at 8
                    ' pitches and index 3 at 10.
                    iRowY = iY + pdSpace * 4 + pdSpace * (II * 2)
                    oSd = mo_StateDataAL(II)
                    .DrawString(oSd.aName, oFont, oBrush, iX + 5, iRowY)
                    .DrawString(oSd.bNumber, oFont, oBrush, iX + 40, iRowY)
                    sString = Format(oSd.cTaxable, "0.00")
                    iString = .MeasureString(sString, oFont).Width()
                    .DrawString(sString, oFont, oBrush, iX + 250 - iString, iRowY)

                    sString = Format(oSd.dFrom, "MM/dd/yyyy")
                    .DrawString(sString.Substring(0, 5), oFont, oBrush, iX + 258, iRowY - pdSpace)
                    .DrawString(sString.Substring(6), oFont, oBrush, iX + 260, iRowY)
                    sString = Format(oSd.dTo, "MM/dd/yyyy")
                    .DrawString(sString.Substring(0, 5), oFont, oBrush, iX + 313, iRowY - pdSpace)
                    .DrawString(sString.Substring(6), oFont, oBrush, iX + 315, iRowY)

                    ' As on page 2, only the local copy's rate is snapped to zero.
                    If Math.Abs(oSd.eRate) < 0.000001D Then oSd.eRate = 0 ' Correction.
                    sString = Format(oSd.eRate, "0.00####")
                    iString = .MeasureString(sString, oFont).Width()
                    .DrawString(sString, oFont, oBrush, iX + 420 - iString, iRowY)

                    sString = Format(oSd.fAt54, "0.00")
                    iString = .MeasureString(sString, oFont).Width()
                    .DrawString(sString, oFont, oBrush, iX + 500 - iString, iRowY)

                    sString = Format(oSd.gAtRate, "0.00")
                    iString = .MeasureString(sString, oFont).Width()
                    .DrawString(sString, oFont, oBrush, iX + 580 - iString, iRowY)

                    sString = Format(oSd.hCredit, "0.00")
                    iString = .MeasureString(sString, oFont).Width()
                    .DrawString(sString, oFont, oBrush, iX + 660 - iString, iRowY)

                    sString = Format(oSd.iPaid, "0.00")
                    iString = .MeasureString(sString, oFont).Width()
                    .DrawString(sString, oFont, oBrush, iX + 730 - iString, iRowY)

                Next

            End With

            ' The overrun page is always the last one.
            PArgs.HasMorePages = False

        End If

        ' Advances on every page that completes. A canceled page exits earlier without advancing.
        go_RpController.PageNumber += 1
        ' With PagePause, each printed page ends the print job. The next page needs another print
        ' call, which PageNumber now points to and the prompt above confirms.
        If Not go_RpController.IsDisplayed And go_RpController.PagePause Then
            PArgs.HasMorePages = False
        End If

    End Sub

#End Region

End Class
