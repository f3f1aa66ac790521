' Builds report DataSets from the company database on go_Company.Connection. The two date methods
' list distinct pay dates, and the two record methods list one row per pay record joined to its
' person. Summary and Detail turn pay, deposit and 1099 data into Debit/Credit rows whose titles
' come from GetIdent. Every public method throws CompanyNotOpenException when go_Company is not
' open, and Summary and Detail also require both range ends to fall in go_Program.Year. Each
' reader is closed, or its rows are buffered by a data adapter, before the next query runs on the
' shared connection.
Imports System.Data.OleDb
Imports PrivaDex.RenbeTix.Support

''' <summary>
''' Every member is Shared and the class has no fields, so calls share nothing between them except
''' the global go_Company connection and go_Program year.
''' </summary>
Public Class Report

#Region " Menses Section For Payroll Report "

    ''' <summary>
    ''' Returns a DataSet with one table named "PayDate" that holds each distinct aPy pay date with
    ''' Status 1, in ascending order, so the first row has the earliest date and the last row the
    ''' latest.
    ''' </summary>
    Public Shared Function PayrollDates(  ) As DataSet
        Dim lcolCBX As OleDbCommand
        Dim ldblDA As OleDbDataAdapter
        Dim ldsDS As DataSet

        ' The Else branch throws, so ldsDS is always assigned on any path that reaches the Return
        ' below.
        If (go_Company.IsOpen) Then
            lcolCBX = New OleDbCommand(  )
            lcolCBX.Connection = go_Company.Connection
            ' The literal 1 is joined as text, so the finished statement reads "SELECT DISTINCT
            ' PayDate FROM aPy WHERE Status = 1 ORDER BY PayDate".
            lcolCBX.CommandText = "SELECT DISTINCT PayDate FROM aPy WHERE Status = " & 1 & " ORDER BY PayDate"

            ldblDA = New OleDbDataAdapter(  )
            ldblDA.SelectCommand = lcolCBX

            ldsDS = New DataSet(  )
            ' DataAdapter.Fill leaves the connection in the state it found it. The table name
            ' "PayDate" is the one callers must use to find the rows in the returned set.
            ldblDA.Fill( ldsDS, "PayDate" )

        Else
            Throw ( New CompanyNotOpenException(  ) )
        End If

        Return ( ldsDS )

    End Function

    ''' <summary>
    ''' Returns a DataSet with one "Record" table: one row per aPy record whose PayDate lies in the
    ''' range, joined to its aEm person, with check number text and net pay.
    ''' </summary>
    Public Shared Function PayrollRecords( ByVal DateStart As Date, _
                                           ByVal DateEnd As Date ) As DataSet
        Dim lcolCBX As OleDbCommand

        Dim ldsDS As DataSet
        Dim ldrPRecord As OleDbDataReader
        Dim ldtPayroll As DataTable
        Dim ldrPayroll As DataRow
        Dim lstrCheckNumber As String
        Dim lintCheckNumber As Integer

        ' The schema is built before any query, so a range with no pay records still returns all
        ' nine typed columns and zero rows.
        ldtPayroll = New DataTable( "Record" )
        ldtPayroll.Columns.Add( New DataColumn( "Date", Type.GetType( "System.DateTime" ) ) )
        ldtPayroll.Columns.Add( New DataColumn( "Status", Type.GetType( "System.Int32" ) ) )
        ldtPayroll.Columns.Add( New DataColumn( "CheckNumber", Type.GetType( "System.String" ) ) )
        ldtPayroll.Columns.Add( New DataColumn( "Id", Type.GetType( "System.Int32" ) ) )
        ldtPayroll.Columns.Add( New DataColumn( "SSAN", Type.GetType( "System.String" ) ) )
        ldtPayroll.Columns.Add( New DataColumn( "LastName", Type.GetType( "System.String" ) ) )
        ldtPayroll.Columns.Add( New DataColumn( "FirstName", Type.GetType( "System.String" ) ) )
        ldtPayroll.Columns.Add( New DataColumn( "MiddleName", Type.GetType( "System.String" ) ) )
        ldtPayroll.Columns.Add( New DataColumn( "NetPay", Type.GetType( "System.Decimal" ) ) )

        ldsDS = New DataSet(  )
        ldsDS.Tables.Add( ldtPayroll )

        ' The open check runs after the empty table is built but before any command, so a closed
        ' company throws instead of returning that empty set.
        If (Not go_Company.IsOpen) Then Throw ( New CompanyNotOpenException(  ) )

        lcolCBX = New OleDbCommand(  )
        lcolCBX.Connection = go_Company.Connection

        With lcolCBX
            ' BETWEEN includes both ends. Each Date is turned into text by the & operator and
            ' wrapped in DTCHAR on both sides. Sorting by PayDate and then aPy.Id keeps the rows
            ' of one pay date in a fixed order.
            .CommandText = "SELECT aPy.PayDate, aPy.Status, aPy.CheckNumber, aPy.NetPay, aEm.Id, aEm.SSAN, aEm.LastName, aEm.FirstName, aEm.MiddleName" & _
                           " FROM aPy, aEm" & _
                           " WHERE aPy.IdEm = aEm.Id AND PayDate BETWEEN " & DTCHAR & DateStart & DTCHAR & " AND " & DTCHAR & DateEnd & DTCHAR & _
                           " ORDER BY PayDate, aPy.Id;"
            ' The reader stays open until the Close after the loop. Nothing inside the loop runs
            ' another command on the connection.
            ldrPRecord = .ExecuteReader(  )

            While ( ldrPRecord.Read(  ) )

                ' The value is converted to Integer only to test for the -1 marker. For example, a
                ' stored -1 shows as "None" and 1042 shows as "1042".
                lintCheckNumber = CType( ldrPRecord.Item( "CheckNumber" ), Integer )
                If ( lintCheckNumber = -1 ) Then
                    lstrCheckNumber = "None"

                Else
                    ' The field value is stored through implicit conversion to String, so it keeps
                    ' the digits the database returned.
                    lstrCheckNumber = ldrPRecord.Item( "CheckNumber" )

                End If

                ' Each reader row adds exactly one table row. Id holds aEm.Id, the person, not the
                ' aPy record Id used in the sort.
                ldrPayroll = ldtPayroll.NewRow(  )
                ldrPayroll( "Date" ) = ldrPRecord.Item( "PayDate" )
                ldrPayroll( "Status" ) = ldrPRecord.Item( "Status" )
                ldrPayroll( "CheckNumber" ) = lstrCheckNumber
                ldrPayroll( "Id" ) = ldrPRecord.Item( "Id" )
                ldrPayroll( "SSAN" ) = ldrPRecord.Item( "SSAN" )
                ldrPayroll( "LastName" ) = ldrPRecord.Item( "LastName" )
                ldrPayroll( "FirstName" ) = ldrPRecord.Item( "FirstName" )
                ldrPayroll( "MiddleName" ) = ldrPRecord.Item( "MiddleName" )
                ldrPayroll( "NetPay" ) = ldrPRecord.Item( "NetPay" )

                ldtPayroll.Rows.Add( ldrPayroll )

            End While

        End With

        ' Closing the reader frees the shared connection for the next command any caller runs on
        ' it.
        ldrPRecord.Close(  )

        Return ( ldsDS )

    End Function

#End Region

#Region " Menses Section For Form 1099 Report "

    ''' <summary>
    ''' Same as PayrollDates but reads aPa. It returns a "PayDate" table of each distinct aPa pay
    ''' date with Status 1, in ascending order.
    ''' </summary>
    Public Shared Function Form1099Dates(  ) As DataSet
        Dim lcolCBX As OleDbCommand
        Dim ldblDA As OleDbDataAdapter
        Dim ldsDS As DataSet

        If (go_Company.IsOpen) Then
            lcolCBX = New OleDbCommand(  )
            lcolCBX.Connection = go_Company.Connection
            ' The literal 1 is joined as text, giving the same Status filter and sort as the
            ' payroll date query.
            lcolCBX.CommandText = "SELECT DISTINCT PayDate FROM aPa WHERE Status = " & 1 & " ORDER BY PayDate"

            ldblDA = New OleDbDataAdapter(  )
            ldblDA.SelectCommand = lcolCBX

            ldsDS = New DataSet(  )
            ldblDA.Fill( ldsDS, "PayDate" )

        Else
            Throw ( New CompanyNotOpenException(  ) )
        End If

        Return ( ldsDS )

    End Function

    ''' <summary>
    ''' Mirrors PayrollRecords for aPa records joined to aRc. The table name "Record" and all column
    ''' names are identical, so code that reads one result can read the other; here Id holds aRc.Id.
    ''' </summary>
    Public Shared Function Form1099Records( ByVal DateStart As Date, _
                                            ByVal DateEnd As Date ) As DataSet
        Dim lcolCBX As OleDbCommand

        Dim ldsDS As DataSet
        Dim ldrPRecord As OleDbDataReader
        Dim ldtPayroll As DataTable
        Dim ldrPayroll As DataRow
        Dim lstrCheckNumber As String
        Dim lintCheckNumber As Integer

        ' The schema is defined first, so an empty range still yields a typed, empty "Record"
        ' table.
        ldtPayroll = New DataTable( "Record" )
        ldtPayroll.Columns.Add( New DataColumn( "Date", Type.GetType( "System.DateTime" ) ) )
        ldtPayroll.Columns.Add( New DataColumn( "Status", Type.GetType( "System.Int32" ) ) )
        ldtPayroll.Columns.Add( New DataColumn( "CheckNumber", Type.GetType( "System.String" ) ) )
        ldtPayroll.Columns.Add( New DataColumn( "Id", Type.GetType( "System.Int32" ) ) )
        ldtPayroll.Columns.Add( New DataColumn( "SSAN", Type.GetType( "System.String" ) ) )
        ldtPayroll.Columns.Add( New DataColumn( "LastName", Type.GetType( "System.String" ) ) )
        ldtPayroll.Columns.Add( New DataColumn( "FirstName", Type.GetType( "System.String" ) ) )
        ldtPayroll.Columns.Add( New DataColumn( "MiddleName", Type.GetType( "System.String" ) ) )
        ldtPayroll.Columns.Add( New DataColumn( "NetPay", Type.GetType( "System.Decimal" ) ) )

        ldsDS = New DataSet(  )
        ldsDS.Tables.Add( ldtPayroll )

        ' The open check comes after the empty table is built and before any command is created.
        If ( Not ( go_Company.IsOpen ) ) Then Throw ( New CompanyNotOpenException(  ) )

        lcolCBX = New OleDbCommand(  )
        lcolCBX.Connection = go_Company.Connection

        With lcolCBX
            ' The join uses aPa.IdRc = aRc.Id. BETWEEN is inclusive, and the dates are joined as
            ' text inside DTCHAR, the same way as in PayrollRecords.
            .CommandText = "SELECT aPa.PayDate, aPa.Status, aPa.CheckNumber, aPa.NetPay, aRc.Id, aRc.SSAN, aRc.LastName, aRc.FirstName, aRc.MiddleName" & _
                           " FROM aPa, aRc" & _
                           " WHERE aPa.IdRc = aRc.Id AND PayDate BETWEEN " & DTCHAR & DateStart & DTCHAR & " AND " & DTCHAR & DateEnd & DTCHAR & _
                           " ORDER BY PayDate, aPa.Id;"
            ldrPRecord = .ExecuteReader(  )

            While ( ldrPRecord.Read(  ) )

                ' As in PayrollRecords, -1 becomes "None" and any other check number is kept as
                ' the field's own text.
                lintCheckNumber = CType( ldrPRecord.Item( "CheckNumber" ), Integer )
                If ( lintCheckNumber = -1 ) Then
                    lstrCheckNumber = "None"

                Else
                    lstrCheckNumber = ldrPRecord.Item( "CheckNumber" )

                End If

                ' One table row per reader row, with the same column mapping as the payroll record
                ' table.
                ldrPayroll = ldtPayroll.NewRow(  )
                ldrPayroll( "Date" ) = ldrPRecord.Item( "PayDate" )
                ldrPayroll( "Status" ) = ldrPRecord.Item( "Status" )
                ldrPayroll( "CheckNumber" ) = lstrCheckNumber
                ldrPayroll( "Id" ) = ldrPRecord.Item( "Id" )
                ldrPayroll( "SSAN" ) = ldrPRecord.Item( "SSAN" )
                ldrPayroll( "LastName" ) = ldrPRecord.Item( "LastName" )
                ldrPayroll( "FirstName" ) = ldrPRecord.Item( "FirstName" )
                ldrPayroll( "MiddleName" ) = ldrPRecord.Item( "MiddleName" )
                ldrPayroll( "NetPay" ) = ldrPRecord.Item( "NetPay" )

                ldtPayroll.Rows.Add( ldrPayroll )

            End While

        End With

        ' Closing the reader releases the shared connection before the DataSet is returned.
        ldrPRecord.Close(  )

        Return ( ldsDS )

    End Function

#End Region

#Region " Menses Section For Summary Report "

    ''' <summary>
    ''' Builds a "Summary" table of totals per pay or deposit date, in up to four sections chosen by
    ''' the flags. Each nonzero item becomes a row with an amount in Debit or in Credit, labelled by
    ''' GetIdent. If all four flags are False, the result is an empty typed table.
    ''' </summary>
    Public Shared Function Summary( ByVal DateStart As Date, _
                                    ByVal DateEnd As Date, _
                                    ByVal IncludePayroll As Boolean, _
                                    ByVal IncludeTaxDeposits As Boolean, _
                                    ByVal IncludeDeductionPayments As Boolean, _
                                    ByVal IncludeForm1099 As Boolean ) As DataSet
        ' One loop variable is shared by all four sections. Each For Each reassigns it from that
        ' section's own date list.
        Dim ldtDate As Date

        Dim lcolCBX As OleDbCommand
        Dim ldrCBX As OleDbDataReader
        Dim ldsDS As DataSet

        Dim ldtSummary As DataTable
        Dim ldrSummary As DataRow

        Dim llelstArray As ArrayList

        Dim lsngLCTR, lsngLCTR2 As Integer
        Dim lstrIdent As IdentType

        ' Each structure holds slot arrays from clsRpTax. The loops below read them from index 1
        ' and pass each index as the record Id to GetIdent.
        Dim lrpPayInfoPa As clsRpTax.PaAddupType
        Dim lrpPayInfoPmt As clsRpTax.PmtAddupType
        Dim lrpPayInfoPy As clsRpTax.PyAddupType

