' Builds a fixed-width journal file of 88-character lines from records dated inside a range. The
' sources are pay records from aPy, deposit payments from aPmt (split by the TaxDed value 1 or 2
' on their aCoDpo row), and pay records from aPa, and each source has its own on/off export
' setting. DoExport loads the job list once and reuses that array as per-job debit and credit
' totals for every pay record, so deductions, withholdings and net pay can be split across jobs by
' each job's share of income. Each exported record gets its Exported switch set, and already
' flagged records are skipped unless "Include All Items" is on. Counts, the result and the
' missing-account list go into the shared mu_Log, which ShowReport reads, so ShowReport must
' follow DoExport.
Imports System.Windows
Imports System.Data.OleDb
Imports RenbeTix.Support

Public Class clsEX_CompUFloor

	''' <summary>
	''' Per-job accumulator indexed by job Id. The three totals are reset for each exported pay
	''' record, while Abbreviation keeps its loaded value for the whole run.
	''' </summary>
	Private Class clsJob
		''' <summary>
		''' Zero-padded on the left to at least four characters and written at offset 2 of every
		''' line for this job.
		''' </summary>
		Public Abbreviation As String
		''' <summary>
		''' Sum debited to this job for the current record: its income lines plus, in the payroll
		''' section, its share of employer-paid deductions.
		''' </summary>
		Public Debits As Decimal
		''' <summary>
		''' Sum credited to this job for the current record; Debits minus Credits becomes the job's
		''' net pay line.
		''' </summary>
		Public Credits As Decimal
		''' <summary>
		''' This job's fraction of the record's total income, e.g. 600 of 1000 gives 0.6; set to
		''' zero when the total is not above zero.
		''' </summary>
		Public Multiplier As Decimal
	End Class

	''' <summary>
	''' Shared so ShowReport can print the outcome of the most recent DoExport; it is Nothing until
	''' the first export and is replaced by each call.
	''' </summary>
	Private Shared mu_Log As clsRpMC_ExLog.ExLogType

  ''' <summary>
  ''' Runs every enabled section in a fixed order (payroll, tax deposits, deduction payments, Form
  ''' 1099) into the one file named by the Export File setting. Errors are recorded in mu_Log rather
  ''' than thrown to the caller, and both dates bound every section's query inclusively.
  ''' </summary>
  Friend Shared Sub DoExport(ByVal ao_Ex As clsEx, _
                                       ByVal ad_DateStart As Date, _
                                       ByVal ad_DateEnd As Date)

    Dim lo_Cmd As OleDb.OleDbCommand
    Dim lo_Da As OleDb.OleDbDataAdapter
    Dim lo_Dr As OleDb.OleDbDataReader
    Dim l As Integer
    Dim lb_IncAllElements As Boolean

    ' Starts with a single Nothing slot at index 0, so the upper bound stays 0 until the job query
    ' grows the array.
    Dim la_Job(0) As clsJob

    ' Restored to the default cursor in the Finally block.
    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

    Dim lo_Pa As clsPa
    Dim lo_PaCmp As clsPaCmp
    Dim lo_PaJb As clsPaJb
    Dim lo_PaJbCmp As clsPaJbCmp
    Dim lo_PaTax As clsPaTax
    Dim lo_Pmt As clsPmt
    Dim lo_PmtLine As clsPmtLine
    Dim lo_Py As clsPy
    Dim lo_PyDed As clsPyDed
    Dim lo_PyInc As clsPyInc
    Dim lo_PyJb As clsPyJb
    Dim lo_PyJbInc As clsPyJbInc

    Dim lo_Row As DataRow
    Dim lo_Sw As System.IO.StreamWriter
    Dim lo_Table As DataTable
    Dim ls_CoNumber As String
    Dim lo_Buffer As System.Text.StringBuilder
    Dim ls_Date As String
    Dim ls_MyFile As String

    Dim DEBIT_ACCT_NO As String
    Dim CREDIT_ACCT_NO As String
    Dim NON_MONETARY_ACCT_NO As String
    Dim DR_AMOUNT As Decimal
    Dim CR_AMOUNT As Decimal

    Dim li_Row As Integer

    ' Initialize Log
    mu_Log = New clsRpMC_ExLog.ExLogType
    ' Every counter and Is...Active flag starts cleared; a section raises its flag only when its
    ' setting is on, then counts each record it writes or skips.
    mu_Log.ExportName = "Export to: " & ao_Ex.Title
    mu_Log.DateStart = ad_DateStart
    mu_Log.DateEnd = ad_DateEnd
    mu_Log.IdCkAct = 0
    mu_Log.IsPyActive = False
    mu_Log.PyCount = 0
    mu_Log.PyReversed = 0
    mu_Log.PySkipped = 0
    mu_Log.IsPmtTaxActive = False
    mu_Log.PmtTaxCount = 0
    mu_Log.PmtTaxReversed = 0
    mu_Log.PmtTaxSkipped = 0
    mu_Log.IsPmtDedActive = False
    mu_Log.PmtDedCount = 0
    mu_Log.PmtDedReversed = 0
    mu_Log.PmtDedSkipped = 0
    mu_Log.IsPaActive = False
    mu_Log.PaCount = 0
    mu_Log.PaReversed = 0
    mu_Log.PaSkipped = 0

    ' Cleared so the list holds only this run's missing accounts; every AddToMissingAccounts call
    ' below adds to it, and the Finally block gives the same list to the log.
    ao_Ex.MissingAccountAL.Clear()

    ' Command
    lo_Cmd = New OleDb.OleDbCommand
    ' One command object serves every query below; each section replaces CommandText and clears
    ' and re-adds its own parameters.
    lo_Cmd.Connection = go_Company.Connection

    'Unique to Format

    lb_IncAllElements = CBool(ao_Ex.GetSetting("Include All Items", "0"))

    ' Becomes True only after the StreamWriter is created, so the Finally block never calls Close
    ' on a writer that failed to open.
    Dim lb_MyFileOpen As Boolean

    Try

      ' Setup Output File
      lb_MyFileOpen = False
      ls_MyFile = ao_Ex.GetSetting("Export File", "")
      ' Opened before any query runs, so the file is created or overwritten even when no section
      ' has anything to write.
      lo_Sw = New System.IO.StreamWriter(ls_MyFile)
      lb_MyFileOpen = True

      ' Runs without parameters, before any are added; the array it builds serves every section
      ' that follows.
      lo_Cmd.CommandText = "SELECT Id, Abbreviation FROM aJ1 ORDER BY Id"
      lo_Dr = lo_Cmd.ExecuteReader()
      While lo_Dr.Read()
        l = CInt(lo_Dr("Id"))
        ' Rows come ordered by Id, so each new Id is above the current bound and the array grows
        ' to the highest Id. Slots at Ids with no job get an empty job so the loops below can
        ' reset them. Index 0 is never used, and every loop below runs from 1.
        If (l > la_Job.GetUpperBound(0)) Then
          ReDim Preserve la_Job(l)
          For li_Job As Integer = 1 To l
            If (la_Job(li_Job) Is Nothing) Then la_Job(li_Job) = New clsJob
          Next li_Job
        End If
        ' Zero-padded to four characters, e.g. "12" becomes "0012"; PadLeft never shortens, so a
        ' longer abbreviation widens the field.
        la_Job(l).Abbreviation = CStr(lo_Dr("Abbreviation")).PadLeft(4, "0")
      End While
      lo_Dr.Close()

      ' Job 1 takes the Store Number setting in place of its table abbreviation. It also receives
      ' every line of a record not paid by job and every deposit line. Index 1 exists only if the
      ' job query returned an Id of 1 or more; otherwise it is out of range and the outer Catch
      ' records the exception.
      la_Job(1).Abbreviation = ao_Ex.GetSetting("Store Number", "1").PadLeft(4, "0")
      ' Two-digit company number placed at offset 0 of every line, e.g. "1" becomes "01".
      ls_CoNumber = ao_Ex.GetSetting("Company Number", "1").PadLeft(2, "0")

      ' CBool turns the stored "1" or "0" text into True or False.
      If (CBool(ao_Ex.GetSetting("Include Payroll", "1"))) Then

        mu_Log.IsPyActive = True

        ' Picks status 1 records whose PayDate lies between the two dates, both ends included,
        ' ordered by pay date and then by the ListPosition of the joined aEm row.
        lo_Cmd.CommandText = "SELECT aPy.Id FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm WHERE PayDate BETWEEN ? AND ? AND aPy.Status = " & CStr(1) & " ORDER BY aPy.PayDate, aEm.ListPosition"
        lo_Cmd.Parameters.Clear()
        ' OleDb binds ? placeholders by position, so the start date must be added before the end
        ' date.
        lo_Cmd.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = ad_DateStart
        lo_Cmd.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = ad_DateEnd

        lo_Da = New OleDb.OleDbDataAdapter
        lo_Da.SelectCommand = lo_Cmd

        lo_Table = New DataTable
        lo_Da.Fill(lo_Table)
        ' The progress total counts every matched row, including rows that are skipped below.
        fMain.ProgressStart("Exporting Payroll Data:", lo_Table.Rows.Count)
        li_Row = 0
        For Each lo_Row In lo_Table.Rows
          li_Row = li_Row + 1
          fMain.ProgressUpdate(li_Row, "")

          lo_Py = New clsPy(CInt(lo_Row("Id")), False)
          ' A record is written when "Include All Items" is on or its Exported bit is clear. The
          ' bit is set at the end of this branch, so a later run skips the record unless all items
          ' are included.
          If (lb_IncAllElements Or Not cGen.BitCheck(lo_Py.Switches, PySwitches.Exported)) Then

            mu_Log.PyCount = mu_Log.PyCount + 1

            ' Twenty characters, the begin date followed by the end date, written at offset 51 of
            ' every line for this record.
            ls_Date = Format$(lo_Py.BeginDate, "MM/dd/yyyy") & Format$(lo_Py.EndDate, "MM/dd/yyyy")

            ' Clears the previous record's totals in every slot, unused ones included;
            ' Abbreviation is left as loaded.
            For l = 1 To la_Job.GetUpperBound(0)
              la_Job(l).Credits = 0D
              la_Job(l).Debits = 0D
              la_Job(l).Multiplier = 0D
            Next l

            ' DR_AMOUNT first sums the record's total income, which sets the job shares. It is
            ' then reused for each employer deduction share and each job's net pay.
            DR_AMOUNT = 0D

            ' When paid by job, each income item goes to the job named by its IdJ1; otherwise all
            ' income goes to job 1.
            If (lo_Py.PayByJob) Then

              ' Incomes
              lo_Py.LoadJobs(False)
              ' LoadJobs fills JbAL before this loop reads it; the other branch reads IncAL with
              ' no load call.
              For Each lo_PyJb In lo_Py.JbAL
                For Each lo_PyJbInc In lo_PyJb.JbIncAL

                  If (lo_PyJbInc.Amount <> 0D) Then

                    ' IdJ1 indexes the job array directly, so it must be an Id the job query
                    ' loaded.
                    la_Job(lo_PyJb.IdJ1).Debits = la_Job(lo_PyJb.IdJ1).Debits + lo_PyJbInc.Amount
                    DR_AMOUNT = DR_AMOUNT + lo_PyJbInc.Amount

                    ' A Nothing or blank account is added to the missing list, and the line is
                    ' still written, with five spaces in the account field.
                    DEBIT_ACCT_NO = ao_Ex.GetAccount(ExIdentifier.PayCodeNonTaxable, ExCategory.IncomeType, ExFamily.Expense, lo_PyJbInc.IdCoInc)
                    If (IsNothing(DEBIT_ACCT_NO) OrElse DEBIT_ACCT_NO.Length = 0) Then
                      ao_Ex.AddToMissingAccounts(ExCategory.IncomeType, ExFamily.Expense, lo_PyJbInc.IdCoInc)
                      DEBIT_ACCT_NO = ""
                    End If
                    ' Left-aligned in a five-character field, e.g. "510" becomes "510" plus two
                    ' spaces.
                    DEBIT_ACCT_NO = DEBIT_ACCT_NO.PadRight(5, " "c)

                    ' Each line is built by inserting fields at fixed offsets: 0 company (2), 2
                    ' job (4), 6 pay date (10), 16 account (5), 21 debit (10), 31 credit (10), 41
                    ' today (10), 51 date range (20), 71 blank (10), 81 "*EOL" then four spaces.
                    ' Insert never truncates, so the offsets line up only when each earlier field
                    ' is exactly its width.
                    lo_Buffer = New System.Text.StringBuilder
                    lo_Buffer.Insert(0, ls_CoNumber)
                    lo_Buffer.Insert(2, la_Job(lo_PyJb.IdJ1).Abbreviation)
                    lo_Buffer.Insert(6, Format$(lo_Py.PayDate, "MM/dd/yyyy"))
                    lo_Buffer.Insert(16, DEBIT_ACCT_NO)
                    ' The amount fills the debit column, and the credit column gets ten spaces.
                    ' "0000000.00" yields ten characters for a non-negative amount under ten
                    ' million, e.g. 1234.5 becomes 0001234.50.
                    lo_Buffer.Insert(21, Format$(lo_PyJbInc.Amount, "0000000.00"))
                    lo_Buffer.Insert(31, New String(" "c, 10))
                    lo_Buffer.Insert(41, Format$(Now, "MM/dd/yyyy"))
                    lo_Buffer.Insert(51, ls_Date)
                    lo_Buffer.Insert(71, New String(" "c, 10))
                    lo_Buffer.Insert(81, "*EOL")
                    lo_Buffer.Insert(85, New String(" "c, 4))
                    ' The fields add up to 89 characters, so this drops the last trailing space
                    ' and each line is exactly 88 characters before the line break.
                    lo_Buffer.Length = 88

                    lo_Sw.WriteLine(lo_Buffer)

                  End If

                  ' Non-monetary income also gets a credit line and is added to the job's credits,
                  ' so it cancels out of that job's net pay. The test ignores the amount, so a
                  ' zero non-monetary item still writes a line with a zero credit.
                  If (lo_PyJbInc.NonMonetary) Then

                    la_Job(lo_PyJb.IdJ1).Credits = la_Job(lo_PyJb.IdJ1).Credits + lo_PyJbInc.Amount

                    NON_MONETARY_ACCT_NO = ao_Ex.GetAccount(ExIdentifier.PayCodeNonTaxable, ExCategory.IncomeType, ExFamily.NonMonetary, lo_PyJbInc.IdCoInc)
                    If (IsNothing(NON_MONETARY_ACCT_NO) OrElse NON_MONETARY_ACCT_NO.Length = 0) Then
                      ao_Ex.AddToMissingAccounts(ExCategory.IncomeType, ExFamily.NonMonetary, lo_PyJbInc.IdCoInc)
                      NON_MONETARY_ACCT_NO = ""
                    End If
                    NON_MONETARY_ACCT_NO = NON_MONETARY_ACCT_NO.PadRight(5, " "c)

                    lo_Buffer = New System.Text.StringBuilder
                    lo_Buffer.Insert(0, ls_CoNumber)
                    lo_Buffer.Insert(2, la_Job(lo_PyJb.IdJ1).Abbreviation)
                    lo_Buffer.Insert(6, Format$(lo_Py.PayDate, "MM/dd/yyyy"))
                    lo_Buffer.Insert(16, NON_MONETARY_ACCT_NO)
                    lo_Buffer.Insert(21, New String(" "c, 10))
                    ' Same layout as a debit line, except the amount sits in the credit column at
                    ' offset 31 and the debit column holds spaces.
                    lo_Buffer.Insert(31, Format$(lo_PyJbInc.Amount, "0000000.00"))
                    lo_Buffer.Insert(41, Format$(Now, "MM/dd/yyyy"))
                    lo_Buffer.Insert(51, ls_Date)
                    lo_Buffer.Insert(71, New String(" "c, 10))
                    lo_Buffer.Insert(81, "*EOL")
                    lo_Buffer.Insert(85, New String(" "c, 4))
                    lo_Buffer.Length = 88

                    lo_Sw.WriteLine(lo_Buffer)

                  End If

                Next lo_PyJbInc
              Next lo_PyJb
            Else
              ' Incomes
              For Each lo_PyInc In lo_Py.IncAL
                ' With no job split, all income collects on job 1, so job 1 gets a multiplier of 1
                ' whenever total income is positive.
                If (lo_PyInc.Amount <> 0D) Then

                  la_Job(1).Debits = la_Job(1).Debits + lo_PyInc.Amount
                  DR_AMOUNT = DR_AMOUNT + lo_PyInc.Amount

                  DEBIT_ACCT_NO = ao_Ex.GetAccount(ExIdentifier.PayCodeNonTaxable, ExCategory.IncomeType, ExFamily.Expense, lo_PyInc.IdCoInc)
                  If (IsNothing(DEBIT_ACCT_NO) OrElse DEBIT_ACCT_NO.Length = 0) Then
                    ao_Ex.AddToMissingAccounts(ExCategory.IncomeType, ExFamily.Expense, lo_PyInc.IdCoInc)
                    DEBIT_ACCT_NO = ""
                  End If
                  DEBIT_ACCT_NO = DEBIT_ACCT_NO.PadRight(5, " "c)

                  lo_Buffer = New System.Text.StringBuilder
                  lo_Buffer.Insert(0, ls_CoNumber)
                  lo_Buffer.Insert(2, la_Job(1).Abbreviation)
                  lo_Buffer.Insert(6, Format$(lo_Py.PayDate, "MM/dd/yyyy"))
                  lo_Buffer.Insert(16, DEBIT_ACCT_NO)
                  lo_Buffer.Insert(21, Format$(lo_PyInc.Amount, "0000000.00"))
                  lo_Buffer.Insert(31, New String(" "c, 10))
                  lo_Buffer.Insert(41, Format$(Now, "MM/dd/yyyy"))
                  lo_Buffer.Insert(51, ls_Date)
                  lo_Buffer.Insert(71, New String(" "c, 10))
                  lo_Buffer.Insert(81, "*EOL")
                  lo_Buffer.Insert(85, New String(" "c, 4))
                  lo_Buffer.Length = 88

                  lo_Sw.WriteLine(lo_Buffer)

                End If

              Next lo_PyInc

            End If
            ' Deductions

            For l = 1 To la_Job.GetUpperBound(0) ' use ubound of job
              If (DR_AMOUNT > 0D) Then
                ' Debits of 600 and 400 over a total of 1000 give 0.6 and 0.4. When the total is
                ' zero or negative, every multiplier is zero, and no deduction line is written for
                ' this record.
                la_Job(l).Multiplier = la_Job(l).Debits / DR_AMOUNT
              Else
                la_Job(l).Multiplier = 0D
              End If
            Next l

            ' 4 Employers-paid contributions
            For Each lo_PyDed In lo_Py.DedAL
              ' Employer-paid deductions are debited to each job with a positive share, split by
              ' the multipliers, e.g. 50 at 0.6 and 0.4 gives 30 and 20.
              If (lo_PyDed.Payer = DedPayer.Employer) Then
                For l = 1 To la_Job.GetUpperBound(0)
                  If (la_Job(l).Multiplier > 0D And lo_PyDed.Amount <> 0D) Then

                    ' Each job's share is rounded separately through cGen.Round, and the result
                    ' replaces DR_AMOUNT.
                    DR_AMOUNT = cGen.Round(lo_PyDed.Amount * la_Job(l).Multiplier)

                    ' Raises the job's debits by the same share that the next pass credits, since
                    ' that pass handles employer-paid deductions as well.
                    la_Job(l).Debits = la_Job(l).Debits + DR_AMOUNT

                    DEBIT_ACCT_NO = ao_Ex.GetAccount(ExIdentifier.PayCodeNonTaxable, ExCategory.IncomeType, ExFamily.EmployerDeduction, lo_PyDed.IdCoDed)
                    If (IsNothing(DEBIT_ACCT_NO) OrElse DEBIT_ACCT_NO.Length = 0) Then
                      ao_Ex.AddToMissingAccounts(ExCategory.IncomeType, ExFamily.EmployerDeduction, lo_PyDed.IdCoDed)
                      DEBIT_ACCT_NO = ""
                    End If
                    DEBIT_ACCT_NO = DEBIT_ACCT_NO.PadRight(5, " "c)

                    lo_Buffer = New System.Text.StringBuilder
                    lo_Buffer.Insert(0, ls_CoNumber)
                    lo_Buffer.Insert(2, la_Job(l).Abbreviation)
                    lo_Buffer.Insert(6, Format$(lo_Py.PayDate, "MM/dd/yyyy"))
                    lo_Buffer.Insert(16, DEBIT_ACCT_NO)
                    lo_Buffer.Insert(21, Format$(DR_AMOUNT, "0000000.00"))
                    lo_Buffer.Insert(31, New String(" "c, 10))
                    lo_Buffer.Insert(41, Format$(Now, "MM/dd/yyyy"))
                    lo_Buffer.Insert(51, ls_Date)
                    lo_Buffer.Insert(71, New String(" "c, 10))
                    lo_Buffer.Insert(81, "*EOL")
                    lo_Buffer.Insert(85, New String(" "c, 4))
                    lo_Buffer.Length = 88

                    lo_Sw.WriteLine(lo_Buffer)

                  End If
                Next l
              End If
            Next lo_PyDed

            ' 5 All other deductions
            For Each lo_PyDed In lo_Py.DedAL
              For l = 1 To la_Job.GetUpperBound(0) ' ubound jobs
                ' This pass has no Payer test, so every deduction, employer-paid ones included, is
                ' credited to each job by its share, e.g. a 100 deduction at 0.6 credits job 1
                ' with 60.
                If (la_Job(l).Multiplier > 0D And lo_PyDed.Amount <> 0D) Then

                  CR_AMOUNT = cGen.Round(lo_PyDed.Amount * la_Job(l).Multiplier)
                  la_Job(l).Credits = la_Job(l).Credits + CR_AMOUNT

                  CREDIT_ACCT_NO = ao_Ex.GetAccount(ExIdentifier.PayCodeNonTaxable, ExCategory.IncomeType, ExFamily.Deduction, lo_PyDed.IdCoDed)
                  If (IsNothing(CREDIT_ACCT_NO) OrElse CREDIT_ACCT_NO.Length = 0) Then
                    ao_Ex.AddToMissingAccounts(ExCategory.IncomeType, ExFamily.Deduction, lo_PyDed.IdCoDed)
                    CREDIT_ACCT_NO = ""
                  End If
                  CREDIT_ACCT_NO = CREDIT_ACCT_NO.PadRight(5, " "c)

                  lo_Buffer = New System.Text.StringBuilder
                  lo_Buffer.Insert(0, ls_CoNumber)
                  lo_Buffer.Insert(2, la_Job(l).Abbreviation)
                  lo_Buffer.Insert(6, Format$(lo_Py.PayDate, "MM/dd/yyyy"))
                  lo_Buffer.Insert(16, CREDIT_ACCT_NO)
                  lo_Buffer.Insert(21, New String(" "c, 10))
                  lo_Buffer.Insert(31, Format$(CR_AMOUNT, "0000000.00"))
                  lo_Buffer.Insert(41, Format$(Now, "MM/dd/yyyy"))
                  lo_Buffer.Insert(51, ls_Date)
                  lo_Buffer.Insert(71, New String(" "c, 10))
                  lo_Buffer.Insert(81, "*EOL")
                  lo_Buffer.Insert(85, New String(" "c, 4))
                  lo_Buffer.Length = 88

                  lo_Sw.WriteLine(lo_Buffer)

                End If
              Next l
            Next lo_PyDed

            ' 6 Net pay
            For l = 1 To la_Job.GetUpperBound(0)
              ' Net pay per job is debits minus credits, e.g. 600 income plus a 30 employer share,
              ' less 30 and 60 in deduction credits, gives 540. A zero result, as in unused slots,
              ' writes nothing.
              DR_AMOUNT = la_Job(l).Debits - la_Job(l).Credits
              If (DR_AMOUNT <> 0D) Then

                ' The net pay account is looked up with the fixed key 1, the same for every job.
                DEBIT_ACCT_NO = ao_Ex.GetAccount(ExIdentifier.PayCodeNonTaxable, ExCategory.IncomeType, ExFamily.NetPay, 1)
                If (IsNothing(DEBIT_ACCT_NO) OrElse DEBIT_ACCT_NO.Length = 0) Then
                  ao_Ex.AddToMissingAccounts(ExCategory.IncomeType, ExFamily.NetPay, 1)
                  DEBIT_ACCT_NO = ""
                End If
                DEBIT_ACCT_NO = DEBIT_ACCT_NO.PadRight(5, " "c)

                lo_Buffer = New System.Text.StringBuilder
                lo_Buffer.Insert(0, ls_CoNumber)
                lo_Buffer.Insert(2, la_Job(l).Abbreviation)
                lo_Buffer.Insert(6, Format$(lo_Py.PayDate, "MM/dd/yyyy"))
                lo_Buffer.Insert(16, DEBIT_ACCT_NO)
                lo_Buffer.Insert(21, New String(" "c, 10))
                ' Net pay goes in the credit column at offset 31, even though it is held in
                ' DR_AMOUNT.
                lo_Buffer.Insert(31, Format$(DR_AMOUNT, "0000000.00"))
                lo_Buffer.Insert(41, Format$(Now, "MM/dd/yyyy"))
                lo_Buffer.Insert(51, ls_Date)
                lo_Buffer.Insert(71, New String(" "c, 10))
                lo_Buffer.Insert(81, "*EOL")
                lo_Buffer.Insert(85, New String(" "c, 4))
                lo_Buffer.Length = 88

                lo_Sw.WriteLine(lo_Buffer)

              End If
            Next l

            ' Set only after all of this record's lines have been written.
            lo_Py.ThrowSwitch(PySwitches.Exported, True)

          Else

            ' Counts records left out because their Exported bit was already set.
            mu_Log.PySkipped = mu_Log.PySkipped + 1

          End If

        Next lo_Row
      End If

      ' Export Tax Deposits
      fMain.ProgressEnd()

      ' Handles deposit payments whose aCoDpo row has TaxDed 1; the Deduction Payments section
      ' below runs the same steps with TaxDed 2 and the PmtDedLine category.
      If (CBool(ao_Ex.GetSetting("Include Tax Deposits", "0"))) Then

        mu_Log.IsPmtTaxActive = True

        ' Status 1 payments whose DateOfPayment falls in the range; there is no ORDER BY, so rows
        ' come in the order the provider returns them.
        lo_Cmd.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo WHERE DateOfPayment BETWEEN ? AND ? AND aCoDpo.TaxDed = " & CStr(1) & " AND aPmt.Status = " & CStr(1)
        lo_Cmd.Parameters.Clear()
        lo_Cmd.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = ad_DateStart
        lo_Cmd.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = ad_DateEnd

        lo_Da = New OleDb.OleDbDataAdapter
        lo_Da.SelectCommand = lo_Cmd

        lo_Table = New DataTable
        lo_Da.Fill(lo_Table)
        fMain.ProgressStart("Exporting Tax Deposit Data:", lo_Table.Rows.Count)
        li_Row = 0
        For Each lo_Row In lo_Table.Rows
          li_Row = li_Row + 1
          fMain.ProgressUpdate(li_Row, "")

          ' The Exported bit is tested and set with the PySwitches values on this record type too.
          lo_Pmt = New clsPmt(CInt(lo_Row("Id")), True)
          If (lb_IncAllElements Or Not cGen.BitCheck(lo_Pmt.Switches, PySwitches.Exported)) Then

            mu_Log.PmtTaxCount = mu_Log.PmtTaxCount + 1

            ' A deposit has one date, so the twenty-character range field repeats the payment
            ' date.
            ls_Date = Format$(lo_Pmt.DateOfPayment, "MM/dd/yyyy") & Format$(lo_Pmt.DateOfPayment, "MM/dd/yyyy")

            ' Debit line items
            Dim lo_CoDpo As New clsCoDpo(lo_Pmt.IdCoDpo)

            ' Each nonzero deposit line, refund lines included, is debited to its own expense
            ' account, and every line goes to job 1.
            For Each lo_PmtLine In lo_Pmt.LineAL

              If (lo_PmtLine.Amount <> 0D) Then

                ' Deposit lookups use the export's own Identifier, while the pay sections use the
                ' fixed PayCodeNonTaxable identifier.
                DEBIT_ACCT_NO = ao_Ex.GetAccount(ao_Ex.Identifier, ExCategory.PmtLine, ExFamily.PaymentExpense, lo_PmtLine.IdCoDpoLine)
                If (IsNothing(DEBIT_ACCT_NO) OrElse DEBIT_ACCT_NO.Length = 0) Then
                  ao_Ex.AddToMissingAccounts(ExCategory.PmtLine, ExFamily.PaymentExpense, lo_PmtLine.IdCoDpoLine)
                  DEBIT_ACCT_NO = ""
                End If
                DEBIT_ACCT_NO = DEBIT_ACCT_NO.PadRight(5, " "c)

                lo_Buffer = New System.Text.StringBuilder
                lo_Buffer.Insert(0, ls_CoNumber)
                lo_Buffer.Insert(2, la_Job(1).Abbreviation)
                lo_Buffer.Insert(6, Format$(lo_Pmt.DateOfPayment, "MM/dd/yyyy"))
                lo_Buffer.Insert(16, DEBIT_ACCT_NO)
                lo_Buffer.Insert(21, Format$(lo_PmtLine.Amount, "0000000.00"))
                lo_Buffer.Insert(31, New String(" "c, 10))
                lo_Buffer.Insert(41, Format$(Now, "MM/dd/yyyy"))
                lo_Buffer.Insert(51, ls_Date)
                lo_Buffer.Insert(71, New String(" "c, 10))
                lo_Buffer.Insert(81, "*EOL")
                lo_Buffer.Insert(85, New String(" "c, 4))
                lo_Buffer.Length = 88

                lo_Sw.WriteLine(lo_Buffer)

              End If

            Next lo_PmtLine

            ' Credit line items
            CREDIT_ACCT_NO = ao_Ex.GetAccount(ao_Ex.Identifier, ExCategory.PmtLine, ExFamily.PaymentLiability, lo_Pmt.IdCoDpo)
            ' The liability account is keyed by the deposit's IdCoDpo, so each payment gets
            ' exactly one such credit line, even when that account is missing.
            If (IsNothing(CREDIT_ACCT_NO) OrElse CREDIT_ACCT_NO.Length = 0) Then
              ao_Ex.AddToMissingAccounts(ExCategory.PmtLine, ExFamily.PaymentLiability, lo_Pmt.IdCoDpo)
              CREDIT_ACCT_NO = ""
            End If
            CREDIT_ACCT_NO = CREDIT_ACCT_NO.PadRight(5, " "c)

            lo_Buffer = New System.Text.StringBuilder
            lo_Buffer.Insert(0, ls_CoNumber)
            lo_Buffer.Insert(2, la_Job(1).Abbreviation)
            lo_Buffer.Insert(6, Format$(lo_Pmt.DateOfPayment, "MM/dd/yyyy"))
            lo_Buffer.Insert(16, CREDIT_ACCT_NO)
            lo_Buffer.Insert(21, New String(" "c, 10))
            ' PaymentAmount is written as stored; nothing here compares it with the sum of the
            ' lines debited above.
            lo_Buffer.Insert(31, Format$(lo_Pmt.PaymentAmount, "0000000.00"))
            lo_Buffer.Insert(41, Format$(Now, "MM/dd/yyyy"))
            lo_Buffer.Insert(51, ls_Date)
            lo_Buffer.Insert(71, New String(" "c, 10))
            lo_Buffer.Insert(81, "*EOL")
            lo_Buffer.Insert(85, New String(" "c, 4))
            lo_Buffer.Length = 88

            lo_Sw.WriteLine(lo_Buffer)

            ' Credit line items
            For Each lo_PmtLine In lo_Pmt.LineAL

              ' Nonzero lines flagged IsRefund get a second line, a credit to the refund account,
              ' in addition to the debit already written for them above.
              If (lo_PmtLine.Amount <> 0D And lo_PmtLine.IsRefund = True) Then

                CREDIT_ACCT_NO = ao_Ex.GetAccount(ao_Ex.Identifier, ExCategory.PmtLine, ExFamily.PaymentRefund, lo_PmtLine.IdCoDpoLine)
                If (IsNothing(CREDIT_ACCT_NO) OrElse CREDIT_ACCT_NO.Length = 0) Then
                  ao_Ex.AddToMissingAccounts(ExCategory.PmtLine, ExFamily.PaymentRefund, lo_PmtLine.IdCoDpoLine)
                  CREDIT_ACCT_NO = ""
                End If
                CREDIT_ACCT_NO = CREDIT_ACCT_NO.PadRight(5, " "c)

                lo_Buffer = New System.Text.StringBuilder
                lo_Buffer.Insert(0, ls_CoNumber)
                lo_Buffer.Insert(2, la_Job(1).Abbreviation)
                lo_Buffer.Insert(6, Format$(lo_Pmt.DateOfPayment, "MM/dd/yyyy"))
                lo_Buffer.Insert(16, CREDIT_ACCT_NO)
                lo_Buffer.Insert(21, New String(" "c, 10))
                lo_Buffer.Insert(31, Format$(lo_PmtLine.Amount, "0000000.00"))
                lo_Buffer.Insert(41, Format$(Now, "MM/dd/yyyy"))
                lo_Buffer.Insert(51, ls_Date)
                lo_Buffer.Insert(71, New String(" "c, 10))
                lo_Buffer.Insert(81, "*EOL")
                lo_Buffer.Insert(85, New String(" "c, 4))
                lo_Buffer.Length = 88

                lo_Sw.WriteLine(lo_Buffer)

              End If

            Next lo_PmtLine

            ' Set after the expense, liability and refund lines have all been written.
            lo_Pmt.ThrowSwitch(PySwitches.Exported, True)

          Else

            mu_Log.PmtTaxSkipped = mu_Log.PmtTaxSkipped + 1

          End If

        Next lo_Row
      End If

      ' Export Deduction Payments
      fMain.ProgressEnd()

      ' Follows the same steps as the tax deposit section; only TaxDed 2 in the query and the
      ' PmtDedLine account category differ.
      If (CBool(ao_Ex.GetSetting("Include Deduction Payments", "0"))) Then

        mu_Log.IsPmtDedActive = True

        ' TaxDed 2 selects the deduction deposits, which keeps them apart from the TaxDed 1 rows
        ' exported above.
        lo_Cmd.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo WHERE DateOfPayment BETWEEN ? AND ? AND aCoDpo.TaxDed = " & CStr(2) & " AND aPmt.Status = " & CStr(1)
        lo_Cmd.Parameters.Clear()
        lo_Cmd.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = ad_DateStart
        lo_Cmd.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = ad_DateEnd

        lo_Da = New OleDb.OleDbDataAdapter
        lo_Da.SelectCommand = lo_Cmd

        lo_Table = New DataTable
        lo_Da.Fill(lo_Table)
        fMain.ProgressStart("Exporting Deduction Payment Data:", lo_Table.Rows.Count)
        li_Row = 0
        For Each lo_Row In lo_Table.Rows
          li_Row = li_Row + 1
          fMain.ProgressUpdate(li_Row, "")

          lo_Pmt = New clsPmt(CInt(lo_Row("Id")), True)
          If (lb_IncAllElements Or Not cGen.BitCheck(lo_Pmt.Switches, PySwitches.Exported)) Then

            mu_Log.PmtDedCount = mu_Log.PmtDedCount + 1

            ' Same repeated payment date as in the tax deposit section, filling the
            ' twenty-character range field.
            ls_Date = Format$(lo_Pmt.DateOfPayment, "MM/dd/yyyy") & Format$(lo_Pmt.DateOfPayment, "MM/dd/yyyy")

            ' Debit line items
            Dim lo_CoDpo As New clsCoDpo(lo_Pmt.IdCoDpo)

            For Each lo_PmtLine In lo_Pmt.LineAL

              If (lo_PmtLine.Amount <> 0D) Then

                ' Accounts here come from the PmtDedLine category, so any missing ones are listed
                ' under it rather than under PmtLine.
                DEBIT_ACCT_NO = ao_Ex.GetAccount(ao_Ex.Identifier, ExCategory.PmtDedLine, ExFamily.PaymentExpense, lo_PmtLine.IdCoDpoLine)
                If (IsNothing(DEBIT_ACCT_NO) OrElse DEBIT_ACCT_NO.Length = 0) Then
                  ao_Ex.AddToMissingAccounts(ExCategory.PmtDedLine, ExFamily.PaymentExpense, lo_PmtLine.IdCoDpoLine)
                  DEBIT_ACCT_NO = ""
                End If
                DEBIT_ACCT_NO = DEBIT_ACCT_NO.PadRight(5, " "c)

                lo_Buffer = New System.Text.StringBuilder
                lo_Buffer.Insert(0, ls_CoNumber)
                lo_Buffer.Insert(2, la_Job(1).Abbreviation)
                lo_Buffer.Insert(6, Format$(lo_Pmt.DateOfPayment, "MM/dd/yyyy"))
                lo_Buffer.Insert(16, DEBIT_ACCT_NO)
                lo_Buffer.Insert(21, Format$(lo_PmtLine.Amount, "0000000.00"))
                lo_Buffer.Insert(31, New String(" "c, 10))
                lo_Buffer.Insert(41, Format$(Now, "MM/dd/yyyy"))
                lo_Buffer.Insert(51, ls_Date)
                lo_Buffer.Insert(71, New String(" "c, 10))
                lo_Buffer.Insert(81, "*EOL")
                lo_Buffer.Insert(85, New String(" "c, 4))
                lo_Buffer.Length = 88

                lo_Sw.WriteLine(lo_Buffer)

              End If

            Next lo_PmtLine

            ' Credit line items
            CREDIT_ACCT_NO = ao_Ex.GetAccount(ao_Ex.Identifier, ExCategory.PmtDedLine, ExFamily.PaymentLiability, lo_Pmt.IdCoDpo)
            If (IsNothing(CREDIT_ACCT_NO) OrElse CREDIT_ACCT_NO.Length = 0) Then
              ao_Ex.AddToMissingAccounts(ExCategory.PmtDedLine, ExFamily.PaymentLiability, lo_Pmt.IdCoDpo)
              CREDIT_ACCT_NO = ""
            End If
            CREDIT_ACCT_NO = CREDIT_ACCT_NO.PadRight(5, " "c)

            lo_Buffer = New System.Text.StringBuilder
            lo_Buffer.Insert(0, ls_CoNumber)
            lo_Buffer.Insert(2, la_Job(1).Abbreviation)
            lo_Buffer.Insert(6, Format$(lo_Pmt.DateOfPayment, "MM/dd/yyyy"))
            lo_Buffer.Insert(16, CREDIT_ACCT_NO)
            lo_Buffer.Insert(21, New String(" "c, 10))
            lo_Buffer.Insert(31, Format$(lo_Pmt.PaymentAmount, "0000000.00"))
            lo_Buffer.Insert(41, Format$(Now, "MM/dd/yyyy"))
            lo_Buffer.Insert(51, ls_Date)
            lo_Buffer.Insert(71, New String(" "c, 10))
            lo_Buffer.Insert(81, "*EOL")
            lo_Buffer.Insert(85, New String(" "c, 4))
            lo_Buffer.Length = 88

            lo_Sw.WriteLine(lo_Buffer)

            ' Credit line items
            For Each lo_PmtLine In lo_Pmt.LineAL

              If (lo_PmtLine.Amount <> 0D And lo_PmtLine.IsRefund = True) Then

                CREDIT_ACCT_NO = ao_Ex.GetAccount(ao_Ex.Identifier, ExCategory.PmtDedLine, ExFamily.PaymentRefund, lo_PmtLine.IdCoDpoLine)
                If (IsNothing(CREDIT_ACCT_NO) OrElse CREDIT_ACCT_NO.Length = 0) Then
                  ao_Ex.AddToMissingAccounts(ExCategory.PmtDedLine, ExFamily.PaymentRefund, lo_PmtLine.IdCoDpoLine)
                  CREDIT_ACCT_NO = ""
                End If
                CREDIT_ACCT_NO = CREDIT_ACCT_NO.PadRight(5, " "c)

                lo_Buffer = New System.Text.StringBuilder
                lo_Buffer.Insert(0, ls_CoNumber)
                lo_Buffer.Insert(2, la_Job(1).Abbreviation)
                lo_Buffer.Insert(6, Format$(lo_Pmt.DateOfPayment, "MM/dd/yyyy"))
                lo_Buffer.Insert(16, CREDIT_ACCT_NO)
                lo_Buffer.Insert(21, New String(" "c, 10))
                lo_Buffer.Insert(31, Format$(lo_PmtLine.Amount, "0000000.00"))
                lo_Buffer.Insert(41, Format$(Now, "MM/dd/yyyy"))
                lo_Buffer.Insert(51, ls_Date)
                lo_Buffer.Insert(71, New String(" "c, 10))
                lo_Buffer.Insert(81, "*EOL")
                lo_Buffer.Insert(85, New String(" "c, 4))
                lo_Buffer.Length = 88

                lo_Sw.WriteLine(lo_Buffer)

              End If

            Next lo_PmtLine

            lo_Pmt.ThrowSwitch(PySwitches.Exported, True)

          Else

            mu_Log.PmtDedSkipped = mu_Log.PmtDedSkipped + 1

          End If

        Next lo_Row
      End If

      ' Export 1099's
      fMain.ProgressEnd()

      ' Handles aPa records joined to aRc, like the payroll section, but with compensation items
      ' as income and withholdings as the only deduction credits; there is no employer-paid pass.
      If (CBool(ao_Ex.GetSetting("Include Form 1099", "0"))) Then

        mu_Log.IsPaActive = True

        ' Same inclusive date range and status 1 filter as the payroll query, ordered by pay date
        ' and then the ListPosition of the joined aRc row.
        lo_Cmd.CommandText = "SELECT aPa.Id FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc WHERE PayDate BETWEEN ? AND ? AND aPa.Status = " & CStr(1) & " ORDER BY aPa.PayDate, aRc.ListPosition"
        lo_Cmd.Parameters.Clear()
        lo_Cmd.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = ad_DateStart
        lo_Cmd.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = ad_DateEnd

        lo_Da = New OleDb.OleDbDataAdapter
        lo_Da.SelectCommand = lo_Cmd

        lo_Table = New DataTable
        lo_Da.Fill(lo_Table)
        fMain.ProgressStart("Exporting Form 1099 Data:", lo_Table.Rows.Count)
        li_Row = 0
        For Each lo_Row In lo_Table.Rows
          li_Row = li_Row + 1
          fMain.ProgressUpdate(li_Row, "")

          lo_Pa = New clsPa(CInt(lo_Row("Id")), False)
          ' Same skip rule as payroll: written when all items are included or the Exported bit is
          ' clear.
          If (lb_IncAllElements Or Not cGen.BitCheck(lo_Pa.Switches, PySwitches.Exported)) Then

            mu_Log.PaCount = mu_Log.PaCount + 1

            ls_Date = Format$(lo_Pa.BeginDate, "MM/dd/yyyy") & Format$(lo_Pa.EndDate, "MM/dd/yyyy")

            ' Clears totals left over from the previous record, including any totals from the
            ' payroll section.
            For l = 1 To la_Job.GetUpperBound(0)
              la_Job(l).Credits = 0D
              la_Job(l).Debits = 0D
              la_Job(l).Multiplier = 0D
            Next l

            DR_AMOUNT = 0D

            ' When paid by job, compensation goes to the job in IdJ1; otherwise every item goes to
            ' job 1.
            If (lo_Pa.PayByJob) Then

              ' Incomes
              lo_Pa.LoadJobs(False)
              For Each lo_PaJb In lo_Pa.JbAL
                For Each lo_PaJbCmp In lo_PaJb.JbCmpAL

                  If (lo_PaJbCmp.Amount <> 0D) Then

                    ' IdJ1 indexes the job array directly, so it must be a loaded job Id.
                    la_Job(lo_PaJb.IdJ1).Debits = la_Job(lo_PaJb.IdJ1).Debits + lo_PaJbCmp.Amount
                    DR_AMOUNT = DR_AMOUNT + lo_PaJbCmp.Amount

                    DEBIT_ACCT_NO = ao_Ex.GetAccount(ExIdentifier.PayCodeNonTaxable, ExCategory.Compensation, ExFamily.CompensationExpense, lo_PaJbCmp.IdCoCmp)
                    If (IsNothing(DEBIT_ACCT_NO) OrElse DEBIT_ACCT_NO.Length = 0) Then
                      ao_Ex.AddToMissingAccounts(ExCategory.Compensation, ExFamily.CompensationExpense, lo_PaJbCmp.IdCoCmp)
                      DEBIT_ACCT_NO = ""
                    End If
                    DEBIT_ACCT_NO = DEBIT_ACCT_NO.PadRight(5, " "c)

                    lo_Buffer = New System.Text.StringBuilder
                    lo_Buffer.Insert(0, ls_CoNumber)
                    lo_Buffer.Insert(2, la_Job(lo_PaJb.IdJ1).Abbreviation)
                    lo_Buffer.Insert(6, Format$(lo_Pa.PayDate, "MM/dd/yyyy"))
                    lo_Buffer.Insert(16, DEBIT_ACCT_NO)
                    lo_Buffer.Insert(21, Format$(lo_PaJbCmp.Amount, "0000000.00"))
                    lo_Buffer.Insert(31, New String(" "c, 10))
                    lo_Buffer.Insert(41, Format$(Now, "MM/dd/yyyy"))
                    lo_Buffer.Insert(51, ls_Date)
                    lo_Buffer.Insert(71, New String(" "c, 10))
                    lo_Buffer.Insert(81, "*EOL")
                    lo_Buffer.Insert(85, New String(" "c, 4))
                    lo_Buffer.Length = 88

                    lo_Sw.WriteLine(lo_Buffer)

                  End If

                  ' Non-monetary compensation is credited back to its job, so it drops out of net
                  ' pay; as in payroll, a zero amount still writes a line.
                  If (lo_PaJbCmp.NonMonetary) Then

                    la_Job(lo_PaJb.IdJ1).Credits = la_Job(lo_PaJb.IdJ1).Credits + lo_PaJbCmp.Amount

                    NON_MONETARY_ACCT_NO = ao_Ex.GetAccount(ExIdentifier.PayCodeNonTaxable, ExCategory.Compensation, ExFamily.NonMonetary, lo_PaJbCmp.IdCoCmp)
                    If (IsNothing(NON_MONETARY_ACCT_NO) OrElse NON_MONETARY_ACCT_NO.Length = 0) Then
                      ao_Ex.AddToMissingAccounts(ExCategory.Compensation, ExFamily.NonMonetary, lo_PaJbCmp.IdCoCmp)
                      NON_MONETARY_ACCT_NO = ""
                    End If
                    NON_MONETARY_ACCT_NO = NON_MONETARY_ACCT_NO.PadRight(5, " "c)

                    lo_Buffer = New System.Text.StringBuilder
                    lo_Buffer.Insert(0, ls_CoNumber)
                    lo_Buffer.Insert(2, la_Job(lo_PaJb.IdJ1).Abbreviation)
                    lo_Buffer.Insert(6, Format$(lo_Pa.PayDate, "MM/dd/yyyy"))
                    lo_Buffer.Insert(16, NON_MONETARY_ACCT_NO)
                    lo_Buffer.Insert(21, New String(" "c, 10))
                    lo_Buffer.Insert(31, Format$(lo_PaJbCmp.Amount, "0000000.00"))
                    lo_Buffer.Insert(41, Format$(Now, "MM/dd/yyyy"))
                    lo_Buffer.Insert(51, ls_Date)
                    lo_Buffer.Insert(71, New String(" "c, 10))
                    lo_Buffer.Insert(81, "*EOL")
                    lo_Buffer.Insert(85, New String(" "c, 4))
                    lo_Buffer.Length = 88

                    lo_Sw.WriteLine(lo_Buffer)

                  End If

                Next lo_PaJbCmp
              Next lo_PaJb
            Else
              ' Incomes
              For Each lo_PaCmp In lo_Pa.CmpAL
                ' Without a job split, all compensation lands on job 1, giving it the whole share.
                If (lo_PaCmp.Amount <> 0D) Then

                  la_Job(1).Debits = la_Job(1).Debits + lo_PaCmp.Amount
                  DR_AMOUNT = DR_AMOUNT + lo_PaCmp.Amount

                  DEBIT_ACCT_NO = ao_Ex.GetAccount(ExIdentifier.PayCodeNonTaxable, ExCategory.Compensation, ExFamily.CompensationExpense, lo_PaCmp.IdCoCmp)
                  If (IsNothing(DEBIT_ACCT_NO) OrElse DEBIT_ACCT_NO.Length = 0) Then
                    ao_Ex.AddToMissingAccounts(ExCategory.Compensation, ExFamily.CompensationExpense, lo_PaCmp.IdCoCmp)
                    DEBIT_ACCT_NO = ""
                  End If
                  DEBIT_ACCT_NO = DEBIT_ACCT_NO.PadRight(5, " "c)

                  lo_Buffer = New System.Text.StringBuilder
                  lo_Buffer.Insert(0, ls_CoNumber)
                  lo_Buffer.Insert(2, la_Job(1).Abbreviation)
                  lo_Buffer.Insert(6, Format$(lo_Pa.PayDate, "MM/dd/yyyy"))
                  lo_Buffer.Insert(16, DEBIT_ACCT_NO)
                  lo_Buffer.Insert(21, Format$(lo_PaCmp.Amount, "0000000.00"))
                  lo_Buffer.Insert(31, New String(" "c, 10))
                  lo_Buffer.Insert(41, Format$(Now, "MM/dd/yyyy"))
                  lo_Buffer.Insert(51, ls_Date)
                  lo_Buffer.Insert(71, New String(" "c, 10))
                  lo_Buffer.Insert(81, "*EOL")
                  lo_Buffer.Insert(85, New String(" "c, 4))
                  lo_Buffer.Length = 88

                  lo_Sw.WriteLine(lo_Buffer)

                End If

              Next lo_PaCmp

            End If
            ' Deductions

            For l = 1 To la_Job.GetUpperBound(0) ' use ubound of job
              If (DR_AMOUNT > 0D) Then
                ' Same share rule as payroll: a job's debits over total income, or zero for every
                ' job when the total is not positive.
                la_Job(l).Multiplier = la_Job(l).Debits / DR_AMOUNT
              Else
                la_Job(l).Multiplier = 0D
              End If
            Next l

            ' Withholdings
            For Each lo_PaTax In lo_Pa.TaxAL
              For l = 1 To la_Job.GetUpperBound(0)
                ' Each withholding is split by the multipliers and credited, e.g. 100 at 0.6 and
                ' 0.4 gives 60 and 40, which lowers each job's net pay.
                If (la_Job(l).Multiplier > 0D And lo_PaTax.Amount <> 0D) Then

                  ' Each job's share is rounded on its own through cGen.Round.
                  CR_AMOUNT = cGen.Round(lo_PaTax.Amount * la_Job(l).Multiplier)

                  la_Job(l).Credits = la_Job(l).Credits + CR_AMOUNT

                  CREDIT_ACCT_NO = ao_Ex.GetAccount(ExIdentifier.PayCodeNonTaxable, ExCategory.Compensation, ExFamily.Withholding, lo_PaTax.IdCoTax)
                  If (IsNothing(CREDIT_ACCT_NO) OrElse CREDIT_ACCT_NO.Length = 0) Then
                    ao_Ex.AddToMissingAccounts(ExCategory.Compensation, ExFamily.Withholding, lo_PaTax.IdCoTax)
                    CREDIT_ACCT_NO = ""
                  End If
                  CREDIT_ACCT_NO = CREDIT_ACCT_NO.PadRight(5, " "c)

                  lo_Buffer = New System.Text.StringBuilder
                  lo_Buffer.Insert(0, ls_CoNumber)
                  lo_Buffer.Insert(2, la_Job(l).Abbreviation)
                  lo_Buffer.Insert(6, Format$(lo_Pa.PayDate, "MM/dd/yyyy"))
                  lo_Buffer.Insert(16, CREDIT_ACCT_NO)
                  lo_Buffer.Insert(21, New String(" "c, 10))
                  lo_Buffer.Insert(31, Format$(CR_AMOUNT, "0000000.00"))
                  lo_Buffer.Insert(41, Format$(Now, "MM/dd/yyyy"))
                  lo_Buffer.Insert(51, ls_Date)
                  lo_Buffer.Insert(71, New String(" "c, 10))
                  lo_Buffer.Insert(81, "*EOL")
                  lo_Buffer.Insert(85, New String(" "c, 4))
                  lo_Buffer.Length = 88

                  lo_Sw.WriteLine(lo_Buffer)

                End If
              Next l
            Next lo_PaTax

              ' 6 Net pay
              For l = 1 To la_Job.GetUpperBound(0)
                ' Net pay per job after withholdings and non-monetary credits, e.g. 1000 on one
                ' job less a 100 withholding writes 900.
                DR_AMOUNT = la_Job(l).Debits - la_Job(l).Credits
                If (DR_AMOUNT <> 0D) Then

                ' The net pay account uses the fixed key 1 under the Compensation category,
                ' separate from the payroll net pay account.
                DEBIT_ACCT_NO = ao_Ex.GetAccount(ExIdentifier.PayCodeNonTaxable, ExCategory.Compensation, ExFamily.NetPay, 1)
                If (IsNothing(DEBIT_ACCT_NO) OrElse DEBIT_ACCT_NO.Length = 0) Then
                  ao_Ex.AddToMissingAccounts(ExCategory.Compensation, ExFamily.NetPay, 1)
                  DEBIT_ACCT_NO = ""
                End If
                DEBIT_ACCT_NO = DEBIT_ACCT_NO.PadRight(5, " "c)

                lo_Buffer = New System.Text.StringBuilder
                lo_Buffer.Insert(0, ls_CoNumber)
                lo_Buffer.Insert(2, la_Job(l).Abbreviation)
                lo_Buffer.Insert(6, Format$(lo_Pa.PayDate, "MM/dd/yyyy"))
                lo_Buffer.Insert(16, DEBIT_ACCT_NO)
                lo_Buffer.Insert(21, New String(" "c, 10))
                lo_Buffer.Insert(31, Format$(DR_AMOUNT, "0000000.00"))
                lo_Buffer.Insert(41, Format$(Now, "MM/dd/yyyy"))
                lo_Buffer.Insert(51, ls_Date)
                lo_Buffer.Insert(71, New String(" "c, 10))
                lo_Buffer.Insert(81, "*EOL")
                lo_Buffer.Insert(85, New String(" "c, 4))
                lo_Buffer.Length = 88

                lo_Sw.WriteLine(lo_Buffer)

              End If
              Next l

              ' Set only once every line for this record has been written.
              lo_Pa.ThrowSwitch(PySwitches.Exported, True)

          Else

            mu_Log.PaSkipped = mu_Log.PaSkipped + 1

          End If

        Next lo_Row
      End If

      fMain.ProgressEnd()

      ' Failure only when no section wrote a record; records skipped as already exported do not
      ' count.
      If (mu_Log.PyCount = 0 And mu_Log.PmtTaxCount = 0 And mu_Log.PmtDedCount = 0 And mu_Log.PaCount = 0) Then
        mu_Log.Result = ExResult.Failure
        mu_Log.Reason = "There was nothing found to export."
      Else
        mu_Log.Result = ExResult.Success
        mu_Log.Reason = ""
      End If


      ' Missing accounts are only added while lines are written, so this state can only replace a
      ' Success. It overrides that result whenever any account was blank.
      If (ao_Ex.MissingAccountAL.Count > 0) Then
        mu_Log.Result = ExResult.SuccessWithMissingAccounts
        mu_Log.Reason = "However, the account number for the following items was missing:"
      End If

    Catch lo_Er As System.IO.IOException
      ' The reason is the exception's message. Lines written before the error stay in the file
      ' once it is closed, and nothing here clears the Exported switch on records handled earlier.
      mu_Log.Result = ExResult.Exception
      mu_Log.Reason = lo_Er.Message
    Catch lo_Er As Exception
      ' Any other error, including a missing job index or a bad value cast, is recorded the same
      ' way as a file error.
      mu_Log.Result = ExResult.Exception
      mu_Log.Reason = lo_Er.Message
    Finally

      ' Closing flushes the buffered lines to disk; it is skipped when the writer never opened.
      If (lb_MyFileOpen) Then lo_Sw.Close()

      ' Closes the job reader only when an error interrupted the job query while it was still
      ' open.
      If (lo_Dr IsNot Nothing AndAlso Not lo_Dr.IsClosed) Then lo_Dr.Close()

      ' Add the list of missing accounts to the log
      mu_Log.MissingAL = ao_Ex.MissingAccountAL
      ' Runs on every path through the Try, so the wait cursor set at the start is always cleared.
      System.Windows.Forms.Cursor.Current = Cursors.Default

    End Try
  End Sub

#Region " Overrides "

  ''' <summary>
  ''' Builds and shows the export log report from the shared mu_Log, so it shows whatever the last
  ''' DoExport left there; go_RpController is replaced on each call.
  ''' </summary>
  Public Shared Sub ShowReport()

    go_RpController = New clsRpController(RpIdentifier.ExportLog, "**", 0, Nothing)
    go_RpController.Generate(mu_Log)
    go_RpController.Display()

  End Sub

#End Region

End Class
