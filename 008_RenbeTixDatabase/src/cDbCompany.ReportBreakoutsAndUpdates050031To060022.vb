' Applies a series of company-database upgrade steps, each a shared Update_ method that receives
' an open OleDb connection and changes schema or data through it. Every Update_ method except
' Update_05_0215 wraps its work in a Try whose Catch does nothing, so a failing statement ends
' that step quietly and the caller sees no error. Some steps first count rows in aCoState for a
' state abbreviation and only seed data when that state is present. Others load a table into a
' DataTable and change rows in memory, then write them back with one adapter Update or with one
' parameterized UPDATE per row. Update_05_0102 must add its column before its helper fills it, and
' the longer steps show a wait cursor while they run.
#Region " Imports "

Imports System.Data.OleDb

Imports RenbeTix.Support

#End Region ' Imports

Partial Public Class cDbCompany

#Region " CoReport Updates "

    ''' <summary>
    ''' Appends four fixed aRpBreakout rows, all in the Payable family with ListPosition 0. Each
    ''' payable report identifier gets the Employee breakout, and its Remote counterpart gets
    ''' Recipient. Existing rows are not checked, so each call adds four more rows.
    ''' </summary>
    Private Sub FillRpBreakout(ByVal ao_CNN As OleDbConnection)

        'Purpose:   Places default breakout information per existing CoRp structure.

        Const lc_Employee As Support.cEnumB.Breakout = Support.cEnumB.Breakout.Employee
        Const lc_Recipient As Support.cEnumB.Breakout = Support.cEnumB.Breakout.Recipient

        Dim loCmd As New OleDbCommand
        Dim loDa As New OleDbDataAdapter
        Dim loCb As OleDbCommandBuilder
        Dim loDt As DataTable
        Dim loRow As DataRow

        'create dataset
        loCmd.Connection = ao_CNN
        loCmd.CommandText = "SELECT * FROM aRpBreakout"
        loDa.SelectCommand = loCmd
        ' The builder derives the INSERT that Update at 63 uses from this select's columns, so the
        ' select must stay a single-table query.
        loCb = New OleDbCommandBuilder(loDa)
        loDt = New DataTable
        loDa.Fill(loDt)

        loRow = loDt.NewRow
        loRow.Item("Family") = Support.cEnumB.BreakoutFamily.Payable
        loRow.Item("Identifier") = cEnumR.RpIdentifier.EmApPayable
        loRow.Item("Breakout") = lc_Employee
        loRow.Item("ListPosition") = 0
        loDt.Rows.Add(loRow)

        loRow = loDt.NewRow
        loRow.Item("Family") = Support.cEnumB.BreakoutFamily.Payable
        loRow.Item("Identifier") = cEnumR.RpIdentifier.EmApPayableRemoteStatus
        loRow.Item("Breakout") = lc_Recipient
        loRow.Item("ListPosition") = 0
        loDt.Rows.Add(loRow)

        loRow = loDt.NewRow
        loRow.Item("Family") = Support.cEnumB.BreakoutFamily.Payable
        loRow.Item("Identifier") = cEnumR.RpIdentifier.EmApPayableFederal941
        loRow.Item("Breakout") = lc_Employee
        loRow.Item("ListPosition") = 0
        loDt.Rows.Add(loRow)

        loRow = loDt.NewRow
        loRow.Item("Family") = Support.cEnumB.BreakoutFamily.Payable
        loRow.Item("Identifier") = cEnumR.RpIdentifier.EmApPayableRemoteFederal941
        loRow.Item("Breakout") = lc_Recipient
        loRow.Item("ListPosition") = 0
        loDt.Rows.Add(loRow)

        ' Only the four rows added above are in the Added state and are sent as INSERTs; the rows
        ' loaded by Fill are Unchanged and are not written.
        loDa.Update(loDt)

    End Sub

    ''' <summary>
    ''' Seeding runs only when aCoState holds at least one 'OR' row; otherwise the method returns
    ''' without changes.
    ''' </summary>
    Public Shared Sub Update_05_0031(ByVal ao_CNN As OleDbConnection)
        ' add Oregon 501
        ' add Oregon state, medical, and property tax disbursement liability accounts
        Try
            ' check for Oregon state
            Dim loCmd As New OleDbCommand
            loCmd.Connection = ao_CNN
            loCmd.CommandText = "SELECT Count(*) FROM aCoState WHERE Abbreviation = 'OR'"
            ' Count(*) comes back from ExecuteScalar as an object and is converted to Integer here
            ' before the comparison.
            If CType(loCmd.ExecuteScalar, Integer) > 0 Then
                ' Oregon payable accounts
                FillCoDpo_Standard(ao_CNN, cEnum.DpoAnchor.StateTaxPayable, "OR")

                ' 501 account
                FillCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.FilingCabinet, "OR")

                ' Oregon Tax Other 
                FillCoDed_StateTaxes_Other(ao_CNN, cEnum.DedAnchor.Other)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each anchor is seeded only when no aCoDed row carries it yet, so running the step again adds
    ''' nothing. The two checks are independent, so one anchor can be filled while the other already
    ''' exists.
    ''' </summary>
    Public Shared Sub Update_05_0033(ByVal ao_CNN As OleDbConnection)
        ' add State Specific default deductions
        Try
            Dim loCmd As New OleDbCommand
            loCmd.Connection = ao_CNN

            ' The enum value is joined to the SQL as its numeric value, which is compared with the
            ' Anchor column.
            loCmd.CommandText = "SELECT Count(*) FROM aCoDed WHERE Anchor = " & cEnum.DedAnchor.OddSetupDeds_30
            If CType(loCmd.ExecuteScalar, Integer) = 0 Then
                FillCoDed_OddSetupDeds(ao_CNN, cEnum.DedAnchor.OddSetupDeds_30)
            End If

            loCmd.CommandText = "SELECT Count(*) FROM aCoDed WHERE Anchor = " & cEnum.DedAnchor.OddSetupDeds_31
            If CType(loCmd.ExecuteScalar, Integer) = 0 Then
                FillCoDed_OddSetupDeds(ao_CNN, cEnum.DedAnchor.OddSetupDeds_31)
            End If

        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub Update_05_0051(ByVal ao_CNN As System.Data.OleDb.OleDbConnection)
        ' removes all aCoCmp records where Status field is null
        Try
            Dim loCmd As New OleDbCommand
            loCmd.Connection = ao_CNN
            ' A table with no null Status rows is left as it is; ExecuteNonQuery simply reports
            ' zero rows.
            loCmd.CommandText = "DELETE FROM aCoCmp WHERE Status IS NULL"
            loCmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub Update_05_0102(ByVal ao_CNN As OleDb.OleDbConnection)

        ' this step requires all employees to be loaded in the table, thus using a helper method later

        Cursor.Current = Cursors.WaitCursor

        ' The helper call shares this Try with the ALTER, so if adding the column fails (for
        ' example because it already exists), the employees are not refilled.
        Try
            Dim loCmd As New OleDbCommand
            loCmd.Connection = ao_CNN
            loCmd.CommandText = "ALTER TABLE aEm ADD MonthlyEmployment CHAR(4)"
            loCmd.ExecuteNonQuery()

            ' set values for the new field
            Update_05_0102_SetEmployees(ao_CNN)

        Catch ex As Exception
        Finally
            ' Finally restores the cursor whether the ALTER or the helper throws.
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Computes MonthlyEmployment for every employee from the hire date, the terminated flag and
    ''' the termination date, then writes all rows back in one adapter Update. It sets and restores
    ''' the cursor itself, so when called from Update_05_0102 the cursor returns to Default here
    ''' before the caller's Finally runs.
    ''' </summary>
    Public Shared Sub Update_05_0102_SetEmployees(ByVal ao_CNN As OleDb.OleDbConnection)

        Cursor.Current = Cursors.WaitCursor

        Try
            Dim loCmd As New OleDbCommand
            Dim loDt As DataTable
            Dim loDa As OleDbDataAdapter
            Dim loCb As OleDbCommandBuilder
            Dim loRow As DataRow
            loCmd.Connection = ao_CNN
            loCmd.CommandText = "SELECT Id, DateHired, IsTerminated, DateTerminated, MonthlyEmployment FROM aEm"

            loDa = New OleDbDataAdapter
            loDa.SelectCommand = loCmd
            ' The builder's generated UPDATE identifies rows by key, which is why Id is part of
            ' the select.
            loCb = New OleDbCommandBuilder(loDa)
            loDt = New DataTable

            loDa.Fill(loDt)
            For Each loRow In loDt.Rows
                ' A null DateTerminated is read as 1/1/1753, the "no date" value. CDate on a null
                ' DateHired throws before the Update at 173 runs, so then no employee gets a
                ' value. Conversion failures are swallowed below.
                loRow.Item("MonthlyEmployment") = Support.cGenB.MonthlyEmploymentStatus(CDate(loRow.Item("DateHired")), CBool(loRow.Item("IsTerminated")), CDate(IIf(IsDBNull(loRow.Item("DateTerminated")), #1/1/1753#, loRow.Item("DateTerminated"))))
            Next

            loDa.Update(loDt)

        Catch ex As Exception
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Public Shared Sub Update_05_0104(ByVal ao_CNN As OleDb.OleDbConnection)
        ' this step removes the 'Check printed with POI #.#' from the aEm.Switches bitstring

        Cursor.Current = Cursors.WaitCursor

        ' One command object serves first as the adapter's select and then as each row's UPDATE.
        ' Fill has already buffered every row, so changing CommandText inside the loop does not
        ' affect the data being iterated.
        Dim loCmd As New OleDbCommand
        loCmd.Connection = ao_CNN
        Try
            Dim loDA As OleDbDataAdapter
            Dim loDT As DataTable
            Dim loRow As DataRow
            Dim liId As Integer
            Dim lsSwitches As String
            loCmd.CommandText = "SELECT Id, Switches FROM aEm"

            loDA = New OleDbDataAdapter
            loDA.SelectCommand = loCmd

            loDT = New DataTable
            loDA.Fill(loDT)

            For Each loRow In loDT.Rows
                liId = loRow.Item("Id")
                If IsDBNull(loRow.Item("Switches")) Then Continue For
                lsSwitches = loRow.Item("Switches")
                ' Bits 5 and 6 are cleared. Rows with a null Switches value are skipped.
                lsSwitches = Support.cGen.BitReset(lsSwitches, 5)
                lsSwitches = Support.cGen.BitReset(lsSwitches, 6)
                ' OleDb binds ? placeholders by position, not by name, so Switches must be added
                ' before Id.
                loCmd.CommandText = "UPDATE aEm SET Switches = ? WHERE Id = ?"
                ' Without Clear, each row's parameters would pile onto those of the previous row.
                loCmd.Parameters.Clear()
                loCmd.Parameters.Add(New OleDbParameter("@Switches", lsSwitches))
                loCmd.Parameters.Add(New OleDbParameter("@Id", liId))
                loCmd.ExecuteNonQuery()
            Next
        Catch ex As Exception

        End Try

        ' Reset after the Try rather than in a Finally; because the Catch absorbs every Exception,
        ' this line is still reached after a failure.
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Unlike the other steps, this one has no Try, so a database error propagates to the caller.
    ''' </summary>
    Public Shared Sub Update_05_0215(ByVal ao_CNN As OleDbConnection)
        ' fix Title text in CoCmp.
        ' need to use aCoCmp.Anchor to locate the record because aCoCmp.Identifier gets updated when the CoReportIDs are reloaded on application startup.

        Dim loCmd As New OleDbCommand
        loCmd.Connection = ao_CNN

        ' Nondividend Distribution
        loCmd.CommandText = "UPDATE aCoCmp SET Title = 'Nondividend Distribution'" & _
                            "WHERE Anchor = " & CType(cEnum.CmpAnchor.NondividendDistribution, Integer)
        ' A Title update that matches no Anchor changes nothing and raises no error.
        loCmd.ExecuteNonQuery()

        ' Noncash Liquidation
        loCmd.CommandText = "UPDATE aCoCmp SET Title = 'Noncash Liquidation'" & _
                            "WHERE Anchor = " & CType(cEnum.CmpAnchor.NoncashLiquidation, Integer)
        loCmd.ExecuteNonQuery()
    End Sub

    Public Shared Sub Update_06_0002(ByVal ao_CNN As OleDbConnection)

        ' step added to create aRpLayout table
        Cursor.Current = Cursors.WaitCursor

        ' If aRpLayout already exists, CREATE TABLE throws and FillRpLayout is skipped, so an
        ' existing table is never reseeded.
        Try
            Dim loCmd As New OleDbCommand
            loCmd.Connection = ao_CNN

            Dim lsSql As String = "CREATE TABLE aRpLayout "
            ' IDENTITY lets the database number the Id values, so rows inserted later need no Id.
            lsSql &= "(Id                 INT IDENTITY PRIMARY KEY, "
            lsSql &= "Identifier          INT, "
            lsSql &= "State               CHAR(2), "
            lsSql &= "IdRef               INT, "
            lsSql &= "TitleStyle          INT, "
            lsSql &= "TitleFontName       VARCHAR(40), "
            lsSql &= "TitleFontSize       INT, "
            lsSql &= "TitleFontStyle      INT, "
            lsSql &= "HeadingFontName     VARCHAR(40), "
            lsSql &= "HeadingFontSize     INT, "
            lsSql &= "HeadingFontStyle    INT, "
            lsSql &= "BodyFontName        VARCHAR(40), "
            lsSql &= "BodyFontSize        INT, "
            lsSql &= "BodyFontStyle       INT, "
            lsSql &= "PaperSizeKind       INT, "
            lsSql &= "PaperSourceKind     INT, "
            lsSql &= "PaperSourceName     VARCHAR(40), "
            lsSql &= "Landscape           BIT, "
            lsSql &= "Copies              INT, "
            lsSql &= "IncludeDateStamp    BIT, "
            lsSql &= "IncludePageNumber   BIT, "
            lsSql &= "LeftMargin          INT, "
            lsSql &= "RightMargin         INT, "
            lsSql &= "TopMargin           INT, "
            lsSql &= "BottomMargin        INT)"
            loCmd.CommandText = lsSql
            loCmd.ExecuteNonQuery()

            FillRpLayout(ao_CNN)

        Catch ex As Exception

        End Try

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each run inserts another row holding a freshly generated GUID; no existing 'Remote GUID'
    ''' entry is checked for.
    ''' </summary>
    Public Shared Sub Update_06_0008(ByVal ao_CNN As OleDbConnection)
        ' this step adds a random GUID to the settings table.

        Cursor.Current = Cursors.WaitCursor

        Try
            Dim loCmd As New OleDbCommand
            loCmd.Connection = ao_CNN
            ' The brackets let Section, Key and Value be used as column names even where the SQL
            ' dialect reserves them. Guid.ToString gives the 36-character hyphenated form.
            loCmd.CommandText = "INSERT INTO aCoSetting " & _
                                "([Section], [Key], [Value]) " & _
                                "VALUES " & _
                                "('Identification', 'Remote GUID', " & _
                                "'" & System.Guid.NewGuid.ToString & "')"
            loCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    Public Shared Sub Update_06_0013(ByVal ao_CNN As OleDbConnection)
        ' this step copies each employee's Indiana exemptions to the aEmDed records of the Indiana standard deduction calculation.

        Cursor.Current = Cursors.WaitCursor

        Try
            ' prepare a OleDbCommand
            Dim loCmd As New OleDbCommand
            loCmd.Connection = ao_CNN

            ' check that Indiana is a state used in the company
            loCmd.CommandText = "SELECT Count(*) FROM aCoState WHERE Abbreviation = 'IN'"
            ' Employees are processed only when the company has Indiana in aCoState.
            If CType(loCmd.ExecuteScalar, Integer) > 0 Then

                ' **** PREPARE EMPLOYEE CALCULATION DATA ****
                ' get a datatable off the current aEm table
                loCmd.CommandText = "SELECT Id FROM aEm"
                Dim loDaEm As New OleDbDataAdapter
                loDaEm.SelectCommand = loCmd
                Dim loDtEm As New DataTable
                loDaEm.Fill(loDtEm)

                ' iterate through each employee
                For Each loRow As DataRow In loDtEm.Rows
                    Dim liIdEm As Integer = CType(loRow.Item("Id"), Integer)
                    Dim liExemptionsA As Integer
                    Dim liExemptionsB As Integer
                    Dim lb_Found As Boolean = False

                    ' get the Indiana Std Deduction record that should be in each employee
                    loCmd.CommandText = "SELECT ExemptionsA, ExemptionsB FROM aCoDed INNER JOIN aEmDed ON aCoDed.Id = aEmDed.IdCoDed " & _
                                        "WHERE aCoDed.Anchor = " & cEnum.DedAnchor.StdDedIN & " AND aCoDed.TaxState = 'IN' AND aEmDed.IdEm = " & liIdEm
                    ' The reader is closed in Finally before the same command is reused for the
                    ' UPDATE, because the connection cannot run the next statement while this
                    ' reader is still open.
                    Dim loRdr As System.Data.OleDb.OleDbDataReader = loCmd.ExecuteReader
                    Try
                        ' If several rows match, the last row's values win. If none match,
                        ' lb_Found stays False and the employee is skipped.
                        While loRdr.Read
                            ' A null exemption value makes CType throw; the reader still closes,
                            ' but the outer Catch ends the whole step and later employees are not
                            ' updated.
                            liExemptionsA = CType(loRdr.Item("ExemptionsA"), Integer)
                            liExemptionsB = CType(loRdr.Item("ExemptionsB"), Integer)
                            lb_Found = True
                        End While
                    Finally
                        loRdr.Close()
                    End Try

                    ' if the record was found then the employee exists and needs updating
                    If lb_Found Then

                        ' The update targets aEmDed rows by Calculation rather than by IdCoDed, so
                        ' every StdDedIN-calculation row of the employee gets the values just
                        ' read. For example, employee 12 with ExemptionsA 2 and ExemptionsB 1
                        ' gives SET ExemptionsA = 2, ExemptionsB = 1 WHERE Calculation = the
                        ' StdDedIN value AND IdEm = 12.
                        loCmd.CommandText = "UPDATE aEmDed SET " & _
                                    "ExemptionsA = " & CStr(liExemptionsA) & ", " & _
                                    "ExemptionsB = " & CStr(liExemptionsB) & _
                                    " WHERE Calculation = " & CStr(cEnum.DedCalc.StdDedIN) & _
                                    " AND IdEm = " & CStr(liIdEm)
                        loCmd.ExecuteNonQuery()

                    End If

                Next


            End If
        Catch ex As Exception

        End Try

        Cursor.Current = Cursors.Default
    End Sub

    Public Shared Sub Update_06_0022(ByVal ao_CNN As OleDbConnection)
        ' this step resets the 7th bit of the aEm.Switches bitstring, expanding the W2Code field from 1 char
        ' to 2 chars
        ' additionally aCoInc.W2Code and aCoDed.W2Code are expanded from CHAR(1) to VARCHAR(2)


        Cursor.Current = Cursors.WaitCursor

        ' The two column widenings run before the Switches loop, so a failure in either ALTER also
        ' skips the bit reset.
        Try
            Dim loCmd As New OleDbCommand
            loCmd.Connection = ao_CNN
            Dim loDA As OleDbDataAdapter
            Dim loDT As DataTable
            Dim loRow As DataRow
            Dim liId As Integer
            Dim lsSwitches As String

            ' update aCoInc and aCoDed fields
            loCmd.CommandText = "ALTER TABLE aCoInc ALTER COLUMN W2Code VARCHAR(2)"
            loCmd.ExecuteNonQuery()

            ' Widening changes only the column's declared type; existing one-character codes
            ' remain valid two-character values.
            loCmd.CommandText = "ALTER TABLE aCoDed ALTER COLUMN W2Code VARCHAR(2)"
            loCmd.ExecuteNonQuery()

            ' update aEm Switches
            loCmd.CommandText = "SELECT Id, Switches FROM aEm"

            loDA = New OleDbDataAdapter
            loDA.SelectCommand = loCmd

            loDT = New DataTable
            loDA.Fill(loDT)

            For Each loRow In loDT.Rows
                liId = loRow.Item("Id")
                lsSwitches = loRow.Item("Switches")
                ' Only bit 7 is cleared here, leaving the bits that Update_05_0104 reset
                ' untouched.
                lsSwitches = Support.cGen.BitReset(lsSwitches, 7)
                loCmd.CommandText = "UPDATE aEm SET Switches = ? WHERE Id = ?"
                loCmd.Parameters.Clear()
                loCmd.Parameters.Add(New OleDbParameter("@Switches", lsSwitches))
                loCmd.Parameters.Add(New OleDbParameter("@Id", liId))
                loCmd.ExecuteNonQuery()
            Next
        Catch ex As Exception

        End Try

        ' As in Update_05_0104, the cursor is reset after the swallowed Catch rather than in a
        ' Finally.
        Cursor.Current = Cursors.Default
    End Sub

#End Region ' CoReport Updates

End Class