#Region " Initialise Data Table "

        ' Every row added below fills all five columns. The one that does not apply of Debit and
        ' Credit is set to 0.
        ldtSummary = New DataTable( "Summary" )
        ldtSummary.Columns.Add( New DataColumn( "Date", Type.GetType( "System.DateTime" ) ) )
        ldtSummary.Columns.Add( New DataColumn( "Description", Type.GetType( "System.String" ) ) )
        ldtSummary.Columns.Add( New DataColumn( "Abbreviation", Type.GetType( "System.String" ) ) )
        ldtSummary.Columns.Add( New DataColumn( "Debit", Type.GetType( "System.Decimal" ) ) )
        ldtSummary.Columns.Add( New DataColumn( "Credit", Type.GetType( "System.Decimal" ) ) )

        ldsDS = New DataSet(  )
        ldsDS.Tables.Add( ldtSummary )

#End Region

#Region " Check For A Valid Company "

        ' Checked before the year test and before any command, so a closed company always throws
        ' CompanyNotOpenException first.
        If ( Not ( go_Company.IsOpen ) ) Then Throw ( New CompanyNotOpenException(  ) )

#End Region

#Region " Check For Year Changes "

        '----- Date Check -----
        If ( ( DateStart.Year.ToString <> go_Program.Year ) Or ( DateEnd.Year.ToString <> go_Program.Year ) ) Then
            ' Both ends are compared as text with go_Program.Year, and either one failing throws.
            ' A range that starts in one year and ends in the next throws even when one end
            ' matches.
            Throw ( New InvalidReportingDateException(  ) )
        End If

#End Region

        ' One command object serves the payroll and both deposit sections. Only its CommandText
        ' changes between them.
        lcolCBX = New OleDbCommand(  )
        lcolCBX.Connection = go_Company.Connection

#Region " Payroll Section "

        ' Payroll block: for each distinct pay date, it adds income and company deduction debits,
        ' then net pay, employee deduction and non-monetary income credits.
        If ( IncludePayroll ) Then

#Region " Get List Of Pay Dates "

            ' A fresh list per section keeps dates found by one section out of another section's
            ' loop.
            llelstArray = New ArrayList(  )

            With lcolCBX
                ' There is no ORDER BY, so the rows follow the order the provider returns the
                ' distinct dates. The Status filter is the literal 1.
                .CommandText = "SELECT DISTINCT PayDate" & _
                               " FROM aPy" & _
                               " WHERE PayDate BETWEEN " & DTCHAR & DateStart & DTCHAR & " AND " & DTCHAR & DateEnd & DTCHAR & " AND Status = " & 1

                ldrCBX = .ExecuteReader(  )
            End With

            ' Each PayDate is converted to Date before it is stored, so the For Each below can
            ' assign it to ldtDate.
            While ( ldrCBX.Read(  ) )
                llelstArray.Add( CType( ldrCBX.Item( "PayDate" ), Date ) )

            End While

            ' The reader must be closed before the loop, because PyAddup and GetIdent run their
            ' own commands on the same connection.
            ldrCBX.Close(  )

#End Region

#Region " Get List Of Totals For Each Payroll "

            If ( llelstArray.Count > 0 ) Then
                ' Each list element is converted back to Date as it is assigned to ldtDate.
                For Each ldtDate In llelstArray

                    ' Passing the same date as start and end limits the totals to the one pay
                    ' date. The two False arguments are passed as they stand.
                    lrpPayInfoPy = clsRpTax.PyAddup( ldtDate, ldtDate, False, False )

#Region " Company Incomes "

                    ' The slot index doubles as the aCoInc Id given to GetIdent, so slot 0 is
                    ' never read. If the upper bound is 0, the loop runs no times.
                    For lsngLCTR = 1 To lrpPayInfoPy.IncData.GetUpperBound( 0 )

                        ' A slot needs both its flag and a nonzero amount. And evaluates both
                        ' sides.
                        If ( ( lrpPayInfoPy.IncData( lsngLCTR ).HasIncData ) And ( lrpPayInfoPy.IncData( lsngLCTR ).Amount <> 0 ) ) Then

                            lstrIdent = GetIdent( lsngLCTR, RenbeTix.Support.cEnum.ExFamily.Income )

                            ldrSummary = ldtSummary.NewRow(  )
                            ldrSummary( "Date" ) = ldtDate
                            ldrSummary( "Description" ) = lstrIdent.Title
                            ldrSummary( "Abbreviation" ) = lstrIdent.Abbreviation
                            ' Incomes go to Debit. For example, a 1000 income is balanced by an
                            ' 800 net pay credit and a 200 deduction credit in the blocks below.
                            ldrSummary( "Debit" ) = lrpPayInfoPy.IncData( lsngLCTR ).Amount
                            ldrSummary( "Credit" ) = 0
                            ldtSummary.Rows.Add( ldrSummary )

                        End If

                    Next lsngLCTR

#End Region

