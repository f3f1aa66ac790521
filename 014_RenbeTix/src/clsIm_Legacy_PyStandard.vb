''' <summary>
''' Imports a legacy fixed-width payroll text file of 96-byte records into payroll records and
''' builds a log that ShowReport can display. DoImport opens the file in random-access mode and
''' makes several passes over it. The first letter of each record holds its status and carries state
''' between passes: A marks a record not yet imported, V a record whose employee passed validation,
''' and P a record already written to payroll. An in-memory array of ImEmType, one entry per
''' distinct valid employee, carries validation results from pass to pass. ShowReport reads the
''' shared log field, so it reports on the most recent DoImport.
''' </summary>
Public Class clsIm_Legacy_PyStandard

#Region "Declarations"
  ''' <summary>
  ''' Path of the legacy file. DoImport checks that it exists and opens it with read-write access,
  ''' because status letters are written back into it.
  ''' </summary>
  Private ms_FileSpec As String
  ''' <summary>
  ''' Its year must match the program year. It is passed with the period bounds below to each clsPy
  ''' created in the last pass.
  ''' </summary>
  Private md_PayDate As Date
  Private md_Beginning As Date
  Private md_Ending As Date

  ''' <summary>
  ''' Layout of one record. The fixed lengths add up to 1+11+10+10+10+10+8+8+26+2 = 96, which must
  ''' equal the record length given to FileOpen. Active holds the status letter and CrLf ends each
  ''' line.
  ''' </summary>
  Private Structure PyStandardType
    <VBFixedString(1)> Public Active As String
    <VBFixedString(11)> Public SSAN As String
    <VBFixedString(10)> Public RgHours As String
    <VBFixedString(10)> Public RgRate As String
    <VBFixedString(10)> Public OvHours As String
    <VBFixedString(10)> Public OvRate As String
    <VBFixedString(8)> Public Dept As String
    <VBFixedString(8)> Public Job As String
    <VBFixedString(26)> Public Pad As String
    <VBFixedString(2)> Public CrLf As String
  End Structure
  ''' <summary>
  ''' Working state for one employee, built in the first pass. Slot 0 of the array is never filled,
  ''' so entries run from 1 to the employee count.
  ''' </summary>
  Private Structure ImEmType
    Public Id As Integer
    Public SSAN As String
    Public IsValid As Boolean
    Public IsPayByJob As Boolean
    Public Frequency As Support.cEnum.Frequency
    Public IdDp As Integer
    Public RecordCount As Integer
    Public Problem As ppEmProblem
    Public Income() As ImIncome
  End Structure
  ''' <summary>
  ''' Income(0) tracks regular pay and Income(1) overtime. Flag turns on when the first record with
  ''' positive hours of that kind sets Rate.
  ''' </summary>
  Private Structure ImIncome
    Public Flag As Boolean
    Public Rate As Decimal
  End Structure
  ''' <summary>
  ''' Reason an employee was rejected. Each new problem overwrites the previous one, so the log
  ''' names only the last problem found.
  ''' </summary>
  Private Enum ppEmProblem
    None
    NoDepartment
    NoJobCode
    MultiRateNoJob
  End Enum

#End Region

#Region "Constructor"

  Public Sub New(ByVal as_FileSpec As String, ByVal ad_PayDate As Date, ByVal ad_Beginning As Date, ByVal ad_Ending As Date)
    ms_FileSpec = as_FileSpec
    md_PayDate = ad_PayDate
    md_Beginning = ad_Beginning
    md_Ending = ad_Ending
  End Sub

#End Region

#Region "Properties"


#End Region

