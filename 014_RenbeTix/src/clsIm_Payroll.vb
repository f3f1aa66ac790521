Imports System.Xml
Imports System.Data.OleDb
Imports RenbeTix.Support

Public Class clsIm_Payroll
  ''' <summary>
  ''' Shared so that the Shared ShowReport can read the log built by the last DoImport on any
  ''' instance.
  ''' </summary>
  Private Shared mu_Log As clsRpMC_ImLog.ImLogType  'Report Log

  ''' <summary>
  ''' DoImport replaces the log with a new one at its start, so a log set here lasts only until the
  ''' next import.
  ''' </summary>
  Public Sub SetReport(ByVal au_Log As clsRpMC_ImLog.ImLogType)
    mu_Log = au_Log
  End Sub

  ''' <summary>
  ''' Imports one file for ad_PayDate. ad_Beginning and ad_Ending are the fallback period when a
  ''' record's dates are invalid. ae_Option decides whether a check is added when an active one
  ''' already exists. ae_ZeroNet and ae_NegativeNet, when True, hold back checks with zero or
  ''' negative net pay. Results go into mu_Log; ShowReport displays them.
  ''' </summary>
  Public Sub DoImport(ByVal ao_Doc As XmlDocument, ByVal ad_PayDate As Date, ByVal ad_Beginning As Date, ByVal ad_Ending As Date, ByVal ae_Option As cEnumB.ImExistingRecordOption, ByVal ae_ZeroNet As Boolean, ByVal ae_NegativeNet As Boolean)
    ' Each Exit Sub below resets the cursor first.
    Cursor.Current = Cursors.WaitCursor

    'Create a command object that will be used to execute strips of SQL
    Dim lo_Cmd As New OleDbCommand
    ' One command object is reused for every record's existing-check query.
    lo_Cmd.Connection = go_Company.Connection

    'Dimension local variables
    Dim le_Node As XmlNode
    Dim lh_Nodes As XmlNodeList

    Dim le_Node1 As XmlNode
    Dim lh_Nodes1 As XmlNodeList

    Dim le_Node2 As XmlNode
    Dim lh_Nodes2 As XmlNodeList

    Dim lo_Py As clsPy
    Dim lo_Ded As clsPyDed
    Dim lo_Inc As clsPyInc
    Dim lo_Jb As clsPyJb
    Dim lo_JbInc As clsPyJbInc
    Dim lo_Lv As clsPyLv

    Dim le_Rec As XmlNode  'Employee
    Dim lh_Rec As XmlNodeList  'Emplyee AL
    Dim le_SSN As String
    Dim lr_LogEntry As clsRpMC_ImLog.ImLogMsgType
    Dim lc_Value As String

    Dim li_EmId As Integer
    Dim li_CoJobId As Integer
    Dim li_PyId As Integer
    Dim lb_Skip As Boolean
    Dim lb_Found As Boolean

    Dim li_PayCount As Integer
    Dim li_SkipCount As Integer
    Dim li_ProcessCount As Integer

    Dim ld_From As Date
    Dim ld_Thru As Date
    Dim lc_Abbrev As String
    Dim ln_Hours As Decimal
    Dim ln_Rate As Decimal
    Dim ln_Amount As Decimal

    'Set the report object
    Dim lo_Log As New clsRpMC_ImLog.ImLogType
    ' The log is replaced before any test, so each early exit below still leaves a report carrying
    ' its SimpleMsg.
    mu_Log = lo_Log
    mu_Log.MsgAL = New ArrayList
    mu_Log.Identifier = 1        'Payroll

    'Test the year... Allow posting only in the current year   

    If Not ad_PayDate.Year.ToString = go_Program.Year Then
      mu_Log.SimpleMsgOnly = True
      mu_Log.SimpleMsg = "The paydate must be in " & go_Program.Year
      Cursor.Current = Cursors.Default
      Exit Sub
    End If

    'Test that this in indeed a payroll file and version
    le_Node = ao_Doc.SelectSingleNode("//MetaData")
    If IsNothing(le_Node) Then
      mu_Log.SimpleMsgOnly = True
      mu_Log.SimpleMsg = "The import file does not conform to the schema.  The MetaData element is missing."
      Cursor.Current = Cursors.Default
      Exit Sub
    End If

    ' A MetaData element without a Version child is reported as a schema error. The text is
    ' compared as a string, so "0.9" is rejected while "1.0" and "2.0" pass.
    If IsNothing(le_Node.SelectSingleNode("Version")) Then
      mu_Log.SimpleMsgOnly = True
      mu_Log.SimpleMsg = "The import file does not conform to the schema.  The Version element is missing."
      Cursor.Current = Cursors.Default
      Exit Sub
    End If
    lc_Value = le_Node.SelectSingleNode("Version").InnerText   'Given the version required of the XML as "1.0"
    If lc_Value < "1.0" Then
      mu_Log.SimpleMsgOnly = True
      mu_Log.SimpleMsg = "The import file's version number is incompatible."
      Cursor.Current = Cursors.Default
      Exit Sub
    End If

    'Initialize the record and counter
    li_PayCount = 0
    li_SkipCount = 0
    li_ProcessCount = 0

    'Get the collection of Employee Data
    lh_Rec = ao_Doc.SelectNodes("//Payroll_Record")
    ' An empty file exits before the progress bar starts, so there is no ProgressEnd to call.
    If lh_Rec.Count = 0 Then
      mu_Log.SimpleMsgOnly = True
      mu_Log.SimpleMsg = "There is no payroll data in the file."
      Cursor.Current = Cursors.Default
      Exit Sub
    End If

    'Initialize the Progress Bar
    fMain.ProgressStart("Processing:", lh_Rec.Count)

    For Each le_Rec In lh_Rec
      'Initialize the record level
      lb_Skip = False

      ' li_PayCount is the 1-based record number used in the progress bar and in every log entry
      ' for this record.
      li_PayCount = li_PayCount + 1
      fMain.ProgressUpdate(li_PayCount, "")

      'Test for an employee identifier
      If IsNothing(le_Rec.SelectSingleNode("Employee_SSAN")) Then
        lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
        lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
        lr_LogEntry.RecNum = li_PayCount
        lr_LogEntry.Verbiage = "Error: Social security number missing from record"
        mu_Log.MsgAL.Add(lr_LogEntry)
        lb_Skip = True
        li_SkipCount = li_SkipCount + 1
        Continue For
      Else
        le_SSN = le_Rec.SelectSingleNode("Employee_SSAN").InnerText
      End If

      'Validate the social security number
      If Not cGen.IsValid(le_SSN, cEnum.ValidateDataType._SocialSecurity, False) Then
        lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
        lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
        lr_LogEntry.RecNum = li_PayCount
        lr_LogEntry.Verbiage = "Error: Invalid social security number: " & le_SSN
        mu_Log.MsgAL.Add(lr_LogEntry)
        lb_Skip = True
        li_SkipCount = li_SkipCount + 1
        Continue For
      End If

      'Find the employee id '
      li_EmId = clsEm.GetId(le_SSN)
      If li_EmId = 0 Then
        lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
        lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
        lr_LogEntry.RecNum = li_PayCount
        lr_LogEntry.Verbiage = "Error: No employee found with this social security number: " & le_SSN
        mu_Log.MsgAL.Add(lr_LogEntry)
        lb_Skip = True
        li_SkipCount = li_SkipCount + 1
        Continue For
      End If

      'Test if already posted.
      'Perform the test with a SQL COUNT
      lo_Cmd.CommandText = "SELECT COUNT(*) FROM aPy WHERE Status = " & cEnum.PayStatus._Active & " AND IdEm = " & li_EmId & " AND PayDate = " & DTCHAR & ad_PayDate & DTCHAR
      ' ExecuteScalar returns an object, which is converted to Integer implicitly.
      li_PyId = lo_Cmd.ExecuteScalar
      ' li_PyId holds the COUNT(*) result here, not a check id. A new check is built when the
      ' employee has no active check on this pay date, or when the option is _Add, which allows a
      ' second check for the same date. Otherwise the record is counted as skipped with no log
      ' entry.
      If li_PyId = 0 Or ae_Option = cEnumB.ImExistingRecordOption._Add Then

        'Create a new check
        lo_Py = New clsPy(ad_PayDate, ad_Beginning, ad_Ending, li_EmId)

        'Department
        If Not IsNothing(le_Rec.SelectSingleNode("Department_Abbreviation")) Then
          lc_Value = le_Rec.SelectSingleNode("Department_Abbreviation").InnerText
          ' Department abbreviations are matched in upper case. A department that is not found
          ' only warns, and the check keeps its department from the constructor.
          lc_Value = lc_Value.ToUpper
          li_CoJobId = clsCoJob.GetId(lc_Value, cEnum.JobType._Level1)
          If li_CoJobId = 0 Then
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Warning: (" & le_SSN & "): No department found: " & lc_Value
            mu_Log.MsgAL.Add(lr_LogEntry)
          Else
            lo_Py.IdDp = li_CoJobId
          End If
        End If

        'Beginning Date
        If Not IsNothing(le_Rec.SelectSingleNode("BeginningDate")) Then
          lc_Value = le_Rec.SelectSingleNode("BeginningDate").InnerText
          ' An invalid date falls back to the period passed in and logs a warning. A missing
          ' element leaves the date set by the constructor.
          If IsDate(lc_Value) Then
            lo_Py.BeginDate = lc_Value
          Else
            lo_Py.BeginDate = ad_Beginning
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Warning: (" & le_SSN & "): Beginning date invalid: " & lc_Value
            mu_Log.MsgAL.Add(lr_LogEntry)
          End If
        End If

        'Ending Date
        If Not IsNothing(le_Rec.SelectSingleNode("EndingDate")) Then
          lc_Value = le_Rec.SelectSingleNode("EndingDate").InnerText
          If IsDate(lc_Value) Then
            lo_Py.EndDate = lc_Value
          Else
            lo_Py.EndDate = ad_Ending
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Warning: (" & le_SSN & "): Ending date invalid: " & lc_Value
            mu_Log.MsgAL.Add(lr_LogEntry)
          End If
        End If

        'Incomes detail non-job:  Hourly greater then zero
        lh_Nodes1 = le_Rec.SelectNodes("Income_Hourly")
        ' Record-level hourly incomes mean the check is not paid by job.
        If lh_Nodes1.Count > 0 Then
          lo_Py.PayByJob = False
        End If

        For Each le_Node1 In lh_Nodes1

          'Get the abbreviation
          If IsNothing(le_Node1.SelectSingleNode("Income_Abbreviation")) Then
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Income missing from record: " & lc_Value
            mu_Log.MsgAL.Add(lr_LogEntry)
            ' Continue For here moves to the next income node, not to the next record. Only
            ' lb_Skip carries the failure to the end, where the record is counted once as skipped.
            lb_Skip = True
            Continue For
          Else
            lc_Abbrev = le_Node1.SelectSingleNode("Income_Abbreviation").InnerText
            lc_Abbrev = lc_Abbrev.ToUpper
          End If

          'Get the hours
          If IsNothing(le_Node1.SelectSingleNode("Income_Hours")) Then
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): No hours for: " & lc_Abbrev
            mu_Log.MsgAL.Add(lr_LogEntry)
            lb_Skip = True
          ElseIf Not IsNumeric(le_Node1.SelectSingleNode("Income_Hours").InnerText) Then
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Invalid hours for: " & lc_Abbrev
            mu_Log.MsgAL.Add(lr_LogEntry)
            lb_Skip = True
          Else
            ' The text is converted to Decimal only after IsNumeric accepted it.
            ln_Hours = le_Node1.SelectSingleNode("Income_Hours").InnerText
          End If

          'Get the rate
          If IsNothing(le_Node1.SelectSingleNode("Income_Rate")) Then
            ' -9999 marks a rate that was not supplied, so the rate from the setup is kept. A
            ' supplied rate of exactly -9999 is treated the same as a missing one.
            ln_Rate = -9999     'Using in the absence of a rate
          ElseIf Not IsNumeric(le_Node1.SelectSingleNode("Income_Rate").InnerText) Then
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Invalid rate for: " & lc_Abbrev
            mu_Log.MsgAL.Add(lr_LogEntry)
            lb_Skip = True
          Else
            ln_Rate = le_Node1.SelectSingleNode("Income_Rate").InnerText
          End If

          'Find the income in the employee has set up
          'Test with the test down in TEST SECTION
          'This record form returns nodes from Pay (Employee), so there are __ incomes.  Only one (lc_Abbrev)
          If Not lb_Skip Then
            lb_Found = False
            ' Both sides are upper-cased, so the match ignores case. The first income with the
            ' abbreviation wins.
            For Each lo_Inc In lo_Py.IncAL     'TEST SECTION
              If lo_Inc.Abbreviation.ToUpper = lc_Abbrev Then

                'Valid calculations
                Select Case lo_Inc.Calculation
                  Case cEnum.IncCalculation._StdHourlyF1, _
                      cEnum.IncCalculation._StdHourlyF2, cEnum.IncCalculation._F3HoursPieces, cEnum.IncCalculation._Hours
                    ' Only hour-based calculations take imported hours. Any other calculation
                    ' makes the record an error.
                    lo_Inc.Hours = ln_Hours
                    ' If the rate was included, fill in the rate
                    If ln_Rate <> -9999 Then
                      lo_Inc.Rate = ln_Rate
                    End If

                  Case Else
                    lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
                    lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                    lr_LogEntry.RecNum = li_PayCount
                    lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Income cannot accept hours, pieces, or sales: " & lc_Abbrev
                    mu_Log.MsgAL.Add(lr_LogEntry)
                    lb_Skip = True
                    ' Marking it found stops the "not in employee's setup" error from also being
                    ' logged for the same income.
                    lb_Found = True 'the record has been found to generate the error
                    Exit For
                End Select

                'Indicate that the record has been found
                lb_Found = True
                Exit For
              End If
            Next lo_Inc
            If Not lb_Found Then
              lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
              lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
              lr_LogEntry.RecNum = li_PayCount
              lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Income not in employee's setup: " & lc_Abbrev
              mu_Log.MsgAL.Add(lr_LogEntry)
              lb_Skip = True
            End If
          End If
        Next le_Node1

        'Calculate the incomes before the taxes and deductions
        If Not lb_Skip Then
          ' This runs after the hourly incomes and before the amount incomes are set. The amounts
          ' are picked up by the final Calculate(False) before saving.
          lo_Py.Calculate(True) 'When True, actual earnings set in the AL
        End If

        '----------------------------------------------------------------
        'Now handle the incomes with an amount... hours are known
        '----------------------------------------------------------------
        'In version 3.3, Income_NonHourly was replaced by Income_Amount (for deduction code)

        lh_Nodes1 = le_Rec.SelectNodes("Income_NonHourly")
        ' Income_NonHourly takes precedence. Income_Amount nodes are read only when there is no
        ' Income_NonHourly node, and the two forms are never merged. In either form the value is
        ' read from a child Income_Amount element.
        If lh_Nodes1.Count = 0 Then
          lh_Nodes1 = le_Rec.SelectNodes("Income_Amount")
        End If

        If lh_Nodes1.Count > 0 Then
          ' Taxes and deductions are then based on the gross paid to the employee rather than on
          ' job lines.
          lo_Py.PayByJob = False        'If so, then tax and deductions are based on what is paid to the emplpoy (grossed)
        End If

        For Each le_Node1 In lh_Nodes1

          'Get the abbreviation
          If IsNothing(le_Node1.SelectSingleNode("Income_Abbreviation")) Then
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Income missing from record: " & lc_Value
            mu_Log.MsgAL.Add(lr_LogEntry)
            lb_Skip = True
            Continue For
          Else
            lc_Abbrev = le_Node1.SelectSingleNode("Income_Abbreviation").InnerText
            lc_Abbrev = lc_Abbrev.ToUpper
          End If

          'Get the amount
          If IsNothing(le_Node1.SelectSingleNode("Income_Amount")) Then
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): No amount for: " & lc_Abbrev
            mu_Log.MsgAL.Add(lr_LogEntry)
            lb_Skip = True
          ElseIf Not IsNumeric(le_Node1.SelectSingleNode("Income_Amount").InnerText) Then
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Invalid amount for: " & lc_Abbrev
            mu_Log.MsgAL.Add(lr_LogEntry)
            lb_Skip = True
          Else
            ln_Amount = le_Node1.SelectSingleNode("Income_Amount").InnerText
          End If

          'Find the income in the employee has set up
          'Test with the test down in TEST SECTION
          'This record form returns nodes from Pay (Employee), so there are __ incomes.  Only one (lc_Abbrev)
          If Not lb_Skip Then
            lb_Found = False
            For Each lo_Inc In lo_Py.IncAL     'TEST SECTION
              If lo_Inc.Abbreviation.ToUpper = lc_Abbrev Then

                'Valid calculations
                Select Case lo_Inc.Calculation
                  ' At record level an amount is accepted for _SelectPeriod as well. At job level
                  ' (below) it is not.
                  Case cEnum.IncCalculation._NonHourly, cEnum.IncCalculation._FedTaxabledOT, cEnum.IncCalculation._FAGI, cEnum.IncCalculation._SelectPeriod
                    lo_Inc.Amount = ln_Amount

                  Case Else
                    lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
                    lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                    lr_LogEntry.RecNum = li_PayCount
                    lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Income cannot accept an amount: " & lc_Abbrev
                    mu_Log.MsgAL.Add(lr_LogEntry)
                    ' No Exit For is needed here, because control falls through to set lb_Found
                    ' and leave the loop.
                    lb_Skip = True
                End Select

                'Indicate that the record has been found
                lb_Found = True
                Exit For
              End If
            Next lo_Inc

            'If not found in the employee's setup, generate an error
            If Not lb_Found Then
              lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
              lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
              lr_LogEntry.RecNum = li_PayCount
              lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Income not in employee's setup: " & lc_Abbrev
              mu_Log.MsgAL.Add(lr_LogEntry)
              lb_Skip = True
            End If
          End If

        Next le_Node1


        'Incomes detail by job:  Hourly greater then zero

        'Get the collection of incomes: Version 3.4: Changed from Incomes_Detail to Job
        lh_Nodes1 = le_Rec.SelectNodes("Job")
        ' Any Job node turns PayByJob back on, even if Income_Hourly or Income_Amount nodes at
        ' record level set it off above. Job lines decide how the check is calculated.
        If lh_Nodes1.Count > 0 Then
          lo_Py.PayByJob = True
        End If

        For Each le_Node1 In lh_Nodes1

          'Create a new job
          lo_Jb = New clsPyJb(lo_Py.Id, lo_Py.IdEm, lo_Py.Frequency)

          'Get the job code... If not included, default to the company level.
          'Job Code
          If IsNothing(le_Node1.SelectSingleNode("JobCode_Abbreviation")) Then
            ' No job code element means the id 1 is used. A code that is given but not found is an
            ' error, not a fallback.
            lo_Jb.IdJ1 = 1
          Else
            lc_Value = le_Node1.SelectSingleNode("JobCode_Abbreviation").InnerText
            ' Level numbers run one ahead of the fields they fill: Level2 fills IdJ1, Level3 fills
            ' IdJ2, Level4 fills IdJ3. The department uses Level1. Unlike the department, this
            ' abbreviation is passed to GetId without ToUpper.
            li_CoJobId = clsCoJob.GetId(lc_Value, cEnum.JobType._Level2)
            If li_CoJobId = 0 Then
              lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
              lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
              lr_LogEntry.RecNum = li_PayCount
              lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Job code not found: " & lc_Value
              mu_Log.MsgAL.Add(lr_LogEntry)
              lb_Skip = True
            Else
              lo_Jb.IdJ1 = li_CoJobId
            End If
          End If

          'Job Class
          If IsNothing(le_Node1.SelectSingleNode("JobClass_Abbreviation")) Then
            lo_Jb.IdJ2 = 1
          Else
            lc_Value = le_Node1.SelectSingleNode("JobClass_Abbreviation").InnerText
            li_CoJobId = clsCoJob.GetId(lc_Value, cEnum.JobType._Level3)
            If li_CoJobId = 0 Then
              lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
              lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
              lr_LogEntry.RecNum = li_PayCount
              lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Job class not found: " & lc_Value
              mu_Log.MsgAL.Add(lr_LogEntry)
              lb_Skip = True
            Else
              lo_Jb.IdJ2 = li_CoJobId
            End If
          End If

          'Job Category
          If IsNothing(le_Node1.SelectSingleNode("JobCategory_Abbreviation")) Then
            lo_Jb.IdJ3 = 1
          Else
            lc_Value = le_Node1.SelectSingleNode("JobCategory_Abbreviation").InnerText
            li_CoJobId = clsCoJob.GetId(lc_Value, cEnum.JobType._Level4)
            If li_CoJobId = 0 Then
              lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
              lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
              lr_LogEntry.RecNum = li_PayCount
              lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Job category not found: " & lc_Value
              mu_Log.MsgAL.Add(lr_LogEntry)
              lb_Skip = True
            Else
              lo_Jb.IdJ3 = li_CoJobId
            End If
          End If


          lh_Nodes2 = le_Node1.SelectNodes("Income_Hourly")

          For Each le_Node2 In lh_Nodes2

            'Get the abbreviation
            If IsNothing(le_Node2.SelectSingleNode("Income_Abbreviation")) Then
              lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
              lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
              lr_LogEntry.RecNum = li_PayCount
              lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Income missing from record: " & lc_Value
              mu_Log.MsgAL.Add(lr_LogEntry)
              lb_Skip = True
              Continue For
            Else
              lc_Abbrev = le_Node2.SelectSingleNode("Income_Abbreviation").InnerText
              lc_Abbrev = lc_Abbrev.ToUpper
            End If

            'Get the hours
            If IsNothing(le_Node2.SelectSingleNode("Income_Hours")) Then
              lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
              lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
              lr_LogEntry.RecNum = li_PayCount
              lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): No hours for: " & lc_Abbrev
              mu_Log.MsgAL.Add(lr_LogEntry)
              lb_Skip = True
            Else
              If Not IsNumeric(le_Node2.SelectSingleNode("Income_Hours").InnerText) Then
                lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
                lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                lr_LogEntry.RecNum = li_PayCount
                lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Invalid hours for: " & lc_Abbrev
                mu_Log.MsgAL.Add(lr_LogEntry)
                lb_Skip = True
              Else
                ln_Hours = le_Node2.SelectSingleNode("Income_Hours").InnerText
              End If
            End If

            'Get the rate
            If IsNothing(le_Node2.SelectSingleNode("Income_Rate")) Then
              ln_Rate = -9999     'Using in the absence of a rate
            Else
              If Not IsNumeric(le_Node2.SelectSingleNode("Income_Rate").InnerText) Then
                lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
                lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                lr_LogEntry.RecNum = li_PayCount
                lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Invalid rate for: " & lc_Abbrev
                mu_Log.MsgAL.Add(lr_LogEntry)
                lb_Skip = True
              Else
                ln_Rate = le_Node2.SelectSingleNode("Income_Rate").InnerText
              End If
            End If

            'Find the income in the employee has set up
            'In the Import version 3.1 limited it to a single income.('
            'This record form returns nodes from Employee, so there are __ Incomes.  Only one (lc_Abbrev)
            If Not lb_Skip Then
              lb_Found = False
              ' Job incomes are matched in the new job's JbIncAL, not in the check's IncAL.
              For Each lo_JbInc In lo_Jb.JbIncAL
                If lo_JbInc.Abbreviation.ToUpper = lc_Abbrev Then

                  'Valid calculations
                  Select Case lo_JbInc.Calculation
                    Case cEnum.IncCalculation._StdHourlyF1, _
                        cEnum.IncCalculation._StdHourlyF2, cEnum.IncCalculation._F3HoursPieces, cEnum.IncCalculation._Hours
                      lo_JbInc.Hours = ln_Hours
                      ' If the rate was included, fill in the rate
                      If ln_Rate <> -9999 Then
                        lo_JbInc.Rate = ln_Rate
                      End If

                    Case Else
                      lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
                      lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                      lr_LogEntry.RecNum = li_PayCount
                      lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Income cannot accept hours, pieces, or sales: " & lc_Abbrev
                      mu_Log.MsgAL.Add(lr_LogEntry)
                      lb_Skip = True
                      lb_Found = True 'the record has been found to generate the error
                      Exit For
                  End Select

                  'Indicate that the record has been found
                  lb_Found = True
                  Exit For
                End If
              Next lo_JbInc
              If Not lb_Found Then
                lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
                lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                lr_LogEntry.RecNum = li_PayCount
                lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Income not in employee's setup: " & lc_Abbrev
                mu_Log.MsgAL.Add(lr_LogEntry)
                lb_Skip = True
              End If
            End If

          Next le_Node2

          lh_Nodes2 = le_Node1.SelectNodes("Income_NonHourly")

          'If there are no standard nonhourly incomes, get others (versions 3.4: Standard incomes one amount per income)
          If lh_Nodes2.Count = 0 Then
            lh_Nodes2 = le_Node1.SelectNodes("Income_Amount")
          End If

          For Each le_Node2 In lh_Nodes2

            'Get the abbreviation
            If IsNothing(le_Node2.SelectSingleNode("Income_Abbreviation")) Then
              lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
              lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
              lr_LogEntry.RecNum = li_PayCount
              lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Income missing from record: " & lc_Value
              mu_Log.MsgAL.Add(lr_LogEntry)
              lb_Skip = True
              Continue For
            Else
              lc_Abbrev = le_Node2.SelectSingleNode("Income_Abbreviation").InnerText
              lc_Abbrev = lc_Abbrev.ToUpper
            End If

            'Get the amount
            If IsNothing(le_Node2.SelectSingleNode("Income_Amount")) Then
              lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
              lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
              lr_LogEntry.RecNum = li_PayCount
              lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): No amount for: " & lc_Abbrev
              mu_Log.MsgAL.Add(lr_LogEntry)
              lb_Skip = True
            ElseIf Not IsNumeric(le_Node2.SelectSingleNode("Income_Amount").InnerText) Then
              lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
              lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
              lr_LogEntry.RecNum = li_PayCount
              lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Invalid amount for: " & lc_Abbrev
              mu_Log.MsgAL.Add(lr_LogEntry)
              lb_Skip = True
            Else
              ln_Amount = le_Node2.SelectSingleNode("Income_Amount").InnerText
            End If

            'Find the income in the employee has set up
            'In the Import version 3.1 limited it to a single income.('
            'This record form returns nodes from Employee, so there are __ Incomes.  Only one (lc_Abbrev)
            If Not lb_Skip Then
              lb_Found = False
              For Each lo_JbInc In lo_Jb.JbIncAL
                If lo_JbInc.Abbreviation.ToUpper = lc_Abbrev Then

                  'Valid calculations
                  Select Case lo_JbInc.Calculation
                    ' The job-level amount list omits _SelectPeriod, so such an income is rejected
                    ' here with "cannot accept an amount".
                    Case cEnum.IncCalculation._NonHourly, cEnum.IncCalculation._FedTaxabledOT, cEnum.IncCalculation._FAGI
                      lo_JbInc.Amount = ln_Amount

                    Case Else
                      lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
                      lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                      lr_LogEntry.RecNum = li_PayCount
                      lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Income cannot accept an amount: " & lc_Abbrev
                      mu_Log.MsgAL.Add(lr_LogEntry)
                      lb_Skip = True
                  End Select

                  'Indicate that the record has been found
                  lb_Found = True
                  Exit For
                End If
              Next lo_JbInc
              If Not lb_Found Then
                lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
                lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                lr_LogEntry.RecNum = li_PayCount
                lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Income not in employee's setup: " & lc_Abbrev
                mu_Log.MsgAL.Add(lr_LogEntry)
                lb_Skip = True
              End If
            End If
          Next le_Node2

          '--------------------------------------------------------
          'At this point, the incomes and leaves have been done and flagged ready for calculation
          '--------------------------------------------------------
          If Not lb_Skip Then
            ' A job is added only while the record has no error. Once lb_Skip is set, no later job
            ' is added either, and the check is not saved.
            lo_Py.JbAL.Add(lo_Jb)
          End If
        Next le_Node1

        'Calculate the incomes before the taxes and deductions
        If Not lb_Skip Then
          ' Each job is calculated, then applied to the check, then the check is recalculated
          ' without adjusting actual earnings. When PayByJob is False, the incomes were already
          ' calculated at the record level before the amount incomes were set.
          If lo_Py.PayByJob Then
            For Each lo_Jb In lo_Py.JbAL
              lo_Jb.Calculate()
            Next
            lo_Py.ApplyJobs()
            lo_Py.Calculate(False)
          End If
        End If

        '------------------------------------------------------
        'Process the leaves (with hours)
        '------------------------------------------------------

        'Get the collection
        lh_Nodes1 = le_Rec.SelectNodes("Leave_Earned")
        For Each le_Node1 In lh_Nodes1

          'Get the abbreviation
          If IsNothing(le_Node1.SelectSingleNode("Leave_Earned_Abbreviation")) Then
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Leave type missing from record: " & lc_Value
            mu_Log.MsgAL.Add(lr_LogEntry)
            lb_Skip = True
            Continue For
          Else
            lc_Abbrev = le_Node1.SelectSingleNode("Leave_Earned_Abbreviation").InnerText
            lc_Abbrev = lc_Abbrev.ToUpper
          End If

          'Get the amount
          If IsNothing(le_Node1.SelectSingleNode("Leave_Earned_Amount")) Then
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): No amount for: " & lc_Abbrev
            mu_Log.MsgAL.Add(lr_LogEntry)
            lb_Skip = True
          ElseIf Not IsNumeric(le_Node1.SelectSingleNode("Leave_Earned_Amount").InnerText) Then
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Invalid amount for: " & lc_Abbrev
            mu_Log.MsgAL.Add(lr_LogEntry)
            lb_Skip = True
          Else
            ln_Amount = le_Node1.SelectSingleNode("Leave_Earned_Amount").InnerText
          End If


          'Find the leave in the employee's has set up
          'Test with the test down in TEST SECTION
          'Should return 1 leave that fits the abbreviation and earned
          If Not lb_Skip Then
            lb_Found = False
            For Each lo_Lv In lo_Py.LvAL     'TEST SECTION
              ' Only a leave set up as _Earned matches. The same abbreviation may also exist as a
              ' used leave.
              If lo_Lv.Abbreviation.ToUpper = lc_Abbrev AndAlso lo_Lv.UseEarn = cEnum.LvUseEarn._Earned Then

                'Update the amount
                lo_Lv.Amount = ln_Amount

                'Change the calculation:  If the price is not set originally (no rate)
                Select Case lo_Lv.Calculation
                  Case cEnum.LvCalculation._ManualAdjustment
                  Case Else
                    ' Offsetting the calculation by 1000 moves it outside its normal values while
                    ' the imported amount is applied. A manual adjustment keeps its code. A second
                    ' Leave_Earned node with the same abbreviation matches the same leave again,
                    ' overwrites the amount and adds another 1000.
                    lo_Lv.Calculation += 1000
                End Select

                'Indicate that it is found
                lb_Found = True
                Exit For
              End If
            Next

            'If not found, create an error
            If Not lb_Found Then
              lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
              lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
              lr_LogEntry.RecNum = li_PayCount
              lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Leave not in employee's setup: " & lc_Abbrev
              mu_Log.MsgAL.Add(lr_LogEntry)
              lb_Skip = True
            End If
          End If
        Next le_Node1

        '------------------------------------------------------
        'Process the leaves Used Time - with hours
        '------------------------------------------------------

        'Get the collection
        lh_Nodes1 = le_Rec.SelectNodes("Leave_Used")
        For Each le_Node1 In lh_Nodes1

          'Get the abbreviation
          If IsNothing(le_Node1.SelectSingleNode("Leave_Used_Abbreviation")) Then
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Leave type missing from record: " & lc_Value
            mu_Log.MsgAL.Add(lr_LogEntry)
            lb_Skip = True
            Continue For
          Else
            lc_Abbrev = le_Node1.SelectSingleNode("Leave_Used_Abbreviation").InnerText
            lc_Abbrev = lc_Abbrev.ToUpper
          End If

          'Get the amount
          If IsNothing(le_Node1.SelectSingleNode("Leave_Used_Amount")) Then
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): No amount for: " & lc_Abbrev
            mu_Log.MsgAL.Add(lr_LogEntry)
            lb_Skip = True
          ElseIf Not IsNumeric(le_Node1.SelectSingleNode("Leave_Used_Amount").InnerText) Then
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Invalid amount for: " & lc_Abbrev
            mu_Log.MsgAL.Add(lr_LogEntry)
            lb_Skip = True
          Else
            ln_Amount = le_Node1.SelectSingleNode("Leave_Used_Amount").InnerText
          End If
          'Get the start dates
          If IsNothing(le_Node1.SelectSingleNode("Leave_Used_DateStarted")) Then
            ' A missing start or end date is stored as 1/1/1753.
            ld_From = #1/1/1753#
          ElseIf Not IsDate(le_Node1.SelectSingleNode("Leave_Used_DateStarted").InnerText) Then
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Invalid start date for: " & lc_Abbrev
            mu_Log.MsgAL.Add(lr_LogEntry)
            lb_Skip = True
          Else
            ' The text is converted to Date only after IsDate accepted it.
            ld_From = le_Node1.SelectSingleNode("Leave_Used_DateStarted").InnerText
          End If

          'Get the ending dates
          If IsNothing(le_Node1.SelectSingleNode("Leave_Used_DateEnded")) Then
            ld_Thru = #1/1/1753#
          ElseIf Not IsDate(le_Node1.SelectSingleNode("Leave_Used_DateEnded").InnerText) Then
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Invalid end date for: " & lc_Abbrev
            mu_Log.MsgAL.Add(lr_LogEntry)
            lb_Skip = True
          Else
            ld_Thru = le_Node1.SelectSingleNode("Leave_Used_DateEnded").InnerText
          End If


          'Find the leave in the employee's has set up
          'Test with the test down in TEST SECTION
          'Should return 1 leave that fits the abbreviation and earned
          If Not lb_Skip Then
            lb_Found = False
            For Each lo_Lv In lo_Py.LvAL     'TEST SECTION
              ' Only a leave set up as _Used matches here. An earned leave with the same
              ' abbreviation is matched only by the Leave_Earned section above.
              If lo_Lv.Abbreviation.ToUpper = lc_Abbrev AndAlso lo_Lv.UseEarn = cEnum.LvUseEarn._Used Then

                'Update the amount
                lo_Lv.Amount = ln_Amount
                lo_Lv.BeginDate = ld_From
                lo_Lv.EndDate = ld_Thru

                'Change the calculation:  If the price is not set originally (no rate)
                Select Case lo_Lv.Calculation
                  Case cEnum.LvCalculation._ManualAdjustment
                  Case Else
                    ' Same 1000 offset as for earned leave. A duplicate Leave_Used node adds the
                    ' offset again and replaces the amount and dates.
                    lo_Lv.Calculation += 1000
                End Select

                'Indicate that it is found
                lb_Found = True
                Exit For
              End If
            Next

            'If not found, create an error
            If Not lb_Found Then
              lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
              lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
              lr_LogEntry.RecNum = li_PayCount
              lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Leave not in employee's setup: " & lc_Abbrev
              mu_Log.MsgAL.Add(lr_LogEntry)
              lb_Skip = True
            End If
          End If
        Next le_Node1

        '------------------------------------------------------
        'Process the taxes (dollar amounts)
        '------------------------------------------------------

        'Get the collection
        lh_Nodes = le_Rec.SelectNodes("Tax")
        For Each le_Node In lh_Nodes

          'Get the abbreviation
          If IsNothing(le_Node.SelectSingleNode("Tax_Abbreviation")) Then
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Tax missing from record: " & lc_Value
            mu_Log.MsgAL.Add(lr_LogEntry)
            lb_Skip = True
            Continue For
          Else
            lc_Abbrev = le_Node.SelectSingleNode("Tax_Abbreviation").InnerText
            lc_Abbrev = lc_Abbrev.ToUpper
          End If

          'Get the amount
          If IsNothing(le_Node.SelectSingleNode("Tax_Amount")) Then
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): No amount for: " & lc_Abbrev
            mu_Log.MsgAL.Add(lr_LogEntry)
            lb_Skip = True
          ElseIf Not IsNumeric(le_Node.SelectSingleNode("Tax_Amount").InnerText) Then
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Invalid amount for: " & lc_Abbrev
            mu_Log.MsgAL.Add(lr_LogEntry)
            lb_Skip = True
          Else
            ln_Amount = le_Node.SelectSingleNode("Tax_Amount").InnerText
          End If


          'Find the tax in the employee's has set up
          'Test with the test down in TEST SECTION
          'Should return 1 deduction that fits the abbreviation and earned
          If Not lb_Skip Then
            lb_Found = False
            ' Taxes are looked up in DedAL, the same list the deductions use, and get the same
            ' handling. An abbreviation shared by a tax and a deduction matches whichever comes
            ' first in the list.
            For Each lo_Ded In lo_Py.DedAL     'TEST SECTION
              If lo_Ded.Abbreviation.ToUpper = lc_Abbrev Then

                'Change the calculation
                Select Case lo_Ded.Calculation
                  Case cEnum.DedCalculation._SelectPeriod
                  Case Else
                    ' _SelectPeriod keeps its code. Every other calculation is offset by 1000, and
                    ' a duplicate Tax node for the same abbreviation adds it again.
                    lo_Ded.Calculation += 1000
                End Select
                ' The imported amount is set after the calculation code is changed.
                lo_Ded.Amount = ln_Amount                'Enter the amount

                'Indicate that the record is found
                lb_Found = True
                Exit For
              End If
            Next

            'If the record is not found, create an error message
            If Not lb_Found Then
              lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
              lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
              lr_LogEntry.RecNum = li_PayCount
              lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Tax not in employee's setup: " & lc_Abbrev
              mu_Log.MsgAL.Add(lr_LogEntry)
              lb_Skip = True
            End If
          End If
        Next le_Node


        '------------------------------------------------------
        'Process the Deductions
        '------------------------------------------------------

        'Get the collection
        lh_Nodes = le_Rec.SelectNodes("Deduction")
        For Each le_Node In lh_Nodes

          'Get the abbreviation
          If IsNothing(le_Node.SelectSingleNode("Deduction_Abbreviation")) Then
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Deduction missing from record: " & lc_Value
            mu_Log.MsgAL.Add(lr_LogEntry)
            lb_Skip = True
            Continue For
          Else
            lc_Abbrev = le_Node.SelectSingleNode("Deduction_Abbreviation").InnerText
            lc_Abbrev = lc_Abbrev.ToUpper
          End If


          'Get the amount
          If IsNothing(le_Node.SelectSingleNode("Deduction_Amount")) Then
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): No amount for: " & lc_Abbrev
            mu_Log.MsgAL.Add(lr_LogEntry)
            lb_Skip = True
          ElseIf Not IsNumeric(le_Node.SelectSingleNode("Deduction_Amount").InnerText) Then
            lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
            lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
            lr_LogEntry.RecNum = li_PayCount
            lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Invalid amount for: " & lc_Abbrev
            mu_Log.MsgAL.Add(lr_LogEntry)
            lb_Skip = True
          Else
            ln_Amount = le_Node.SelectSingleNode("Deduction_Amount").InnerText
          End If


          'Find the deduction in the employee's  setup
          'Test with the test down in TEST SECTION
          'Should return 1 deduction that fits the abbreviation and earned
          If Not lb_Skip Then
            lb_Found = False
            For Each lo_Ded In lo_Py.DedAL
              If lo_Ded.Abbreviation.ToUpper = lc_Abbrev Then

                'Change the calculation
                Select Case lo_Ded.Calculation
                  Case cEnum.DedCalculation._SelectPeriod
                  Case Else
                    ' Same rule as for taxes. A _SelectPeriod deduction keeps its code, any other
                    ' is offset by 1000 per matching node.
                    lo_Ded.Calculation += 1000
                End Select
                lo_Ded.Amount = ln_Amount                'Enter the amount

                'Indicate that it is found
                lb_Found = True
                Exit For
              End If
            Next

            'If not found, create an error
            If Not lb_Found Then
              lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
              lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Record
              lr_LogEntry.RecNum = li_PayCount
              lr_LogEntry.Verbiage = "Error: (" & le_SSN & "): Deduction not in employee's setup: " & lc_Abbrev
              mu_Log.MsgAL.Add(lr_LogEntry)
              lb_Skip = True
            End If
          End If
        Next

        'Recalculate if needed
        If Not lb_Skip Then
          ' Final calculation with all imported incomes, leave, taxes and deductions in place.
          ' Only a check that passes the net pay tests below is saved.
          lo_Py.Calculate(False)       'The false indicates that the actual earnings are not adjusted... Taxes have
          'been correclty calculated
          If lo_Py.NetPay = 0 And ae_ZeroNet Then
            li_SkipCount = li_SkipCount + 1
          ElseIf lo_Py.NetPay < 0 And ae_NegativeNet Then
            li_SkipCount = li_SkipCount + 1
          Else
            lo_Py.Save()
            li_ProcessCount = li_ProcessCount + 1
          End If
        Else
          li_SkipCount = li_SkipCount + 1
        End If

      Else  'Not PostTimeWithHours
        ' An active check already exists for this employee and pay date, and the option is not
        ' _Add.
        li_SkipCount = li_SkipCount + 1
      End If
    Next le_Rec

    'Leave a blank line
    lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
    ' A blank line separates the record messages from the three totals.
    lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Blank
    mu_Log.MsgAL.Add(lr_LogEntry)

    lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
    lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Count
    lr_LogEntry.Verbiage = "Records in import: "
    ' Every record adds to exactly one of the two counters below, so records in import always
    ' equals skipped plus processed. For example, 10 records with 3 errors and 1 zero-net check
    ' held back (ae_ZeroNet True) give 10, 4 and 6.
    lr_LogEntry.RecNum = li_PayCount
    mu_Log.MsgAL.Add(lr_LogEntry)

    lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
    lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Count
    lr_LogEntry.Verbiage = "Records skipped: "
    lr_LogEntry.RecNum = li_SkipCount
    mu_Log.MsgAL.Add(lr_LogEntry)

    lr_LogEntry = New clsRpMC_ImLog.ImLogMsgType
    lr_LogEntry.EntryType = clsRpMC_ImLog.ImLogEntryType.Count
    lr_LogEntry.Verbiage = "Records processed: "
    lr_LogEntry.RecNum = li_ProcessCount
    mu_Log.MsgAL.Add(lr_LogEntry)

    'End the progress bar
    fMain.ProgressEnd()
    Cursor.Current = Cursors.Default

  End Sub


  ''' <summary>
  ''' Shows the log from the most recent DoImport, because mu_Log is shared.
  ''' </summary>
  Public Shared Sub ShowReport()
    'Calls clsRpContoller.  Shares mu_Log from this object
    go_RpController = New clsRpController(cEnumR.RpIdentifier._IMPAYROLL, "**", 0, Nothing)
    go_RpController.Generate(mu_Log)
    go_RpController.Display()
  End Sub

End Class