#Region " Company Deductions "

                    ' And and AndAlso share one precedence level and group left to right. The flag
                    ' and amount tests both run, and the payer test runs only when both hold.
                    For lsngLCTR = 1 To lrpPayInfoPy.DedData.GetUpperBound( 0 )

                        If ( ( lrpPayInfoPy.DedData( lsngLCTR ).HasDedData ) And _
                             ( lrpPayInfoPy.DedData( lsngLCTR ).Amount <> 0 ) AndAlso _
                             ( lrpPayInfoPy.DedData( lsngLCTR ).Payer = RenbeTix.Support.cEnum.DedPayer.Company ) ) Then

                            lstrIdent = GetIdent( lsngLCTR, RenbeTix.Support.cEnum.ExFamily.Deduction )

                            ldrSummary = ldtSummary.NewRow(  )
                            ldrSummary( "Date" ) = ldtDate
                            ldrSummary( "Description" ) = lstrIdent.Title
                            ldrSummary( "Abbreviation" ) = lstrIdent.Abbreviation
                            ' A company-paid deduction line also meets the employee block's test
                            ' below. It therefore appears as a debit here and again as a credit
                            ' there, for example 50 and 50.
                            ldrSummary( "Debit" ) = lrpPayInfoPy.DedData( lsngLCTR ).Amount
                            ldrSummary( "Credit" ) = 0
                            ldtSummary.Rows.Add( ldrSummary )

                        End If
                    Next lsngLCTR
#End Region

#Region " Net Pay "

                    ' One Net Pay row is added for every pay date, even when TotalNet is 0. Every
                    ' other row type skips zero amounts.
                    ldrSummary = ldtSummary.NewRow(  )
                    ldrSummary( "Date" ) = ldtDate
                    ldrSummary( "Description" ) = "Net Pay"
                    ldrSummary( "Abbreviation" ) = "Net Pay"
                    ldrSummary( "Debit" ) = 0
                    ldrSummary( "Credit" ) = lrpPayInfoPy.TotalNet
                    ldtSummary.Rows.Add( ldrSummary )

#End Region

#Region " Employee Deductions "

                    ' Every slot with HasDedData and a nonzero amount is credited here, and the
                    ' index is used as the aCoDed Id.
                    For lsngLCTR = 1 To lrpPayInfoPy.DedData.GetUpperBound( 0 )

                        If ( ( lrpPayInfoPy.DedData( lsngLCTR ).HasDedData ) And _
                             ( lrpPayInfoPy.DedData( lsngLCTR ).Amount <> 0 ) ) Then

                            lstrIdent = GetIdent( lsngLCTR, RenbeTix.Support.cEnum.ExFamily.Deduction )

                            ldrSummary = ldtSummary.NewRow(  )
                            ldrSummary( "Date" ) = ldtDate
                            ldrSummary( "Description" ) = lstrIdent.Title
                            ldrSummary( "Abbreviation" ) = lstrIdent.Abbreviation
                            ldrSummary( "Debit" ) = 0
                            ldrSummary( "Credit" ) = lrpPayInfoPy.DedData( lsngLCTR ).Amount
                            ldtSummary.Rows.Add( ldrSummary )

                        End If
                    Next lsngLCTR

#End Region

#Region " Non-Monetary Incomes "

                    ' The income block above has no IsNonMonetary test, so a non-monetary income
                    ' of 40 is debited there and credited here. The two rows net to zero.
                    For lsngLCTR = 1 To lrpPayInfoPy.IncData.GetUpperBound( 0 )

                        If ( ( lrpPayInfoPy.IncData( lsngLCTR ).HasIncData ) And _
                             ( lrpPayInfoPy.IncData( lsngLCTR ).Amount <> 0 ) AndAlso _
                             ( lrpPayInfoPy.IncData( lsngLCTR ).IsNonMonetary ) ) Then

                            lstrIdent = GetIdent( lsngLCTR, RenbeTix.Support.cEnum.ExFamily.Income )

                            ldrSummary = ldtSummary.NewRow(  )
                            ldrSummary( "Date" ) = ldtDate
                            ldrSummary( "Description" ) = lstrIdent.Title
                            ldrSummary( "Abbreviation" ) = lstrIdent.Abbreviation
                            ldrSummary( "Debit" ) = 0
                            ldrSummary( "Credit" ) = lrpPayInfoPy.IncData( lsngLCTR ).Amount
                            ldtSummary.Rows.Add( ldrSummary )

                        End If

                    Next lsngLCTR

#End Region

                Next ldtDate

#End Region

            End If

        End If

#End Region

#Region " Tax Deposit Section "

        ' Tax deposit block: for each payment date, it lists the deposit lines as debits, then the
        ' payment total as a credit, then any refund lines as credits.
        If ( IncludeTaxDeposits ) Then

#Region " Get List Of Distinct Deposit Dates "

            llelstArray = New ArrayList(  )

            With lcolCBX
                ' Deposit dates come from aCoDpo joined to aPmt, filtered on aPmt.Status 1 and
                ' TaxDed code 1, with no ORDER BY.
                .CommandText = "SELECT DISTINCT DateOfPayment" & _
                               " FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo" & _
                               " WHERE DateOfPayment BETWEEN " & DTCHAR & DateStart & DTCHAR & " AND " & DTCHAR & DateEnd & DTCHAR & " AND aPmt.Status = " & 1 & " AND TaxDed = " & 1

                ldrCBX = .ExecuteReader(  )
            End With

            While ( ldrCBX.Read(  ) )
                llelstArray.Add( CType( ldrCBX.Item( "DateOfPayment" ), Date ) )

            End While

            ' Closed before the loop so that PmtAddup and GetIdent can use the connection.
            ldrCBX.Close(  )

#End Region

#Region " Get List Of All Info For Each Deposit "

            If ( llelstArray.Count > 0 ) Then
                For Each ldtDate In llelstArray

                    ' PmtAddup covers the single date. The TaxDed test below selects which of the
                    ' deposits it returns are reported in this section.
                    lrpPayInfoPmt = clsRpTax.PmtAddup( ldtDate, ldtDate )

                    ' The outer index is used as the aCoDpo Id at the DpoAmount lookup, so slot 0
                    ' is skipped.
                    For lsngLCTR = 1 To lrpPayInfoPmt.CoDpoData.GetUpperBound( 0 )

                        ' The deposit needs data, a nonzero payment amount and the Tax kind. The
                        ' last test runs only when the first two hold.
                        If ( ( lrpPayInfoPmt.CoDpoData( lsngLCTR ).HasDpoData ) And _
                             ( lrpPayInfoPmt.CoDpoData( lsngLCTR ).PaymentAmount <> 0 ) AndAlso _
                             ( lrpPayInfoPmt.CoDpoData( lsngLCTR ).TaxDed = RenbeTix.Support.cEnum.TaxDed.Tax ) ) Then

#Region " Deposit Details "

                            ' The inner index is the aCoDpoLine Id passed to GetIdent, and only
                            ' nonzero lines make rows.
                            For lsngLCTR2 = 1 To lrpPayInfoPmt.CoDpoData( lsngLCTR ).LineData.GetUpperBound( 0 )
                                If ( lrpPayInfoPmt.CoDpoData( lsngLCTR ).LineData( lsngLCTR2 ).Amount <> 0 ) Then
                                    lstrIdent = GetIdent( lsngLCTR2, RenbeTix.Support.cEnum.ExFamily.DpoLine )

                                    ldrSummary = ldtSummary.NewRow(  )
                                    ldrSummary( "Date" ) = ldtDate
                                    ldrSummary( "Description" ) = lstrIdent.Title
                                    ldrSummary( "Abbreviation" ) = lstrIdent.Abbreviation
                                    ' For example, lines of 300 and 200 give debits totalling 500,
                                    ' which the payment credit of 500 below balances.
                                    ldrSummary( "Debit" ) = lrpPayInfoPmt.CoDpoData( lsngLCTR ).LineData( lsngLCTR2 ).Amount
                                    ldrSummary( "Credit" ) = 0
                                    ldtSummary.Rows.Add( ldrSummary )

                                End If
                            Next lsngLCTR2

#End Region

#Region " Summary Totals "

                            ' Uses the outer deposit index with DpoAmount, so the title comes from
                            ' aCoDpo and the abbreviation is the literal '<None>'.
                            lstrIdent = GetIdent( lsngLCTR, RenbeTix.Support.cEnum.ExFamily.DpoAmount )

                            ldrSummary = ldtSummary.NewRow(  )
                            ldrSummary( "Date" ) = ldtDate
                            ldrSummary( "Description" ) = lstrIdent.Title
                            ldrSummary( "Abbreviation" ) = lstrIdent.Abbreviation
                            ldrSummary( "Debit" ) = 0
                            ' The whole PaymentAmount is credited once per deposit, after all of
                            ' its line debits.
                            ldrSummary( "Credit" ) = lrpPayInfoPmt.CoDpoData( lsngLCTR ).PaymentAmount
                            ldtSummary.Rows.Add( ldrSummary )

#End Region

#Region " Show Any Refunds "

                            ' The detail loop above already debited every nonzero line, refunds
                            ' included. A refund line of 50 therefore shows as a 50 debit and a 50
                            ' credit.
                            For lsngLCTR2 = 1 To lrpPayInfoPmt.CoDpoData( lsngLCTR ).LineData.GetUpperBound( 0 )

                                If ( ( lrpPayInfoPmt.CoDpoData( lsngLCTR ).LineData( lsngLCTR2 ).Amount <> 0 ) AndAlso ( lrpPayInfoPmt.CoDpoData( lsngLCTR ).LineData( lsngLCTR2 ).IsRefund ) ) Then
                                    ' GetIdent sends DpoLineRefund to the same aCoDpoLine query as
                                    ' DpoLine, so the refund row has the same title as its detail
                                    ' row.
                                    lstrIdent = GetIdent( lsngLCTR2, RenbeTix.Support.cEnum.ExFamily.DpoLineRefund )

                                    ldrSummary = ldtSummary.NewRow(  )
                                    ldrSummary( "Date" ) = ldtDate
                                    ldrSummary( "Description" ) = lstrIdent.Title
                                    ldrSummary( "Abbreviation" ) = lstrIdent.Abbreviation
                                    ldrSummary( "Debit" ) = 0
                                    ldrSummary( "Credit" ) = lrpPayInfoPmt.CoDpoData( lsngLCTR ).LineData( lsngLCTR2 ).Amount
                                    ldtSummary.Rows.Add( ldrSummary )

                                End If

                            Next lsngLCTR2