#Region "Methods"

  ''' <summary>
  ''' Shared, so the log of the latest DoImport outlives the instance and the shared ShowReport can
  ''' read it.
  ''' </summary>
  Private Shared mu_Log As clsRpMC_ImLog.ImLogType

  Public Sub DoImport()
    Dim lv_Em As clsPy
    Dim lv_EmInc As clsPyInc
    Dim lv_EmJb As clsPyJb
    Dim lv_EmJbInc As clsPyJbInc
    Dim lr_Data As PyStandardType
    Dim ma_Em(0) As ImEmType

    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
    mu_Log = New clsRpMC_ImLog.ImLogType
    mu_Log.MsgAL = New ArrayList
    mu_Log.Identifier = Support.cEnumB.ImIdentifier.PayrollLegacy
    ' The year is compared as text. A mismatch ends the import before the file is touched, with a
    ' single simple message.
    If md_PayDate.Year.ToString() <> modMain.go_Program.Year() Then
      mu_Log.SimpleMsgOnly = True
      mu_Log.SimpleMsg = "The paydate must be in " & modMain.go_Program.Year
      System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
      Exit Sub
    End If
    If Not System.IO.File.Exists(Me.ms_FileSpec) Then
      mu_Log.SimpleMsgOnly = True
      mu_Log.SimpleMsg = Me.ms_FileSpec & vbCrLf & vbCrLf
      mu_Log.SimpleMsg &= "This file doesn't exist.  Check the file name."
      System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
      Exit Sub
    End If
    Dim ls_IdxFileNbr As Integer = FreeFile()
    Dim ln_Cnt As Integer
    Try
      ' A record length of 96 lets FileGet read one PyStandardType per record number, starting at
      ' 1.
      FileOpen(ls_IdxFileNbr, Me.ms_FileSpec, OpenMode.Random, OpenAccess.ReadWrite, , 96)
      ' Record count from the file size: 960 bytes gives 10. CInt rounds, so a length that is not
      ' a multiple of 96 yields a rounded count.
      ln_Cnt = CInt(FileLen(Me.ms_FileSpec) / 96)
    Catch a_Ex As Exception
      mu_Log.SimpleMsgOnly = True
      mu_Log.SimpleMsg = "Unable to open the file."
      System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
      Exit Sub
    End Try
    ' Only the first record is checked for the line ending. If it fails, the Else branch closes
    ' the file and logs the format message.
    FileGet(ls_IdxFileNbr, lr_Data, 1)

    If lr_Data.CrLf = vbCrLf Then
      Dim ln_Em As Integer
      Dim ln_RecNbr As Integer
      Dim ln_EmCnt As Integer
      Dim ln_PyCnt As Integer
      Dim ln_AlreadyProcessed As Integer
      Dim ll_IsValidEmployee As Boolean
      Dim lu_Log As clsRpMC_ImLog.ImLogMsgType
      Dim ln_Cnt2ValidEm As Integer

      '** Status (V=valid A=invalid P=Processed - Not Payed)
      '** segregate invalid employees
      mu_Log.SimpleMsgOnly = False
      fMain.ProgressStart("Importing Payroll Data:", ln_Cnt)
      ' First pass. Only A records are examined, so V and P records left by an earlier run are
      ' skipped here.
      For ln_RecNbr = 1 To ln_Cnt
        fMain.ProgressUpdate(ln_RecNbr, "")
        FileGet(ls_IdxFileNbr, lr_Data, ln_RecNbr)
        If lr_Data.Active = "A" Then   '** a new employee
          Dim lo_Em As clsEm.EmPayrollImportType
          lo_Em = clsEm.GetPayrollImportData(lr_Data.SSAN)
          ' An unknown or inactive employee is logged for each record and never added to the
          ' array, so all of that employee's records stay A.
          If lo_Em.Id = 0 Then
            ll_IsValidEmployee = False
            lu_Log = Nothing
            lu_Log.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lu_Log.RecNum = ln_RecNbr
            lu_Log.Verbiage = "No employee found with social security number " & lr_Data.SSAN
            mu_Log.MsgAL.Add(lu_Log)
          ElseIf lo_Em.Status <> Support.cEnum.Status.Active Then
            ll_IsValidEmployee = False
            lu_Log = Nothing
            lu_Log.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lu_Log.RecNum = ln_RecNbr
            lu_Log.Verbiage = "Employee with social security number " & lr_Data.SSAN & " is not active"
            mu_Log.MsgAL.Add(lu_Log)
          Else
            ll_IsValidEmployee = True
          End If
          '** only add 1 per employee
          If ll_IsValidEmployee Then
            Dim ln_First As Boolean = True
            ' Linear search by SSAN. On a match, the loop exits with ln_Em at that employee's
            ' index, which the lines below use.
            If ln_EmCnt > 0 Then
              For ln_Em = 0 To ma_Em.GetUpperBound(0)
                If ma_Em(ln_Em).SSAN = lr_Data.SSAN Then
                  ln_First = False
                  Exit For
                End If
              Next ln_Em
            End If
            '** the first time we've seen this employee
            If ln_First Then
              ln_EmCnt += 1
              ln_Em = ln_EmCnt
              ' Grows the array by one. The new employee goes at index ln_EmCnt, so the third
              ' distinct employee lands in slot 3. Income(1) gives two slots, regular and
              ' overtime.
              ReDim Preserve ma_Em(ln_EmCnt)
              ma_Em(ln_Em).Id = lo_Em.Id
              ma_Em(ln_Em).SSAN = lr_Data.SSAN
              ma_Em(ln_Em).IsValid = True
              ma_Em(ln_Em).IsPayByJob = lo_Em.PayByJob
              ma_Em(ln_Em).Frequency = lo_Em.Frequency
              ma_Em(ln_Em).IdDp = lo_Em.IdDp
              ma_Em(ln_Em).Problem = ppEmProblem.None
              ReDim ma_Em(ln_Em).Income(1)
            End If

            ma_Em(ln_Em).RecordCount += 1

            ' With the department feature on, the record's department replaces the employee's own
            ' IdDp, and a blank field is looked up as <None>. A later record's department
            ' overwrites an earlier one.
            If go_Program.Feature(Support.cEnumB.ProgramFeature.Department) Then
              Dim ls_Crap As String
              ls_Crap = lr_Data.Dept.Trim
              If ls_Crap = "" Then ls_Crap = "<None>"
              ma_Em(ln_Em).IdDp = clsCoJob.GetId(ls_Crap, Support.cEnum.JobType.Department)
              If ma_Em(ln_Em).IdDp = 0 Then
                ma_Em(ln_Em).IsValid = False
                ma_Em(ln_Em).Problem = ppEmProblem.NoDepartment
                lu_Log = Nothing
                lu_Log.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                lu_Log.RecNum = ln_RecNbr
                lu_Log.Verbiage = "Department not found: " & ls_Crap
                mu_Log.MsgAL.Add(lu_Log)
              End If
            End If
            ' A blank job code is looked up as <None>. An unknown code makes the whole employee
            ' invalid, not just this record.
            If go_Program.Feature(Support.cEnumB.ProgramFeature.Department) Then
              Dim ls_Crap As String
              ls_Crap = lr_Data.Job.Trim
              If ls_Crap = "" Then ls_Crap = "<None>"
              If clsCoJob.GetId(ls_Crap, Support.cEnum.JobType.JobCode) = 0 Then
                ma_Em(ln_Em).IsValid = False
                ma_Em(ln_Em).Problem = ppEmProblem.NoJobCode
                lu_Log = Nothing
                lu_Log.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                lu_Log.RecNum = ln_RecNbr
                lu_Log.Verbiage = "Job code not found: " & ls_Crap
                mu_Log.MsgAL.Add(lu_Log)
              End If
            End If

            '** if the record is valid let's mark it as V for the next pass
            If ma_Em(ln_Em).IsValid Then
              ' A record becomes V only if its employee is still valid at this point. A later
              ' record of the same employee can still make the employee invalid, and the third
              ' pass undoes that case.
              lr_Data.Active = "V"
              FilePut(ls_IdxFileNbr, lr_Data, ln_RecNbr)
            End If
          End If
        End If
      Next ln_RecNbr
      fMain.ProgressEnd()

      ' Second pass, skipped when no employee was kept. It reads the whole file once for each
      ' employee.
      If ln_EmCnt > 0 Then
        '** check the rates
        fMain.ProgressStart("Importing Payroll Data:", ma_Em.GetUpperBound(0))
        For ln_Em = 1 To ma_Em.GetUpperBound(0)
          fMain.ProgressUpdate(ln_Em, "")
          '** can't do anything about different rates when pay is by department
          If (ma_Em(ln_Em).IsValid And ma_Em(ln_Em).RecordCount > 0 And Not ma_Em(ln_Em).IsPayByJob) Then
            For ln_RecNbr = 1 To ln_Cnt
              FileGet(ls_IdxFileNbr, lr_Data, ln_RecNbr)
              If lr_Data.Active = "V" And lr_Data.SSAN.Trim = ma_Em(ln_Em).SSAN.Trim Then
                Dim ln_Hours As Decimal
                Dim ln_Rate As Decimal

                ' Non-numeric fields count as 0, so a blank hours field neither sets nor breaks
                ' the rate.
                If IsNumeric(lr_Data.RgHours) Then
                  ln_Hours = CDec(lr_Data.RgHours)
                Else
                  ln_Hours = 0
                End If
                If IsNumeric(lr_Data.RgRate) Then
                  ln_Rate = CDec(lr_Data.RgRate)
                Else
                  ln_Rate = 0
                End If
                If Not ma_Em(ln_Em).Income(0).Flag Then
                  If ln_Hours > 0 Then
                    ma_Em(ln_Em).Income(0).Flag = True
                    ma_Em(ln_Em).Income(0).Rate = ln_Rate
                  End If
                Else
                  If ln_Hours > 0 And ma_Em(ln_Em).Income(0).Rate <> ln_Rate Then
                    ma_Em(ln_Em).IsValid = False
                    ma_Em(ln_Em).Problem = ppEmProblem.MultiRateNoJob
                  End If
                End If

                ' The same rule applies to overtime, tracked in Income(1) independently of the
                ' regular rate.
                If IsNumeric(lr_Data.OvHours) Then
                  ln_Hours = CDec(lr_Data.OvHours)
                Else
                  ln_Hours = 0
                End If
                If IsNumeric(lr_Data.OvRate) Then
                  ln_Rate = CDec(lr_Data.OvRate)
                Else
                  ln_Rate = 0
                End If
                If Not ma_Em(ln_Em).Income(1).Flag Then
                  If ln_Hours > 0 Then
                    ma_Em(ln_Em).Income(1).Flag = True
                    ma_Em(ln_Em).Income(1).Rate = ln_Rate
                  End If
                Else
                  If ln_Hours > 0 And ma_Em(ln_Em).Income(1).Rate <> ln_Rate Then
                    ma_Em(ln_Em).IsValid = False
                    ma_Em(ln_Em).Problem = ppEmProblem.MultiRateNoJob
                  End If
                End If
              End If
            Next ln_RecNbr
          End If
        Next ln_Em
        fMain.ProgressEnd()
      End If

      '** the V records are for a good employee having a bad pay, so make them an A again
      Dim ln_Valid As Integer = 0
      ln_AlreadyProcessed = 0
      fMain.ProgressStart("Importing Payroll Data:", ln_Cnt)
      ' Third pass. V records of employees that ended invalid go back to A, so a later run can
      ' retry them. V records of valid employees are counted as valid, and P records are counted
      ' as already processed.
      For ln_RecNbr = 1 To ln_Cnt
        fMain.ProgressUpdate(ln_RecNbr, "")
        FileGet(ls_IdxFileNbr, lr_Data, ln_RecNbr)
        If lr_Data.Active = "V" Then
          For ln_Em = 1 To ma_Em.GetUpperBound(0)
            ' SSANs in the array are unique, so at most one entry matches each record.
            If lr_Data.SSAN.Trim = ma_Em(ln_Em).SSAN.Trim Then
              If Not ma_Em(ln_Em).IsValid Then
                lr_Data.Active = "A"
                FilePut(ls_IdxFileNbr, lr_Data, ln_RecNbr)
              Else
                ln_Valid += 1
              End If
            End If
          Next ln_Em
        ElseIf lr_Data.Active = "P" Then
          ln_AlreadyProcessed += 1
        End If
      Next ln_RecNbr
      fMain.ProgressEnd()
      '** Open items
      If ln_AlreadyProcessed > 0 Then
        lu_Log = Nothing
        lu_Log.EntryType = clsRpMC_ImLog.ImLogEntryType.Count
        lu_Log.RecNum = ln_AlreadyProcessed
        lu_Log.Verbiage = "Records already processed:"
        mu_Log.MsgAL.Add(lu_Log)
      End If
      ' The valid-record count is logged even when it is zero; the already-processed line above
      ' appears only when nonzero.
      lu_Log = Nothing
      lu_Log.EntryType = clsRpMC_ImLog.ImLogEntryType.Count
      lu_Log.RecNum = ln_Valid
      lu_Log.Verbiage = "Valid records:"
      mu_Log.MsgAL.Add(lu_Log)
      '** blank line before the invalid employee records
      lu_Log = Nothing
      lu_Log.EntryType = clsRpMC_ImLog.ImLogEntryType.Blank
      mu_Log.MsgAL.Add(lu_Log)

      '** invalid employees
      ln_Cnt2ValidEm = 0
      fMain.ProgressStart("Importing Payroll Data:", ma_Em.GetUpperBound(0))
      ' Adds one log line for each rejected employee, worded by its last recorded problem. Valid
      ' employees are counted instead.
      For ln_Em = 1 To ma_Em.GetUpperBound(0)
        fMain.ProgressUpdate(ln_Em, "")
        If Not ma_Em(ln_Em).IsValid Then
          lu_Log = Nothing
          lu_Log.EntryType = clsRpMC_ImLog.ImLogEntryType.Employee
          lu_Log.SSAN = ma_Em(ln_Em).SSAN
          Select Case ma_Em(ln_Em).Problem
            Case ppEmProblem.NoDepartment
              lu_Log.Verbiage = "Record with invalid department"
            Case ppEmProblem.NoJobCode
              lu_Log.Verbiage = "Record with invalid job code"
            Case ppEmProblem.MultiRateNoJob
              lu_Log.Verbiage = "Records with different rates but not payed by job"
            Case Else
              lu_Log.Verbiage = ""
          End Select
          mu_Log.MsgAL.Add(lu_Log)
        Else
          ln_Cnt2ValidEm += 1
        End If
      Next ln_Em
      fMain.ProgressEnd()
      lu_Log = Nothing
      lu_Log.EntryType = clsRpMC_ImLog.ImLogEntryType.Count
      lu_Log.RecNum = ln_Cnt2ValidEm
      lu_Log.Verbiage = "Valid employees:"
      mu_Log.MsgAL.Add(lu_Log)

      '** write out the master payroll records for valid employees
      Dim ll_FoundEm As Boolean
      fMain.ProgressStart("Importing Payroll Data:", ma_Em.GetUpperBound(0))
      ' Last pass. For each valid employee, all of its V records are folded into one clsPy, each
      ' record is marked P, and the payroll is calculated and saved once.
      For ln_Em = 1 To ma_Em.GetUpperBound(0)
        fMain.ProgressUpdate(ln_Em, "")
        If ma_Em(ln_Em).IsValid Then
          ll_FoundEm = False
          For ln_RecNbr = 1 To ln_Cnt
            FileGet(ls_IdxFileNbr, lr_Data, ln_RecNbr)
            If lr_Data.Active = "V" And lr_Data.SSAN.Trim = ma_Em(ln_Em).SSAN.Trim Then
              ' Captured before ll_FoundEm is set, so the income lines below know whether to
              ' replace or add hours.
              Dim ll_FirstRec As Boolean = Not ll_FoundEm
              If Not ll_FoundEm Then
                lv_Em = New clsPy(Me.md_PayDate, Me.md_Beginning, Me.md_Ending, ma_Em(ln_Em).Id)
                lv_Em.IdDp = ma_Em(ln_Em).IdDp
                lv_Em.PayByJob = ma_Em(ln_Em).IsPayByJob
                ll_FoundEm = True
              End If
              If ma_Em(ln_Em).IsPayByJob Then
                ' Each record gets its own job entry, with the job code taken from the record. The
                ' entry is calculated and then added to the employee's job list.
                lv_EmJb = New clsPyJb(lv_Em.Id, lv_Em.IdEm, lv_Em.Frequency)
                lv_EmJb.IdJ1 = clsCoJob.GetId(lr_Data.Job, Support.cEnum.JobType.JobCode)
                lv_EmJb.IdJ2 = 1
                lv_EmJb.IdJ3 = 1
                For Each lv_EmJbInc In lv_EmJb.JbIncAL
                  If lv_EmJbInc.Anchor = Support.cEnum.IncAnchor.Regular Then
                    Dim ln_Rate As Decimal
                    Dim ln_Hours As Decimal
                    If IsNumeric(lr_Data.RgRate) Then
                      ln_Rate = CDec(lr_Data.RgRate)
                    Else
                      ln_Rate = 0
                    End If
                    If IsNumeric(lr_Data.RgHours) Then
                      ln_Hours = CDec(lr_Data.RgHours)
                    Else
                      ln_Hours = 0
                    End If
                    ' A zero or non-numeric rate keeps the rate the income line already has. Hours
                    ' are always set from the record.
                    If ln_Rate <> 0 Then lv_EmJbInc.Rate = ln_Rate
                    lv_EmJbInc.Hours = ln_Hours
                  ElseIf lv_EmJbInc.Anchor = Support.cEnum.IncAnchor.Overtime Then
                    Dim ln_Rate As Decimal
                    Dim ln_Hours As Decimal
                    If IsNumeric(lr_Data.OvRate) Then
                      ln_Rate = CDec(lr_Data.OvRate)
                    Else
                      ln_Rate = 0
                    End If
                    If IsNumeric(lr_Data.OvHours) Then
                      ln_Hours = CDec(lr_Data.OvHours)
                    Else
                      ln_Hours = 0
                    End If
                    If ln_Rate <> 0 Then lv_EmJbInc.Rate = ln_Rate
                    lv_EmJbInc.Hours = ln_Hours
                  End If
                Next lv_EmJbInc
                lv_EmJb.Calculate()
                lv_Em.JbAL.Add(lv_EmJb)
              Else
                ' The first V record's hours replace the income lines' hours. Every later V record
                ' adds its hours to them.
                For Each lv_EmInc In lv_Em.IncAL
                  If lv_EmInc.Anchor = Support.cEnum.IncAnchor.Regular Then
                    Dim ln_Rate As Decimal
                    Dim ln_Hours As Decimal
                    If IsNumeric(lr_Data.RgRate) Then
                      ln_Rate = CDec(lr_Data.RgRate)
                    Else
                      ln_Rate = 0
                    End If
                    If IsNumeric(lr_Data.RgHours) Then
                      ln_Hours = CDec(lr_Data.RgHours)
                    Else
                      ln_Hours = 0
                    End If
                    If ln_Rate <> 0 Then lv_EmInc.Rate = ln_Rate
                    If ll_FirstRec Then lv_EmInc.Hours = ln_Hours Else lv_EmInc.Hours += ln_Hours
                  ElseIf lv_EmInc.Anchor = Support.cEnum.IncAnchor.Overtime Then
                    Dim ln_Rate As Decimal
                    Dim ln_Hours As Decimal
                    If IsNumeric(lr_Data.OvRate) Then
                      ln_Rate = CDec(lr_Data.OvRate)
                    Else
                      ln_Rate = 0
                    End If
                    If IsNumeric(lr_Data.OvHours) Then
                      ln_Hours = CDec(lr_Data.OvHours)
                    Else
                      ln_Hours = 0
                    End If
                    If ln_Rate <> 0 Then lv_EmInc.Rate = ln_Rate
                    If ll_FirstRec Then lv_EmInc.Hours = ln_Hours Else lv_EmInc.Hours += ln_Hours
                  End If
                Next lv_EmInc
              End If
              ' Marking the record P in the file stops a later run's first pass from importing it
              ' again.
              lr_Data.Active = "P"
              FilePut(ls_IdxFileNbr, lr_Data, ln_RecNbr)
            End If
          Next ln_RecNbr
          If ll_FoundEm Then
            ' Pay-by-job employees apply their job entries before calculating, and the two kinds
            ' pass different flags to Calculate.
            If lv_Em.PayByJob Then
              lv_Em.ApplyJobs()
              lv_Em.Calculate(False)
            Else
              lv_Em.Calculate(True)
            End If
            lv_Em.Save()
            ' Counts saved payrolls, one for each valid employee that has at least one V record.
            ln_PyCnt += 1
          End If
        End If
      Next ln_Em
      fMain.ProgressEnd()

      ' Closed only after all passes, because every pass reads or rewrites records by number.
      FileClose(ls_IdxFileNbr)
      lu_Log = Nothing
      lu_Log.EntryType = clsRpMC_ImLog.ImLogEntryType.Blank
      mu_Log.MsgAL.Add(lu_Log)
      lu_Log = Nothing
      lu_Log.EntryType = clsRpMC_ImLog.ImLogEntryType.Count
      lu_Log.RecNum = ln_PyCnt
      lu_Log.Verbiage = "New Payroll Records:"
      mu_Log.MsgAL.Add(lu_Log)
      lu_Log = Nothing
      ' The summary entry ends the log after the payroll count.
      lu_Log.EntryType = clsRpMC_ImLog.ImLogEntryType.Summary
      lu_Log.Verbiage = "Import Process Complete"
      mu_Log.MsgAL.Add(lu_Log)
      System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    Else
      ' Reached when the first record lacks CR/LF in its last two bytes. Nothing beyond the first
      ' record is read.
      FileClose(ls_IdxFileNbr)
      mu_Log.SimpleMsgOnly = True
      mu_Log.SimpleMsg = "Invalid file format!" & vbCrLf & vbCrLf
      mu_Log.SimpleMsg &= "There is no carriage-return/line-feed in positions 95 and 96." & vbCrLf
      mu_Log.SimpleMsg &= "This generally indicates that the record length is not 96 bytes."
      System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End If
  End Sub

  ''' <summary>
  ''' Builds the import-log report from the shared log of the latest DoImport and displays it. Each
  ''' call replaces go_RpController.
  ''' </summary>
  Public Shared Sub ShowReport()
    go_RpController = New clsRpController(Support.cEnumR.RpIdentifier.ImportLog, "**", 0, Nothing)
    go_RpController.Generate(mu_Log)
    go_RpController.Display()
  End Sub

#End Region

End Class
