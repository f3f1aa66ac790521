' Two shared update steps run against a company database through a caller-supplied OleDb
' connection, and each builds its SQL by joining integer and enum values into text. Update_06_0025
' takes the company deductions in aCoDed with a fixed list of Anchor values and moves them from
' Accrual to Arrears calculation, then gives the employee deduction rows in aEmDed that point at
' them the same change. Update_06_0028 acts only when a DC state tax deduction exists. It first
' makes sure the DC deposit, deposit line and accrued deduction records exist, then copies
' employee deduction, pay deduction and payment line rows from the existing DC records onto the
' accrued ones, skipping any that already have a copy. The two methods share no state beyond the
' connection, and both show the wait cursor while they run.
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Partial Public Class cDbCompany

  ''' <summary>
  ''' Repeats one block per anchor: look up the aCoDed Id, and if it is found, switch the matching
  ''' aCoDed and aEmDed rows from Accrual to Arrears. Any exception ends the remaining blocks, and
  ''' the empty Catch returns normally without telling the caller.
  ''' </summary>
  Public Shared Sub Update_06_0025(ByVal ao_CNN As OleDbConnection)

    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

    Try

      ' A single command object serves every statement; only its CommandText changes between
      ' calls.
      Dim lo_Cmd As New OleDbCommand
      lo_Cmd.Connection = ao_CNN
      Dim ls_SQL As String
      Dim li_IdCoDed As Integer

      ' ExecuteScalar returns Nothing when no row has this anchor, and CInt(Nothing) is 0, so the
      ' block is skipped. The query then runs a second time to read the Id, and both runs return
      ' the first row's Id.
      ls_SQL = "SELECT Id FROM aCoDed WHERE Anchor = " & 100
      lo_Cmd.CommandText = ls_SQL
      If CInt(lo_Cmd.ExecuteScalar) > 0 Then
        li_IdCoDed = CInt(lo_Cmd.ExecuteScalar)
        ' Filtering on Calculation = Accrual leaves rows that are already Arrears alone, so
        ' running this again changes nothing further. This statement updates every aCoDed row with
        ' the anchor, while the aEmDed statement below uses only the single Id read above.
        ls_SQL = "UPDATE aCoDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE Anchor = " & 100 & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
        ' Employee rows are matched by IdCoDed, not by anchor, which is why the Id has to be read
        ' before this statement runs.
        ls_SQL = "UPDATE aEmDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE IdCoDed = " & li_IdCoDed & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
      End If

      ' The same pattern repeats for anchors 140, 212, 420, 422, 424, 426, 441, 443, 442, 480, 491
      ' and 502. li_IdCoDed is reassigned inside each block before it is used, so a block never
      ' uses an Id left over from an earlier block.
      ls_SQL = "SELECT Id FROM aCoDed WHERE Anchor = " & 140
      lo_Cmd.CommandText = ls_SQL
      If CInt(lo_Cmd.ExecuteScalar) > 0 Then
        li_IdCoDed = CInt(lo_Cmd.ExecuteScalar)
        ls_SQL = "UPDATE aCoDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE Anchor = " & 140 & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
        ls_SQL = "UPDATE aEmDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE IdCoDed = " & li_IdCoDed & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
      End If

      ls_SQL = "SELECT Id FROM aCoDed WHERE Anchor = " & 212
      lo_Cmd.CommandText = ls_SQL
      If CInt(lo_Cmd.ExecuteScalar) > 0 Then
        li_IdCoDed = CInt(lo_Cmd.ExecuteScalar)
        ls_SQL = "UPDATE aCoDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE Anchor = " & 212 & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
        ls_SQL = "UPDATE aEmDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE IdCoDed = " & li_IdCoDed & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
      End If

      ls_SQL = "SELECT Id FROM aCoDed WHERE Anchor = " & 420
      lo_Cmd.CommandText = ls_SQL
      If CInt(lo_Cmd.ExecuteScalar) > 0 Then
        li_IdCoDed = CInt(lo_Cmd.ExecuteScalar)
        ls_SQL = "UPDATE aCoDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE Anchor = " & 420 & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
        ls_SQL = "UPDATE aEmDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE IdCoDed = " & li_IdCoDed & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
      End If

      ls_SQL = "SELECT Id FROM aCoDed WHERE Anchor = " & 422
      lo_Cmd.CommandText = ls_SQL
      If CInt(lo_Cmd.ExecuteScalar) > 0 Then
        li_IdCoDed = CInt(lo_Cmd.ExecuteScalar)
        ls_SQL = "UPDATE aCoDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE Anchor = " & 422 & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
        ls_SQL = "UPDATE aEmDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE IdCoDed = " & li_IdCoDed & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
      End If

      ls_SQL = "SELECT Id FROM aCoDed WHERE Anchor = " & 424
      lo_Cmd.CommandText = ls_SQL
      If CInt(lo_Cmd.ExecuteScalar) > 0 Then
        li_IdCoDed = CInt(lo_Cmd.ExecuteScalar)
        ls_SQL = "UPDATE aCoDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE Anchor = " & 424 & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
        ls_SQL = "UPDATE aEmDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE IdCoDed = " & li_IdCoDed & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
      End If

      ls_SQL = "SELECT Id FROM aCoDed WHERE Anchor = " & 426
      lo_Cmd.CommandText = ls_SQL
      If CInt(lo_Cmd.ExecuteScalar) > 0 Then
        li_IdCoDed = CInt(lo_Cmd.ExecuteScalar)
        ls_SQL = "UPDATE aCoDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE Anchor = " & 426 & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
        ls_SQL = "UPDATE aEmDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE IdCoDed = " & li_IdCoDed & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
      End If

      ls_SQL = "SELECT Id FROM aCoDed WHERE Anchor = " & 441
      lo_Cmd.CommandText = ls_SQL
      If CInt(lo_Cmd.ExecuteScalar) > 0 Then
        li_IdCoDed = CInt(lo_Cmd.ExecuteScalar)
        ls_SQL = "UPDATE aCoDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE Anchor = " & 441 & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
        ls_SQL = "UPDATE aEmDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE IdCoDed = " & li_IdCoDed & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
      End If

      ls_SQL = "SELECT Id FROM aCoDed WHERE Anchor = " & 443
      lo_Cmd.CommandText = ls_SQL
      If CInt(lo_Cmd.ExecuteScalar) > 0 Then
        li_IdCoDed = CInt(lo_Cmd.ExecuteScalar)
        ls_SQL = "UPDATE aCoDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE Anchor = " & 443 & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
        ls_SQL = "UPDATE aEmDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE IdCoDed = " & li_IdCoDed & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
      End If

      ls_SQL = "SELECT Id FROM aCoDed WHERE Anchor = " & 442
      lo_Cmd.CommandText = ls_SQL
      If CInt(lo_Cmd.ExecuteScalar) > 0 Then
        li_IdCoDed = CInt(lo_Cmd.ExecuteScalar)
        ls_SQL = "UPDATE aCoDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE Anchor = " & 442 & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
        ls_SQL = "UPDATE aEmDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE IdCoDed = " & li_IdCoDed & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
      End If

      ls_SQL = "SELECT Id FROM aCoDed WHERE Anchor = " & 480
      lo_Cmd.CommandText = ls_SQL
      If CInt(lo_Cmd.ExecuteScalar) > 0 Then
        li_IdCoDed = CInt(lo_Cmd.ExecuteScalar)
        ls_SQL = "UPDATE aCoDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE Anchor = " & 480 & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
        ls_SQL = "UPDATE aEmDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE IdCoDed = " & li_IdCoDed & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
      End If

      ls_SQL = "SELECT Id FROM aCoDed WHERE Anchor = " & 491
      lo_Cmd.CommandText = ls_SQL
      If CInt(lo_Cmd.ExecuteScalar) > 0 Then
        li_IdCoDed = CInt(lo_Cmd.ExecuteScalar)
        ls_SQL = "UPDATE aCoDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE Anchor = " & 491 & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
        ls_SQL = "UPDATE aEmDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE IdCoDed = " & li_IdCoDed & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
      End If

      ' This is the last anchor block, and it follows the same lookup-then-update order as the
      ' ones above.
      ls_SQL = "SELECT Id FROM aCoDed WHERE Anchor = " & 502
      lo_Cmd.CommandText = ls_SQL
      If CInt(lo_Cmd.ExecuteScalar) > 0 Then
        li_IdCoDed = CInt(lo_Cmd.ExecuteScalar)
        ls_SQL = "UPDATE aCoDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE Anchor = " & 502 & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
        ls_SQL = "UPDATE aEmDed SET Calculation = " & DedCalc.Arrears & _
                 " WHERE IdCoDed = " & li_IdCoDed & _
                 " AND Calculation = " & DedCalc.Accrual
        lo_Cmd.CommandText = ls_SQL
        lo_Cmd.ExecuteNonQuery()
      End If

    Catch ex As Exception
    End Try

    ' This line runs after success and also after a swallowed exception, so the cursor is reset on
    ' both paths.
    System.Windows.Forms.Cursor.Current = Cursors.Default

  End Sub

  ''' <summary>
  ''' For every employee, pay record and payment that has the existing DC state tax entry but lacks
  ''' the DC accrued one, this adds a matching accrued row. New rows are built in DataTables and
  ''' inserted through command builders.
  ''' </summary>
  Public Shared Sub Update_06_0028(ByVal ao_CNN As OleDbConnection)

    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

    ' No transaction is used, so an exception keeps the rows already written and drops the rest.
    ' The Catch resets the cursor and passes the exception on to the caller.
    Try

      Dim lo_Cmd As OleDbCommand
      Dim lo_DA As OleDbDataAdapter
      Dim lo_CB As OleDbCommandBuilder
      Dim lo_Row As DataRow
      Dim lo_Fill As DataTable
      Dim lo_NewRow As DataRow
      Dim lo_Export As DataTable
      Dim li_IdCoDed_1 As Integer
      Dim li_IdCoDed_2 As Integer
      Dim li_IdCoDpoLine_1 As Integer
      Dim li_IdCoDpoLine_2 As Integer

      lo_Cmd = New OleDbCommand
      lo_Cmd.Connection = ao_CNN

      ' If no DC state tax deduction exists, the whole method does nothing apart from toggling the
      ' cursor.
      lo_Cmd.CommandText = "SELECT Count(*) FROM aCoDed" & _
                           " WHERE Anchor = " & DedAnchor.StateTax & _
                           " AND TaxState = 'DC'"
      If CInt(lo_Cmd.ExecuteScalar) > 0 Then

        ' Each fill is called only when its count is zero, so a rerun does not create duplicate
        ' deposit, deposit line or deduction records.
        lo_Cmd.CommandText = "SELECT Count(*) FROM aCoDpo WHERE Anchor = " & DpoAnchor.StateTaxes & " AND TaxState = 'DC'"
        If CInt(lo_Cmd.ExecuteScalar) = 0 Then
          FillCoDpo_Standard(ao_CNN, DpoAnchor.StateTaxes, "DC")
        End If

        lo_Cmd.CommandText = "SELECT Count(*) FROM aCoDpoLine WHERE Anchor = " & DpoLineAnchor.StateTax_DC_Accrued
        If CInt(lo_Cmd.ExecuteScalar) = 0 Then
          FillCoDpoLine(ao_CNN, DpoLineAnchor.StateTax_DC_Accrued, "DC")
        End If
        lo_Cmd.CommandText = "SELECT Count(*) FROM aCoDed WHERE Anchor = " & DedAnchor.StateTax_DC_Accrued
        If CInt(lo_Cmd.ExecuteScalar) = 0 Then
          FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.StateTax_DC_Accrued)
        End If

        ' Both Ids are looked up after the fills, so the accrued deduction exists by the time its
        ' Id is read.
        li_IdCoDed_1 = Find_IdCoDed(ao_CNN, DedAnchor.StateTax, "DC")
        li_IdCoDed_2 = Find_IdCoDed(ao_CNN, DedAnchor.StateTax_DC_Accrued, "DC")

        ' The NOT IN subquery picks employees who have the DC deduction but no accrued one. For
        ' example, if employees 5, 7 and 9 have the DC row and 7 already has the accrued row, only
        ' 5 and 9 are copied.
        lo_Cmd.CommandText = "SELECT * " & _
                             "FROM aEmDed " & _
                             "WHERE IdCoDed = " & li_IdCoDed_1 & _
                             " AND IdEm NOT IN " & _
                             "(SELECT IdEm " & _
                             "FROM aEmDed " & _
                             "WHERE IdCoDed = " & li_IdCoDed_2 & ")"
        ' This adapter and the insert adapter below share lo_Cmd, so CommandText may only be
        ' changed after this Fill has run.
        lo_DA = New OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        lo_Fill = New DataTable
        lo_DA.Fill(lo_Fill)

        ' TOP 1 loads the aEmDed schema and at most one existing row. That row stays Unchanged, so
        ' Update inserts only the rows added in the loop.
        lo_Cmd.CommandText = "SELECT TOP 1 * FROM aEmDed"
        lo_DA = New OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        ' The command builder derives the InsertCommand from the adapter's select. The variable is
        ' not read again, but the builder has to exist when Update runs.
        lo_CB = New OleDbCommandBuilder(lo_DA)

        lo_Export = New DataTable
        lo_DA.Fill(lo_Export)

        ' Most columns are copied from the DC row. The deduction Id is redirected to the accrued
        ' deduction, and Rate is set to 0.2.
        For Each lo_Row In lo_Fill.Rows
          lo_NewRow = lo_Export.NewRow
          lo_NewRow("IdCoDed") = li_IdCoDed_2
          lo_NewRow("IdEm") = lo_Row("IdEm")
          lo_NewRow("Flags") = lo_Row("Flags")
          lo_NewRow("Calculation") = lo_Row("Calculation")
          lo_NewRow("Rate") = 0.2D
          lo_NewRow("Basis") = lo_Row("Basis")
          lo_NewRow("MaritalStatus") = lo_Row("MaritalStatus")
          lo_NewRow("ExemptionsA") = lo_Row("ExemptionsA")
          lo_NewRow("ExemptionsB") = lo_Row("ExemptionsB")
          lo_NewRow("UseCutoff") = lo_Row("UseCutoff")
          lo_NewRow("CarryForward") = lo_Row("CarryForward")
          lo_NewRow("Cutoff") = lo_Row("Cutoff")
          lo_Export.Rows.Add(lo_NewRow)
        Next

        ' Each new row becomes one INSERT. If lo_Fill was empty, nothing is sent.
        lo_DA.Update(lo_Export)

        ' The same copy step for pay deductions, keyed by IdPy instead of IdEm.
        lo_Cmd.CommandText = "SELECT * " & _
                             "FROM aPyDed " & _
                             "WHERE IdCoDed = " & li_IdCoDed_1 & _
                             " AND IdPy NOT IN " & _
                             "(SELECT IdPy " & _
                             "FROM aPyDed " & _
                             "WHERE IdCoDed = " & li_IdCoDed_2 & ")"
        lo_DA = New OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        lo_Fill = New DataTable
        lo_DA.Fill(lo_Fill)

        lo_Cmd.CommandText = "SELECT TOP 1 * FROM aPyDed"
        lo_DA = New OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        lo_CB = New OleDbCommandBuilder(lo_DA)

        lo_Export = New DataTable
        lo_DA.Fill(lo_Export)

        For Each lo_Row In lo_Fill.Rows
          lo_NewRow = lo_Export.NewRow
          lo_NewRow("IdPy") = lo_Row("IdPy")
          lo_NewRow("IdCoDed") = li_IdCoDed_2
          lo_NewRow("Calculation") = lo_Row("Calculation")
          lo_NewRow("Pot") = lo_Row("Pot")
          ' Wagebase and Rate are fixed here rather than copied from the DC row.
          lo_NewRow("Wagebase") = 9000D
          lo_NewRow("Rate") = 0.2D
          lo_NewRow("Basis") = lo_Row("Basis")
          ' Amount is Pot times 0.2 percent, rounded through cGen.Round in Dollar mode. For
          ' example, a Pot of 5000 gives 5000 * 0.2 / 100 = 10 before rounding. A null Pot makes
          ' CDec throw, which ends the method through the Catch.
          lo_NewRow("Amount") = cGen.Round(CDec(lo_Row("Pot")) * 0.2D / 100, cEnum.Round.Dollar)
          lo_NewRow("MaritalStatus") = lo_Row("MaritalStatus")
          lo_NewRow("ExemptionsA") = lo_Row("ExemptionsA")
          lo_NewRow("ExemptionsB") = lo_Row("ExemptionsB")
          lo_NewRow("Switches") = lo_Row("Switches")
          lo_NewRow("Flags") = lo_Row("Flags")
          lo_Export.Rows.Add(lo_NewRow)
        Next

        lo_DA.Update(lo_Export)

        ' The source deposit line is found by anchor 60 with state DC; the target is the accrued
        ' deposit line ensured earlier.
        li_IdCoDpoLine_1 = Find_IdCoDpoLine(ao_CNN, 60, "DC")
        li_IdCoDpoLine_2 = Find_IdCoDpoLine(ao_CNN, DpoLineAnchor.StateTax_DC_Accrued, "DC")

        ' Payments that have a line on the DC deposit line but none on the accrued one are
        ' selected for copying.
        lo_Cmd.CommandText = "SELECT * " & _
                             "FROM aPmtLine " & _
                             "WHERE IdCoDpoLine = " & li_IdCoDpoLine_1 & _
                             " AND IdPmt NOT IN " & _
                             "(SELECT IdPmt " & _
                             "FROM aPmtLine " & _
                             "WHERE IdCoDpoLine = " & li_IdCoDpoLine_2 & ")"
        lo_DA = New OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        lo_Fill = New DataTable
        lo_DA.Fill(lo_Fill)

        ' As with the earlier tables, TOP 1 only sets up the schema and the insert command for
        ' aPmtLine.
        lo_Cmd.CommandText = "SELECT TOP 1 * FROM aPmtLine"
        lo_DA = New OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        lo_CB = New OleDbCommandBuilder(lo_DA)

        lo_Export = New DataTable
        lo_DA.Fill(lo_Export)

        For Each lo_Row In lo_Fill.Rows
          lo_NewRow = lo_Export.NewRow
          lo_NewRow("IdPmt") = lo_Row("IdPmt")
          lo_NewRow("IdCoDpoLine") = li_IdCoDpoLine_2
          lo_NewRow("ApplyToLiability") = lo_Row("ApplyToLiability")
          lo_NewRow("DebitOrCredit") = lo_Row("DebitOrCredit")
          ' New payment lines start with Amount 0 instead of copying the source amount.
          lo_NewRow("Amount") = 0
          lo_Export.Rows.Add(lo_NewRow)
        Next

        ' This is the last insert; rows from the two earlier Update calls are already stored by
        ' this point.
        lo_DA.Update(lo_Export)

      End If

    Catch ex As Exception
      ' The cursor is reset before the rethrow, because the line after End Try is skipped on this
      ' path. A bare Throw keeps the original stack trace.
      System.Windows.Forms.Cursor.Current = Cursors.Default
      Throw
    End Try

    ' On the success path, this restores the cursor after all three copy steps have finished.
    System.Windows.Forms.Cursor.Current = Cursors.Default

  End Sub

End Class