#End Region

                        End If

                    Next lsngLCTR
                Next ldtDate

#End Region

            End If

        End If

#End Region

#Region " Deduction Deposit Section "

        ' Deduction deposit block: the same steps as the tax deposit block, but selected by TaxDed
        ' code 2 and by the Deduction kind.
        If ( IncludeDeductionPayments ) Then

#Region " Get List Of Distinct Deposit Dates "

            llelstArray = New ArrayList(  )

            With lcolCBX
                ' Differs from the tax deposit date query only in the TaxDed value.
                .CommandText = "SELECT DISTINCT DateOfPayment" & _
                               " FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo" & _
                               " WHERE DateOfPayment BETWEEN " & DTCHAR & DateStart & DTCHAR & " AND " & DTCHAR & DateEnd & DTCHAR & " AND aPmt.Status = " & 1 & " AND TaxDed = " & 2

                ldrCBX = .ExecuteReader(  )
            End With

            While ( ldrCBX.Read(  ) )
                llelstArray.Add( CType( ldrCBX.Item( "DateOfPayment" ), Date ) )

            End While

            ' Closed before PmtAddup and GetIdent issue their own commands.
            ldrCBX.Close(  )

#End Region

#Region " Get List Of All Info For Each Deposit "

            If ( llelstArray.Count > 0 ) Then
                For Each ldtDate In llelstArray

                    ' The single-date call may return deposits of either kind, and the Deduction
                    ' test below picks this section's deposits.
                    lrpPayInfoPmt = clsRpTax.PmtAddup( ldtDate, ldtDate )

                    For lsngLCTR = 1 To lrpPayInfoPmt.CoDpoData.GetUpperBound( 0 )

                        ' The payment amount test and the kind test follow the same left-to-right
                        ' rule as in the tax block.
                        If ( ( lrpPayInfoPmt.CoDpoData( lsngLCTR ).HasDpoData ) And _
                             ( lrpPayInfoPmt.CoDpoData( lsngLCTR ).PaymentAmount <> 0 ) AndAlso _
                             ( lrpPayInfoPmt.CoDpoData( lsngLCTR ).TaxDed = RenbeTix.Support.cEnum.TaxDed.Deduction ) ) Then

#Region " Deposit Details "

                            ' The inner index is the aCoDpoLine Id, and only nonzero lines become
                            ' debits.
                            For lsngLCTR2 = 1 To lrpPayInfoPmt.CoDpoData( lsngLCTR ).LineData.GetUpperBound( 0 )
                                If ( lrpPayInfoPmt.CoDpoData( lsngLCTR ).LineData( lsngLCTR2 ).Amount <> 0 ) Then
                                    lstrIdent = GetIdent( lsngLCTR2, RenbeTix.Support.cEnum.ExFamily.DpoLine )

                                    ldrSummary = ldtSummary.NewRow(  )
                                    ldrSummary( "Date" ) = ldtDate
                                    ldrSummary( "Description" ) = lstrIdent.Title
                                    ldrSummary( "Abbreviation" ) = lstrIdent.Abbreviation
                                    ldrSummary( "Debit" ) = lrpPayInfoPmt.CoDpoData( lsngLCTR ).LineData( lsngLCTR2 ).Amount
                                    ldrSummary( "Credit" ) = 0
                                    ldtSummary.Rows.Add( ldrSummary )

                                End If
                            Next lsngLCTR2

#End Region

#Region " Summary Totals "

                            ' The outer index is the aCoDpo Id for the deposit title.
                            lstrIdent = GetIdent( lsngLCTR, RenbeTix.Support.cEnum.ExFamily.DpoAmount )

                            ldrSummary = ldtSummary.NewRow(  )
                            ldrSummary( "Date" ) = ldtDate
                            ldrSummary( "Description" ) = lstrIdent.Title
                            ldrSummary( "Abbreviation" ) = lstrIdent.Abbreviation
                            ldrSummary( "Debit" ) = 0
                            ldrSummary( "Credit" ) = lrpPayInfoPmt.CoDpoData( lsngLCTR ).PaymentAmount
                            ldtSummary.Rows.Add( ldrSummary )

#End Region

#Region " Show Any Refunds "

                            ' As in the tax block, a refund line is debited above and credited
                            ' here.
                            For lsngLCTR2 = 1 To lrpPayInfoPmt.CoDpoData( lsngLCTR ).LineData.GetUpperBound( 0 )

                                If ( ( lrpPayInfoPmt.CoDpoData( lsngLCTR ).LineData( lsngLCTR2 ).Amount <> 0 ) AndAlso ( lrpPayInfoPmt.CoDpoData( lsngLCTR ).LineData( lsngLCTR2 ).IsRefund ) ) Then
                                    lstrIdent = GetIdent( lsngLCTR2, RenbeTix.Support.cEnum.ExFamily.DpoLineRefund )

                                    ldrSummary = ldtSummary.NewRow(  )
                                    ldrSummary( "Date" ) = ldtDate
                                    ldrSummary( "Description" ) = lstrIdent.Title
                                    ldrSummary( "Abbreviation" ) = lstrIdent.Abbreviation
                                    ldrSummary( "Debit" ) = 0
                                    ldrSummary( "Credit" ) = lrpPayInfoPmt.CoDpoData( lsngLCTR ).LineData( lsngLCTR2 ).Amount
                                    ldtSummary.Rows.Add( ldrSummary )

                                End If

                            Next lsngLCTR2

#End Region

                        End If

                    Next lsngLCTR
                Next ldtDate

#End Region

            End If

        End If

#End Region

#Region " Form 1099 Section "

        ' Form 1099 block: for each aPa pay date, it adds compensation debits, then net pay, tax
        ' withheld and non-monetary compensation credits.
        If ( IncludeForm1099 ) Then

#Region " Get List Of Pay Dates "

            llelstArray = New ArrayList(  )

            ' A new command on the same connection replaces the shared one. The earlier sections
            ' have closed their readers by this point.
            lcolCBX = New OleDbCommand(  )
            lcolCBX.Connection = go_Company.Connection

            With lcolCBX
                ' Distinct aPa pay dates with Status 1 in the range, with no ORDER BY.
                .CommandText = "SELECT DISTINCT PayDate" & _
                               " FROM aPa" & _
                               " WHERE PayDate BETWEEN " & DTCHAR & DateStart & DTCHAR & " AND " & DTCHAR & DateEnd & DTCHAR & " AND Status = " & 1

                ldrCBX = .ExecuteReader(  )
            End With

            While ( ldrCBX.Read(  ) )
                llelstArray.Add( CType( ldrCBX.Item( "PayDate" ), Date ) )

            End While

            ' Closed before PaAddup and GetIdent run their own commands.
            ldrCBX.Close(  )

#End Region

#Region " Get List Of Totals For Each Payroll "

            If ( llelstArray.Count > 0 ) Then
                For Each ldtDate In llelstArray

                    ' Same date as start and end, so the totals cover one pay date. The False
                    ' argument is passed as it stands.
                    lrpPayInfoPa = clsRpTax.PaAddup( ldtDate, ldtDate, False )

#Region " Compensations "

                    ' The slot index is the aCoCmp Id given to GetIdent, and slot 0 is skipped.
                    For lsngLCTR = 1 To lrpPayInfoPa.CmpData.GetUpperBound( 0 )

                        If ( ( lrpPayInfoPa.CmpData( lsngLCTR ).HasCmpData ) And ( lrpPayInfoPa.CmpData( lsngLCTR ).Amount <> 0 ) ) Then

                            lstrIdent = GetIdent( lsngLCTR, RenbeTix.Support.cEnum.ExFamily.Compensation )

                            ldrSummary = ldtSummary.NewRow(  )
                            ldrSummary( "Date" ) = ldtDate
                            ldrSummary( "Description" ) = lstrIdent.Title
                            ldrSummary( "Abbreviation" ) = lstrIdent.Abbreviation
                            ' Compensation goes to Debit and is balanced by the net pay, tax and
                            ' non-monetary credits below.
                            ldrSummary( "Debit" ) = lrpPayInfoPa.CmpData( lsngLCTR ).Amount
                            ldrSummary( "Credit" ) = 0
                            ldtSummary.Rows.Add( ldrSummary )

                        End If

                    Next lsngLCTR

#End Region

#Region " Net Pay "

                    ' A Net Pay row is added for each 1099 pay date, even when TotalNet is 0.
                    ldrSummary = ldtSummary.NewRow(  )
                    ldrSummary( "Date" ) = ldtDate
                    ldrSummary( "Description" ) = "Net Pay"
                    ldrSummary( "Abbreviation" ) = "Net Pay"
                    ldrSummary( "Debit" ) = 0
                    ldrSummary( "Credit" ) = lrpPayInfoPa.TotalNet
                    ldtSummary.Rows.Add( ldrSummary )

#End Region

#Region " Taxes Withheld "

                    ' The slot index is the aCoTax Id, and withheld taxes are credited.
                    For lsngLCTR = 1 To lrpPayInfoPa.TaxData.GetUpperBound( 0 )

                        If ( ( lrpPayInfoPa.TaxData( lsngLCTR ).HasTaxData ) And ( lrpPayInfoPa.TaxData( lsngLCTR ).Amount <> 0 ) ) Then

                            lstrIdent = GetIdent( lsngLCTR, RenbeTix.Support.cEnum.ExFamily.Tax )

                            ldrSummary = ldtSummary.NewRow(  )
                            ldrSummary( "Date" ) = ldtDate
                            ldrSummary( "Description" ) = lstrIdent.Title
                            ldrSummary( "Abbreviation" ) = lstrIdent.Abbreviation
                            ldrSummary( "Debit" ) = 0
                            ldrSummary( "Credit" ) = lrpPayInfoPa.TaxData( lsngLCTR ).Amount
                            ldtSummary.Rows.Add( ldrSummary )

                        End If
                    Next lsngLCTR

