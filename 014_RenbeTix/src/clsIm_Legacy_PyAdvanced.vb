' Reads a fixed-width payroll file of 256-byte records and checks each pending record against
' employee, department and job data. The accepted records become one saved payroll per employee.
' The file holds the progress state: each record's first byte goes from "A" to "V" when it passes
' the checks, back to "A" if its employee fails later, and to "P" once its hours and rates are
' posted, so a later run skips posted records. DoImport does all the work and fills the shared
' log, and ShowReport renders that log, so ShowReport must be called after DoImport.
Option Explicit On

''' <summary>
''' Each instance carries one import request (file, pay date, period), while the log it produces is
''' kept at class level for the report.
''' </summary>
Public Class clsIm_Legacy_PyAdvanced

    ''' <summary>
    ''' One file record as read and written by FileGet and FilePut. The fixed widths add up to 1 +
    ''' 11 + 8 x (8 + 10 + 10) + 8 + 8 + 2 + 2 = 256 bytes, which must equal the record length
    ''' passed to FileOpen, or every field after the first record lands in the wrong place.
    ''' </summary>
    Private Structure PyAdvancedType
        ''' <summary>
        ''' Status byte that the import reads and rewrites: "A" is pending, "V" has passed
        ''' validation in the current run, and "P" has been posted to payroll. Only "A" records are
        ''' validated.
        ''' </summary>
        <VBFixedString(1)> Public Active As String
        ''' <summary>
        ''' Kept padded to 11 characters. The first pass looks up and deduplicates on the padded
        ''' value, while the later passes compare trimmed values on both sides.
        ''' </summary>
        <VBFixedString(11)> Public SSAN As String
        ''' <summary>
        ''' First of eight identical groups (slots 0 to 7), each holding an income abbreviation, an
        ''' hours-or-amount value and a rate, all as text. Non-numeric text, including blank
        ''' padding, is read as 0 wherever it is parsed.
        ''' </summary>
        <VBFixedString(8)> Public Abbreviation0 As String
        <VBFixedString(10)> Public Hours0 As String
        <VBFixedString(10)> Public Rate0 As String
        <VBFixedString(8)> Public Abbreviation1 As String
        <VBFixedString(10)> Public Hours1 As String
        <VBFixedString(10)> Public Rate1 As String
        <VBFixedString(8)> Public Abbreviation2 As String
        <VBFixedString(10)> Public Hours2 As String
        <VBFixedString(10)> Public Rate2 As String
        <VBFixedString(8)> Public Abbreviation3 As String
        <VBFixedString(10)> Public Hours3 As String
        <VBFixedString(10)> Public Rate3 As String
        <VBFixedString(8)> Public Abbreviation4 As String
        <VBFixedString(10)> Public Hours4 As String
        <VBFixedString(10)> Public Rate4 As String
        <VBFixedString(8)> Public Abbreviation5 As String
        <VBFixedString(10)> Public Hours5 As String
        <VBFixedString(10)> Public Rate5 As String
        <VBFixedString(8)> Public Abbreviation6 As String
        <VBFixedString(10)> Public Hours6 As String
        <VBFixedString(10)> Public Rate6 As String
        <VBFixedString(8)> Public Abbreviation7 As String
        <VBFixedString(10)> Public Hours7 As String
        <VBFixedString(10)> Public Rate7 As String
        ''' <summary>
        ''' Department and job codes, checked only when the job-costing feature is on; both are
        ''' trimmed before lookup during validation.
        ''' </summary>
        <VBFixedString(8)> Public Dept As String
        <VBFixedString(8)> Public Job As String
        <VBFixedString(2)> Public Pad As String
        ''' <summary>
        ''' Last two bytes of the record; record 1 must hold vbCrLf here for the file to be
        ''' accepted.
        ''' </summary>
        <VBFixedString(2)> Public CrLf As String
    End Structure

    ''' <summary>
    ''' Reason an employee was rejected, stored one per employee; a later problem overwrites an
    ''' earlier one, so only the last one reaches the log.
    ''' </summary>
    Private Enum ppEmProblem
        None = 0
        NoDepartment = 1
        NoJobCode = 2
        ''' <summary>
        ''' Set by the rate-consistency pass, which runs only for employees not paid by job.
        ''' </summary>
        MultiRateNoJob = 3
    End Enum

    ''' <summary>
    ''' Per-employee working entry built in the first pass and read by every later pass; entries
    ''' live at indexes 1 and up.
    ''' </summary>
    Private Structure ImEmType
        Public Id As Integer
        Public SSAN As String
        ''' <summary>
        ''' Starts True when the entry is created and only ever goes False. A False value makes the
        ''' final validation pass return all of the employee's records to "A".
        ''' </summary>
        Public IsValid As Boolean
        Public IsPayByJob As Boolean
        Public Frequency As Support.cEnum.Frequency
        Public IdDp As Integer
        ''' <summary>
        ''' Counts every record accepted for this employee in the first pass, including records that
        ''' then fail the department or job check.
        ''' </summary>
        Public RecordCount As Integer
        Public Problem As ppEmProblem
        ''' <summary>
        ''' Eight entries, one per column slot, filled only by the rate-consistency pass.
        ''' </summary>
        Public Income() As ImIncome
    End Structure

    ''' <summary>
    ''' Remembers, for one slot position, the rate that was first seen with positive hours, so that
    ''' later records can be compared with it.
    ''' </summary>
    Private Structure ImIncome
        Public Flag As Boolean
        Public Rate As Decimal
    End Structure

    ''' <summary>
    ''' Shared by all instances. It is replaced at the start of each DoImport, and ShowReport reads
    ''' whatever the most recent run left in it.
    ''' </summary>
    Private Shared mu_Log As clsRpMC_ImLog.ImLogType

    ''' <summary>
    ''' Set once by the constructor and only read by DoImport; the pay date's year is checked, and
    ''' all three dates go into each new payroll.
    ''' </summary>
    Private ms_FileSpec As String
    Private md_PayDate As Date
    Private md_Beginning As Date
    Private md_Ending As Date

    ''' <summary>
    ''' Only stores the arguments; nothing is checked until DoImport runs.
    ''' </summary>
    Public Sub New(ByVal as_FileSpec As String, ByVal ad_PayDate As Date, ByVal ad_Beginning As Date, ByVal ad_Ending As Date)
        ms_FileSpec = as_FileSpec
        md_PayDate = ad_PayDate
        md_Beginning = ad_Beginning
        md_Ending = ad_Ending
    End Sub

    ''' <summary>
    ''' Runs five passes over the open file, in this order: validate records and mark them "V";
    ''' reject employees not paid by job whose slot rates differ; return records of rejected
    ''' employees to "A" and count the rest; log each rejected employee; then build, calculate and
    ''' save each valid employee's payroll and mark its records "P". A failed year, existence, open
    ''' or layout check logs one simple message and returns before any record is changed.
    ''' </summary>
    Public Sub DoImport()
        Dim li_LogEntry As clsRpMC_ImLog.ImLogMsgType
        Dim li_File As Integer
        Dim li_RecCount As Integer
        Dim lv_PyAdvanced As PyAdvancedType
        Dim lbo_Valid As Boolean
        Dim lbo_New As Boolean
        Dim lbo_Valid2 As Boolean

        Dim li_Rs As Integer

        Dim li_Hours As Decimal
        Dim li_Rate As Decimal

        Dim lx_Employee As clsEm.EmPayrollImportType
        ' Index 0 is never filled. Employees occupy indexes 1 to li_EtPb, so the later loops start
        ' at 1, and GetUpperBound(0) stays 0 when no employee is found.
        Dim la_Employees(0) As ImEmType
        Dim li_Et As Integer
        ' During the first pass this holds the number of collected employees, which is also the
        ' array's upper bound. It is later reused as a counter of valid records and then of valid
        ' employees.
        Dim li_EtPb As Integer
        Dim li_Em As Integer
        Dim li_NewRecCount As Integer
        Dim li_OldRecCount As Integer

        Dim lo_Py As clsPy
        Dim lo_PyInc As clsPyInc
        Dim lo_PyJb As clsPyJb
        Dim lo_PyJbInc As clsPyJbInc
        Dim lo_FedAL As ArrayList
        Dim ls_Test As String
        Dim li_Ws As Integer

        Dim li_Inc As Integer

        ' Each early return below puts the cursor back to Default before leaving.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'Reset data

        mu_Log = New clsRpMC_ImLog.ImLogType
        ' The message list is created before any early return, so the report can be generated even
        ' when only a simple message was set.
        mu_Log.MsgAL = New ArrayList
        mu_Log.Identifier = Support.cEnumB.ImIdentifier.Payroll

        ' The pay date's year must match the program's working year; otherwise no record is read.
        li_Ws = md_PayDate.Year
        If li_Ws.ToString <> go_Program.Year Then
            mu_Log.SimpleMsgOnly = True
            mu_Log.SimpleMsg = "The paydate must be in " & go_Program.Year
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        'Make sure file to import exists
        If System.IO.File.Exists(ms_FileSpec) = False Then
            ' SimpleMsgOnly tells the report to show only this message instead of the record list.
            mu_Log.SimpleMsgOnly = True
            mu_Log.SimpleMsg = ms_FileSpec & vbNewLine & vbNewLine
            mu_Log.SimpleMsg = mu_Log.SimpleMsg & "This file doesn't exist.  Check the file name."
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' The file is opened read-write because the import rewrites the status byte of records in
        ' place.
        li_File = FreeFile()
        Try
            FileOpen(li_File, ms_FileSpec, OpenMode.Random, OpenAccess.ReadWrite, , 256)
            ' Record count is the file length divided by the 256-byte record size; a 2,560-byte
            ' file gives 10 records. The division is floating-point and CInt rounds to the nearest
            ' whole number.
            li_RecCount = CInt(FileLen(ms_FileSpec) / 256)
        Catch loEx As Exception
            mu_Log.SimpleMsgOnly = True
            mu_Log.SimpleMsg = "Unable to open the file."
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End Try

        'Verify valid record layout
        FileGet(li_File, lv_PyAdvanced, 1)
        ' Only record 1 is checked. If the line break is not in bytes 255–256, the file's records
        ' are not 256 bytes long and every field would be misaligned.
        If lv_PyAdvanced.CrLf <> vbCrLf Then
            FileClose(li_File)
            mu_Log.SimpleMsgOnly = True
            mu_Log.SimpleMsg = "Invalid file format!" & vbNewLine & vbNewLine
            mu_Log.SimpleMsg = mu_Log.SimpleMsg & "There is no carriage-return/line-feed in positions 255 and 256." & vbNewLine
            mu_Log.SimpleMsg = mu_Log.SimpleMsg & "This generally indicates that the record length is not 256 bytes."
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' From here on the report lists the collected messages rather than a single simple
        ' message.
        mu_Log.SimpleMsgOnly = False

        'Import Phase

        fMain.ProgressStart("Importing Payroll Data:", li_RecCount)

        ' First pass: each pending record is checked, and records whose employee is still valid
        ' are marked "V" in the file.
        For li_Rs = 1 To li_RecCount
            fMain.ProgressUpdate(li_Rs, "")
            FileGet(li_File, lv_PyAdvanced, li_Rs)
            ' Records already marked "P" by an earlier run are counted later but not checked
            ' again.
            If lv_PyAdvanced.Active = "A" Then
                ' An Id of 0 means no employee matches this social security number.
                lx_Employee = clsEm.GetPayrollImportData(lv_PyAdvanced.SSAN)
                If lx_Employee.Id = 0 Then
                    lbo_Valid = False
                    li_LogEntry = New clsRpMC_ImLog.ImLogMsgType
                    li_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                    li_LogEntry.RecNum = li_Rs
                    li_LogEntry.Verbiage = "No employee found with social security number " & lv_PyAdvanced.SSAN
                    mu_Log.MsgAL.Add(li_LogEntry)
                ElseIf lx_Employee.Status <> Support.cEnum.Status.Active Then
                    lbo_Valid = False
                    li_LogEntry = New clsRpMC_ImLog.ImLogMsgType
                    li_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                    li_LogEntry.RecNum = li_Rs
                    li_LogEntry.Verbiage = "Employee with social security number " & lv_PyAdvanced.SSAN & " is not active"
                    mu_Log.MsgAL.Add(li_LogEntry)
                Else
                    ' An employee becomes an entry only after passing the lookup and active-status
                    ' checks; records that fail those checks are logged per record and stay "A".
                    lbo_Valid = True
                    lbo_New = True
                    ' Linear search over the entries. When a match is found, Exit For leaves li_Et
                    ' on the matching index, which the lines below use.
                    If li_EtPb > 0 Then
                        For li_Et = 0 To la_Employees.GetUpperBound(0)
                            If la_Employees(li_Et).SSAN = lv_PyAdvanced.SSAN Then
                                lbo_New = False
                                Exit For
                            End If
                        Next
                    End If
                    ' A new employee is appended at li_EtPb + 1. ReDim Preserve keeps the entries
                    ' already collected.
                    If lbo_New = True Then
                        li_EtPb += 1
                        li_Et = li_EtPb
                        ReDim Preserve la_Employees(li_EtPb)
                        la_Employees(li_Et).Id = lx_Employee.Id
                        la_Employees(li_Et).IdDp = lx_Employee.IdDp
                        la_Employees(li_Et).SSAN = lv_PyAdvanced.SSAN
                        la_Employees(li_Et).IsValid = True
                        la_Employees(li_Et).IsPayByJob = lx_Employee.PayByJob
                        la_Employees(li_Et).Frequency = lx_Employee.Frequency
                        la_Employees(li_Et).Problem = ppEmProblem.None
                        ' Eight income slots, indexes 0 to 7, one per column group in the record.
                        ReDim la_Employees(li_Et).Income(7)
                    End If
                    la_Employees(li_Et).RecordCount += 1

                    ' When job costing is on, a non-blank department in the record replaces the
                    ' employee's stored department. A blank one keeps the current IdDp, which is
                    ' the employee's default or a value set by an earlier record.
                    If go_Program.Feature(Support.cEnumB.ProgramFeature.JobCosting) = True Then
                        ls_Test = lv_PyAdvanced.Dept.Trim
                        If ls_Test.Length > 0 Then
                            la_Employees(li_Et).IdDp = clsCoJob.GetId(ls_Test, Support.cEnum.JobType.Department)
                        End If
                        ' A department code that is not found gives IdDp 0, which rejects the
                        ' whole employee, not only this record.
                        If la_Employees(li_Et).IdDp = 0 Then
                            la_Employees(li_Et).IsValid = False
                            la_Employees(li_Et).Problem = ppEmProblem.NoDepartment
                            li_LogEntry = New clsRpMC_ImLog.ImLogMsgType
                            li_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                            li_LogEntry.RecNum = li_Rs
                            li_LogEntry.Verbiage = "Department not found: " & ls_Test
                            mu_Log.MsgAL.Add(li_LogEntry)
                        End If
                    End If
                    If go_Program.Feature(Support.cEnumB.ProgramFeature.JobCosting) = True Then
                        ls_Test = lv_PyAdvanced.Job.Trim
                        ' A blank job code is looked up as "<None>", so a job with that code must
                        ' exist for records without a job to pass.
                        If ls_Test = "" Then ls_Test = "<None>"
                        If clsCoJob.GetId(ls_Test, Support.cEnum.JobType.Job) = 0 Then
                            la_Employees(li_Et).IsValid = False
                            la_Employees(li_Et).Problem = ppEmProblem.NoJobCode
                            li_LogEntry = New clsRpMC_ImLog.ImLogMsgType
                            li_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                            li_LogEntry.RecNum = li_Rs
                            li_LogEntry.Verbiage = "Job code not found: " & ls_Test
                            mu_Log.MsgAL.Add(li_LogEntry)
                        End If
                    End If

                    ' Once an employee has been rejected, its later records stay "A". Records it
                    ' already had marked "V" are returned to "A" in the final validation pass.
                    If la_Employees(li_Et).IsValid = True Then
                        lv_PyAdvanced.Active = "V"
                        FilePut(li_File, lv_PyAdvanced, li_Rs)
                    End If

                End If
            End If
        Next
        fMain.ProgressEnd()

        ' Second pass, run only if at least one employee was collected.
        If li_EtPb > 0 Then

            fMain.ProgressStart("Importing Payroll Data:", la_Employees.GetUpperBound(0))

            For li_Et = 1 To la_Employees.GetUpperBound(0)
                fMain.ProgressUpdate(li_Et, "")
                ' Pay-by-job employees skip this check, because each of their records becomes a
                ' separate job entry that can carry its own rates.
                If la_Employees(li_Et).IsValid = True And la_Employees(li_Et).RecordCount > 0 And la_Employees(li_Et).IsPayByJob = False Then

                    For li_Rs = 1 To li_RecCount
                        FileGet(li_File, lv_PyAdvanced, li_Rs)
                        ' The whole file is scanned again for each employee, so this pass reads
                        ' about employees times records entries. Both sides are trimmed because
                        ' the fixed-length field is padded.
                        If lv_PyAdvanced.Active = "V" And lv_PyAdvanced.SSAN.Trim = la_Employees(li_Et).SSAN.Trim Then

                            ' Each slot index reads the Hours and Rate fields of the matching
                            ' column group. Text that IsNumeric rejects becomes 0, so a blank slot
                            ' has zero hours and cannot set or break a rate.
                            For li_Inc = 0 To 7
                                Select Case li_Inc
                                    Case 0
                                        If IsNumeric(lv_PyAdvanced.Hours0) = True Then
                                            li_Hours = CDec(lv_PyAdvanced.Hours0)
                                        Else
                                            li_Hours = 0D
                                        End If
                                        If IsNumeric(lv_PyAdvanced.Rate0) = True Then
                                            li_Rate = CDec(lv_PyAdvanced.Rate0)
                                        Else
                                            li_Rate = 0D
                                        End If
                                    Case 1
                                        If IsNumeric(lv_PyAdvanced.Hours1) = True Then
                                            li_Hours = CDec(lv_PyAdvanced.Hours1)
                                        Else
                                            li_Hours = 0D
                                        End If
                                        If IsNumeric(lv_PyAdvanced.Rate1) = True Then
                                            li_Rate = CDec(lv_PyAdvanced.Rate1)
                                        Else
                                            li_Rate = 0D
                                        End If
                                    Case 2
                                        If IsNumeric(lv_PyAdvanced.Hours2) = True Then
                                            li_Hours = CDec(lv_PyAdvanced.Hours2)
                                        Else
                                            li_Hours = 0D
                                        End If
                                        If IsNumeric(lv_PyAdvanced.Rate2) = True Then
                                            li_Rate = CDec(lv_PyAdvanced.Rate2)
                                        Else
                                            li_Rate = 0D
                                        End If
                                    Case 3
                                        If IsNumeric(lv_PyAdvanced.Hours3) = True Then
                                            li_Hours = CDec(lv_PyAdvanced.Hours3)
                                        Else
                                            li_Hours = 0D
                                        End If
                                        If IsNumeric(lv_PyAdvanced.Rate3) = True Then
                                            li_Rate = CDec(lv_PyAdvanced.Rate3)
                                        Else
                                            li_Rate = 0D
                                        End If
                                    Case 4
                                        If IsNumeric(lv_PyAdvanced.Hours4) = True Then
                                            li_Hours = CDec(lv_PyAdvanced.Hours4)
                                        Else
                                            li_Hours = 0D
                                        End If
                                        If IsNumeric(lv_PyAdvanced.Rate4) = True Then
                                            li_Rate = CDec(lv_PyAdvanced.Rate4)
                                        Else
                                            li_Rate = 0D
                                        End If
                                    Case 5
                                        If IsNumeric(lv_PyAdvanced.Hours5) = True Then
                                            li_Hours = CDec(lv_PyAdvanced.Hours5)
                                        Else
                                            li_Hours = 0D
                                        End If
                                        If IsNumeric(lv_PyAdvanced.Rate5) = True Then
                                            li_Rate = CDec(lv_PyAdvanced.Rate5)
                                        Else
                                            li_Rate = 0D
                                        End If
                                    Case 6
                                        If IsNumeric(lv_PyAdvanced.Hours6) = True Then
                                            li_Hours = CDec(lv_PyAdvanced.Hours6)
                                        Else
                                            li_Hours = 0D
                                        End If
                                        If IsNumeric(lv_PyAdvanced.Rate6) = True Then
                                            li_Rate = CDec(lv_PyAdvanced.Rate6)
                                        Else
                                            li_Rate = 0D
                                        End If
                                    Case 7
                                        If IsNumeric(lv_PyAdvanced.Hours7) = True Then
                                            li_Hours = CDec(lv_PyAdvanced.Hours7)
                                        Else
                                            li_Hours = 0D
                                        End If
                                        If IsNumeric(lv_PyAdvanced.Rate7) = True Then
                                            li_Rate = CDec(lv_PyAdvanced.Rate7)
                                        Else
                                            li_Rate = 0D
                                        End If
                                End Select
                                ' Example: record 1 has slot 0 at 40 hours and rate 15, and record
                                ' 2 has slot 0 at 8 hours and rate 16. Record 1 flags slot 0 with
                                ' rate 15, and record 2 then fails the comparison and rejects the
                                ' employee.
                                If la_Employees(li_Et).Income(li_Inc).Flag = False Then
                                    If li_Hours > 0D Then
                                        la_Employees(li_Et).Income(li_Inc).Flag = True
                                        la_Employees(li_Et).Income(li_Inc).Rate = li_Rate
                                    End If
                                Else
                                    ' Rates are compared by slot position, not by abbreviation,
                                    ' and only when the new hours are positive; the same rate
                                    ' repeated in many records is accepted.
                                    If li_Hours > 0D And la_Employees(li_Et).Income(li_Inc).Rate <> li_Rate Then
                                        la_Employees(li_Et).IsValid = False
                                        la_Employees(li_Et).Problem = ppEmProblem.MultiRateNoJob
                                    End If
                                End If
                            Next

                        End If
                    Next
                End If
            Next

            fMain.ProgressEnd()

        End If

        'Do final validations

        li_EtPb = 0
        ' Counts records posted by an earlier run, reported as already processed.
        li_OldRecCount = 0

        ' Final validation pass: it settles which "V" records go on to posting.
        fMain.ProgressStart("Importing Payroll Data:", li_RecCount)

        For li_Rs = 1 To li_RecCount
            fMain.ProgressUpdate(li_Rs, "")
            FileGet(li_File, lv_PyAdvanced, li_Rs)
            If lv_PyAdvanced.Active = "V" Then
                ' SSANs are unique among the entries, so at most one entry matches a record. When
                ' no employee was collected, the upper bound is 0 and this loop does not run.
                For li_Et = 1 To la_Employees.GetUpperBound(0)
                    If lv_PyAdvanced.SSAN.Trim = la_Employees(li_Et).SSAN.Trim Then
                        ' Returning the record to "A" leaves it pending, so a later import run
                        ' re-examines it.
                        If la_Employees(li_Et).IsValid = False Then
                            lv_PyAdvanced.Active = "A"
                            FilePut(li_File, lv_PyAdvanced, li_Rs)
                        Else
                            ' li_EtPb now counts records that will be posted.
                            li_EtPb += 1
                        End If
                    End If
                Next
            ElseIf lv_PyAdvanced.Active = "P" Then
                ' Only "P" records reach this count; records left "A" are not counted here.
                li_OldRecCount += 1
            End If
        Next

        fMain.ProgressEnd()

        If li_OldRecCount > 0 Then
            li_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            li_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Count
            li_LogEntry.RecNum = li_OldRecCount
            li_LogEntry.Verbiage = "Records already processed:"
            mu_Log.MsgAL.Add(li_LogEntry)
        End If

        li_LogEntry = New clsRpMC_ImLog.ImLogMsgType
        li_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Count
        ' For Count entries the RecNum field carries the count rather than a record number.
        li_LogEntry.RecNum = li_EtPb
        li_LogEntry.Verbiage = "Valid records:"
        mu_Log.MsgAL.Add(li_LogEntry)

        li_LogEntry = New clsRpMC_ImLog.ImLogMsgType
        li_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Blank
        mu_Log.MsgAL.Add(li_LogEntry)

        ' li_EtPb is reused once more, this time to count valid employees.
        li_EtPb = 0

        fMain.ProgressStart("Importing Payroll Data:", la_Employees.GetUpperBound(0))

        ' Fourth pass: one log line for each rejected employee, keyed by SSAN rather than by
        ' record number.
        For li_Et = 1 To la_Employees.GetUpperBound(0)
            fMain.ProgressUpdate(li_Et, "")
            If la_Employees(li_Et).IsValid = False Then
                li_LogEntry = New clsRpMC_ImLog.ImLogMsgType
                li_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Employee
                li_LogEntry.SSAN = la_Employees(li_Et).SSAN
                ' The message reflects only the last problem stored for the employee; a value of
                ' None gives an empty message.
                Select Case la_Employees(li_Et).Problem
                    Case ppEmProblem.NoDepartment
                        li_LogEntry.Verbiage = "Record with invalid department"
                    Case ppEmProblem.NoJobCode
                        li_LogEntry.Verbiage = "Record with invalid job code"
                    Case ppEmProblem.MultiRateNoJob
                        li_LogEntry.Verbiage = "Records with different rates but not payed by job"
                    Case Else
                        li_LogEntry.Verbiage = ""
                End Select
                mu_Log.MsgAL.Add(li_LogEntry)
            Else
                li_EtPb += 1
            End If
        Next

        fMain.ProgressEnd()

        li_LogEntry = New clsRpMC_ImLog.ImLogMsgType
        li_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Count
        li_LogEntry.RecNum = li_EtPb
        li_LogEntry.Verbiage = "Valid employees:"
        mu_Log.MsgAL.Add(li_LogEntry)

        'Import data
        fMain.ProgressStart("Importing Payroll Data:", la_Employees.GetUpperBound(0))

        ' Final pass: posts the records of each valid employee and saves one payroll per employee.
        For li_Et = 1 To la_Employees.GetUpperBound(0)
            fMain.ProgressUpdate(li_Et, "")

            ' After the final validation pass, only valid employees still own "V" records, so this
            ' test and the status test below select the same records.
            If la_Employees(li_Et).IsValid = True Then
                ' Shows whether this employee's payroll object has been created. It is created at
                ' the first matching record, so an employee with no "V" records produces no
                ' payroll.
                lbo_Valid2 = False
                For li_Rs = 1 To li_RecCount
                    FileGet(li_File, lv_PyAdvanced, li_Rs)
                    If lv_PyAdvanced.Active = "V" And lv_PyAdvanced.SSAN.Trim = la_Employees(li_Et).SSAN.Trim Then
                        If lbo_Valid2 = False Then
                            ' The payroll takes the pay date, period dates and employee Id, and
                            ' then the department and pay-by-job setting found during validation.
                            lo_Py = New clsPy(md_PayDate, md_Beginning, md_Ending, la_Employees(li_Et).Id)
                            lo_Py.IdDp = la_Employees(li_Et).IdDp
                            lo_Py.PayByJob = la_Employees(li_Et).IsPayByJob
                            lbo_Valid2 = True
                            ' Holds the incomes of the non-job payroll that have already taken an
                            ' amount from a record of this employee; it is created anew for each
                            ' employee.
                            lo_FedAL = New ArrayList
                        End If
                        ' Pay-by-job employees get a separate job entry for each record, while
                        ' other employees add every record into the payroll's own income list.
                        If la_Employees(li_Et).IsPayByJob = True Then
                            ' Built from the payroll's Id, employee and frequency; its income list
                            ' is fresh for each record.
                            lo_PyJb = New clsPyJb(lo_Py.Id, lo_Py.IdEm, lo_Py.Frequency)
                            ' The first job level comes from the record's job code; the other two
                            ' levels are always set to 1.
                            lo_PyJb.IdJ1 = clsCoJob.GetId(lv_PyAdvanced.Job, Support.cEnum.JobType.Job)
                            lo_PyJb.IdJ2 = 1
                            lo_PyJb.IdJ3 = 1
                            ' Each income is compared with all eight slots, ignoring case and
                            ' padding. If more than one slot has the same abbreviation, the last
                            ' matching slot supplies the hours and rate.
                            For Each lo_PyJbInc In lo_PyJb.JbIncAL
                                lbo_Valid = False
                                If lo_PyJbInc.Abbreviation.Trim.ToUpper = lv_PyAdvanced.Abbreviation0.Trim.ToUpper Then
                                    If IsNumeric(lv_PyAdvanced.Rate0) Then
                                        li_Rate = CDec(lv_PyAdvanced.Rate0)
                                    Else
                                        li_Rate = 0D
                                    End If
                                    If IsNumeric(lv_PyAdvanced.Hours0) Then
                                        li_Hours = CDec(lv_PyAdvanced.Hours0)
                                    Else
                                        li_Hours = 0D
                                    End If
                                    lbo_Valid = True
                                End If
                                If lo_PyJbInc.Abbreviation.Trim.ToUpper = lv_PyAdvanced.Abbreviation1.Trim.ToUpper Then
                                    If IsNumeric(lv_PyAdvanced.Rate1) Then
                                        li_Rate = CDec(lv_PyAdvanced.Rate1)
                                    Else
                                        li_Rate = 0D
                                    End If
                                    If IsNumeric(lv_PyAdvanced.Hours1) Then
                                        li_Hours = CDec(lv_PyAdvanced.Hours1)
                                    Else
                                        li_Hours = 0D
                                    End If
                                    lbo_Valid = True
                                End If
                                If lo_PyJbInc.Abbreviation.Trim.ToUpper = lv_PyAdvanced.Abbreviation2.Trim.ToUpper Then
                                    If IsNumeric(lv_PyAdvanced.Rate2) Then
                                        li_Rate = CDec(lv_PyAdvanced.Rate2)
                                    Else
                                        li_Rate = 0D
                                    End If
                                    If IsNumeric(lv_PyAdvanced.Hours2) Then
                                        li_Hours = CDec(lv_PyAdvanced.Hours2)
                                    Else
                                        li_Hours = 0D
                                    End If
                                    lbo_Valid = True
                                End If
                                If lo_PyJbInc.Abbreviation.Trim.ToUpper = lv_PyAdvanced.Abbreviation3.Trim.ToUpper Then
                                    If IsNumeric(lv_PyAdvanced.Rate3) Then
                                        li_Rate = CDec(lv_PyAdvanced.Rate3)
                                    Else
                                        li_Rate = 0D
                                    End If
                                    If IsNumeric(lv_PyAdvanced.Hours3) Then
                                        li_Hours = CDec(lv_PyAdvanced.Hours3)
                                    Else
                                        li_Hours = 0D
                                    End If
                                    lbo_Valid = True
                                End If
                                If lo_PyJbInc.Abbreviation.Trim.ToUpper = lv_PyAdvanced.Abbreviation4.Trim.ToUpper Then
                                    If IsNumeric(lv_PyAdvanced.Rate4) Then
                                        li_Rate = CDec(lv_PyAdvanced.Rate4)
                                    Else
                                        li_Rate = 0D
                                    End If
                                    If IsNumeric(lv_PyAdvanced.Hours4) Then
                                        li_Hours = CDec(lv_PyAdvanced.Hours4)
                                    Else
                                        li_Hours = 0D
                                    End If
                                    lbo_Valid = True
                                End If
                                If lo_PyJbInc.Abbreviation.Trim.ToUpper = lv_PyAdvanced.Abbreviation5.Trim.ToUpper Then
                                    If IsNumeric(lv_PyAdvanced.Rate5) Then
                                        li_Rate = CDec(lv_PyAdvanced.Rate5)
                                    Else
                                        li_Rate = 0D
                                    End If
                                    If IsNumeric(lv_PyAdvanced.Hours5) Then
                                        li_Hours = CDec(lv_PyAdvanced.Hours5)
                                    Else
                                        li_Hours = 0D
                                    End If
                                    lbo_Valid = True
                                End If
                                If lo_PyJbInc.Abbreviation.Trim.ToUpper = lv_PyAdvanced.Abbreviation6.Trim.ToUpper Then
                                    If IsNumeric(lv_PyAdvanced.Rate6) Then
                                        li_Rate = CDec(lv_PyAdvanced.Rate6)
                                    Else
                                        li_Rate = 0D
                                    End If
                                    If IsNumeric(lv_PyAdvanced.Hours6) Then
                                        li_Hours = CDec(lv_PyAdvanced.Hours6)
                                    Else
                                        li_Hours = 0D
                                    End If
                                    lbo_Valid = True
                                End If
                                If lo_PyJbInc.Abbreviation.Trim.ToUpper = lv_PyAdvanced.Abbreviation7.Trim.ToUpper Then
                                    If IsNumeric(lv_PyAdvanced.Rate7) Then
                                        li_Rate = CDec(lv_PyAdvanced.Rate7)
                                    Else
                                        li_Rate = 0D
                                    End If
                                    If IsNumeric(lv_PyAdvanced.Hours7) Then
                                        li_Hours = CDec(lv_PyAdvanced.Hours7)
                                    Else
                                        li_Hours = 0D
                                    End If
                                    lbo_Valid = True
                                End If
                                If lbo_Valid = True Then
                                    ' Hours, Weeks, FaceAmount and Responsibility incomes add the
                                    ' Hours field as a quantity, and a nonzero rate replaces the
                                    ' income's rate. Any other calculation takes the Hours field
                                    ' as a flat amount.
                                    Select Case lo_PyJbInc.Calculation
                                        Case Support.cEnum.IncCalculation.Hours, Support.cEnum.IncCalculation.Weeks, Support.cEnum.IncCalculation.FaceAmount, Support.cEnum.IncCalculation.Responsibility
                                            ' A zero or blank rate leaves the income's existing
                                            ' rate as it was. Example: records with REG at 40
                                            ' hours, rate 15 and REG at 8 hours, rate 0 give 48
                                            ' hours at 15.
                                            If li_Rate <> 0D Then
                                                lo_PyJbInc.Rate = li_Rate
                                            End If
                                            lo_PyJbInc.Hours += li_Hours 'li_Hours could contain a flat rather than hours
                                        Case Else
                                            ' Adds to whatever amount this job's new income starts
                                            ' with; each record's job entry is separate, so
                                            ' amounts are not combined across records.
                                            lo_PyJbInc.Amount += li_Hours
                                    End Select
                                End If
                            Next
                            ' Each job entry is calculated before it joins the payroll's job list;
                            ' the payroll combines its jobs after all records are read.
                            lo_PyJb.Calculate()
                            lo_Py.JbAL.Add(lo_PyJb)
                        Else
                            ' All of this employee's records add into the same payroll income
                            ' objects, so hours from several records add up.
                            For Each lo_PyInc In lo_Py.IncAL
                                lbo_Valid = False
                                If lo_PyInc.Abbreviation.Trim.ToUpper = lv_PyAdvanced.Abbreviation0.Trim.ToUpper Then
                                    If IsNumeric(lv_PyAdvanced.Rate0) Then
                                        li_Rate = CDec(lv_PyAdvanced.Rate0)
                                    Else
                                        li_Rate = 0D
                                    End If
                                    If IsNumeric(lv_PyAdvanced.Hours0) Then
                                        li_Hours = CDec(lv_PyAdvanced.Hours0)
                                    Else
                                        li_Hours = 0D
                                    End If
                                    lbo_Valid = True
                                End If
                                If lo_PyInc.Abbreviation.Trim.ToUpper = lv_PyAdvanced.Abbreviation1.Trim.ToUpper Then
                                    If IsNumeric(lv_PyAdvanced.Rate1) Then
                                        li_Rate = CDec(lv_PyAdvanced.Rate1)
                                    Else
                                        li_Rate = 0D
                                    End If
                                    If IsNumeric(lv_PyAdvanced.Hours1) Then
                                        li_Hours = CDec(lv_PyAdvanced.Hours1)
                                    Else
                                        li_Hours = 0D
                                    End If
                                    lbo_Valid = True
                                End If
                                If lo_PyInc.Abbreviation.Trim.ToUpper = lv_PyAdvanced.Abbreviation2.Trim.ToUpper Then
                                    If IsNumeric(lv_PyAdvanced.Rate2) Then
                                        li_Rate = CDec(lv_PyAdvanced.Rate2)
                                    Else
                                        li_Rate = 0D
                                    End If
                                    If IsNumeric(lv_PyAdvanced.Hours2) Then
                                        li_Hours = CDec(lv_PyAdvanced.Hours2)
                                    Else
                                        li_Hours = 0D
                                    End If
                                    lbo_Valid = True
                                End If
                                If lo_PyInc.Abbreviation.Trim.ToUpper = lv_PyAdvanced.Abbreviation3.Trim.ToUpper Then
                                    If IsNumeric(lv_PyAdvanced.Rate3) Then
                                        li_Rate = CDec(lv_PyAdvanced.Rate3)
                                    Else
                                        li_Rate = 0D
                                    End If
                                    If IsNumeric(lv_PyAdvanced.Hours3) Then
                                        li_Hours = CDec(lv_PyAdvanced.Hours3)
                                    Else
                                        li_Hours = 0D
                                    End If
                                    lbo_Valid = True
                                End If
                                If lo_PyInc.Abbreviation.Trim.ToUpper = lv_PyAdvanced.Abbreviation4.Trim.ToUpper Then
                                    If IsNumeric(lv_PyAdvanced.Rate4) Then
                                        li_Rate = CDec(lv_PyAdvanced.Rate4)
                                    Else
                                        li_Rate = 0D
                                    End If
                                    If IsNumeric(lv_PyAdvanced.Hours4) Then
                                        li_Hours = CDec(lv_PyAdvanced.Hours4)
                                    Else
                                        li_Hours = 0D
                                    End If
                                    lbo_Valid = True
                                End If
                                If lo_PyInc.Abbreviation.Trim.ToUpper = lv_PyAdvanced.Abbreviation5.Trim.ToUpper Then
                                    If IsNumeric(lv_PyAdvanced.Rate5) Then
                                        li_Rate = CDec(lv_PyAdvanced.Rate5)
                                    Else
                                        li_Rate = 0D
                                    End If
                                    If IsNumeric(lv_PyAdvanced.Hours5) Then
                                        li_Hours = CDec(lv_PyAdvanced.Hours5)
                                    Else
                                        li_Hours = 0D
                                    End If
                                    lbo_Valid = True
                                End If
                                If lo_PyInc.Abbreviation.Trim.ToUpper = lv_PyAdvanced.Abbreviation6.Trim.ToUpper Then
                                    If IsNumeric(lv_PyAdvanced.Rate6) Then
                                        li_Rate = CDec(lv_PyAdvanced.Rate6)
                                    Else
                                        li_Rate = 0D
                                    End If
                                    If IsNumeric(lv_PyAdvanced.Hours6) Then
                                        li_Hours = CDec(lv_PyAdvanced.Hours6)
                                    Else
                                        li_Hours = 0D
                                    End If
                                    lbo_Valid = True
                                End If
                                If lo_PyInc.Abbreviation.Trim.ToUpper = lv_PyAdvanced.Abbreviation7.Trim.ToUpper Then
                                    If IsNumeric(lv_PyAdvanced.Rate7) Then
                                        li_Rate = CDec(lv_PyAdvanced.Rate7)
                                    Else
                                        li_Rate = 0D
                                    End If
                                    If IsNumeric(lv_PyAdvanced.Hours7) Then
                                        li_Hours = CDec(lv_PyAdvanced.Hours7)
                                    Else
                                        li_Hours = 0D
                                    End If
                                    lbo_Valid = True
                                End If
                                If lbo_Valid = True Then
                                    Select Case lo_PyInc.Calculation
                                        Case Support.cEnum.IncCalculation.Hours, Support.cEnum.IncCalculation.Weeks, Support.cEnum.IncCalculation.FaceAmount, Support.cEnum.IncCalculation.Responsibility
                                            If li_Rate <> 0D Then
                                                lo_PyInc.Rate = li_Rate
                                            End If
                                            lo_PyInc.Hours += li_Hours '<-- li_Hours could contain a flat rather than hours
                                        ' Incomes with any other calculation take the Hours field
                                        ' as an amount.
                                        Case Else
                                            ' The first record that feeds an income replaces its
                                            ' starting amount. Later records add to it, as in the
                                            ' pay-by-job branch.
                                            If lo_FedAL.Contains(lo_PyInc) Then
                                                ' Example: two records feeding a flat income with
                                                ' 100 and 50 give an amount of 150, whatever amount
                                                ' the income started with.
                                                lo_PyInc.Amount += li_Hours
                                            Else
                                                lo_PyInc.Amount = li_Hours
                                                lo_FedAL.Add(lo_PyInc)
                                            End If
                                    End Select
                                End If
                            Next
                        End If
                        ' The record is marked posted even if none of its slots matched an income,
                        ' so a later run does not post it again.
                        lv_PyAdvanced.Active = "P"
                        FilePut(li_File, lv_PyAdvanced, li_Rs)
                    End If
                Next
                ' Pay-by-job payrolls apply their job entries before calculating; the two paths
                ' also pass different flags to Calculate.
                If lbo_Valid2 = True Then
                    If lo_Py.PayByJob = True Then
                        lo_Py.ApplyJobs()
                        lo_Py.Calculate(False)
                    Else
                        lo_Py.Calculate(True)
                    End If
                    ' One payroll is saved per employee that had at least one posted record, and
                    ' li_NewRecCount counts these.
                    lo_Py.Save()
                    li_NewRecCount += 1
                End If
            End If
        Next

        fMain.ProgressEnd()

        ' The file is closed only after every status byte has been written back.
        FileClose(li_File)

        li_LogEntry = New clsRpMC_ImLog.ImLogMsgType
        li_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Blank
        mu_Log.MsgAL.Add(li_LogEntry)

        li_LogEntry = New clsRpMC_ImLog.ImLogMsgType
        li_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Count
        li_LogEntry.RecNum = li_NewRecCount
        li_LogEntry.Verbiage = "New Payroll Records:"
        mu_Log.MsgAL.Add(li_LogEntry)

        li_LogEntry = New clsRpMC_ImLog.ImLogMsgType
        li_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Summary
        li_LogEntry.Verbiage = "Import Process Complete"
        mu_Log.MsgAL.Add(li_LogEntry)

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Shared, and reads only the class-level log, so it reports the latest DoImport run of any
    ''' instance; calling it first would pass an empty log.
    ''' </summary>
    Public Shared Sub ShowReport()

        ' The controller is stored in the global go_RpController, and the report must be generated
        ' before it is displayed.
        go_RpController = New clsRpController(Support.cEnumR.RpIdentifier.ImPayroll_Legacy, "**", 0, Nothing)
        go_RpController.Generate(mu_Log)
        go_RpController.Display()

    End Sub

End Class
