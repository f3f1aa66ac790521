' Imports pay data from an XML document into the open company. PayEmployees turns each
' Payroll_Record into a clsPy paycheck, and PayRecipients turns each Form1099_Record into a clsPa
' payment. Both functions first check that go_Company is open, that the pay date falls in
' go_Program.Year and that the document's Version passes. For each record they then resolve the
' person by SSAN or EIN and check the company connection for a paid entry on the same pay date. If
' they go on, they build the object from setup defaults, write the XML values onto matching child
' items found by abbreviation, recalculate, and save unless a net pay setting forbids it. Every
' record yields one row in the returned single-table DataSet, whether or not it was saved.
Option Explicit On
Option Strict On

Imports System.Xml
Imports PrivaDex.RenbeTix.Support

''' <summary>
''' Declares no fields and both functions are Shared, so shared state comes from go_Company and
''' go_Program rather than from an instance.
''' </summary>
Public Class Payroll

    ''' <summary>
    ''' Adds employees to the payroll based on data in an XmlDocument.
    ''' </summary>
    ''' <param name="PayDoc">An XML document containing payroll information</param>
    ''' <param name="PayDate">Payroll paycheck/entry date</param>
    ''' <param name="PeriodBeginningDate">Pay period beginning date</param>
    ''' <param name="PeriodEndingDate">Pay period ending date</param>
    ''' <param name="ExistingRecordOption">Indicates how an already existing record (same pay date) should be handled: Skip, DoubleUp</param>
    ''' <returns>DataSet, containing one DataTable holding the entry results for each employee.</returns>
    ''' <remarks>The payroll is assumed to be ready to process (the Open method has been called on it).</remarks>
    Public Shared Function PayEmployees(ByVal PayDoc As XmlDocument, _
                                        ByVal PayDate As Date, _
                                        ByVal PeriodBeginningDate As Date, _
                                        ByVal PeriodEndingDate As Date, _
                                        ByVal ExistingRecordOption As ppxEnum.ExistingRecordOption) As DataSet

        ' Working locals are declared once per call and reused for every record and every child
        ' element. A value such as hours, rate or amount is read only while hasErrors is still
        ' False. In each loop that means the branch that assigned it in the current iteration
        ' succeeded, so a value left over from an earlier element is not applied.
        Dim IdEm As Integer
        Dim IdDp As Integer
        Dim IdJob As Integer

        Dim ssan As String

        Dim abbreviation As String
        Dim hours As Decimal
        Dim rate As Decimal
        Dim amount As Decimal
        Dim dateBegin As Date
        Dim dateEnd As Date

        ' These company-level switches are read once before the loop. When ZeroNet is True, a
        ' record whose final NetPay is exactly 0 is not saved. When NegativeNet is True, a record
        ' whose NetPay is below 0 is not saved. When a switch is False, that case is saved like
        ' any other.
        Dim ZeroNet As Boolean
        Dim NegativeNet As Boolean
        ' okayToSave is decided per record just before saving. foundIt is reset before each search
        ' of a child collection and tells whether any item matched the abbreviation.
        Dim okayToSave As Boolean
        Dim foundIt As Boolean
        ' Per-record latch for the Problem text. The first error sets msg and this flag; later
        ' errors still set hasErrors but no longer touch msg, so the row reports the earliest
        ' error. Warnings neither read nor set it, so a warning written before the first error is
        ' replaced by that error.
        Dim hasBeenAProblem As Boolean
        ' Per-record failure flag, cleared at the top of each iteration. Once True it stays True
        ' for the rest of that record: later child elements are still parsed, but their lookups
        ' are skipped, no job is added to JbAL, and neither the final Calculate nor Save runs.
        Dim hasErrors As Boolean

        ' Holds one row per Payroll_Record, in document order, whatever the outcome. SSAN is the
        ' formatted number (empty if the element is missing) and Paid becomes True only after
        ' Save. Net carries NetPay when the record was saved or when a net pay rule blocked it,
        ' and 0 otherwise.
        Dim dtResult As New DataTable("Result")
        dtResult.Columns.Add(New DataColumn("SSAN", Type.GetType("System.String")))
        dtResult.Columns.Add(New DataColumn("Paid", Type.GetType("System.Boolean")))
        dtResult.Columns.Add(New DataColumn("Net", Type.GetType("System.Decimal")))
        dtResult.Columns.Add(New DataColumn("Problem", Type.GetType("System.String")))
        ' The table is wrapped in a new DataSet, so callers reach it as Tables(0) or
        ' Tables("Result").
        Dim dsResult As New DataSet
        dsResult.Tables.Add(dtResult)

        ' Validate the company and get settings values
        If go_Company.IsOpen = False Then Throw New CompanyNotOpenException
        ' Scratch text reused for both company settings and then for the document's Version value.
        Dim setting As String

        ' Get the company setting for zero net pay
        setting = go_Company.GetSetting("Settings", "Zero Net Pay", "True") 'Error catching in GetSetting
        ' A stored empty value is replaced by "1", and CBool("1") is True, so ZeroNet then behaves
        ' as with the "True" default.
        If setting = "" Then setting = "1"
        ' CBool accepts "True" or "False" in any case, and numeric text where nonzero means True.
        ' Any other text raises InvalidCastException here, before any record is processed.
        ZeroNet = CBool(setting)

        ' Get the company setting for negative net pay
        setting = go_Company.GetSetting("Settings", "Negative Net Pay", "False") 'Error catching in GetSetting
        ' An empty value becomes "0", which CBool turns into False, so negative net pay records
        ' then go on to be saved.
        If setting = "" Then setting = "0"
        NegativeNet = CBool(setting)

        ' Prepare a command object
        Dim cmd As New OleDb.OleDbCommand
        ' The command runs on the company's open connection and is reused for every record's
        ' duplicate check; only its text and parameters change per record.
        cmd.Connection = go_Company.Connection

        ' Validate the paycheck date
        If PayDate.Year.ToString <> go_Program.Year Then Throw New PayDateInvalidException

        ' Validate the payroll data version
        Dim doc_metadata As XmlNode = PayDoc.SelectSingleNode("//MetaData")
        ' Requires a MetaData element somewhere in the document with a Version child; "//MetaData"
        ' takes the first match in document order. This runs after the pay date check, so a wrong
        ' year is reported before a bad version.
        setting = doc_metadata.SelectSingleNode("Version").InnerText
        ' The comparison is between strings, not numbers. A Version of "0.9" sorts before "1.0"
        ' and throws, while "1.0" or "2.1" passes.
        If setting < "1.0" Then Throw New DataVersionInvalidException

        ' Set up an XmlNode object that will point to XML elements applicable
        ' to an individual employee
        Dim nd_pyrecord As XmlNode

        ' Get all employee-level records
        Dim nl_employees As XmlNodeList = PayDoc.SelectNodes("//Payroll_Record")
        ' Payroll_Record elements are collected from anywhere in the document. A document with
        ' none surfaces as an exception rather than as an empty result table.
        If nl_employees.Count = 0 Then Throw New NoPayrollDataException

        Dim RecCount As Integer = 0

        ' Loop through employee-level records
        For Each nd_pyrecord In nl_employees

            ' Per-record state reset; without it an error in one record would block processing of
            ' every record after it.
            hasErrors = False
            RecCount += 1
            hasBeenAProblem = False

            ' The payroll object
            Dim record As clsPy

            ' Need a row for the datatable
            Dim dr_result As DataRow = dtResult.NewRow
            ' Defaults ensure that a record rejected before the employee lookup still produces a
            ' complete row: empty SSAN, not paid, zero net.
            dr_result("SSAN") = ""
            dr_result("Paid") = False
            dr_result("Net") = 0
            ' "None" survives into Problem when no error or warning was raised. That includes a
            ' record passed over because a paid entry already exists for the pay date.
            Dim msg As String = "None"

            ' Locate and validate the employee
            If IsNothing(nd_pyrecord.SelectSingleNode("Employee_SSAN")) Then
                ' Without an Employee_SSAN child the row keeps an empty SSAN, and nothing further
                ' happens for this record.
                msg = "ERROR: No social security number"
                hasErrors = True
            Else
                ssan = nd_pyrecord.SelectSingleNode("Employee_SSAN").InnerText
                ' Formatting happens before both validation and lookup, so clsEm.GetId receives
                ' the same form that IsValid accepted.
                ssan = cGen.FormatString(ssan, cEnum.ValidateDataType.SSAN, False)
                ' Written before the validity check, so the row shows the formatted number even
                ' when it is rejected.
                dr_result("SSAN") = ssan
                If Not cGen.IsValid(ssan, cEnum.ValidateDataType.SSAN, False) Then
                    msg = "ERROR: Invalid social security number"
                    hasErrors = True
                Else
                    ' A result of 0 is treated as no matching employee and fails the record.
                    IdEm = clsEm.GetId(ssan)
                    If IdEm = 0 Then
                        msg = "ERROR: No employee matching social security number - " & ssan
                        hasErrors = True
                    End If
                End If
            End If

            ' Everything past this point runs only for an employee that was resolved.
            If hasErrors = False Then

                ' Check if employee has already been paid for this paycheck date
                cmd.CommandText = "SELECT COUNT(*) FROM aPy WHERE Status = " & CInt(cEnum.PyStatus.Paid) & " AND IdEm = ? AND PayDate = ?"
                ' Clearing is needed because the command still holds the previous record's
                ' parameters. OLE DB binds parameters by position to the ? markers, so IdEm must
                ' be added before PayDate.
                cmd.Parameters.Clear()
                cmd.Parameters.Add("IdEm", OleDb.OleDbType.Integer).Value = IdEm
                cmd.Parameters.Add("PayDate", OleDb.OleDbType.Date).Value = PayDate
                ' Counts aPy entries for this employee with exactly this PayDate and a Status
                ' equal to the Paid value; entries in other statuses do not count. With a count
                ' above 0 and any option other than DoubleUp, the record is left untouched. Its
                ' row then keeps Paid False, Net 0 and Problem "None".
                Dim PriorPayrollCount As Integer = CInt(cmd.ExecuteScalar)

                ' If record hasn't been entered or it has been but can be doubled up, create it
                If (PriorPayrollCount = 0) Or (ExistingRecordOption = ppxEnum.ExistingRecordOption.DoubleUp) Then

                    ' Create a new payroll object with defaults from the setup file
                    record = New clsPy(PayDate, PeriodBeginningDate, PeriodEndingDate, IdEm)

                    ' Handle transaction-specific values for the record

                    ' Department - overrides default if found
                    If Not IsNothing(nd_pyrecord.SelectSingleNode("Department_Abbreviation")) Then
                        ' Optional override of the record's department. The abbreviation is
                        ' upper-cased before the lookup, and clsCoJob.GetId returning 0 means not
                        ' found.
                        abbreviation = nd_pyrecord.SelectSingleNode("Department_Abbreviation").InnerText.ToUpper
                        IdDp = clsCoJob.GetId(abbreviation, cEnum.JobType.Department)
                        If IdDp = 0 Then
                            ' This is only a warning: the record keeps its current department and
                            ' goes on. Warnings do not set hasBeenAProblem, so a later warning
                            ' (for example a bad BeginningDate) or the first error replaces this
                            ' text.
                            msg = "WARNING: Department not found - " & abbreviation
                        Else
                            ' A found department replaces the one the record was constructed with.
                            record.IdDp = IdDp
                        End If
                    End If

                    ' Payroll period beginning date - overrides date passed as parameter
                    If Not IsNothing(nd_pyrecord.SelectSingleNode("BeginningDate")) Then
                        ' The abbreviation variable is reused here as scratch text for the date.
                        abbreviation = nd_pyrecord.SelectSingleNode("BeginningDate").InnerText
                        If IsDate(abbreviation) Then
                            ' IsDate and CDate parse with the current culture, so the same text
                            ' can be accepted or read differently under another system locale.
                            record.BeginDate = CDate(abbreviation)
                        Else
                            ' An unparseable date does not fail the record. BeginDate is set to
                            ' the PeriodBeginningDate argument and a warning is recorded.
                            record.BeginDate = PeriodBeginningDate
                            msg = "WARNING: Period beginning date invalid - " & abbreviation
                        End If
                    End If

                    ' Payroll period ending date - overrides date passed as parameter
                    If Not IsNothing(nd_pyrecord.SelectSingleNode("EndingDate")) Then
                        ' Handled like BeginningDate: valid text overrides EndDate, and invalid
                        ' text falls back to PeriodEndingDate with a warning.
                        abbreviation = nd_pyrecord.SelectSingleNode("EndingDate").InnerText
                        If IsDate(abbreviation) Then
                            record.EndDate = CDate(abbreviation)
                        Else
                            record.EndDate = PeriodEndingDate
                            msg = "WARNING: Period ending date invalid - " & abbreviation
                        End If
                    End If

                    ' Set up an XmlNode object that will point to XML elements applicable
                    ' to a part of the overall employee record - such as one type of payroll
                    ' increase or deduction
                    Dim partOfRecord As System.Xml.XmlNode

                    ' Set up an XmlNodeList object to use in looping through different elements.
                    Dim setOfNodes As System.Xml.XmlNodeList

                    ' Increases

                    ' If we find any hourly increases, the payroll is not handled as payroll by job
                    setOfNodes = nd_pyrecord.SelectNodes("Income_Hourly")
                    ' Any employee-level hourly entry clears PayByJob. A Job element in the same
                    ' record sets it back to True, because that assignment comes later.
                    If setOfNodes.Count > 0 Then record.PayByJob = False

                    ' Loop through increases that need hours and loop through employee's increases to find it
                    For Each partOfRecord In setOfNodes
                        ' A missing abbreviation fails the record. The loop still continues so
                        ' later entries are parsed, but with hasErrors set none of them is
                        ' applied.
                        If IsNothing(partOfRecord.SelectSingleNode("Income_Abbreviation")) Then
                            If hasBeenAProblem = False Then
                                msg = "ERROR: Income abbreviation missing"
                                hasBeenAProblem = True
                            End If
                            hasErrors = True
                        Else
                            ' Upper-cased here and compared with inc.Abbreviation.ToUpper below,
                            ' so matching ignores case.
                            abbreviation = partOfRecord.SelectSingleNode("Income_Abbreviation").InnerText.ToUpper
                            ' Hours are required for every hourly entry, while the rate element is
                            ' optional.
                            If IsNothing(partOfRecord.SelectSingleNode("Income_Hours")) Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: No hours for income - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            ElseIf IsNumeric(partOfRecord.SelectSingleNode("Income_Hours").InnerText) = False Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Invalid hours for income - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                ' IsNumeric has just accepted this text, so CDec converts it.
                                ' Example: "37.5" gives 37.5.
                                hours = CDec(partOfRecord.SelectSingleNode("Income_Hours").InnerText)
                            End If
                            If IsNothing(partOfRecord.SelectSingleNode("Income_Rate")) Then
                                ' -9999 marks a missing rate; the match below then leaves the
                                ' item's rate as it was. An explicit Income_Rate of -9999 is
                                ' handled the same way.
                                rate = -9999
                            ElseIf IsNumeric(partOfRecord.SelectSingleNode("Income_Rate").InnerText) = False Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Invalid rate for income - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                rate = CDec(partOfRecord.SelectSingleNode("Income_Rate").InnerText)
                            End If
                        End If
                        ' The lookup runs only while the record is still free of errors, so an
                        ' earlier failure in this or any previous section skips it.
                        If Not hasErrors Then
                            foundIt = False
                            ' Linear search through the employee's income items; the first item
                            ' with a matching abbreviation is used, and the loop exits.
                            For Each inc As clsPyInc In record.IncAL
                                If inc.Abbreviation.ToUpper = abbreviation Then
                                    Select Case inc.Calculation
                                        ' Only these calculation kinds accept hours. Example: an
                                        ' Hourly item given Income_Hours 37.5 and Income_Rate 20
                                        ' gets Hours 37.5 and Rate 20; without Income_Rate its
                                        ' rate stays as it was.
                                        Case cEnum.IncCalculation.Hourly, cEnum.IncCalculation.Piece, cEnum.IncCalculation.PercentOfSales, cEnum.IncCalculation.HourlyNoCount
                                            ' A second Income_Hourly entry with the same
                                            ' abbreviation overwrites these values rather than
                                            ' adding to them.
                                            inc.Hours = hours
                                            If rate <> -9999 Then
                                                inc.Rate = rate
                                            End If
                                        ' A matching income of any other kind is an error, not a
                                        ' skip.
                                        Case Else
                                            If hasBeenAProblem = False Then
                                                msg = "ERROR: Income cannot accept hours, pieces, or sales - " & abbreviation
                                                hasBeenAProblem = True
                                            End If
                                            hasErrors = True
                                    End Select
                                    ' Set even when the kind was rejected, so the not-in-setup
                                    ' message below is not used for an item that does exist.
                                    foundIt = True
                                    Exit For
                                End If
                            Next
                            ' No item in IncAL with this abbreviation fails the record; nothing is
                            ' added to IncAL from the XML.
                            If foundIt = False Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Income not in employee's setup - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            End If
                        End If
                    Next

                    ' Handle amount calculated increases

                    ' Calculate non-employer tax increases
                    If hasErrors = False Then record.Calculate(True)

                    ' Get all employee-level increase records with amounts, if any
                    setOfNodes = nd_pyrecord.SelectNodes("Income_Amount")
                    ' record.Calculate(True) has already run just above, after all hourly values
                    ' were applied and only if no error had occurred. Amount entries below are
                    ' written after that call. Any Income_Amount entry also clears PayByJob.
                    If setOfNodes.Count > 0 Then record.PayByJob = False

                    ' Loop through increases that need amounts
                    For Each partOfRecord In setOfNodes
                        ' Each Income_Amount entry carries its value in a nested child that is
                        ' also named Income_Amount, which is what the SelectSingleNode calls below
                        ' read.
                        If IsNothing(partOfRecord.SelectSingleNode("Income_Abbreviation")) Then
                            If hasBeenAProblem = False Then
                                msg = "ERROR: Income abbreviation missing"
                                hasBeenAProblem = True
                            End If
                            hasErrors = True
                        Else
                            abbreviation = partOfRecord.SelectSingleNode("Income_Abbreviation").InnerText.ToUpper
                            If IsNothing(partOfRecord.SelectSingleNode("Income_Amount")) Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: No amount for income - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            ElseIf IsNumeric(partOfRecord.SelectSingleNode("Income_Amount").InnerText) = False Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Invalid amount for income - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                ' IsNumeric has already passed, so CDec converts the text.
                                ' Example: "1250.00" gives 1250.00.
                                amount = CDec(partOfRecord.SelectSingleNode("Income_Amount").InnerText)
                            End If
                        End If
                        ' Skipped once the record has any error, as in the hourly loop.
                        If Not hasErrors Then
                            foundIt = False
                            For Each inc As clsPyInc In record.IncAL
                                If inc.Abbreviation.ToUpper = abbreviation Then
                                    Select Case inc.Calculation
                                        ' Only these kinds accept an amount. HoursAndAmount is
                                        ' listed here but not in the job-level amount loop further
                                        ' down.
                                        Case cEnum.IncCalculation.Salary, cEnum.IncCalculation.Variable, cEnum.IncCalculation.Fixed, cEnum.IncCalculation.HoursAndAmount
                                            ' Replaces whatever Amount the item held at this
                                            ' point; a repeated abbreviation keeps the last value.
                                            inc.Amount = amount
                                        Case Else
                                            If hasBeenAProblem = False Then
                                                msg = "ERROR: Income cannot accept an amount - " & abbreviation
                                                hasBeenAProblem = True
                                            End If
                                            hasErrors = True
                                    End Select
                                    foundIt = True
                                    Exit For
                                End If
                            Next
                            ' An abbreviation missing from IncAL fails the record, as for hourly
                            ' entries.
                            If foundIt = False Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Income not in employee's setup - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            End If
                        End If
                    Next

                    ' Payroll by job

                    ' If we find payroll by job, the payroll must be handled as payroll by job
                    setOfNodes = nd_pyrecord.SelectNodes("Job")
                    ' Job entries switch the record to pay-by-job, and this assignment runs after
                    ' the hourly and amount checks. Example: a record with one Income_Hourly and
                    ' one Job ends with PayByJob True; with Income_Hourly alone it ends False.
                    If setOfNodes.Count > 0 Then record.PayByJob = True

                    ' Loop through jobs and hourly increases and same loop through employee's increases to find it
                    For Each partOfRecord In setOfNodes
                        ' Create a job object with defaults based on the parent payroll
                        Dim cJob As New clsPyJb(record.Id, record.IdEm, record.Frequency)
                        ' Each Job starts as a clsPyJb built from the record's Id, IdEm and
                        ' Frequency, and the job-level loops below search its JbIncAL. A missing
                        ' JobCode_Abbreviation assigns IdJ1 = 1 rather than failing.
                        If IsNothing(partOfRecord.SelectSingleNode("JobCode_Abbreviation")) Then
                            cJob.IdJ1 = 1
                        Else
                            ' Job abbreviations are passed to GetId as written, without ToUpper,
                            ' unlike department and income abbreviations.
                            abbreviation = partOfRecord.SelectSingleNode("JobCode_Abbreviation").InnerText
                            ' A result of 0 fails the record with a job code message; a found id
                            ' replaces the default of the job object.
                            IdJob = clsCoJob.GetId(abbreviation, cEnum.JobType.JobCode)
                            If IdJob = 0 Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Job code not found - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                cJob.IdJ1 = IdJob
                            End If
                        End If
                        ' Job class follows the job code pattern: an absent element gives 1, an
                        ' unknown abbreviation gives an error, and a known one stores its id in
                        ' IdJ2.
                        If IsNothing(partOfRecord.SelectSingleNode("JobClass_Abbreviation")) Then
                            cJob.IdJ2 = 1
                        Else
                            abbreviation = partOfRecord.SelectSingleNode("JobClass_Abbreviation").InnerText
                            IdJob = clsCoJob.GetId(abbreviation, cEnum.JobType.JobClass)
                            If IdJob = 0 Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Job class not found - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                cJob.IdJ2 = IdJob
                            End If
                        End If
                        ' Job category follows the same pattern, storing its id in IdJ3.
                        If IsNothing(partOfRecord.SelectSingleNode("JobCategory_Abbreviation")) Then
                            cJob.IdJ3 = 1
                        Else
                            abbreviation = partOfRecord.SelectSingleNode("JobCategory_Abbreviation").InnerText
                            IdJob = clsCoJob.GetId(abbreviation, cEnum.JobType.JobCategory)
                            If IdJob = 0 Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Job category not found - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                cJob.IdJ3 = IdJob
                            End If
                        End If

                        ' Get all job-level increase records with hours, if any
                        Dim JbSetOfNodes As System.Xml.XmlNodeList = partOfRecord.SelectNodes("Income_Hourly")
                        Dim JbPartOfRecord As System.Xml.XmlNode
                        ' Only Income_Hourly elements inside this Job are read here. The earlier
                        ' nd_pyrecord.SelectNodes("Income_Hourly") uses a relative path that
                        ' selects direct children of the record only, so job-level entries are not
                        ' applied twice.
                        For Each JbPartOfRecord In JbSetOfNodes
                            If IsNothing(JbPartOfRecord.SelectSingleNode("Income_Abbreviation")) Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Income abbreviation missing"
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                ' Matching ignores case as at employee level; messages in this
                                ' loop omit the word "income".
                                abbreviation = JbPartOfRecord.SelectSingleNode("Income_Abbreviation").InnerText.ToUpper
                                If IsNothing(JbPartOfRecord.SelectSingleNode("Income_Hours")) Then
                                    If hasBeenAProblem = False Then
                                        msg = "ERROR: No hours for " & abbreviation
                                        hasBeenAProblem = True
                                    End If
                                    hasErrors = True
                                ElseIf IsNumeric(JbPartOfRecord.SelectSingleNode("Income_Hours").InnerText) = False Then
                                    If hasBeenAProblem = False Then
                                        msg = "ERROR: Invalid hours for " & abbreviation
                                        hasBeenAProblem = True
                                    End If
                                    hasErrors = True
                                Else
                                    ' Converted only after IsNumeric accepted the text; otherwise
                                    ' the record fails.
                                    hours = CDec(JbPartOfRecord.SelectSingleNode("Income_Hours").InnerText)
                                End If
                                If IsNothing(JbPartOfRecord.SelectSingleNode("Income_Rate")) Then
                                    ' Same -9999 marker as at employee level: no Income_Rate
                                    ' leaves the job item's rate unchanged.
                                    rate = -9999
                                ElseIf IsNumeric(JbPartOfRecord.SelectSingleNode("Income_Rate").InnerText) = False Then
                                    If hasBeenAProblem = False Then
                                        msg = "ERROR: Invalid rate for " & abbreviation
                                        hasBeenAProblem = True
                                    End If
                                    hasErrors = True
                                Else
                                    rate = CDec(JbPartOfRecord.SelectSingleNode("Income_Rate").InnerText)
                                End If
                            End If
                            ' Lookup is skipped once the record has any error, including errors
                            ' from earlier jobs.
                            If Not hasErrors Then
                                foundIt = False
                                ' Searches the job's own income items, not record.IncAL.
                                For Each cJbInc As clsPyJbInc In cJob.JbIncAL
                                    If cJbInc.Abbreviation.ToUpper = abbreviation Then
                                        Select Case cJbInc.Calculation
                                            ' The same four kinds as at employee level accept
                                            ' hours on a job item.
                                            Case cEnum.IncCalculation.Hourly, cEnum.IncCalculation.Piece, cEnum.IncCalculation.PercentOfSales, cEnum.IncCalculation.HourlyNoCount
                                                cJbInc.Hours = hours
                                                If rate <> -9999 Then
                                                    cJbInc.Rate = rate
                                                End If
                                            Case Else
                                                If hasBeenAProblem = False Then
                                                    msg = "ERROR: Income cannot accept hours, pieces, or sales: " & abbreviation
                                                    hasBeenAProblem = True
                                                End If
                                                hasErrors = True
                                        End Select
                                        foundIt = True
                                        Exit For
                                    End If
                                Next
                                ' An abbreviation missing from the job's items fails the whole
                                ' record, not just this job.
                                If foundIt = False Then
                                    If hasBeenAProblem = False Then
                                        msg = "ERROR: Income not in employee's setup - " & abbreviation
                                        hasBeenAProblem = True
                                    End If
                                    hasErrors = True
                                End If
                            End If
                        Next

                        ' Get all job-level increase records with amounts, if any
                        JbSetOfNodes = partOfRecord.SelectNodes("Income_Amount")
                        ' Job-level amounts; as at record level, the value sits in a nested child
                        ' with the same name as its entry.
                        For Each JbPartOfRecord In JbSetOfNodes
                            If IsNothing(JbPartOfRecord.SelectSingleNode("Income_Abbreviation")) Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Income abbreviation missing"
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                abbreviation = JbPartOfRecord.SelectSingleNode("Income_Abbreviation").InnerText.ToUpper
                                If IsNothing(JbPartOfRecord.SelectSingleNode("Income_Amount")) Then
                                    If hasBeenAProblem = False Then
                                        msg = "ERROR: No amount for income - " & abbreviation
                                        hasBeenAProblem = True
                                    End If
                                    hasErrors = True
                                ElseIf IsNumeric(JbPartOfRecord.SelectSingleNode("Income_Amount").InnerText) = False Then
                                    If hasBeenAProblem = False Then
                                        msg = "ERROR: Invalid amount for income - " & abbreviation
                                        hasBeenAProblem = True
                                    End If
                                    hasErrors = True
                                Else
                                    ' CDec runs only after IsNumeric passed.
                                    amount = CDec(JbPartOfRecord.SelectSingleNode("Income_Amount").InnerText)
                                End If
                            End If
                            If Not hasErrors Then
                                foundIt = False
                                For Each cJbInc As clsPyJbInc In cJob.JbIncAL
                                    If cJbInc.Abbreviation.ToUpper = abbreviation Then
                                        Select Case cJbInc.Calculation
                                            ' HoursAndAmount is not listed here, so a job item of
                                            ' that kind rejects an amount with an error, unlike at
                                            ' employee level.
                                            Case cEnum.IncCalculation.Salary, cEnum.IncCalculation.Variable, cEnum.IncCalculation.Fixed
                                                cJbInc.Amount = amount
                                            Case Else
                                                If hasBeenAProblem = False Then
                                                    msg = "ERROR: Income cannot accept an amount - " & abbreviation
                                                    hasBeenAProblem = True
                                                End If
                                                hasErrors = True
                                        End Select
                                        foundIt = True
                                        Exit For
                                    End If
                                Next
                                ' Not finding the abbreviation in JbIncAL fails the record.
                                If foundIt = False Then
                                    If hasBeenAProblem = False Then
                                        msg = "ERROR: Income not in employee's setup - " & abbreviation
                                        hasBeenAProblem = True
                                    End If
                                    hasErrors = True
                                End If
                            End If
                        Next

                        ' Save the job to the payroll
                        If hasErrors = False Then record.JbAL.Add(cJob)

                    Next

                    ' Handle jobs
                    If hasErrors = False And record.PayByJob = True Then
                        ' Calculate non-employer tax increases
                        For Each cJob As clsPyJb In record.JbAL
                            ' Reached only when no error occurred and the record ended as
                            ' pay-by-job. At this point every Job element from the XML has been
                            ' added to JbAL, since a job is added only while hasErrors is False
                            ' and any error blocks this branch.
                            cJob.Calculate()
                        Next
                        ' Runs after every job has been calculated and before the record-level
                        ' Calculate(True) below.
                        record.ApplyJobs()
                        ' This second Calculate(True) comes after the one above the amount loop,
                        ' so a pay-by-job record is calculated twice with True.
                        record.Calculate(True)
                    End If

                    ' Leave
                    Dim partOfRecord_lv As System.Xml.XmlNode
                    ' Leave uses its own node variables. Leave_Earned and Leave_Used entries are
                    ' both matched against record.LvAL, but on different UseEarn values.
                    Dim setOfNodes_lv As System.Xml.XmlNodeList

                    ' Get all employee-level leave earned records, if any
                    setOfNodes_lv = nd_pyrecord.SelectNodes("Leave_Earned")

                    ' Loop through leave earned records and same loop through employee's leave to find it
                    For Each partOfRecord_lv In setOfNodes_lv
                        ' A missing abbreviation fails the record, and the latch keeps any earlier
                        ' error message.
                        If IsNothing(partOfRecord_lv.SelectSingleNode("Leave_Earned_Abbreviation")) Then
                            If hasBeenAProblem = False Then
                                msg = "ERROR: Leave abbreviation missing"
                                hasBeenAProblem = True
                            End If
                            hasErrors = True
                        Else
                            ' Upper-cased for a case-insensitive comparison with lv.Abbreviation.
                            abbreviation = partOfRecord_lv.SelectSingleNode("Leave_Earned_Abbreviation").InnerText.ToUpper
                            ' An amount is required for each earned entry.
                            If IsNothing(partOfRecord_lv.SelectSingleNode("Leave_Earned_Amount")) Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: No leave amount - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            ElseIf IsNumeric(partOfRecord_lv.SelectSingleNode("Leave_Earned_Amount").InnerText) = False Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Invalid leave amount - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                ' In both leave loops the lookup check sits inside the branch that
                                ' had an abbreviation, so an entry without one goes straight to
                                ' the next entry.
                                amount = CDec(partOfRecord_lv.SelectSingleNode("Leave_Earned_Amount").InnerText)
                            End If
                            If Not hasErrors Then
                                foundIt = False
                                ' An item must match both the abbreviation and UseEarn = Earn. A
                                ' Use item with the same abbreviation is passed over, and the
                                ' search continues.
                                For Each lv As clsPyLv In record.LvAL
                                    If lv.Abbreviation.ToUpper = abbreviation Then
                                        If lv.UseEarn = cEnum.LvUseEarn.Earn Then
                                            ' Example: an entry with abbreviation ABC and amount 8
                                            ' sets Amount to 8 on the first earn-side ABC item.
                                            lv.Amount = amount
                                            Select Case lv.Calculation
                                                ' Calculation is left alone when None, and any other
                                                ' value is raised by 1000. A second entry for the
                                                ' same abbreviation raises it by another 1000 and
                                                ' replaces Amount.
                                                Case cEnum.LvCalculation.None
                                                Case Else
                                                    lv.Calculation += 1000
                                            End Select
                                            foundIt = True
                                            Exit For
                                        End If
                                    End If
                                Next
                                ' An abbreviation present only on Use items therefore fails here
                                ' with the not-in-setup message.
                                If foundIt = False Then
                                    If hasBeenAProblem = False Then
                                        msg = "ERROR: Leave not in employee's setup - " & abbreviation
                                        hasBeenAProblem = True
                                    End If
                                    hasErrors = True
                                End If
                            End If
                        End If
                    Next

                    ' ==================================================================================
                    ' Get all employee-level leave used records, if any
                    setOfNodes_lv = nd_pyrecord.SelectNodes("Leave_Used")

                    ' Loop through leave used records and same loop through employee's leave to find it
                    For Each partOfRecord_lv In setOfNodes_lv
                        If IsNothing(partOfRecord_lv.SelectSingleNode("Leave_Used_Abbreviation")) Then
                            If hasBeenAProblem = False Then
                                msg = "ERROR: Leave abbreviation missing"
                                hasBeenAProblem = True
                            End If
                            hasErrors = True
                        Else
                            ' Case-insensitive match, as for earned leave.
                            abbreviation = partOfRecord_lv.SelectSingleNode("Leave_Used_Abbreviation").InnerText.ToUpper
                            If IsNothing(partOfRecord_lv.SelectSingleNode("Leave_Used_Amount")) Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: No leave amount - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            ElseIf IsNumeric(partOfRecord_lv.SelectSingleNode("Leave_Used_Amount").InnerText) = False Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Invalid leave amount - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                ' Converted only after IsNumeric accepted the text.
                                amount = CDec(partOfRecord_lv.SelectSingleNode("Leave_Used_Amount").InnerText)
                            End If
                            ' A missing start date defaults to #1/1/1753#, while an unparseable
                            ' one fails the record. The end date below follows the same rule.
                            If IsNothing(partOfRecord_lv.SelectSingleNode("Leave_Used_DateStarted")) Then
                                dateBegin = #1/1/1753#
                            ElseIf IsDate(partOfRecord_lv.SelectSingleNode("Leave_Used_DateStarted").InnerText) = False Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Invalid leave start date - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                ' Parsed with the current culture, as with the period dates.
                                dateBegin = CDate(partOfRecord_lv.SelectSingleNode("Leave_Used_DateStarted").InnerText)
                            End If
                            If IsNothing(partOfRecord_lv.SelectSingleNode("Leave_Used_DateEnded")) Then
                                dateEnd = #1/1/1753#
                            ElseIf IsDate(partOfRecord_lv.SelectSingleNode("Leave_Used_DateEnded").InnerText) = False Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Invalid leave end date - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                dateEnd = CDate(partOfRecord_lv.SelectSingleNode("Leave_Used_DateEnded").InnerText)
                            End If
                            ' Applied only while the record has no error.
                            If Not hasErrors Then
                                foundIt = False
                                For Each lv As clsPyLv In record.LvAL
                                    If lv.Abbreviation.ToUpper = abbreviation Then
                                        ' Only Use items are candidates, mirroring the Earn filter
                                        ' in the earned loop.
                                        If lv.UseEarn = cEnum.LvUseEarn.Use Then
                                            lv.Amount = amount
                                            ' Both dates are written whether they came from the
                                            ' XML or from the default.
                                            lv.BeginDate = dateBegin
                                            lv.EndDate = dateEnd
                                            Select Case lv.Calculation
                                                Case cEnum.LvCalculation.None
                                                Case Else
                                                    ' Same +1000 adjustment as for earned leave; None is
                                                    ' left unchanged.
                                                    lv.Calculation += 1000
                                            End Select
                                            foundIt = True
                                            Exit For
                                        End If
                                    End If
                                Next
                                ' No matching Use item fails the record.
                                If foundIt = False Then
                                    If hasBeenAProblem = False Then
                                        msg = "ERROR: Leave not in employee's setup - " & abbreviation
                                        hasBeenAProblem = True
                                    End If
                                    hasErrors = True
                                End If
                            End If
                        End If
                    Next

                    ' ==================================================================================
                    ' Get all employee-level tax records, if any
                    setOfNodes = nd_pyrecord.SelectNodes("Tax")

                    ' Loop through taxes
                    For Each partOfRecord In setOfNodes
                        ' Tax entries follow the same abbreviation-and-amount validation as the
                        ' other sections.
                        If IsNothing(partOfRecord.SelectSingleNode("Tax_Abbreviation")) Then
                            If hasBeenAProblem = False Then
                                msg = "ERROR: Tax abbreviation missing"
                                hasBeenAProblem = True
                            End If
                            hasErrors = True
                        Else
                            ' Upper-cased for the case-insensitive match below.
                            abbreviation = partOfRecord.SelectSingleNode("Tax_Abbreviation").InnerText.ToUpper
                            If IsNothing(partOfRecord.SelectSingleNode("Tax_Amount")) Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: No amount for tax - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            ElseIf IsNumeric(partOfRecord.SelectSingleNode("Tax_Amount").InnerText) = False Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Invalid amount for tax - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                ' Converted only after IsNumeric accepted the text.
                                amount = CDec(partOfRecord.SelectSingleNode("Tax_Amount").InnerText)
                            End If
                        End If
                        If Not hasErrors Then
                            foundIt = False
                            ' Employee taxes are looked up in record.DedAL, the same collection
                            ' the Deduction loop below searches. A Tax entry therefore matches
                            ' whichever item in DedAL has that abbreviation first.
                            For Each ded As clsPyDed In record.DedAL
                                If ded.Abbreviation.ToUpper = abbreviation Then
                                    Select Case ded.Calculation
                                        Case cEnum.DedCalculation.Imported 'In this sub this can still be imported
                                        Case Else
                                            ' Every calculation value other than Imported is
                                            ' raised by 1000; an Imported one is left as is.
                                            ded.Calculation += 1000
                                    End Select
                                    ' The amount is set in both cases. A repeated abbreviation
                                    ' keeps the last amount, and for a non-Imported item it adds
                                    ' 1000 each time.
                                    ded.Amount = amount
                                    foundIt = True
                                    Exit For
                                End If
                            Next
                            ' An abbreviation not in DedAL fails the record with a tax message.
                            If foundIt = False Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Tax not in employee's setup - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            End If
                        End If
                    Next

                    ' Get all employee-level deduction records, if any
                    setOfNodes = nd_pyrecord.SelectNodes("Deduction")

                    ' Loop through deductions
                    For Each partOfRecord In setOfNodes
                        ' Deduction entries use the same validation as tax entries, with their own
                        ' element names.
                        If IsNothing(partOfRecord.SelectSingleNode("Deduction_Abbreviation")) Then
                            If hasBeenAProblem = False Then
                                msg = "ERROR: Deduction abbreviation missing"
                                hasBeenAProblem = True
                            End If
                            hasErrors = True
                        Else
                            ' Upper-cased for the case-insensitive match.
                            abbreviation = partOfRecord.SelectSingleNode("Deduction_Abbreviation").InnerText.ToUpper
                            If IsNothing(partOfRecord.SelectSingleNode("Deduction_Amount")) Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: No amount for deduction - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            ElseIf IsNumeric(partOfRecord.SelectSingleNode("Deduction_Amount").InnerText) = False Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Invalid amount for deduction - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                ' Converted only after IsNumeric accepted the text.
                                amount = CDec(partOfRecord.SelectSingleNode("Deduction_Amount").InnerText)
                            End If
                        End If
                        If Not hasErrors Then
                            foundIt = False
                            ' Same search of DedAL as for taxes; the two loops differ only in
                            ' element names and messages.
                            For Each ded As clsPyDed In record.DedAL
                                If ded.Abbreviation.ToUpper = abbreviation Then
                                    Select Case ded.Calculation
                                        Case cEnum.DedCalculation.Imported
                                        Case Else
                                            ' Same rule as taxes: non-Imported values are raised
                                            ' by 1000 before the amount is set.
                                            ded.Calculation += 1000
                                    End Select
                                    ded.Amount = amount
                                    foundIt = True
                                    Exit For
                                End If
                            Next
                            ' No match fails the record with a deduction message.
                            If foundIt = False Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Deduction not in employee's setup - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            End If
                        End If
                    Next

                    ' Calculate the total values of the payroll
                    If hasErrors = False Then
                        ' The final calculation uses False and runs only for a record that
                        ' finished every section without error; NetPay is read after it.
                        record.Calculate(False)

                        ' Assumed savable until one of the net pay rules below says otherwise.
                        okayToSave = True

                        ' The zero test comes first. Both tests use And, so both operands are
                        ' evaluated. Example: NetPay 0 with ZeroNet True leaves Paid False and Net
                        ' 0.
                        If record.NetPay = 0 And ZeroNet = True Then
                            dr_result("Net") = record.NetPay
                            ' Replaces any warning in msg; no error message can be there, because
                            ' hasErrors is False on this path.
                            msg = "ERROR: Zero net pay"
                            okayToSave = False
                        ElseIf record.NetPay < 0 And NegativeNet = True Then
                            ' Example: NetPay -12.50 with NegativeNet True is not saved and Net
                            ' shows -12.50. With NegativeNet False the record is saved and Paid
                            ' becomes True.
                            dr_result("Net") = record.NetPay
                            msg = "ERROR: Negative net pay"
                            okayToSave = False
                        End If

                        If okayToSave = True Then
                            ' Save the payroll
                            record.Save()
                            ' Set only after Save returns. If Save throws, the exception leaves
                            ' the function, this row is never added, and the rows built so far are
                            ' not returned.
                            dr_result("Paid") = True
                            dr_result("Net") = record.NetPay
                        End If
                    End If

                End If

            End If

            ' Problem is written once, at the end, so it holds the last value assigned to msg.
            dr_result("Problem") = msg
            ' Added for every record: rejected, passed over, blocked or saved.
            dtResult.Rows.Add(dr_result)

        Next

        ' Returned only after the loop completes; an exception from ExecuteScalar, Calculate or
        ' Save mid-loop discards the rows gathered so far.
        Return dsResult

    End Function

    ''' <summary>
    ''' Recipient counterpart of PayEmployees. It reads Form1099_Record elements, resolves each by
    ''' FEIN or SSAN, builds a clsPa payment, and applies Compensation, Job, Tax and Deduction
    ''' entries. It saves under the same duplicate, error and net pay rules, and there is no leave
    ''' handling. The SSAN result column holds whichever identifier was used.
    ''' </summary>
    Public Shared Function PayRecipients(ByVal PayDoc As XmlDocument, _
                                         ByVal PayDate As Date, _
                                         ByVal PeriodBeginningDate As Date, _
                                         ByVal PeriodEndingDate As Date, _
                                         ByVal ExistingRecordOption As ppxEnum.ExistingRecordOption) As DataSet
        ' The same working locals as in PayEmployees, reused across records. Values are read only
        ' after a successful assignment in the same iteration, guarded by hasErrors.
        Dim IdRc As Integer
        Dim IdDp As Integer
        Dim IdJob As Integer

        ' Holds either the SSAN or the FEIN text, formatted according to which one was chosen.
        Dim einssan As String

        Dim abbreviation As String
        Dim hours As Decimal
        Dim rate As Decimal
        Dim amount As Decimal

        ' Same company switches as PayEmployees, loaded once before the loop.
        Dim ZeroNet As Boolean
        Dim NegativeNet As Boolean
        Dim okayToSave As Boolean
        Dim foundIt As Boolean
        ' Same per-record latch and failure flag as in PayEmployees: the first error wins the
        ' Problem text, and any error stops lookups and saving.
        Dim hasBeenAProblem As Boolean
        Dim hasErrors As Boolean

        ' Same result layout as PayEmployees: one row per Form1099_Record, with the SSAN column
        ' holding the formatted SSAN or EIN.
        Dim dtResult As New DataTable("Result")
        dtResult.Columns.Add(New DataColumn("SSAN", Type.GetType("System.String")))
        dtResult.Columns.Add(New DataColumn("Paid", Type.GetType("System.Boolean")))
        dtResult.Columns.Add(New DataColumn("Net", Type.GetType("System.Decimal")))
        dtResult.Columns.Add(New DataColumn("Problem", Type.GetType("System.String")))
        Dim dsResult As New DataSet
        dsResult.Tables.Add(dtResult)

        ' Validate the company and get settings values
        If go_Company.IsOpen = False Then Throw New CompanyNotOpenException
        Dim setting As String

        ' Get the company setting for zero net pay
        setting = go_Company.GetSetting("Settings", "Zero Net Pay", "True") 'Error catching in GetSetting
        ' An empty stored value becomes "1", so ZeroNet is True.
        If setting = "" Then setting = "1"
        ZeroNet = CBool(setting)

        ' Get the company setting for negative net pay
        setting = go_Company.GetSetting("Settings", "Negative Net Pay", "False") 'Error catching in GetSetting
        ' An empty stored value becomes "0", so NegativeNet is False.
        If setting = "" Then setting = "0"
        NegativeNet = CBool(setting)

        ' Prepare a command object
        Dim cmd As New OleDb.OleDbCommand
        ' The command is reused for every recipient's duplicate check on the company connection.
        cmd.Connection = go_Company.Connection

        ' Validate the paycheck date
        If PayDate.Year.ToString <> go_Program.Year Then Throw New PayDateInvalidException

        ' Validate the payroll data version
        Dim doc_metadata As XmlNode = PayDoc.SelectSingleNode("//MetaData")
        ' Requires a MetaData element with a Version child, as in PayEmployees.
        setting = doc_metadata.SelectSingleNode("Version").InnerText
        ' String comparison: "0.9" throws, while "1.0" and above pass.
        If setting < "1.0" Then Throw New DataVersionInvalidException

        ' Set up an XmlNode object that will point to XML elements applicable
        ' to an individual recipient
        Dim partOfDoc As System.Xml.XmlNode

        ' Get all recipient-level records
        Dim setOfDocs As XmlNodeList = PayDoc.SelectNodes("//Form1099_Record")
        ' Throws when the document holds no Form1099_Record, before any row is built.
        If setOfDocs.Count = 0 Then Throw New NoPayrollDataException

        Dim RecCount As Integer = 0

        ' Loop through recipient-level records
        For Each partOfDoc In setOfDocs

            ' Reset per record so one failure does not block the recipients after it.
            hasErrors = False
            RecCount += 1
            hasBeenAProblem = False

            ' The payment object
            Dim record As clsPa

            ' Need a row for the datatable
            Dim dr_result As DataRow = dtResult.NewRow
            ' Defaults so that a record rejected before lookup still yields a complete row.
            dr_result("SSAN") = ""
            dr_result("Paid") = False
            dr_result("Net") = 0
            ' Stays "None" when no error or warning occurs, including a recipient passed over as
            ' already paid.
            Dim msg As String = "None"

            ' Locate and validate the recipient
            If IsNothing(partOfDoc.SelectSingleNode("Recipient_SSAN")) And IsNothing(partOfDoc.SelectSingleNode("Recipient_FEIN")) Then
                ' Fails only when both identifiers are absent. With And, both IsNothing calls are
                ' evaluated.
                msg = "ERROR: No social security number or federal EIN"
                hasErrors = True
            ElseIf IsNothing(partOfDoc.SelectSingleNode("Recipient_FEIN")) Then
                ' Reached when Recipient_SSAN is present and Recipient_FEIN is not.
                einssan = partOfDoc.SelectSingleNode("Recipient_SSAN").InnerText
                ' Formatted as an SSAN before both validation and lookup.
                einssan = cGen.FormatString(einssan, cEnum.ValidateDataType.SSAN, False)
                dr_result("SSAN") = einssan
                ' The row already shows the formatted number, so a rejected value is still visible
                ' in the result.
                If Not cGen.IsValid(einssan, cEnum.ValidateDataType.SSAN, False) Then
                    msg = "ERROR: Invalid social security number: " & einssan
                    hasErrors = True
                Else
                    ' Looked up through clsRc.GetId_SSAN; 0 means not found and fails the record.
                    IdRc = clsRc.GetId_SSAN(einssan)
                    If IdRc = 0 Then
                        msg = "ERROR: No recipient found matching social security number - " & einssan
                        hasErrors = True
                    End If
                End If
            Else
                ' Reached whenever Recipient_FEIN exists, even alongside Recipient_SSAN, so the
                ' FEIN takes priority. Example: a record with both elements is looked up by EIN
                ' only.
                einssan = partOfDoc.SelectSingleNode("Recipient_FEIN").InnerText
                ' Formatted with the EIN type, so the number is validated under EIN rules, not
                ' SSAN rules.
                einssan = cGen.FormatString(einssan, cEnum.ValidateDataType.EIN, False)
                dr_result("SSAN") = einssan
                If Not cGen.IsValid(einssan, cEnum.ValidateDataType.EIN, False) Then
                    msg = "ERROR: Invalid federal employer Id number: " & einssan
                    hasErrors = True
                Else
                    ' Looked up through clsRc.GetId_EIN; 0 fails the record.
                    IdRc = clsRc.GetId_EIN(einssan)
                    If IdRc = 0 Then
                        msg = "ERROR: No recipient found matching federal employer Id number - " & einssan
                        hasErrors = True
                    End If
                End If
            End If

            ' Everything past this point runs only for a resolved recipient.
            If hasErrors = False Then

                ' Check if recipient has already been paid for this paycheck date
                cmd.CommandText = "SELECT COUNT(*) FROM aPa WHERE Status = " & CInt(cEnum.PyStatus.Paid) & " AND IdRc = ? AND PayDate = ?"
                ' Duplicate check against aPa keyed by IdRc. As with the employee query,
                ' parameters bind by position, so IdRc goes before PayDate.
                cmd.Parameters.Clear()
                cmd.Parameters.Add("IdRc", OleDb.OleDbType.Integer).Value = IdRc
                cmd.Parameters.Add("PayDate", OleDb.OleDbType.Date).Value = PayDate
                ' With a count above 0 and any option other than DoubleUp, the recipient is passed
                ' over with Paid False, Net 0 and Problem "None".
                Dim PriorPaymentCount As Integer = CInt(cmd.ExecuteScalar)

                ' If record hasn't been entered or it has been but can be doubled up, create it
                If (PriorPaymentCount = 0) Or (ExistingRecordOption = ppxEnum.ExistingRecordOption.DoubleUp) Then

                    ' Create a new payment object with defaults from the setup file
                    record = New clsPa(PayDate, PeriodBeginningDate, PeriodEndingDate, IdRc)

                    ' Handle transaction-specific values for the record

                    ' Department - overrides default if found
                    If Not IsNothing(partOfDoc.SelectSingleNode("Department_Abbreviation")) Then
                        ' Upper-cased before lookup; 0 from GetId means the department is unknown.
                        abbreviation = partOfDoc.SelectSingleNode("Department_Abbreviation").InnerText.ToUpper
                        IdDp = clsCoJob.GetId(abbreviation, cEnum.JobType.Department)
                        If IdDp = 0 Then
                            ' Only a warning: the payment keeps its department, and a later
                            ' warning or the first error replaces this text.
                            msg = "WARNING: Department not found - " & abbreviation
                        Else
                            record.IdDp = IdDp
                        End If
                    End If

                    ' Payroll period beginning date - overrides date passed as parameter
                    If Not IsNothing(partOfDoc.SelectSingleNode("BeginningDate")) Then
                        ' Scratch text for the date, parsed with the current culture.
                        abbreviation = partOfDoc.SelectSingleNode("BeginningDate").InnerText
                        If IsDate(abbreviation) Then
                            record.BeginDate = CDate(abbreviation)
                        Else
                            ' Invalid text falls back to the PeriodBeginningDate argument instead
                            ' of failing the record.
                            record.BeginDate = PeriodBeginningDate
                            msg = "WARNING: Period beginning date invalid - " & abbreviation
                        End If
                    End If

                    ' Payroll period ending date - overrides date passed as parameter
                    If Not IsNothing(partOfDoc.SelectSingleNode("EndingDate")) Then
                        ' Same handling for the ending date, falling back to PeriodEndingDate with
                        ' a warning.
                        abbreviation = partOfDoc.SelectSingleNode("EndingDate").InnerText
                        If IsDate(abbreviation) Then
                            record.EndDate = CDate(abbreviation)
                        Else
                            record.EndDate = PeriodEndingDate
                            msg = "WARNING: Period ending date invalid - " & abbreviation
                        End If
                    End If

                    ' Set up an XmlNode object that will point to XML elements applicable
                    ' to a part of the overall form record - such as one type of payment
                    Dim partOfRecord As System.Xml.XmlNode

                    ' Set up an XmlNodeList object to use in looping through different elements.
                    Dim setOfNodes As System.Xml.XmlNodeList

                    ' Compensation - Hourly

                    ' If we find any hourly compensations, the payment is not handled as payment by job
                    setOfNodes = partOfDoc.SelectNodes("Compensation_Hourly")
                    ' Hourly compensation clears PayByJob; a Job element later in the record sets
                    ' it back to True.
                    If setOfNodes.Count > 0 Then record.PayByJob = False

                    ' Loop through compensations that need hours
                    For Each partOfRecord In setOfNodes
                        ' A missing abbreviation fails the record; later entries are parsed but
                        ' not applied.
                        If IsNothing(partOfRecord.SelectSingleNode("Compensation_Abbreviation")) Then
                            If hasBeenAProblem = False Then
                                msg = "ERROR: Compensation abbreviation missing"
                                hasBeenAProblem = True
                            End If
                            hasErrors = True
                        Else
                            ' Upper-cased to match cmp.Abbreviation.ToUpper, so case is ignored.
                            abbreviation = partOfRecord.SelectSingleNode("Compensation_Abbreviation").InnerText.ToUpper
                            ' Hours are required, while the rate is optional.
                            If IsNothing(partOfRecord.SelectSingleNode("Compensation_Hours")) Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: No hours for compensation - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            ElseIf IsNumeric(partOfRecord.SelectSingleNode("Compensation_Hours").InnerText) = False Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Invalid hours for compensation - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                ' Converted only after IsNumeric accepted the text.
                                hours = CDec(partOfRecord.SelectSingleNode("Compensation_Hours").InnerText)
                            End If
                            If IsNothing(partOfRecord.SelectSingleNode("Compensation_Rate")) Then
                                ' -9999 marks an absent rate, leaving the compensation's rate
                                ' unchanged below; a supplied -9999 behaves the same.
                                rate = -9999
                            ElseIf IsNumeric(partOfRecord.SelectSingleNode("Compensation_Rate").InnerText) = False Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Invalid rate for compensation - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                rate = CDec(partOfRecord.SelectSingleNode("Compensation_Rate").InnerText)
                            End If
                        End If
                        ' Lookup is skipped once the record has any error.
                        If Not hasErrors Then
                            foundIt = False
                            ' First compensation in CmpAL with a matching abbreviation wins.
                            For Each cmp As clsPaCmp In record.CmpAL
                                If cmp.Abbreviation.ToUpper = abbreviation Then
                                    Select Case cmp.Calculation
                                        ' Three kinds accept hours here; this check has no
                                        ' HourlyNoCount case, unlike the employee income check.
                                        Case cEnum.CmpCalculation.Hourly, cEnum.CmpCalculation.Piece, cEnum.CmpCalculation.PercentOfSales
                                            cmp.Hours = hours
                                            If rate <> -9999 Then
                                                cmp.Rate = rate
                                            End If
                                        ' A matching compensation of another kind is an error.
                                        Case Else
                                            If hasBeenAProblem = False Then
                                                msg = "ERROR: Compensation cannot accept hours, pieces, or sales - " & abbreviation
                                                hasBeenAProblem = True
                                            End If
                                            hasErrors = True
                                    End Select
                                    ' Set even on the rejected kind, so the not-in-setup message
                                    ' is not used for it.
                                    foundIt = True
                                    Exit For
                                End If
                            Next
                            ' Compensations absent from CmpAL fail the record; nothing is added
                            ' from the XML.
                            If foundIt = False Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Compensation not in recipient's setup - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            End If
                        End If
                    Next

                    ' Handle amount calculated compensations

                    ' Calculate
                    If hasErrors = False Then record.Calculate(True)

                    ' Compensation - Amount

                    ' Get all recipient-level compensation records with amounts, if any
                    setOfNodes = partOfDoc.SelectNodes("Compensation_Amount")
                    ' record.Calculate(True) has already run above for an error-free record, so
                    ' amounts below are written after it. Amount entries also clear PayByJob.
                    If setOfNodes.Count > 0 Then record.PayByJob = False

                    ' Loop through compensations that need amounts
                    For Each partOfRecord In setOfNodes
                        ' Each entry's value sits in a nested child of the same name,
                        ' Compensation_Amount.
                        If IsNothing(partOfRecord.SelectSingleNode("Compensation_Abbreviation")) Then
                            If hasBeenAProblem = False Then
                                msg = "ERROR: Compensation abbreviation missing"
                                hasBeenAProblem = True
                            End If
                            hasErrors = True
                        Else
                            ' Upper-cased for the case-insensitive match.
                            abbreviation = partOfRecord.SelectSingleNode("Compensation_Abbreviation").InnerText.ToUpper
                            If IsNothing(partOfRecord.SelectSingleNode("Compensation_Amount")) Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: No amount for compensation - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            ElseIf IsNumeric(partOfRecord.SelectSingleNode("Compensation_Amount").InnerText) = False Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Invalid amount for compensation - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                ' Converted only after IsNumeric accepted the text.
                                amount = CDec(partOfRecord.SelectSingleNode("Compensation_Amount").InnerText)
                            End If
                        End If
                        ' Applied only while the record is free of errors.
                        If Not hasErrors Then
                            foundIt = False
                            For Each cmp As clsPaCmp In record.CmpAL
                                If cmp.Abbreviation.ToUpper = abbreviation Then
                                    Select Case cmp.Calculation
                                        ' Only Variable and Fixed compensations accept an amount
                                        ' for recipients, at both payment and job level.
                                        Case cEnum.CmpCalculation.Variable, cEnum.CmpCalculation.Fixed
                                            ' A repeated abbreviation keeps the last amount.
                                            cmp.Amount = amount
                                        Case Else
                                            If hasBeenAProblem = False Then
                                                msg = "ERROR: Compensation cannot accept an amount - " & abbreviation
                                                hasBeenAProblem = True
                                            End If
                                            hasErrors = True
                                    End Select
                                    foundIt = True
                                    Exit For
                                End If
                            Next
                            ' Not in CmpAL fails the record.
                            If foundIt = False Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Compensation not in recipient's setup - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            End If
                        End If
                    Next

                    ' Payment by job

                    ' If we find payment by job, the payment must be handled as payment by job
                    setOfNodes = partOfDoc.SelectNodes("Job")
                    ' Job elements set PayByJob True after the hourly and amount checks, so a
                    ' record with both ends as pay-by-job.
                    If setOfNodes.Count > 0 Then record.PayByJob = True

                    ' Loop through jobs and hourly compensations and same loop through recipient's compensations to find it
                    For Each partOfRecord In setOfNodes
                        ' Create a job object with defaults based on the parent payment
                        Dim cJob As New clsPaJb(record.Id, record.IdRc)
                        ' Each job is a clsPaJb built from record.Id and record.IdRc only. A
                        ' missing JobCode_Abbreviation gives IdJ1 = 1.
                        If IsNothing(partOfRecord.SelectSingleNode("JobCode_Abbreviation")) Then
                            cJob.IdJ1 = 1
                        Else
                            ' Passed to GetId as written, without ToUpper.
                            abbreviation = partOfRecord.SelectSingleNode("JobCode_Abbreviation").InnerText
                            ' 0 means the job code is unknown and fails the record.
                            IdJob = clsCoJob.GetId(abbreviation, cEnum.JobType.JobCode)
                            If IdJob = 0 Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Job code not found - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                cJob.IdJ1 = IdJob
                            End If
                        End If
                        ' Job class: an absent element gives 1, unknown fails, and known stores
                        ' its id in IdJ2.
                        If IsNothing(partOfRecord.SelectSingleNode("JobClass_Abbreviation")) Then
                            cJob.IdJ2 = 1
                        Else
                            abbreviation = partOfRecord.SelectSingleNode("JobClass_Abbreviation").InnerText
                            IdJob = clsCoJob.GetId(abbreviation, cEnum.JobType.JobClass)
                            If IdJob = 0 Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Job class not found - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                cJob.IdJ2 = IdJob
                            End If
                        End If
                        ' Job category follows the same pattern into IdJ3.
                        If IsNothing(partOfRecord.SelectSingleNode("JobCategory_Abbreviation")) Then
                            cJob.IdJ3 = 1
                        Else
                            abbreviation = partOfRecord.SelectSingleNode("JobCategory_Abbreviation").InnerText
                            IdJob = clsCoJob.GetId(abbreviation, cEnum.JobType.JobCategory)
                            If IdJob = 0 Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Job category not found - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                cJob.IdJ3 = IdJob
                            End If
                        End If

                        ' Compensation - Hourly

                        ' Get all job-level compensation records with hours, if any
                        Dim JbSetOfNodes As System.Xml.XmlNodeList = partOfRecord.SelectNodes("Compensation_Hourly")

                        ' Loop through compensations that need hours
                        Dim JbPartOfRecord As System.Xml.XmlNode
                        ' Reads only Compensation_Hourly children of this Job; the payment-level
                        ' selection used a relative path and did not include these.
                        For Each JbPartOfRecord In JbSetOfNodes
                            If IsNothing(JbPartOfRecord.SelectSingleNode("Compensation_Abbreviation")) Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Compensation abbreviation missing"
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                ' Upper-cased to match cJbCmp.Abbreviation.ToUpper.
                                abbreviation = JbPartOfRecord.SelectSingleNode("Compensation_Abbreviation").InnerText.ToUpper
                                If IsNothing(JbPartOfRecord.SelectSingleNode("Compensation_Hours")) Then
                                    If hasBeenAProblem = False Then
                                        msg = "ERROR: No hours for " & abbreviation
                                        hasBeenAProblem = True
                                    End If
                                    hasErrors = True
                                ElseIf IsNumeric(JbPartOfRecord.SelectSingleNode("Compensation_Hours").InnerText) = False Then
                                    If hasBeenAProblem = False Then
                                        msg = "ERROR: Invalid hours for " & abbreviation
                                        hasBeenAProblem = True
                                    End If
                                    hasErrors = True
                                Else
                                    ' Converted only after IsNumeric accepted the text.
                                    hours = CDec(JbPartOfRecord.SelectSingleNode("Compensation_Hours").InnerText)
                                End If
                                If IsNothing(JbPartOfRecord.SelectSingleNode("Compensation_Rate")) Then
                                    ' Same -9999 marker for an absent rate on a job compensation.
                                    rate = -9999
                                ElseIf IsNumeric(JbPartOfRecord.SelectSingleNode("Compensation_Rate").InnerText) = False Then
                                    If hasBeenAProblem = False Then
                                        msg = "ERROR: Invalid rate for " & abbreviation
                                        hasBeenAProblem = True
                                    End If
                                    hasErrors = True
                                Else
                                    rate = CDec(JbPartOfRecord.SelectSingleNode("Compensation_Rate").InnerText)
                                End If
                            End If
                            ' Skipped once the record has any error, including errors from earlier
                            ' jobs.
                            If Not hasErrors Then
                                foundIt = False
                                ' Searches the job's own compensations, not record.CmpAL.
                                For Each cJbCmp As clsPaJbCmp In cJob.JbCmpAL
                                    If cJbCmp.Abbreviation.ToUpper = abbreviation Then
                                        Select Case cJbCmp.Calculation
                                            ' The same three kinds as at payment level accept
                                            ' hours.
                                            Case cEnum.CmpCalculation.Hourly, cEnum.CmpCalculation.Piece, cEnum.CmpCalculation.PercentOfSales
                                                cJbCmp.Hours = hours
                                                If rate <> -9999 Then
                                                    cJbCmp.Rate = rate
                                                End If
                                            Case Else
                                                If hasBeenAProblem = False Then
                                                    msg = "ERROR: Compensation cannot accept hours, pieces, or sales: " & abbreviation
                                                    hasBeenAProblem = True
                                                End If
                                                hasErrors = True
                                        End Select
                                        foundIt = True
                                        Exit For
                                    End If
                                Next
                                ' Missing from the job's compensations fails the whole record.
                                If foundIt = False Then
                                    If hasBeenAProblem = False Then
                                        msg = "ERROR: Compensation not in recipient's setup - " & abbreviation
                                        hasBeenAProblem = True
                                    End If
                                    hasErrors = True
                                End If
                            End If
                        Next

                        ' Compensation - Amount

                        ' Get all job-level compensation records with amounts, if any
                        JbSetOfNodes = partOfRecord.SelectNodes("Compensation_Amount")

                        ' Loop through compensations that need amounts
                        For Each JbPartOfRecord In JbSetOfNodes
                            ' Job-level amounts use the same nested Compensation_Amount child as
                            ' at payment level.
                            If IsNothing(JbPartOfRecord.SelectSingleNode("Compensation_Abbreviation")) Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Compensation abbreviation missing"
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                abbreviation = JbPartOfRecord.SelectSingleNode("Compensation_Abbreviation").InnerText.ToUpper
                                If IsNothing(JbPartOfRecord.SelectSingleNode("Compensation_Amount")) Then
                                    If hasBeenAProblem = False Then
                                        msg = "ERROR: No amount for compensation - " & abbreviation
                                        hasBeenAProblem = True
                                    End If
                                    hasErrors = True
                                ElseIf IsNumeric(JbPartOfRecord.SelectSingleNode("Compensation_Amount").InnerText) = False Then
                                    If hasBeenAProblem = False Then
                                        msg = "ERROR: Invalid amount for compensation - " & abbreviation
                                        hasBeenAProblem = True
                                    End If
                                    hasErrors = True
                                Else
                                    ' Converted only after IsNumeric accepted the text.
                                    amount = CDec(JbPartOfRecord.SelectSingleNode("Compensation_Amount").InnerText)
                                End If
                            End If
                            ' Applied only while the record is free of errors.
                            If Not hasErrors Then
                                foundIt = False
                                For Each cJbCmp As clsPaJbCmp In cJob.JbCmpAL
                                    If cJbCmp.Abbreviation.ToUpper = abbreviation Then
                                        Select Case cJbCmp.Calculation
                                            ' Variable and Fixed only, matching the payment-level
                                            ' rule.
                                            Case cEnum.CmpCalculation.Variable, cEnum.CmpCalculation.Fixed
                                                cJbCmp.Amount = amount
                                            Case Else
                                                If hasBeenAProblem = False Then
                                                    msg = "ERROR: Compensaion cannot accept an amount - " & abbreviation
                                                    hasBeenAProblem = True
                                                End If
                                                hasErrors = True
                                        End Select
                                        foundIt = True
                                        Exit For
                                    End If
                                Next
                                ' Not found among the job's compensations fails the record.
                                If foundIt = False Then
                                    If hasBeenAProblem = False Then
                                        msg = "ERROR: Compensation not in recipient's setup - " & abbreviation
                                        hasBeenAProblem = True
                                    End If
                                    hasErrors = True
                                End If
                            End If
                        Next

                        ' Save the job to the payment
                        If hasErrors = False Then record.JbAL.Add(cJob)

                    Next

                    ' Handle jobs
                    If hasErrors = False And record.PayByJob = True Then
                        ' Calculate non-recipient tax increases
                        For Each cJob As clsPaJb In record.JbAL
                            ' Reached only for an error-free pay-by-job payment, when every Job
                            ' element has been added to JbAL.
                            cJob.Calculate()
                        Next
                        ' Runs after every job has been calculated and before the payment-level
                        ' Calculate(True).
                        record.ApplyJobs()
                        ' A second Calculate(True), following the one above the amount loop.
                        record.Calculate(True)
                    End If

                    ' Get all recipient-level tax records, if any
                    setOfNodes = partOfDoc.SelectNodes("Tax")

                    ' Loop through taxes
                    For Each partOfRecord In setOfNodes
                        ' Tax entries need an abbreviation and a numeric amount.
                        If IsNothing(partOfRecord.SelectSingleNode("Tax_Abbreviation")) Then
                            If hasBeenAProblem = False Then
                                msg = "ERROR: Tax abbreviation missing"
                                hasBeenAProblem = True
                            End If
                            hasErrors = True
                        Else
                            ' Upper-cased for the case-insensitive match.
                            abbreviation = partOfRecord.SelectSingleNode("Tax_Abbreviation").InnerText.ToUpper
                            If IsNothing(partOfRecord.SelectSingleNode("Tax_Amount")) Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: No amount for tax - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            ElseIf IsNumeric(partOfRecord.SelectSingleNode("Tax_Amount").InnerText) = False Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Invalid amount for tax - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                ' Converted only after IsNumeric accepted the text.
                                amount = CDec(partOfRecord.SelectSingleNode("Tax_Amount").InnerText)
                            End If
                        End If
                        If Not hasErrors Then
                            foundIt = False
                            ' Recipient taxes are matched against record.TaxAL.
                            For Each tax As clsPaTax In record.TaxAL
                                If tax.Abbreviation.ToUpper = abbreviation Then
                                    Select Case tax.Calculation
                                        Case cEnum.TaxCalculation.Imported
                                        Case Else
                                            ' Values other than Imported are raised by 1000;
                                            ' Imported is left unchanged.
                                            tax.Calculation += 1000
                                    End Select
                                    ' Set in both cases. A repeated abbreviation keeps the last
                                    ' amount and adds 1000 again to a non-Imported item.
                                    tax.Amount = amount
                                    foundIt = True
                                    Exit For
                                End If
                            Next
                            ' Not in TaxAL fails the record with a tax message.
                            If foundIt = False Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Tax not in recipient's setup - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            End If
                        End If
                    Next

                    ' Get all recipient-level deduction records, if any
                    setOfNodes = partOfDoc.SelectNodes("Deduction")

                    ' Loop through deductions
                    For Each partOfRecord In setOfNodes
                        ' Deduction entries are validated like tax entries.
                        If IsNothing(partOfRecord.SelectSingleNode("Deduction_Abbreviation")) Then
                            If hasBeenAProblem = False Then
                                msg = "ERROR: Deduction abbreviation missing"
                                hasBeenAProblem = True
                            End If
                            hasErrors = True
                        Else
                            ' Upper-cased for the case-insensitive match.
                            abbreviation = partOfRecord.SelectSingleNode("Deduction_Abbreviation").InnerText.ToUpper
                            If IsNothing(partOfRecord.SelectSingleNode("Deduction_Amount")) Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: No amount for deduction - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            ElseIf IsNumeric(partOfRecord.SelectSingleNode("Deduction_Amount").InnerText) = False Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Invalid amount for deduction - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            Else
                                ' Converted only after IsNumeric accepted the text.
                                amount = CDec(partOfRecord.SelectSingleNode("Deduction_Amount").InnerText)
                            End If
                        End If
                        If Not hasErrors Then
                            foundIt = False
                            ' Recipient deductions are matched in TaxAL, the same collection the
                            ' Tax loop uses, so only the element names and messages differ.
                            For Each tax As clsPaTax In record.TaxAL
                                If tax.Abbreviation.ToUpper = abbreviation Then
                                    Select Case tax.Calculation
                                        Case cEnum.TaxCalculation.Imported
                                        Case Else
                                            ' Same +1000 rule for values other than Imported.
                                            tax.Calculation += 1000
                                    End Select
                                    ' Overwrites the matched item's amount.
                                    tax.Amount = amount
                                    foundIt = True
                                    Exit For
                                End If
                            Next
                            ' Not in TaxAL fails the record with a deduction message.
                            If foundIt = False Then
                                If hasBeenAProblem = False Then
                                    msg = "ERROR: Deduction not in recipient's setup - " & abbreviation
                                    hasBeenAProblem = True
                                End If
                                hasErrors = True
                            End If
                        End If
                    Next

                    ' Calculate the total values of the payment
                    If hasErrors = False Then
                        ' The final calculation with False, only for a payment that finished every
                        ' section without error.
                        record.Calculate(False)

                        ' Savable unless a net pay rule below blocks it.
                        okayToSave = True

                        ' Zero is tested first. Example: NetPay 0 with ZeroNet True is not saved,
                        ' and Net shows 0.
                        If record.NetPay = 0 And ZeroNet = True Then
                            dr_result("Net") = record.NetPay
                            ' Replaces any warning; msg cannot hold an error on this path.
                            msg = "ERROR: Zero net pay"
                            okayToSave = False
                        ElseIf record.NetPay < 0 And NegativeNet = True Then
                            ' A negative NetPay is blocked only when NegativeNet is True;
                            ' otherwise it is saved.
                            dr_result("Net") = record.NetPay
                            msg = "ERROR: Negative net pay"
                            okayToSave = False
                        End If

                        ' Save runs only here; if it throws, the exception ends the call and no
                        ' rows are returned.
                        If okayToSave = True Then
                            ' Save the payment
                            record.Save()
                            ' Paid and Net are set after Save returns.
                            dr_result("Paid") = True
                            dr_result("Net") = record.NetPay
                        End If
                    End If

                End If

            End If

            ' Problem takes the last value assigned to msg.
            dr_result("Problem") = msg
            ' One row for every Form1099_Record processed.
            dtResult.Rows.Add(dr_result)

        Next

        ' Returned only if the loop finishes; an exception mid-loop discards the collected rows.
        Return dsResult

    End Function

End Class