#End Region

#Region " Non-Monetary Compensations "

                    ' The compensation block has no IsNonMonetary test, so a non-monetary item is
                    ' debited there and credited here for the same amount.
                    For lsngLCTR = 1 To lrpPayInfoPa.CmpData.GetUpperBound( 0 )

                        If ( ( lrpPayInfoPa.CmpData( lsngLCTR ).HasCmpData ) And _
                             ( lrpPayInfoPa.CmpData( lsngLCTR ).Amount <> 0 ) AndAlso _
                             ( lrpPayInfoPa.CmpData( lsngLCTR ).IsNonMonetary ) ) Then

                            lstrIdent = GetIdent( lsngLCTR, RenbeTix.Support.cEnum.ExFamily.Compensation )

                            ldrSummary = ldtSummary.NewRow(  )
                            ldrSummary( "Date" ) = ldtDate
                            ldrSummary( "Description" ) = lstrIdent.Title
                            ldrSummary( "Abbreviation" ) = lstrIdent.Abbreviation
                            ldrSummary( "Debit" ) = 0
                            ldrSummary( "Credit" ) = lrpPayInfoPa.CmpData( lsngLCTR ).Amount
                            ldtSummary.Rows.Add( ldrSummary )

                        End If

                    Next lsngLCTR

#End Region

                Next ldtDate

#End Region

            End If

        End If

#End Region

        ' Rows come in section order (payroll, tax deposits, deduction deposits, 1099), then by
        ' date within a section, not by date across the whole table.
        Return ( ldsDS )

    End Function

#End Region

