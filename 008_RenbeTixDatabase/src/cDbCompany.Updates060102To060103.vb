' Brings a company database forward two steps. Each step adds a second Texas SUTA code beside the
' existing SuiTx code and copies existing employee, payroll and payment rows onto it.
' Update_06_0102 targets the StateSuiEmlrTxOther and SuiTxOtherEmployerLiability anchors with a
' 0.1 rate. Update_06_0103 repeats the same sequence for the Other2 anchors with a zero rate. Each
' method first makes sure the needed aCoDpo, aCoDpoLine and aCoDed codes exist, then looks up
' their ids and inserts aEmDed, aPyDed and aPmtLine rows the new code lacks, with NOT IN filters
' that let a rerun add nothing. cSQLSetup only holds server and login settings.
Imports System.Data.OleDb
Imports RenbeTix.support.cStr
Imports RenbeTix.support.cGen
Imports RenbeTix.support.cCnvrt
Imports RenbeTix.support.cEnum

' ************************************************************************************************
' *
' * DATABASE - COMPANY
' *
' ************************************************************************************************
Partial Public Class cDbCompany


    ' ************************************************************************************************
    ' * UPDATE DATABASE - from 6.01.02 to 6.01.03
    ' ************************************************************************************************
    Public Shared Sub Update_06_0102(ByVal ao_CNN As OleDbConnection)
        ' The wait cursor stays up for the whole update and is put back to Default on both paths:
        ' in the Catch when a step fails, and after End Try when all goes well.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim lt_Da As OleDbDataAdapter
        Dim lt_Cb As OleDbCommandBuilder
        ' One command object serves every query below. Its CommandText is overwritten step by
        ' step, so each step must finish using the current text before the next one replaces it.
        Dim lt_Cmd As OleDbCommand
        Dim lt_RowFrom As DataRow
        Dim lt_RowTo As DataRow
        Dim lt_TblFrom As DataTable
        Dim lt_TblTo As DataTable
        ' These four ids hold the source codes (SuiTx) and the new codes (SuiTxOther). Every
        ' copied row is re-pointed from the first to the second.
        Dim li_IdCoDPoLine_540 As Integer
        Dim li_IdCoDPoLine_60 As Integer
        Dim li_IdCoDed_540 As Integer
        Dim li_IdCoDed_93 As Integer

        ' A failure resets the cursor and passes the exception on to the caller, leaving the
        ' remaining tables unchanged.
        Try

            ' Execute...
            lt_Cmd = New OleDbCommand
            ' The ExecuteScalar calls below need ao_CNN to be already open. Fill would open a
            ' closed connection by itself, but the count queries run before any Fill.
            lt_Cmd.Connection = ao_CNN

            ' *******************************************************************************
            ' * SUTA - Tx(Other) - Employees - Set codes for new Anchors
            ' *******************************************************************************

            ' Existing database will not have Code
            ' Check for codes before proceeding
            lt_Cmd.CommandText = "SELECT Count(*) FROM aCoDed " &
                "WHERE Anchor = " & DedAnchor.StateSuiEmlrTx &
                " AND TaxState = 'TX'"
            ' All the work happens only when at least one TX SuiTx deduction code exists. With a
            ' count of 0, the method changes nothing and just restores the cursor. The enum values
            ' are joined straight into the SQL text as integers.
            If CInt(lt_Cmd.ExecuteScalar) > 0 Then

                ' Existing database will not have DpoAnchor.SuiTx
                lt_Cmd.CommandText = "SELECT Count(*) FROM aCoDpo " &
                    "WHERE Anchor = " & DpoAnchor.SuiTx &
                    " AND TaxState = 'TX'"
                ' Checking before filling keeps the step rerunnable: a second run finds a count of
                ' 1 and skips FillCoDpo_Standard.
                If CInt(lt_Cmd.ExecuteScalar) = 0 Then
                    ' Existing database won't have Code
                    FillCoDpo_Standard(ao_CNN, DpoAnchor.SuiTx, "TX")
                End If

                ' Existing database will not have DpoLineAnchor.SuiTxOther
                lt_Cmd.CommandText = "SELECT Count(*) FROM aCoDpoLine " &
                    "WHERE Anchor = " & DpoLineAnchor.SuiTxOtherEmployerLiability
                ' Any aCoDpoLine row with this anchor counts, so a single existing row is enough
                ' to skip FillCoDpoLine.
                If CInt(lt_Cmd.ExecuteScalar) = 0 Then
                    ' Existing database won't have Code
                    FillCoDpoLine(ao_CNN, DpoLineAnchor.SuiTxOtherEmployerLiability, "TX")
                End If

                ' Existing database will not have Codes for SuiTxOther
                lt_Cmd.CommandText = "SELECT Count(*) FROM aCoDed " &
                    "WHERE Anchor = " & DedAnchor.StateSuiEmlrTxOther
                ' The new deduction code has to exist before Find_IdCoDed looks it up below, so
                ' this fill must come first.
                If CInt(lt_cmd.ExecuteScalar) = 0 Then

                    ' Existing database won't have Codes for SuiTxOther
                    FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.StateSuiEmlrTxOther)
                End If

                ' SuiTx
                li_IdCoDed_93 = Find_IdCoDed(ao_CNN, DedAnchor.StateSuiEmlrTx, "TX")

                ' SuiTxOther
                li_IdCoDed_540 = Find_IdCoDed(ao_CNN, DedAnchor.StateSuiEmlrTxOther, "TX")

                ' *******************************************************************************
                ' * SUTA - Tx(Other) - Employee - Insert records not in SuiTx for SuiTxOther
                ' *******************************************************************************
                lt_Cmd.CommandText = "SELECT * FROM aEmDed" &
                    " WHERE IdCoDed = " & li_IdCoDed_93 &
                    " AND IdEm NOT IN (SELECT IdEm FROM aEmDed" &
                        " WHERE IdCoDed = " & li_IdCoDed_540 & ")"
                ' Fill runs the query at once, so later changes to CommandText do not touch
                ' lt_TblFrom. Example: employees 1, 2 and 3 hold the SuiTx code and employee 2
                ' already holds the SuiTxOther code, so only the rows for 1 and 3 are read. A
                ' rerun reads none and inserts nothing.
                lt_Da = New OleDbDataAdapter
                lt_Da.SelectCommand = lt_Cmd
                lt_TblFrom = New DataTable
                lt_Da.Fill(lt_TblFrom)

                ' TOP 1 only loads the table's column layout. The single row it may return stays
                ' Unchanged, so Update sends only the rows added in the loop.
                lt_Cmd.CommandText = "SELECT TOP 1 * FROM aEmDed"
                lt_Da = New OleDbDataAdapter
                lt_Da.SelectCommand = lt_Cmd
                ' lt_Cb is never read, but creating it lets the adapter build an INSERT when
                ' Update runs; without it Update fails on the added rows. The builder takes the
                ' adapter's select text at Update time, so Update must run before lt_Cmd gets its
                ' next query.
                lt_Cb = New OleDbCommandBuilder(lt_Da)
                lt_TblTo = New DataTable
                lt_Da.Fill(lt_TblTo)

                ' Each new row copies the employee's settings from the SuiTx row but gets a fixed
                ' Rate of 0.1. Columns not assigned here are not carried over from the source row.
                For Each lt_RowFrom In lt_TblFrom.Rows
                    lt_RowTo = lt_TblTo.NewRow()
                    lt_RowTo("IdCoDed") = li_IdCoDed_540
                    lt_RowTo("IdEm") = lt_RowFrom("IdEm")
                    lt_RowTo("Flags") = lt_RowFrom("Flags")
                    lt_RowTo("Calculation") = lt_RowFrom("Calculation")
                    lt_RowTo("Rate") = 0.1D
                    lt_RowTo("Basis") = lt_RowFrom("Basis")
                    lt_RowTo("MaritalStatus") = lt_RowFrom("MaritalStatus")
                    lt_RowTo("ExemptionsA") = lt_RowFrom("ExemptionsA")
                    lt_RowTo("ExemptionsB") = lt_RowFrom("ExemptionsB")
                    lt_RowTo("UseCutoff") = lt_RowFrom("UseCutoff")
                    lt_RowTo("CarryForward") = lt_RowFrom("CarryForward")
                    lt_RowTo("Cutoff") = lt_RowFrom("Cutoff")
                    lt_TblTo.Rows.Add(lt_RowTo)
                Next
                ' Commit changes...
                lt_Da.Update(lt_TblTo)

                ' *******************************************************************************
                ' * SUTA - Tx(Other) - Payroll - Insert records not in SuiTx for SuiTxOther
                ' *******************************************************************************
                lt_Cmd.CommandText = "SELECT * FROM aPyDed" &
                    " WHERE IdCoDed = " & li_IdCoDed_93 &
                    " AND IdPy NOT IN (SELECT IdPy FROM aPyDed" &
                        " WHERE IdCoDed = " & li_IdCoDed_540 & ")"
                ' The same NOT IN filter is applied per pay record. A pay record that has the
                ' SuiTx code but no SuiTxOther row yields one source row, and a rerun yields none.
                lt_Da = New OleDbDataAdapter
                lt_Da.SelectCommand = lt_Cmd
                lt_TblFrom = New DataTable
                lt_Da.Fill(lt_TblFrom)

                lt_Cmd.CommandText = "SELECT TOP 1 * FROM aPyDed"
                lt_Da = New OleDbDataAdapter
                lt_Da.SelectCommand = lt_Cmd
                lt_Cb = New OleDbCommandBuilder(lt_Da)
                lt_TblTo = New DataTable
                lt_Da.Fill(lt_TblTo)

                ' Payroll copies take a fixed Wagebase of 9000 and a fixed Rate of 0.1 instead of
                ' the source values. Amount is recomputed from Pot rather than copied.
                For Each lt_RowFrom In lt_TblFrom.Rows
                    lt_RowTo = lt_TblTo.NewRow()
                    lt_RowTo("IdPy") = lt_RowFrom("IdPy")
                    lt_RowTo("IdCoDed") = li_IdCoDed_540
                    lt_RowTo("Calculation") = lt_RowFrom("Calculation")
                    lt_RowTo("Pot") = lt_RowFrom("Pot")
                    lt_RowTo("Wagebase") = 9000D
                    lt_RowTo("Rate") = 0.1D
                    lt_RowTo("Basis") = lt_RowFrom("Basis")
                    ' Amount is Pot times the 0.1 rate as a percent, rounded to currency. For
                    ' example, a Pot of 5000 gives 5000 * 0.1 / 100 = 5.00. A null Pot makes CDec
                    ' throw, which ends the update, and goes to the caller, after the employee rows
                    ' have been saved.
                    lt_RowTo("Amount") = RenbeTix.Support.cGen.Round(CDec(lt_RowFrom("Pot")) * 0.1D / 100, RenbeTix.Support.cEnum.Round.Currency)
                    lt_RowTo("MaritalStatus") = lt_RowFrom("MaritalStatus")
                    lt_RowTo("ExemptionsA") = lt_RowFrom("ExemptionsA")
                    lt_RowTo("ExemptionsB") = lt_RowFrom("ExemptionsB")
                    lt_RowTo("Switches") = lt_RowFrom("Switches")
                    lt_RowTo("Flags") = lt_RowFrom("Flags")
                    lt_TblTo.Rows.Add(lt_RowTo)
                Next
                ' Commit changes...
                lt_Da.Update(lt_TblTo)

                ' *******************************************************************************
                ' * SUTA - Tx(Other) - Payments
                ' *******************************************************************************
                li_IdCoDpoLine_60 = Find_IdCoDpoLine(ao_CNN, DpoLineAnchor.SuiTxEmployerLiability, "TX")
                ' Payments are matched on payment line codes, not deduction codes. Rows under the
                ' SuiTxEmployerLiability line are copied to the SuiTxOtherEmployerLiability line,
                ' which the count check above fills in when it is missing.
                li_IdCoDpoLine_540 = Find_IdCoDpoLine(ao_CNN, DpoLineAnchor.SuiTxOtherEmployerLiability, "TX")
                lt_Cmd.CommandText = "SELECT * FROM aPmtLine" &
                    " WHERE IdCoDpoLine = " & li_IdCoDpoLine_60 &
                    " AND IdPmt NOT IN (SELECT IdPmt FROM aPmtLine" &
                        " WHERE IdCoDpoLine = " & li_IdCoDpoLine_540 & ")"
                lt_Da = New OleDbDataAdapter
                lt_Da.SelectCommand = lt_Cmd
                lt_TblFrom = New DataTable
                lt_Da.Fill(lt_TblFrom)

                lt_Cmd.CommandText = "SELECT TOP 1 * FROM aPmtLine"
                lt_Da = New OleDbDataAdapter
                lt_Da.SelectCommand = lt_Cmd
                lt_Cb = New OleDbCommandBuilder(lt_Da)
                lt_TblTo = New DataTable
                lt_Da.Fill(lt_TblTo)

                ' Each copied payment line keeps its payment, liability and debit/credit settings
                ' but carries an Amount of 0, so sums over Amount stay the same after the copy.
                For Each lt_RowFrom In lt_TblFrom.Rows
                    lt_RowTo = lt_TblTo.NewRow()
                    lt_RowTo("IdPmt") = lt_RowFrom("IdPmt")
                    lt_RowTo("IdCoDpoLine") = li_IdCoDpoLine_540
                    lt_RowTo("ApplyToLiability") = lt_RowFrom("ApplyToLiability")
                    lt_RowTo("DebitOrCredit") = lt_RowFrom("DebitOrCredit")
                    lt_RowTo("Amount") = 0 ' Should be none...
                    lt_TblTo.Rows.Add(lt_RowTo)
                Next
                ' Commit changes...
                lt_Da.Update(lt_TblTo)

            End If
            ' Codes exist

        Catch ex As Exception
            ' The cursor is reset here because the reset after End Try is skipped on failure. A
            ' bare Throw rethrows ex with its original stack trace.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Throw
        End Try
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


    ' ************************************************************************************************
    ' * UPDATE DATABASE - from 6.01.03 to 6.01.04
    ' * SUTA variable rate TX(Other)
    ' * Employees - Copy codes from TX SUTA and set rate to zero
    ' * Payroll - Copy codes from TX SUTA and set rate to zero
    ' * Payments - Copy codes from TX SUTA and set amount to zero
    ' ************************************************************************************************
    Public Shared Sub Update_06_0103(ByVal ao_CNN As OleDbConnection)
        ' Follows the same sequence as Update_06_0102, but aims at the Other2 anchors and ids. Its
        ' NOT IN checks compare only against the Other2 ids, so rows already copied by
        ' Update_06_0102 do not stop these copies.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim lt_Da As OleDbDataAdapter
        Dim lt_Cb As OleDbCommandBuilder
        Dim lt_Cmd As OleDbCommand
        Dim lt_RowFrom As DataRow
        Dim lt_RowTo As DataRow
        Dim lt_TblFrom As DataTable
        Dim lt_TblTo As DataTable
        Dim li_IdCoDPoLine_541 As Integer
        Dim li_IdCoDPoLine_60 As Integer
        Dim li_IdCoDed_541 As Integer
        Dim li_IdCoDed_93 As Integer

        ' A failure resets the cursor and passes the exception on to the caller, leaving the
        ' remaining tables unchanged.
        Try

            ' Execute...
            lt_Cmd = New OleDbCommand
            ' As in Update_06_0102, ao_CNN must already be open for the count queries, and this
            ' one command is reused for every query that follows.
            lt_Cmd.Connection = ao_CNN

            ' *******************************************************************************
            ' * SUTA - Tx(Other) - Employees - Set codes for new Anchors
            ' *******************************************************************************

            ' Existing database will not have Code
            ' Check for codes before proceeding
            lt_Cmd.CommandText = "SELECT Count(*) FROM aCoDed " &
                "WHERE Anchor = " & DedAnchor.StateSuiEmlrTx &
                " AND TaxState = 'TX'"
            ' Without a TX SuiTx deduction code, none of the Other2 steps run and the method only
            ' resets the cursor.
            If CInt(lt_Cmd.ExecuteScalar) > 0 Then

                ' Existing database will not have DpoAnchor.SuiTx
                lt_Cmd.CommandText = "SELECT Count(*) FROM aCoDpo " &
                    "WHERE Anchor = " & DpoAnchor.SuiTx &
                    " AND TaxState = 'TX'"
                ' Rerunning is safe for the same reason as before: once the code exists, its count
                ' is 1 and the fill is skipped.
                If CInt(lt_Cmd.ExecuteScalar) = 0 Then
                    ' Existing database won't have Code
                    FillCoDpo_Standard(ao_CNN, DpoAnchor.SuiTx, "TX")
                End If

                ' Existing database will not have DpoLineAnchor.SuiTxOther2
                lt_Cmd.CommandText = "SELECT Count(*) FROM aCoDpoLine " &
                    "WHERE Anchor = " & DpoLineAnchor.SuiTxOther2EmployerLiability
                ' Any aCoDpoLine row with the Other2 anchor skips FillCoDpoLine, whatever its
                ' other columns hold.
                If CInt(lt_Cmd.ExecuteScalar) = 0 Then
                    ' Existing database won't have Code
                    FillCoDpoLine(ao_CNN, DpoLineAnchor.SuiTxOther2EmployerLiability, "TX")
                End If

                ' Existing database will not have Codes for SuiTxOther2
                lt_Cmd.CommandText = "SELECT Count(*) FROM aCoDed " &
                    "WHERE Anchor = " & DedAnchor.StateSuiEmlrTxOther2
                ' This fill must come before Find_IdCoDed looks up the Other2 code below.
                If CInt(lt_cmd.ExecuteScalar) = 0 Then

                    ' Existing database won't have Codes for SuiTxOther2
                    FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.StateSuiEmlrTxOther2)
                End If

                ' SuiTx
                li_IdCoDed_93 = Find_IdCoDed(ao_CNN, DedAnchor.StateSuiEmlrTx, "TX")

                ' SuiTxOther2
                li_IdCoDed_541 = Find_IdCoDed(ao_CNN, DedAnchor.StateSuiEmlrTxOther2, "TX")

                ' *******************************************************************************
                ' * SUTA - Tx(Other) - Employee - Insert records not in SuiTx for SuiTxOther2
                ' *******************************************************************************
                lt_Cmd.CommandText = "SELECT * FROM aEmDed" &
                    " WHERE IdCoDed = " & li_IdCoDed_93 &
                    " AND IdEm NOT IN (SELECT IdEm FROM aEmDed" &
                        " WHERE IdCoDed = " & li_IdCoDed_541 & ")"
                ' Example: employees 1 and 2 hold the SuiTx code and employee 1 already holds the
                ' SuiTxOther2 code, so only employee 2's row is read and copied.
                lt_Da = New OleDbDataAdapter
                lt_Da.SelectCommand = lt_Cmd
                lt_TblFrom = New DataTable
                lt_Da.Fill(lt_TblFrom)

                lt_Cmd.CommandText = "SELECT TOP 1 * FROM aEmDed"
                lt_Da = New OleDbDataAdapter
                lt_Da.SelectCommand = lt_Cmd
                ' As above, the builder supplies the INSERT when Update runs, so Update must run
                ' before lt_Cmd is given the payroll query.
                lt_Cb = New OleDbCommandBuilder(lt_Da)
                lt_TblTo = New DataTable
                lt_Da.Fill(lt_TblTo)

                For Each lt_RowFrom In lt_TblFrom.Rows
                    lt_RowTo = lt_TblTo.NewRow()
                    lt_RowTo("IdCoDed") = li_IdCoDed_541
                    lt_RowTo("IdEm") = lt_RowFrom("IdEm")
                    lt_RowTo("Flags") = lt_RowFrom("Flags")
                    lt_RowTo("Calculation") = lt_RowFrom("Calculation")
                    ' Rate is 0 here rather than 0.1. The rest of the employee settings are copied
                    ' as in Update_06_0102.
                    lt_RowTo("Rate") = 0D
                    lt_RowTo("Basis") = lt_RowFrom("Basis")
                    lt_RowTo("MaritalStatus") = lt_RowFrom("MaritalStatus")
                    lt_RowTo("ExemptionsA") = lt_RowFrom("ExemptionsA")
                    lt_RowTo("ExemptionsB") = lt_RowFrom("ExemptionsB")
                    lt_RowTo("UseCutoff") = lt_RowFrom("UseCutoff")
                    lt_RowTo("CarryForward") = lt_RowFrom("CarryForward")
                    lt_RowTo("Cutoff") = lt_RowFrom("Cutoff")
                    lt_TblTo.Rows.Add(lt_RowTo)
                Next
                ' Commit changes...
                lt_Da.Update(lt_TblTo)

                ' *******************************************************************************
                ' * SUTA - Tx(Other) - Payroll - Insert records not in SuiTx for SuiTxOther2
                ' *******************************************************************************
                lt_Cmd.CommandText = "SELECT * FROM aPyDed" &
                    " WHERE IdCoDed = " & li_IdCoDed_93 &
                    " AND IdPy NOT IN (SELECT IdPy FROM aPyDed" &
                        " WHERE IdCoDed = " & li_IdCoDed_541 & ")"
                lt_Da = New OleDbDataAdapter
                lt_Da.SelectCommand = lt_Cmd
                lt_TblFrom = New DataTable
                lt_Da.Fill(lt_TblFrom)

                lt_Cmd.CommandText = "SELECT TOP 1 * FROM aPyDed"
                lt_Da = New OleDbDataAdapter
                lt_Da.SelectCommand = lt_Cmd
                lt_Cb = New OleDbCommandBuilder(lt_Da)
                lt_TblTo = New DataTable
                lt_Da.Fill(lt_TblTo)

                ' Each pay record that has SuiTx but lacks SuiTxOther2 gets one new row holding
                ' its Pot, Basis, tax settings and flags.
                For Each lt_RowFrom In lt_TblFrom.Rows
                    lt_RowTo = lt_TblTo.NewRow()
                    lt_RowTo("IdPy") = lt_RowFrom("IdPy")
                    lt_RowTo("IdCoDed") = li_IdCoDed_541
                    lt_RowTo("Calculation") = lt_RowFrom("Calculation")
                    lt_RowTo("Pot") = lt_RowFrom("Pot")
                    ' Wagebase keeps the same fixed 9000 used in Update_06_0102; only Rate
                    ' differs.
                    lt_RowTo("Wagebase") = 9000D
                    lt_RowTo("Rate") = 0D
                    lt_RowTo("Basis") = lt_RowFrom("Basis")
                    ' With a zero rate, Amount is always 0 whatever the Pot. A null Pot still
                    ' makes CDec throw, which ends the update, and goes to the caller, after the
                    ' employee rows have been saved.
                    lt_RowTo("Amount") = RenbeTix.Support.cGen.Round(CDec(lt_RowFrom("Pot")) * 0D / 100, RenbeTix.Support.cEnum.Round.Currency)
                    lt_RowTo("MaritalStatus") = lt_RowFrom("MaritalStatus")
                    lt_RowTo("ExemptionsA") = lt_RowFrom("ExemptionsA")
                    lt_RowTo("ExemptionsB") = lt_RowFrom("ExemptionsB")
                    lt_RowTo("Switches") = lt_RowFrom("Switches")
                    lt_RowTo("Flags") = lt_RowFrom("Flags")
                    lt_TblTo.Rows.Add(lt_RowTo)
                Next
                ' Commit changes...
                lt_Da.Update(lt_TblTo)

                ' *******************************************************************************
                ' * SUTA - Tx(Other) - Payments
                ' *******************************************************************************
                li_IdCoDpoLine_60 = Find_IdCoDpoLine(ao_CNN, DpoLineAnchor.SuiTxEmployerLiability, "TX")
                ' Payment lines are copied from the SuiTxEmployerLiability line to the
                ' SuiTxOther2EmployerLiability line, skipping any payment that already has an
                ' Other2 line.
                li_IdCoDpoLine_541 = Find_IdCoDpoLine(ao_CNN, DpoLineAnchor.SuiTxOther2EmployerLiability, "TX")
                lt_Cmd.CommandText = "SELECT * FROM aPmtLine" &
                    " WHERE IdCoDpoLine = " & li_IdCoDpoLine_60 &
                    " AND IdPmt NOT IN (SELECT IdPmt FROM aPmtLine" &
                        " WHERE IdCoDpoLine = " & li_IdCoDpoLine_541 & ")"
                lt_Da = New OleDbDataAdapter
                lt_Da.SelectCommand = lt_Cmd
                lt_TblFrom = New DataTable
                lt_Da.Fill(lt_TblFrom)

                lt_Cmd.CommandText = "SELECT TOP 1 * FROM aPmtLine"
                lt_Da = New OleDbDataAdapter
                lt_Da.SelectCommand = lt_Cmd
                lt_Cb = New OleDbCommandBuilder(lt_Da)
                lt_TblTo = New DataTable
                lt_Da.Fill(lt_TblTo)

                ' Copied payment lines carry an Amount of 0, just as in Update_06_0102.
                For Each lt_RowFrom In lt_TblFrom.Rows
                    lt_RowTo = lt_TblTo.NewRow()
                    lt_RowTo("IdPmt") = lt_RowFrom("IdPmt")
                    lt_RowTo("IdCoDpoLine") = li_IdCoDpoLine_541
                    lt_RowTo("ApplyToLiability") = lt_RowFrom("ApplyToLiability")
                    lt_RowTo("DebitOrCredit") = lt_RowFrom("DebitOrCredit")
                    lt_RowTo("Amount") = 0 ' Should be none...
                    lt_TblTo.Rows.Add(lt_RowTo)
                Next
                ' Commit changes...
                lt_Da.Update(lt_TblTo)

            End If
            ' Codes exist

        Catch ex As Exception
            ' The cursor is reset before rethrowing because the reset after End Try is never
            ' reached on failure.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Throw
        End Try
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


End Class

' ************************************************************************************************
' * cSQLSetup
' ************************************************************************************************
Public Class cSQLSetup
    ''' <summary>
    ''' These are plain public fields with no validation: strings start as Nothing and
    ''' PasswordOption starts as False until a caller sets them.
    ''' </summary>
    Public ServerName As String
    Public PasswordOption As Boolean
    Public UserName As String
    Public Password As String

End Class