#Region " Menses Section For Detail Report "

    ''' <summary>
    ''' Builds a "Detail" table with one row per nonzero item of each pay record or payment. Each
    ''' row carries the person or payee, the check number, the checking account and a ReportingType
    ''' code. The flags choose the same four sections as in Summary.
    ''' </summary>
    Public Shared Function Detail( ByVal DateStart As Date, _
                                   ByVal DateEnd As Date, _
                                   ByVal IncludePayroll As Boolean, _
                                   ByVal IncludeTaxDeposits As Boolean, _
                                   ByVal IncludeDeductionPayments As Boolean, _
                                   ByVal IncludeForm1099 As Boolean ) As DataSet

        ' Holds either the stored deduction amount or the one computed for calculation code 15.
        Dim lcytDeduction As Decimal

        Dim lcolCBX As OleDbCommand
        Dim ldsDS As DataSet
        Dim lcolDA As OleDbDataAdapter

        Dim lclsPaCmp As clsPaCmp
        Dim lclsPaTax As clsPaTax

        Dim lclsPmtLine As clsPmtLine
        Dim lclsPyDed As clsPyDed
        Dim lclsPyInc As clsPyInc

        Dim lstrIdent As IdentType
        Dim lstrCheckNumber As String

        Dim lclsPa As clsPa
        Dim lclsPy As clsPy
        Dim lclsPmt As clsPmt

        Dim lclsCoDpo As clsCoDpo
        Dim lclsEm As clsEm
        Dim lclsRc As clsRc

        Dim ldtDetail As DataTable
        Dim ldtTable As DataTable
        Dim ldrDetail As DataRow
        Dim ldrTable As DataRow

#Region " Initiate DataSet "

        ' The table has thirteen columns. Person columns hold "<None>" on deposit rows, and Type
        ' tells the kinds of row apart.
        ldtDetail = New DataTable( "Detail" )
        ldtDetail.Columns.Add( New DataColumn( "Date", Type.GetType( "System.DateTime" ) ) )
        ldtDetail.Columns.Add( New DataColumn( "CheckNumber", Type.GetType( "System.String" ) ) )
        ldtDetail.Columns.Add( New DataColumn( "CheckingAccountId", Type.GetType( "System.Int32" ) ) )
        ldtDetail.Columns.Add( New DataColumn( "SSAN", Type.GetType( "System.String" ) ) )
        ldtDetail.Columns.Add( New DataColumn( "LastName", Type.GetType( "System.String" ) ) )
        ldtDetail.Columns.Add( New DataColumn( "FirstName", Type.GetType( "System.String" ) ) )
        ldtDetail.Columns.Add( New DataColumn( "MiddleName", Type.GetType( "System.String" ) ) )
        ldtDetail.Columns.Add( New DataColumn( "Id", Type.GetType( "System.Int32" ) ) )
        ' Filled with ppxEnum.ReportingType values, so callers can group rows without parsing
        ' Description.
        ldtDetail.Columns.Add( New DataColumn( "Type", Type.GetType( "System.Int32" ) ) )
        ldtDetail.Columns.Add( New DataColumn( "Description", Type.GetType( "System.String" ) ) )
        ldtDetail.Columns.Add( New DataColumn( "Abbreviation", Type.GetType( "System.String" ) ) )
        ldtDetail.Columns.Add( New DataColumn( "Debit", Type.GetType( "System.Decimal" ) ) )
        ldtDetail.Columns.Add( New DataColumn( "Credit", Type.GetType( "System.Decimal" ) ) )

        ldsDS = New DataSet(  )
        ldsDS.Tables.Add( ldtDetail )

#End Region

#Region " Check For A Valid Company "

        ' The open check runs before the year check and before any command.
        If ( Not go_Company.IsOpen ) Then Throw ( New CompanyNotOpenException(  ) )

#End Region

#Region " Check For Year Change "

        '----- Date Check -----
        If ( ( DateStart.Year.ToString <> go_Program.Year ) Or ( DateEnd.Year.ToString <> go_Program.Year ) ) Then
            ' Same year rule as Summary: both ends must match go_Program.Year as text.
            Throw ( New InvalidReportingDateException(  ) )
        End If

#End Region

        ' One command object is reused by all four sections. Each section sets only its
        ' CommandText.
        lcolCBX = New OleDbCommand(  )
        lcolCBX.Connection = go_Company.Connection

#Region " Payroll Section "

        If ( IncludePayroll ) Then
            With lcolCBX
                ' Only aPy Ids are selected. The join to aEm exists so rows can be ordered by pay
                ' date and then by the person's ListPosition.
                .CommandText = "SELECT aPy.Id" & _
                                " FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm" & _
                                " WHERE PayDate BETWEEN " & DTCHAR & DateStart & DTCHAR & " AND " & DTCHAR & DateEnd & DTCHAR & " AND aPy.Status = " & 1 & _
                                " ORDER BY aPy.PayDate, aEm.ListPosition"

                ' A new adapter wraps the shared command each time, so it runs whatever
                ' CommandText was just set.
                lcolDA = New OleDbDataAdapter
                lcolDA.SelectCommand = lcolCBX

                ldtTable = New DataTable(  )
                ' Fill buffers every Id and closes its reader before the loop, so that the clsPy
                ' and clsEm loads and GetIdent can run their own commands.
                lcolDA.Fill( ldtTable )

                For Each ldrTable In ldtTable.Rows

#Region " Get Pay Information "

                    ' The pay record is loaded by Id with False passed as it stands, and the
                    ' person is loaded from its IdEm.
                    lclsPy = New clsPy( CType( ldrTable( "Id" ), Integer ), False )
                    lclsEm = New clsEm( lclsPy.IdEm, False )

                    ' -1 becomes "None", and any other value is converted to text. The result is
                    ' reused for every row of this pay record.
                    Select Case ( lclsPy.CheckNumber )
                        Case ( -1 )
                            lstrCheckNumber = "None"

                        Case Else
                            lstrCheckNumber = CType( lclsPy.CheckNumber, String )

                    End Select

#End Region

#Region " Company Incomes "

                    ' Id holds the income's IdCoInc, unlike PayrollRecords where Id is the person.
                    For Each lclsPyInc In lclsPy.IncAL

#Region " Report Only If A Dollar Amount Was Given "

                        If ( lclsPyInc.Amount <> 0 ) Then

                            ' A lookup query runs for every row added.
                            lstrIdent = GetIdent( lclsPyInc.IdCoInc, RenbeTix.Support.cEnum.ExFamily.Income )

                            ldrDetail = ldtDetail.NewRow(  )
                            ldrDetail( "Date" ) = lclsPy.PayDate
                            ldrDetail( "CheckNumber" ) = lstrCheckNumber
                            ldrDetail( "CheckingAccountId" ) = lclsPy.IdCkAct
                            ldrDetail( "SSAN" ) = lclsEm.SSAN
                            ldrDetail( "LastName" ) = lclsEm.Name.Last
                            ldrDetail( "FirstName" ) = lclsEm.Name.First
                            ldrDetail( "MiddleName" ) = lclsEm.Name.Middle
                            ldrDetail( "Id" ) = lclsPyInc.IdCoInc
                            ldrDetail( "Type" ) = ppxEnum.ReportingType.Income
                            ldrDetail( "Description" ) = lstrIdent.Title
                            ldrDetail( "Abbreviation" ) = lstrIdent.Abbreviation
                            ldrDetail( "Debit" ) = lclsPyInc.Amount
                            ldrDetail( "Credit" ) = 0
                            ldtDetail.Rows.Add( ldrDetail )

                        End If

#End Region

                    Next lclsPyInc

#End Region

#Region " Company Deductions "

                    ' Only deductions whose Payer is Company are debited in this block.
                    For Each lclsPyDed In lclsPy.DedAL
                        If ( lclsPyDed.Payer = cEnum.DedPayer.Company ) Then

                            ' A deduction with calculation code 15 gets its amount from
                            ' clsPy.CalculateCoDed with the pay date. Any other code uses the
                            ' stored Amount.
                            If ( lclsPyDed.Calculation = 15 ) Then
                                lcytDeduction = clsPy.CalculateCoDed( lclsPyDed, lclsPy.PayDate )
                            Else
                                lcytDeduction = lclsPyDed.Amount
                            End If

                            ' The zero test is applied to the final amount, so a computed 0 also
                            ' adds no row.
                            If ( lcytDeduction <> 0 ) Then
                                lstrIdent = GetIdent( lclsPyDed.IdCoDed, RenbeTix.Support.cEnum.ExFamily.Deduction )

                                ldrDetail = ldtDetail.NewRow(  )
                                ldrDetail( "Date" ) = lclsPy.PayDate
                                ldrDetail( "CheckNumber" ) = lstrCheckNumber
                                ldrDetail( "CheckingAccountId" ) = lclsPy.IdCkAct
                                ldrDetail( "SSAN" ) = lclsEm.SSAN
                                ldrDetail( "LastName" ) = lclsEm.Name.Last
                                ldrDetail( "FirstName" ) = lclsEm.Name.First
                                ldrDetail( "MiddleName" ) = lclsEm.Name.Middle
                                ldrDetail( "Id" ) = lclsPyDed.IdCoDed
                                ldrDetail( "Type" ) = ppxEnum.ReportingType.CompanyPaid
                                ldrDetail( "Description" ) = lstrIdent.Title
                                ldrDetail( "Abbreviation" ) = lstrIdent.Abbreviation
                                ldrDetail( "Debit" ) = lcytDeduction
                                ldrDetail( "Credit" ) = 0
                                ldtDetail.Rows.Add( ldrDetail )

                            End If

                        End If
                    Next lclsPyDed

#End Region

#Region " Net Pay "

                    ' One Net Pay row per pay record, added even when NetPay is 0. Id is 0 because
                    ' no income or deduction record applies.
                    ldrDetail = ldtDetail.NewRow(  )
                    ldrDetail( "Date" ) = lclsPy.PayDate
                    ldrDetail( "SSAN" ) = lclsEm.SSAN
                    ldrDetail( "LastName" ) = lclsEm.Name.Last
                    ldrDetail( "FirstName" ) = lclsEm.Name.First
                    ldrDetail( "MiddleName" ) = lclsEm.Name.Middle
                    ldrDetail( "CheckNumber" ) = lstrCheckNumber
                    ldrDetail( "CheckingAccountId" ) = lclsPy.IdCkAct
                    ldrDetail( "Id" ) = 0
                    ldrDetail( "Type" ) = ppxEnum.ReportingType.NetPay
                    ldrDetail( "Description" ) = "Net Pay"
                    ldrDetail( "Abbreviation" ) = "Net Pay"
                    ldrDetail( "Debit" ) = 0
                    ldrDetail( "Credit" ) = lclsPy.NetPay
                    ldtDetail.Rows.Add( ldrDetail )

#End Region

#Region " Employee Deductions "

                    ' Loops over every deduction in DedAL and resolves its amount with the same
                    ' code 15 rule as the company block.
                    For Each lclsPyDed In lclsPy.DedAL
                        If ( lclsPyDed.Calculation = 15 ) Then
                            lcytDeduction = clsPy.CalculateCoDed( lclsPyDed, lclsPy.PayDate )
                        Else
                            lcytDeduction = lclsPyDed.Amount
                        End If
                        ' Every nonzero deduction is credited and typed TaxDeduction_Payroll, with
                        ' the IdCoDed as Id.
                        If ( lcytDeduction <> 0 ) Then
                            lstrIdent = GetIdent( lclsPyDed.IdCoDed, RenbeTix.Support.cEnum.ExFamily.Deduction )

                            ldrDetail = ldtDetail.NewRow(  )
                            ldrDetail( "Date" ) = lclsPy.PayDate
                            ldrDetail( "SSAN" ) = lclsEm.SSAN
                            ldrDetail( "CheckNumber" ) = lstrCheckNumber
                            ldrDetail( "CheckingAccountId" ) = lclsPy.IdCkAct
                            ldrDetail( "LastName" ) = lclsEm.Name.Last
                            ldrDetail( "FirstName" ) = lclsEm.Name.First
                            ldrDetail( "MiddleName" ) = lclsEm.Name.Middle
                            ldrDetail( "Id" ) = lclsPyDed.IdCoDed
                            ldrDetail( "Type" ) = ppxEnum.ReportingType.TaxDeduction_Payroll
                            ldrDetail( "Description" ) = lstrIdent.Title
                            ldrDetail( "Abbreviation" ) = lstrIdent.Abbreviation
                            ldrDetail( "Debit" ) = 0
                            ldrDetail( "Credit" ) = lcytDeduction
                            ldtDetail.Rows.Add( ldrDetail )

                        End If
                    Next lclsPyDed

#End Region

#Region " Non-Monetary Incomes "

                    For Each lclsPyInc In lclsPy.IncAL

#Region " Report If It has A Dollar Amount And Marked As Non-Monetary "

                        ' Not binds tighter than And, so the test reads (Amount <> 0) And
                        ' NonMonetary. Both sides are evaluated.
                        If ( Not ( lclsPyInc.Amount = 0 ) And ( lclsPyInc.NonMonetary ) ) Then
                            lstrIdent = GetIdent( lclsPyInc.IdCoInc, RenbeTix.Support.cEnum.ExFamily.Income )

                            ldrDetail = ldtDetail.NewRow(  )
                            ldrDetail( "Date" ) = lclsPy.PayDate
                            ldrDetail( "CheckNumber" ) = lstrCheckNumber
                            ldrDetail( "CheckingAccountId" ) = lclsPy.IdCkAct
                            ldrDetail( "SSAN" ) = lclsEm.SSAN
                            ldrDetail( "LastName" ) = lclsEm.Name.Last
                            ldrDetail( "FirstName" ) = lclsEm.Name.First
                            ldrDetail( "MiddleName" ) = lclsEm.Name.Middle
                            ldrDetail( "Id" ) = lclsPyInc.IdCoInc
                            ' The income block above debited this same item, so the
                            ' NonMonetary_Payroll credit offsets it.
                            ldrDetail( "Type" ) = ppxEnum.ReportingType.NonMonetary_Payroll
                            ldrDetail( "Description" ) = lstrIdent.Title
                            ldrDetail( "Abbreviation" ) = lstrIdent.Abbreviation
                            ldrDetail( "Debit" ) = 0
                            ldrDetail( "Credit" ) = lclsPyInc.Amount
                            ldtDetail.Rows.Add( ldrDetail )

                        End If

#End Region

                    Next lclsPyInc
                Next ldrTable
            End With

#End Region

        End If

#End Region

#Region " Deposit Section "

        ' Tax deposit payments: aPmt Ids with aCoDpo.TaxDed code 1 and aPmt.Status 1, with no
        ' ORDER BY.
        If ( IncludeTaxDeposits ) Then
            With lcolCBX
                .CommandText = "SELECT aPmt.Id" & _
                                " FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo" & _
                                " WHERE DateOfPayment BETWEEN " & DTCHAR & DateStart & DTCHAR & " AND " & DTCHAR & DateEnd & DTCHAR & _
                                " AND aCoDpo.TaxDed = " & 1 & " AND aPmt.Status = " & 1

                lcolDA = New OleDbDataAdapter
                lcolDA.SelectCommand = lcolCBX

                ldtTable = New DataTable(  )
                ' Fill buffers the payment Ids and closes its reader, so the object loads below
                ' can use the connection.
                lcolDA.Fill( ldtTable )

                For Each ldrTable In ldtTable.Rows

#Region " Get Black Box Data "

                    ' The payment is loaded by Id with True passed as it stands, and its deposit
                    ' record is loaded to supply the Payee.
                    lclsPmt = New clsPmt( CType( ldrTable( "Id" ), Integer ), True )
                    lclsCoDpo = New clsCoDpo( lclsPmt.IdCoDpo )

                    ' -1 becomes "None". Other check numbers become their text.
                    Select Case ( lclsPmt.CheckNumber )
                        Case ( -1 )
                            lstrCheckNumber = "None"

                        Case Else
                            lstrCheckNumber = CType( lclsPmt.CheckNumber, String )

                    End Select

#End Region

#Region " Deposit Details "

                    ' Each nonzero payment line becomes a DpoLine debit keyed by its IdCoDpoLine.
                    For Each lclsPmtLine In lclsPmt.LineAL
                        If ( lclsPmtLine.Amount <> 0 ) Then
                            lstrIdent = GetIdent( lclsPmtLine.IdCoDpoLine, RenbeTix.Support.cEnum.ExFamily.DpoLine )

#Region " Create New Row In Data Set "

                            ldrDetail = ldtDetail.NewRow(  )
                            ldrDetail( "Date" ) = lclsPmt.DateOfPayment
                            ldrDetail( "CheckNumber" ) = lstrCheckNumber
                            ldrDetail( "CheckingAccountId" ) = lclsPmt.IdCkAct
                            ' Payment rows have no person, so the name and SSAN columns get
                            ' "<None>" and LastName carries the deposit's Payee.
                            ldrDetail( "SSAN" ) = "<None>"
                            ldrDetail( "LastName" ) = lclsCoDpo.Payee
                            ldrDetail( "FirstName" ) = "<None>"
                            ldrDetail( "MiddleName" ) = "<None>"
                            ldrDetail( "Id" ) = lclsPmtLine.IdCoDpoLine
                            ldrDetail( "Type" ) = ppxEnum.ReportingType.DpoLine
                            ldrDetail( "Description" ) = lstrIdent.Title
                            ldrDetail( "Abbreviation" ) = lstrIdent.Abbreviation
                            ldrDetail( "Debit" ) = lclsPmtLine.Amount
                            ldrDetail( "Credit" ) = 0
                            ldtDetail.Rows.Add( ldrDetail )

#End Region

                        End If
                    Next lclsPmtLine

#End Region

#Region " Summary Totals "

                    ' The deposit Id selects the aCoDpo title, and the abbreviation is '<None>'
                    ' from the query.
                    lstrIdent = GetIdent( lclsPmt.IdCoDpo, RenbeTix.Support.cEnum.ExFamily.DpoAmount )

                    ldrDetail = ldtDetail.NewRow(  )
                    ldrDetail( "Date" ) = lclsPmt.DateOfPayment
                    ldrDetail( "CheckNumber" ) = lstrCheckNumber
                    ldrDetail( "CheckingAccountId" ) = lclsPmt.IdCkAct
                    ldrDetail( "SSAN" ) = "<None>"
                    ldrDetail( "LastName" ) = lclsCoDpo.Payee
                    ldrDetail( "FirstName" ) = "<None>"
                    ldrDetail( "MiddleName" ) = "<None>"
                    ' Id 0 and Type DpoAmount mark the payment total row.
                    ldrDetail( "Id" ) = 0
                    ldrDetail( "Type" ) = ppxEnum.ReportingType.DpoAmount
                    ldrDetail( "Description" ) = lstrIdent.Title
                    ldrDetail( "Abbreviation" ) = lstrIdent.Abbreviation
                    ldrDetail( "Debit" ) = 0
                    ' The total is credited once per payment, after all of its line debits.
                    ldrDetail( "Credit" ) = lclsPmt.PaymentAmount
                    ldtDetail.Rows.Add( ldrDetail )

#End Region

#Region " Show Any Refunds "

                    ' Refund lines were already debited in the detail loop, so each one is
                    ' credited here too.
                    For Each lclsPmtLine In lclsPmt.LineAL

                        If ( ( Not ( lclsPmtLine.Amount = 0 ) ) And ( lclsPmtLine.IsRefund ) ) Then
                            ' Uses the DpoLine family. GetIdent maps it to the same aCoDpoLine
                            ' query as DpoLineRefund.
                            lstrIdent = GetIdent( lclsPmtLine.IdCoDpoLine, RenbeTix.Support.cEnum.ExFamily.DpoLine )

                            ldrDetail = ldtDetail.NewRow(  )
                            ldrDetail( "Date" ) = lclsPmt.DateOfPayment
                            ldrDetail( "CheckNumber" ) = lstrCheckNumber
                            ldrDetail( "CheckingAccountId" ) = lclsPmt.IdCkAct
                            ldrDetail( "SSAN" ) = "<None>"
                            ldrDetail( "LastName" ) = lclsCoDpo.Payee
                            ldrDetail( "FirstName" ) = "<None>"
                            ldrDetail( "MiddleName" ) = "<None>"
                            ldrDetail( "Id" ) = lclsPmtLine.IdCoDpoLine
                            ' The Type value is the only field that tells this refund credit apart
                            ' from a plain line.
                            ldrDetail( "Type" ) = ppxEnum.ReportingType.DpoLineRefund
                            ldrDetail( "Description" ) = lstrIdent.Title
                            ldrDetail( "Abbreviation" ) = lstrIdent.Abbreviation
                            ldrDetail( "Debit" ) = 0
                            ldrDetail( "Credit" ) = lclsPmtLine.Amount
                            ldtDetail.Rows.Add( ldrDetail )

                        End If

                    Next lclsPmtLine

#End Region

                Next ldrTable
            End With

        End If

#End Region

#Region " Deduction Deposit Section "

        ' Deduction deposit payments: the same query shape as the tax deposits, with aCoDpo.TaxDed
        ' code 2.
        If ( IncludeDeductionPayments ) Then
            With lcolCBX
                .CommandText = "SELECT aPmt.Id" & _
                                " FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo" & _
                                " WHERE DateOfPayment BETWEEN " & DTCHAR & DateStart & DTCHAR & " AND " & DTCHAR & DateEnd & DTCHAR & _
                                " AND aCoDpo.TaxDed = " & 2 & " AND aPmt.Status = " & 1

                lcolDA = New OleDbDataAdapter
                lcolDA.SelectCommand = lcolCBX

                ldtTable = New DataTable(  )
                ' Buffered for the same reason as the tax deposit Ids.
                lcolDA.Fill( ldtTable )

                For Each ldrTable In ldtTable.Rows

#Region " Get Black Box Data "

                    ' The same loading steps as the tax deposit block.
                    lclsPmt = New clsPmt( CType( ldrTable( "Id" ), Integer ), True )
                    lclsCoDpo = New clsCoDpo( lclsPmt.IdCoDpo )

                    Select Case ( lclsPmt.CheckNumber )
                        Case ( -1 )
                            lstrCheckNumber = "None"

                        Case Else
                            lstrCheckNumber = CType( lclsPmt.CheckNumber, String )

                    End Select

#End Region

#Region " Deposit Details "

                    ' Nonzero lines become DpoLine debits.
                    For Each lclsPmtLine In lclsPmt.LineAL
                        If ( lclsPmtLine.Amount <> 0 ) Then
                            lstrIdent = GetIdent( lclsPmtLine.IdCoDpoLine, RenbeTix.Support.cEnum.ExFamily.DpoLine )

#Region " Create New Row In Data Set "

                            ldrDetail = ldtDetail.NewRow(  )
                            ldrDetail( "Date" ) = lclsPmt.DateOfPayment
                            ldrDetail( "CheckNumber" ) = lstrCheckNumber
                            ldrDetail( "CheckingAccountId" ) = lclsPmt.IdCkAct
                            ldrDetail( "SSAN" ) = "<None>"
                            ldrDetail( "LastName" ) = lclsCoDpo.Payee
                            ldrDetail( "FirstName" ) = "<None>"
                            ldrDetail( "MiddleName" ) = "<None>"
                            ldrDetail( "Id" ) = lclsPmtLine.IdCoDpoLine
                            ldrDetail( "Type" ) = ppxEnum.ReportingType.DpoLine
                            ldrDetail( "Description" ) = lstrIdent.Title
                            ldrDetail( "Abbreviation" ) = lstrIdent.Abbreviation
                            ldrDetail( "Debit" ) = lclsPmtLine.Amount
                            ldrDetail( "Credit" ) = 0
                            ldtDetail.Rows.Add( ldrDetail )

#End Region

                        End If
                    Next lclsPmtLine

#End Region

#Region " Summary Totals "

                    ' The deposit title comes from aCoDpo.
                    lstrIdent = GetIdent( lclsPmt.IdCoDpo, RenbeTix.Support.cEnum.ExFamily.DpoAmount )

                    ldrDetail = ldtDetail.NewRow(  )
                    ldrDetail( "Date" ) = lclsPmt.DateOfPayment
                    ldrDetail( "CheckNumber" ) = lstrCheckNumber
                    ldrDetail( "CheckingAccountId" ) = lclsPmt.IdCkAct
                    ldrDetail( "SSAN" ) = "<None>"
                    ldrDetail( "LastName" ) = lclsCoDpo.Payee
                    ldrDetail( "FirstName" ) = "<None>"
                    ldrDetail( "MiddleName" ) = "<None>"
                    ldrDetail( "Id" ) = 0
                    ldrDetail( "Type" ) = ppxEnum.ReportingType.DpoAmount
                    ldrDetail( "Description" ) = lstrIdent.Title
                    ldrDetail( "Abbreviation" ) = lstrIdent.Abbreviation
                    ldrDetail( "Debit" ) = 0
                    ldrDetail( "Credit" ) = lclsPmt.PaymentAmount
                    ldtDetail.Rows.Add( ldrDetail )

#End Region

#Region " Show Any Refunds "

                    ' Refund lines are credited after the payment total, as in the tax section.
                    For Each lclsPmtLine In lclsPmt.LineAL

                        If ( ( Not ( lclsPmtLine.Amount = 0 ) ) And ( lclsPmtLine.IsRefund ) ) Then
                            lstrIdent = GetIdent( lclsPmtLine.IdCoDpoLine, RenbeTix.Support.cEnum.ExFamily.DpoLine )

                            ldrDetail = ldtDetail.NewRow(  )
                            ldrDetail( "Date" ) = lclsPmt.DateOfPayment
                            ldrDetail( "CheckNumber" ) = lstrCheckNumber
                            ldrDetail( "CheckingAccountId" ) = lclsPmt.IdCkAct
                            ldrDetail( "SSAN" ) = "<None>"
                            ldrDetail( "LastName" ) = lclsCoDpo.Payee
                            ldrDetail( "FirstName" ) = "<None>"
                            ldrDetail( "MiddleName" ) = "<None>"
                            ldrDetail( "Id" ) = lclsPmtLine.IdCoDpoLine
                            ldrDetail( "Type" ) = ppxEnum.ReportingType.DpoLineRefund
                            ldrDetail( "Description" ) = lstrIdent.Title
                            ldrDetail( "Abbreviation" ) = lstrIdent.Abbreviation
                            ldrDetail( "Debit" ) = 0
                            ldrDetail( "Credit" ) = lclsPmtLine.Amount
                            ldtDetail.Rows.Add( ldrDetail )

                        End If

                    Next lclsPmtLine

#End Region

                Next ldrTable
            End With

        End If

#End Region

#Region " Form 1099 Section "

        ' Form 1099 pay records: aPa Ids with Status 1, ordered by pay date and then by the
        ' recipient's ListPosition.
        If ( IncludeForm1099 ) Then
            With lcolCBX
                .CommandText = "SELECT aPa.Id" & _
                               " FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc" & _
                               " WHERE PayDate BETWEEN " & DTCHAR & DateStart & DTCHAR & " AND " & DTCHAR & DateEnd & DTCHAR & _
                               " AND aPa.Status = " & 1 & _
                               " ORDER BY aPa.PayDate, aRc.ListPosition"

                lcolDA = New OleDbDataAdapter
                lcolDA.SelectCommand = lcolCBX

                ldtTable = New DataTable
                ' Ids are buffered so the clsPa and clsRc loads can query the connection.
                lcolDA.Fill( ldtTable )

                For Each ldrTable In ldtTable.Rows

#Region " Get Pay Information "

                    ' The pay record is loaded by Id with False passed as it stands, and the
                    ' recipient is loaded from its IdRc.
                    lclsPa = New clsPa( CType( ldrTable( "Id" ), Integer ), False )
                    lclsRc = New clsRc( lclsPa.IdRc )

                    ' -1 becomes "None". Other values become their text for every row of this
                    ' record.
                    Select Case ( lclsPa.CheckNumber )
                        Case ( -1 )
                            lstrCheckNumber = "None"

                        Case Else
                            lstrCheckNumber = CType( lclsPa.CheckNumber, String )

                    End Select

#End Region

#Region " Compensations "

                    ' Each nonzero compensation is debited as Type Compensation, with IdCoCmp in
                    ' Id.
                    For Each lclsPaCmp In lclsPa.CmpAL

#Region " Report Only If A Dollar Amount Was Given "

                        If ( lclsPaCmp.Amount <> 0 ) Then

                            lstrIdent = GetIdent( lclsPaCmp.IdCoCmp, RenbeTix.Support.cEnum.ExFamily.Compensation )

                            ldrDetail = ldtDetail.NewRow(  )
                            ldrDetail( "Date" ) = lclsPa.PayDate
                            ldrDetail( "CheckNumber" ) = lstrCheckNumber
                            ' The checking account comes from the recipient record, where the
                            ' payroll rows take it from the pay record.
                            ldrDetail( "CheckingAccountId" ) = lclsRc.IdCkAct
                            ldrDetail( "SSAN" ) = lclsRc.SSAN
                            ldrDetail( "LastName" ) = lclsRc.Name.Last
                            ldrDetail( "FirstName" ) = lclsRc.Name.First
                            ldrDetail( "MiddleName" ) = lclsRc.Name.Middle
                            ldrDetail( "Id" ) = lclsPaCmp.IdCoCmp
                            ldrDetail( "Type" ) = ppxEnum.ReportingType.Compensation
                            ldrDetail( "Description" ) = lstrIdent.Title
                            ldrDetail( "Abbreviation" ) = lstrIdent.Abbreviation
                            ldrDetail( "Debit" ) = lclsPaCmp.Amount
                            ldrDetail( "Credit" ) = 0
                            ldtDetail.Rows.Add( ldrDetail )

                        End If

#End Region

                    Next lclsPaCmp

#End Region

#Region " Net Pay "

                    ' One Net Pay row per 1099 record, with Id 0, even when NetPay is 0.
                    ldrDetail = ldtDetail.NewRow(  )
                    ldrDetail( "Date" ) = lclsPa.PayDate
                    ldrDetail( "SSAN" ) = lclsRc.SSAN
                    ldrDetail( "LastName" ) = lclsRc.Name.Last
                    ldrDetail( "FirstName" ) = lclsRc.Name.First
                    ldrDetail( "MiddleName" ) = lclsRc.Name.Middle
                    ldrDetail( "CheckNumber" ) = lstrCheckNumber
                    ldrDetail( "CheckingAccountId" ) = lclsRc.IdCkAct
                    ldrDetail( "Id" ) = 0
                    ldrDetail( "Type" ) = ppxEnum.ReportingType.NetPay
                    ldrDetail( "Description" ) = "Net Pay"
                    ldrDetail( "Abbreviation" ) = "Net Pay"
                    ldrDetail( "Debit" ) = 0
                    ldrDetail( "Credit" ) = lclsPa.NetPay
                    ldtDetail.Rows.Add( ldrDetail )

#End Region

#Region " Taxes Withheld "

                    ' Each nonzero withheld tax is credited as TaxDeduction_1099, with IdCoTax in
                    ' Id.
                    For Each lclsPaTax In lclsPa.TaxAL
                        If ( lclsPaTax.Amount <> 0 ) Then
                            lstrIdent = GetIdent( lclsPaTax.IdCoTax, RenbeTix.Support.cEnum.ExFamily.Tax )

                            ldrDetail = ldtDetail.NewRow(  )
                            ldrDetail( "Date" ) = lclsPa.PayDate
                            ldrDetail( "SSAN" ) = lclsRc.SSAN
                            ldrDetail( "CheckNumber" ) = lstrCheckNumber
                            ldrDetail( "CheckingAccountId" ) = lclsRc.IdCkAct
                            ldrDetail( "LastName" ) = lclsRc.Name.Last
                            ldrDetail( "FirstName" ) = lclsRc.Name.First
                            ldrDetail( "MiddleName" ) = lclsRc.Name.Middle
                            ldrDetail( "Id" ) = lclsPaTax.IdCoTax
                            ldrDetail( "Type" ) = ppxEnum.ReportingType.TaxDeduction_1099
                            ldrDetail( "Description" ) = lstrIdent.Title
                            ldrDetail( "Abbreviation" ) = lstrIdent.Abbreviation
                            ldrDetail( "Debit" ) = 0
                            ldrDetail( "Credit" ) = lclsPaTax.Amount
                            ldtDetail.Rows.Add( ldrDetail )

                        End If
                    Next lclsPaTax

#End Region

#Region " Non-Monetary Compensations "

                    For Each lclsPaCmp In lclsPa.CmpAL

#Region " Report If It has A Dollar Amount And Marked As Non-Monetary "

                        ' Not binds before And, so only nonzero items marked NonMonetary are
                        ' credited. They offset their debit from the compensation block.
                        If ( Not ( lclsPaCmp.Amount = 0 ) And ( lclsPaCmp.NonMonetary ) ) Then
                            lstrIdent = GetIdent( lclsPaCmp.IdCoCmp, RenbeTix.Support.cEnum.ExFamily.Compensation )

                            ldrDetail = ldtDetail.NewRow(  )
                            ldrDetail( "Date" ) = lclsPa.PayDate
                            ldrDetail( "CheckNumber" ) = lstrCheckNumber
                            ldrDetail( "CheckingAccountId" ) = lclsRc.IdCkAct
                            ldrDetail( "SSAN" ) = lclsRc.SSAN
                            ldrDetail( "LastName" ) = lclsRc.Name.Last
                            ldrDetail( "FirstName" ) = lclsRc.Name.First
                            ldrDetail( "MiddleName" ) = lclsRc.Name.Middle
                            ldrDetail( "Id" ) = lclsPaCmp.IdCoCmp
                            ldrDetail( "Type" ) = ppxEnum.ReportingType.NonMonetary_1099
                            ldrDetail( "Description" ) = lstrIdent.Title
                            ldrDetail( "Abbreviation" ) = lstrIdent.Abbreviation
                            ldrDetail( "Debit" ) = 0
                            ldrDetail( "Credit" ) = lclsPaCmp.Amount
                            ldtDetail.Rows.Add( ldrDetail )

                        End If

#End Region

                    Next lclsPaCmp

#End Region

                Next ldrTable
            End With

        End If

#End Region

        ' Rows come in section order, and then in each section's query order.
        Return ( ldsDS )

    End Function

#End Region

#Region " Membership Functions "

    '----- Private 'Identifier Selector' Function -----
    Private Shared Function GetIdent( ByVal ai_Id As Integer, _
                                      ByVal ae_Family As cEnum.ExFamily ) As IdentType

        ' Looks up the Title and Abbreviation of one record in the table chosen by the family.
        ' Summary and Detail call it once per row they add.
        Dim lcolCBX As New OleDbCommand
        Dim ldrCBX As OleDbDataReader

        Dim lstrIdent As New IdentType

        ' The command uses the shared connection without its own open check. Both callers check it
        ' before they get here.
        lcolCBX.Connection = go_Company.Connection

        ' Deposit and deposit line tables are read with a literal '<None>' column named
        ' Abbreviation, so the read below works for every family.
        Select Case ae_Family

            Case ( cEnum.ExFamily.Income )
                lcolCBX.CommandText = "SELECT Title, Abbreviation FROM aCoInc" & _
                                      " WHERE Id = " & ai_Id
            Case ( cEnum.ExFamily.Deduction )
                lcolCBX.CommandText = "SELECT Title, Abbreviation FROM aCoDed" & _
                                      " WHERE Id = " & ai_Id

            Case ( cEnum.ExFamily.Compensation )
                lcolCBX.CommandText = "SELECT Title, Abbreviation FROM aCoCmp" & _
                                      " WHERE Id = " & ai_Id

            Case ( cEnum.ExFamily.Tax )
                lcolCBX.CommandText = "SELECT Title, Abbreviation FROM aCoTax" & _
                                      " WHERE Id = " & ai_Id

            Case ( cEnum.ExFamily.DpoAmount )
                lcolCBX.CommandText = "SELECT Title, '<None>' AS Abbreviation FROM aCoDpo" & _
                                      " WHERE Id = " & ai_Id

            ' Refund lines and plain lines share one table, so both families return the same title
            ' for the same Id.
            Case cEnum.ExFamily.DpoLine, cEnum.ExFamily.DpoLineRefund
                lcolCBX.CommandText = "SELECT Title, '<None>' As Abbreviation FROM aCoDpoLine" & _
                                      " WHERE Id = " & ai_Id
        End Select

        ldrCBX = lcolCBX.ExecuteReader(  )
        ' Only the first row is read. The Id is expected to match a row in the chosen table.
        ldrCBX.Read(  )
        With lstrIdent
            ' Both values are stored in the String fields through implicit conversion.
            .Title = ldrCBX.Item( "Title" )
            .Abbreviation = ldrCBX.Item( "Abbreviation" )
        End With

        ' Closing the reader before returning lets the caller's next query use the connection.
        ldrCBX.Close(  )

        Return ( lstrIdent )

    End Function

    ''' <summary>
    ''' A value type with two string fields. The copy that GetIdent returns is independent of the
    ''' local variable it was built in.
    ''' </summary>
    Private Structure IdentType

        Public Title As String
        Public Abbreviation As String

    End Structure

#End Region

End Class
