' Imports one pay date's entries for Form 1099 recipients from an XML document, one
' Form1099_Record at a time. Each record is matched to a recipient by FEIN or SSAN and checked
' against existing aPa rows. It is then built up as a clsPa from its department, dates,
' compensation items, jobs, taxes and deductions, calculated, and saved unless an error or a
' net-pay filter drops it. Every error and warning goes into the shared mu_Log, tagged with the
' record's position, and a run that reads records ends with counts of records read, skipped and
' processed. DoImport fills that log and the shared ShowReport renders it, so ShowReport is called
' after DoImport; SetReport can swap the log in between, but each DoImport starts a fresh one.
Imports System.Xml
Imports RenbeTix.Support

''' <summary>
''' All state lives in the one shared field, so every instance and the shared ShowReport work on the
''' same log; creating a new instance does not give a new log.
''' </summary>
Public Class clsIm_Form1099
    ''' <summary>
    ''' Holds the log of the latest run: DoImport replaces it at its start and fills it, SetReport
    ''' replaces it from outside, and ShowReport reads it. Because it is Shared, it outlives the
    ''' instance that filled it, which is what lets ShowReport run without an instance.
    ''' </summary>
    Private Shared mu_Log As clsRpMC_ImLog.ImLogType

    ''' <summary>
    ''' Stores the given log as is for ShowReport. The next DoImport overwrites it before reading
    ''' anything, so a log passed here is displayed only if ShowReport runs before another import.
    ''' </summary>
    Public Sub SetReport(ByVal au_Log As clsRpMC_ImLog.ImLogType)
        mu_Log = au_Log
    End Sub

    ''' <summary>
    ''' Reads every Form1099_Record and reports only through mu_Log; nothing is returned. ad_PayDate
    ''' must fall in go_Program.Year, is passed to each clsPa and is used in the duplicate check.
    ''' ad_Beginning and ad_Ending give the period and are the fallback for unreadable record dates.
    ''' ae_Option decides whether a recipient who already has a row for this pay date is skipped or
    ''' built and saved anyway (Replace). ae_ZeroNet and ae_NegativeNet, when True, drop records
    ''' whose net pay comes out zero or negative.
    ''' </summary>
    Public Sub DoImport(ByVal ao_Doc As XmlDocument, ByVal ad_PayDate As Date, ByVal ad_Beginning As Date,
            ByVal ad_Ending As Date, ByVal ae_Option As cEnumB.ImExistingRecordOption, ByVal ae_ZeroNet As Boolean,
            ByVal ae_NegativeNet As Boolean)
        ' The wait cursor is set back to Default at each of the three early exits and at the end
        ' of the full run.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' A single command object serves the per-record duplicate query. It uses the company
        ' connection as it stands, which must already be open for ExecuteScalar to run.
        Dim lo_Cm As OleDb.OleDbCommand = New OleDb.OleDbCommand
        lo_Cm.Connection = go_Company.Connection
        ' ************************************************
        Dim lb_Skip As Boolean
        Dim lb_Found As Boolean
        ' ** Numeric variables
        Dim lm_Amount As Decimal
        Dim lm_Hours As Decimal
        Dim lm_Rate As Decimal
        Dim li_Id As Integer
        Dim li_Cnt As Integer
        ' li_Record is the 1-based position of the current record in the file and becomes RecNum
        ' on every record-level message. Each record ends up counted exactly once, in either
        ' li_Bad or li_Good, so their sum equals li_Record at the end.
        Dim li_Record As Integer
        Dim li_Bad As Integer
        Dim li_Good As Integer
        ' ** XML objects
        Dim lo_XmlNd As XmlNode
        Dim lo_XmlNL As XmlNodeList
        Dim lo_JbNd As XmlNode
        Dim lo_JbNL As XmlNodeList
        Dim lo_FormNd As XmlNode
        Dim lo_TotalNd As XmlNode
        Dim lo_TotalNL As XmlNodeList
        ' ** Numeric variables
        Dim li_IdDp As Integer
        ' ** Object variables
        Dim lo_Pa As clsPa
        Dim lo_PaCmp As clsPaCmp
        Dim lo_PaJb As clsPaJb
        Dim lo_PaJbCmp As clsPaJbCmp
        ' ** String variables
        Dim ls_Id As String = ""
        ' ls_Id keeps the current record's SSAN or FEIN text and prefixes every message logged
        ' after the identity checks, so each message can be traced to the recipient.
        Dim ls_Data As String = ""
        ' ls_Cmp holds the upper-cased abbreviation of the compensation, tax or deduction being
        ' handled, and setup entries are compared with it.
        Dim ls_Cmp As String = ""
        Dim lu_Log As clsRpMC_ImLog.ImLogMsgType
        ' Left at its default value; its only use is to reset mu_Log at the start of a run.
        Dim lu_LogType As clsRpMC_ImLog.ImLogType = Nothing

        ' Replaces whatever log was there, including one set through SetReport, and gives it a
        ' fresh message list, so the report for this run lists only its own messages.
        mu_Log = lu_LogType
        mu_Log.MsgAL = New ArrayList
        mu_Log.Identifier = cEnumB.ImIdentifier.Form1099

        ' ** Validations
        If ad_PayDate.Year.ToString <> go_Program.Year Then
            ' The pay date's year is compared as text with go_Program.Year. On a mismatch the log
            ' carries only this simple message with an empty message list, and no record is read.
            mu_Log.SimpleMsgOnly = True
            mu_Log.SimpleMsg = "The paydate must be in " & go_Program.Year
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        Else
            ' The version is looked up as MetaData/Version anywhere in the document. If either
            ' element is missing, lo_FormNd ends as Nothing and the version text becomes empty.
            lo_FormNd = ao_Doc.SelectSingleNode("//MetaData")
            If Not IsNothing(lo_FormNd) Then lo_FormNd = lo_FormNd.SelectSingleNode("Version")
            ls_Data = If(IsNothing(lo_FormNd), "", lo_FormNd.InnerText)
            ' This is a string comparison, not a numeric one: an empty version (tag missing) and
            ' "0.9" both sort below "1.0" and end the run, while "1.0" and "1.5" pass.
            If ls_Data < "1.0" Then
                mu_Log.SimpleMsgOnly = True
                mu_Log.SimpleMsg = "The import file's version number is incompatible."
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
            Else
                ' The three counters are set only on this path, which is also the only path that
                ' writes the summary lines below.
                li_Record = 0
                li_Bad = 0
                li_Good = 0
                ' ** Total records in file
                lo_XmlNL = ao_Doc.SelectNodes("//Form1099_Record")
                ' The search matches Form1099_Record elements at any depth. An empty list ends the
                ' run before the progress bar is started, so there is no progress bar to close on
                ' this path.
                If lo_XmlNL.Count = 0 Then
                    mu_Log.SimpleMsgOnly = True
                    mu_Log.SimpleMsg = "There is no Form 1099 data in the file."
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Exit Sub
                Else
                    ' ** Set up the progress bar.
                    fMain.ProgressStart("Processing:", lo_XmlNL.Count)
                    ' ** Since Form 1099 imports are indexed by the recipient's id,
                    ' ** the import will be much faster.

                    ' ************************
                    ' * MAIN RECORD (RECIPIENT)
                    ' ************************
                    For Each lo_FormNd In lo_XmlNL
                        ' lb_Skip is reset for each record and, once set, stays set for the rest
                        ' of that record. Later items are still checked and their errors logged,
                        ' but none of them is applied and the record is not saved.
                        lb_Skip = False
                        li_Record = li_Record + 1
                        ' The progress bar moves once per record, whether the record is imported
                        ' or skipped.
                        fMain.ProgressUpdate(li_Record, "")
                        ' ** Social security number
                        If IsNothing(lo_FormNd.SelectSingleNode("Recipient_SSAN")) And _
                                IsNothing(lo_FormNd.SelectSingleNode("Recipient_FEIN")) Then
                            ' With neither id element present the record cannot be matched. It is
                            ' counted as skipped right here, and lb_Skip keeps it out of the later
                            ' block so it is not counted a second time.
                            lu_Log = New clsRpMC_ImLog.ImLogMsgType
                            With lu_Log
                                ' Every record-level message carries EntryType Record and the
                                ' current li_Record, which ties it to the record's position in the
                                ' file rather than to a database id.
                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                .RecNum = li_Record
                                .Verbiage = "Error: Both federal employer Id number and social security number " & _
                                        "missing from record"
                            End With
                            mu_Log.MsgAL.Add(lu_Log)
                            lb_Skip = True
                            li_Bad = li_Bad + 1
                        ElseIf IsNothing(lo_FormNd.SelectSingleNode("Recipient_FEIN")) Then
                            ' Reached only when FEIN is absent and SSAN is therefore present. A
                            ' record carrying both ids takes the FEIN branch below, and its SSAN
                            ' is never read.
                            ls_Id = lo_FormNd.SelectSingleNode("Recipient_SSAN").InnerText
                            ' The id is checked for form before any database lookup, so a
                            ' malformed SSAN is logged and never reaches clsRc.
                            If Not cGen.IsValid(ls_Id, cEnum.ValidateDataType.SSAN, False) Then
                                lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                With lu_Log
                                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                    .RecNum = li_Record
                                    .Verbiage = "Error: Invalid social security number: " & ls_Id
                                End With
                                mu_Log.MsgAL.Add(lu_Log)
                                lb_Skip = True
                                li_Bad = li_Bad + 1
                            Else
                                ' ** Look it up.
                                li_Id = clsRc.GetId_SSAN(ls_Id)
                                ' A lookup result of 0 is treated as no match. Any other value
                                ' becomes li_Id, which is used in the aPa query and passed to the
                                ' clsPa constructor.
                                If li_Id = 0 Then
                                    lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                    With lu_Log
                                        .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                        .RecNum = li_Record
                                        .Verbiage = "Error: No recipient found with this social security number: " & ls_Id
                                    End With
                                    mu_Log.MsgAL.Add(lu_Log)
                                    lb_Skip = True
                                    li_Bad = li_Bad + 1
                                End If
                            End If
                        Else
                            ' FEIN wins whenever it is present, whatever the SSAN element holds.
                            ls_Id = lo_FormNd.SelectSingleNode("Recipient_FEIN").InnerText
                            If Not cGen.IsValid(ls_Id, cEnum.ValidateDataType.FEIN, False) Then
                                lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                With lu_Log
                                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                    .RecNum = li_Record
                                    .Verbiage = "Error: Invalid federal employer Id number: " & ls_Id
                                End With
                                mu_Log.MsgAL.Add(lu_Log)
                                lb_Skip = True
                                li_Bad = li_Bad + 1
                            Else
                                ' ** Look it up.
                                li_Id = clsRc.GetId_EIN(ls_Id)
                                ' Same rule as the SSAN lookup: 0 means no recipient with this
                                ' FEIN, and the record is counted as skipped.
                                If li_Id = 0 Then
                                    lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                    With lu_Log
                                        .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                        .RecNum = li_Record
                                        .Verbiage = "Error: No recipient found with this federal employer Id number: " & ls_Id
                                    End With
                                    mu_Log.MsgAL.Add(lu_Log)
                                    lb_Skip = True
                                    li_Bad = li_Bad + 1
                                End If
                            End If
                        End If

                        ' ** Look to see if this recipient is already in aPa.
                        If Not lb_Skip Then
                            ' Counts aPa rows with the PA status for this recipient and pay date.
                            ' The date is turned into text by VB's default Date conversion and
                            ' wrapped in DTCHAR on both sides, so the query compares against that
                            ' text form of ad_PayDate.
                            With lo_Cm
                                .CommandText = "SELECT COUNT(*) FROM aPa WHERE Status = " & CStr(cEnum.PayrollStatus.PA) & _
                                        " AND IdRc = " & li_Id & " AND PayDate = " & DTCHAR & ad_PayDate & DTCHAR
                            End With
                            ' COUNT(*) always returns one row, so ExecuteScalar yields a number
                            ' here and CInt is never handed Nothing.
                            li_Cnt = CInt(lo_Cm.ExecuteScalar())
                            ' The record goes ahead when the recipient has no such row or the
                            ' caller chose Replace. With any other option an existing row makes
                            ' the record count as skipped, with no log message. This method itself
                            ' neither removes nor changes the existing row.
                            If li_Cnt = 0 Or ae_Option = cEnumB.ImExistingRecordOption.Replace Then

                                ' ************************
                                ' * PAYROLL AREA (DEPARTMENT)
                                ' ************************
                                lo_Pa = New clsPa(ad_PayDate, ad_Beginning, ad_Ending, li_Id)
                                ' ** Department
                                If Not IsNothing(lo_FormNd.SelectSingleNode("Department_Abbreviation")) Then
                                    ' Department abbreviations are upper-cased before lookup, so
                                    ' the file may use any case.
                                    ls_Data = lo_FormNd.SelectSingleNode("Department_Abbreviation").InnerText.ToUpper
                                    li_IdDp = clsCoJob.GetId(ls_Data, cEnum.JobType.JODepartment)
                                    ' An unknown department is only a warning: the record still
                                    ' imports, and the clsPa keeps whatever IdDp its constructor
                                    ' gave it.
                                    If li_IdDp = 0 Then
                                        lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                        With lu_Log
                                            .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                            .RecNum = li_Record
                                            .Verbiage = "Warning: (" & ls_Id & "): No department found: " & ls_Data
                                        End With
                                        mu_Log.MsgAL.Add(lu_Log)
                                    Else
                                        ' A department that is found overrides the IdDp set by the
                                        ' constructor.
                                        lo_Pa.IdDp = li_IdDp
                                    End If
                                End If
                                ' ** Beginning Date
                                If Not IsNothing(lo_FormNd.SelectSingleNode("BeginningDate")) Then
                                    ls_Data = lo_FormNd.SelectSingleNode("BeginningDate").InnerText
                                    ' IsDate and CDate read the text by the current culture's date
                                    ' rules. An unreadable date falls back to ad_Beginning and
                                    ' logs a warning, while a missing BeginningDate element leaves
                                    ' the clsPa as its constructor set it. Neither case stops the
                                    ' record.
                                    If IsDate(ls_Data) Then
                                        lo_Pa.BeginDate = CDate(ls_Data)
                                    Else
                                        lo_Pa.BeginDate = ad_Beginning
                                        lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                        With lu_Log
                                            .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                            .RecNum = li_Record
                                            .Verbiage = "Warning: (" & ls_Id & "): Beginning date invalid: " & ls_Data
                                        End With
                                        mu_Log.MsgAL.Add(lu_Log)
                                    End If
                                End If
                                ' ** Ending Date
                                If Not IsNothing(lo_FormNd.SelectSingleNode("EndingDate")) Then
                                    ls_Data = lo_FormNd.SelectSingleNode("EndingDate").InnerText
                                    If IsDate(ls_Data) Then
                                        lo_Pa.EndDate = CDate(ls_Data)
                                    Else
                                        ' Same fallback as the beginning date, using ad_Ending.
                                        lo_Pa.EndDate = ad_Ending
                                        lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                        With lu_Log
                                            .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                            .RecNum = li_Record
                                            .Verbiage = "Warning: (" & ls_Id & "): Ending date invalid: " & ls_Data
                                        End With
                                        mu_Log.MsgAL.Add(lu_Log)
                                    End If
                                End If
                                ' ** If there are any hourly or salary compensation records,
                                ' ** turn off the default PayByJob
                                lo_XmlNL = lo_FormNd.SelectNodes("Compensation_Hourly")
                                ' The relative XPath picks only direct children of the record, so
                                ' hourly items inside Job elements are not read here but later,
                                ' against their job. Reassigning lo_XmlNL does not disturb the
                                ' record loop, which took its enumerator from the record list when
                                ' it began.
                                If lo_XmlNL.Count > 0 Then lo_Pa.PayByJob = False
                                ' ** Hourly compensation
                                For Each lo_XmlNd In lo_XmlNL
                                    ' ************************
                                    ' * PAYROLL-COMPANY AREA (COMPENSATION) - HOURLY
                                    ' ************************
                                    ' ** Need to validate first.

                                    ' ** Compensation abbreviation
                                    If IsNothing(lo_XmlNd.SelectSingleNode("Compensation_Abbreviation")) Then
                                        lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                        With lu_Log
                                            .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                            .RecNum = li_Record
                                            .Verbiage = "Error: (" & ls_Id & "): Compensation missing from record: " & _
                                                    ls_Data
                                        End With
                                        mu_Log.MsgAL.Add(lu_Log)
                                        lb_Skip = True
                                    Else
                                        ' Abbreviations are upper-cased here and compared with
                                        ' upper-cased setup abbreviations, so matching ignores
                                        ' case.
                                        ls_Cmp = lo_XmlNd.SelectSingleNode("Compensation_Abbreviation").InnerText.ToUpper
                                        ' ** Hours
                                        If IsNothing(lo_XmlNd.SelectSingleNode("Compensation_Hours")) Then
                                            lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                            With lu_Log
                                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                .RecNum = li_Record
                                                .Verbiage = "Error: (" & ls_Id & "): No hours for: " & ls_Cmp
                                            End With
                                            mu_Log.MsgAL.Add(lu_Log)
                                            lb_Skip = True
                                        Else
                                            ' ** Make sure that it's a good number.
                                            If Not IsNumeric(lo_XmlNd.SelectSingleNode("Compensation_Hours").InnerText) Then
                                                ' IsNumeric guards CDec, so text such as "forty" is
                                                ' logged as invalid instead of raising a conversion
                                                ' error.
                                                lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                                With lu_Log
                                                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                    .RecNum = li_Record
                                                    .Verbiage = "Error: (" & ls_Id & "): Invalid hours for: " & ls_Cmp
                                                End With
                                                mu_Log.MsgAL.Add(lu_Log)
                                                lb_Skip = True
                                            Else
                                                ' lm_Hours is set only here. On the error paths it
                                                ' keeps an older value, which lb_Skip then keeps
                                                ' from being applied.
                                                lm_Hours = CDec(lo_XmlNd.SelectSingleNode("Compensation_Hours").InnerText)
                                            End If
                                        End If
                                        ' ** Rate -- Optional.
                                        If IsNothing(lo_XmlNd.SelectSingleNode("Compensation_Rate")) Then
                                            ' -9999 marks a missing rate: the match step below
                                            ' then sets only the hours and leaves the setup rate
                                            ' as it was.
                                            lm_Rate = -9999
                                        Else
                                            ' ** Make sure that it's a good number.
                                            If Not IsNumeric(lo_XmlNd.SelectSingleNode("Compensation_Rate").InnerText) Then
                                                lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                                With lu_Log
                                                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                    .RecNum = li_Record
                                                    .Verbiage = "Error: (" & ls_Id & "): Invalid rate for: " & ls_Cmp
                                                End With
                                                mu_Log.MsgAL.Add(lu_Log)
                                                lb_Skip = True
                                            Else
                                                ' A rate that is present and numeric, e.g. "18.25",
                                                ' becomes 18.25 and replaces the setup rate in the
                                                ' match step.
                                                lm_Rate = CDec(lo_XmlNd.SelectSingleNode("Compensation_Rate").InnerText)
                                            End If
                                        End If
                                    End If
                                    ' The item is matched against the recipient's setup in
                                    ' lo_Pa.CmpAL only while the record is still clean.
                                    If Not lb_Skip Then
                                        ' ** Record could be added, but now we have to see if they have permission...
                                        lb_Found = False
                                        ' The loop stops at the first setup entry whose
                                        ' upper-cased abbreviation matches, so a later entry with
                                        ' the same abbreviation is never touched.
                                        For Each lo_PaCmp In lo_Pa.CmpAL
                                            If lo_PaCmp.Abbreviation.ToUpper = ls_Cmp Then
                                                Select Case lo_PaCmp.Calculation
                                                    ' Hourly, piecework and sales entries all take the
                                                    ' file value in Hours. For example, hours 40 with
                                                    ' rate 15.50 sets both on the entry, while hours 40
                                                    ' with no rate sets only Hours. Two items for the
                                                    ' same abbreviation leave the later one's values.
                                                    Case cEnum.CmpCalculation.Hourly, cEnum.CmpCalculation.Piecework, cEnum.CmpCalculation.Sales
                                                        lo_PaCmp.Hours = lm_Hours
                                                        If lm_Rate <> -9999 Then lo_PaCmp.Rate = lm_Rate
                                                    Case Else
                                                        ' ** With the exceptions noted above, all other pay calcs have no...hours.
                                                        lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                                        With lu_Log
                                                            .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                            .RecNum = li_Record
                                                            .Verbiage = "Error: (" & ls_Id & "): Compensation cannot accept hours, pieces, or sales: " & ls_Cmp
                                                        End With
                                                        mu_Log.MsgAL.Add(lu_Log)
                                                        lb_Skip = True
                                                        ' ** So, forget the rest.
                                                End Select
                                                ' lb_Found is set even when the calculation kind
                                                ' rejected the item. A wrong-kind item therefore
                                                ' logs only the "cannot accept" error and not also
                                                ' "not in recipient's setup".
                                                lb_Found = True
                                                Exit For
                                            End If
                                        Next
                                        ' With no setup entry for this abbreviation, the item is
                                        ' not added as a new entry, and the record is dropped.
                                        If Not lb_Found Then
                                            lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                            With lu_Log
                                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                .RecNum = li_Record
                                                .Verbiage = "Error: (" & ls_Id & "): Compensation not in recipient's setup: " & ls_Cmp
                                            End With
                                            mu_Log.MsgAL.Add(lu_Log)
                                            lb_Skip = True
                                        End If
                                    End If
                                Next
                                ' Recalculates with the hourly figures in place, before any amount
                                ' items are applied; a record that has already failed skips this.
                                ' When jobs follow, another Calculate runs after ApplyJobs.
                                If Not lb_Skip Then lo_Pa.Calculate(True)
                                ' ** Salary compensation
                                lo_XmlNL = lo_FormNd.SelectNodes("Compensation_Amount")
                                ' Only direct Compensation_Amount children of the record are
                                ' items, and each item holds its own inner Compensation_Amount
                                ' with the figure. For example, an item element may contain
                                ' Compensation_Abbreviation BONUS and an inner Compensation_Amount
                                ' of 250. The inner element is reached through its item and is
                                ' never taken as an item itself.
                                If lo_XmlNL.Count > 0 Then lo_Pa.PayByJob = False
                                For Each lo_XmlNd In lo_XmlNL
                                    ' ************************
                                    ' * PAYROLL-COMPANY AREA (COMPENSATION) - SALARY
                                    ' ************************
                                    ' ** Need to validate first.

                                    ' ** Compensation abbreviation
                                    If IsNothing(lo_XmlNd.SelectSingleNode("Compensation_Abbreviation")) Then
                                        lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                        With lu_Log
                                            .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                            .RecNum = li_Record
                                            .Verbiage = "Error: (" & ls_Id & "): Compensation missing from record: " & _
                                                    ls_Data
                                        End With
                                        mu_Log.MsgAL.Add(lu_Log)
                                        lb_Skip = True
                                    Else
                                        ls_Cmp = lo_XmlNd.SelectSingleNode("Compensation_Abbreviation").InnerText.ToUpper
                                        ' ** Amount
                                        If IsNothing(lo_XmlNd.SelectSingleNode("Compensation_Amount")) Then
                                            lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                            With lu_Log
                                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                .RecNum = li_Record
                                                .Verbiage = "Error: (" & ls_Id & "): No amount for: " & ls_Cmp
                                            End With
                                            mu_Log.MsgAL.Add(lu_Log)
                                            lb_Skip = True
                                        Else
                                            ' ** Make sure that it's a good number.
                                            If Not IsNumeric(lo_XmlNd.SelectSingleNode("Compensation_Amount").InnerText) Then
                                                lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                                With lu_Log
                                                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                    .RecNum = li_Record
                                                    .Verbiage = "Error: (" & ls_Id & "): Invalid amount for: " & ls_Cmp
                                                End With
                                                mu_Log.MsgAL.Add(lu_Log)
                                                lb_Skip = True
                                            Else
                                                ' CDec reads the amount text that IsNumeric has just
                                                ' accepted; for example, "250.00" gives 250.
                                                lm_Amount = CDec(lo_XmlNd.SelectSingleNode("Compensation_Amount").InnerText)
                                            End If
                                        End If
                                    End If
                                    If Not lb_Skip Then
                                        ' ** Record could be added, but now we have to see if they have permission...
                                        lb_Found = False
                                        For Each lo_PaCmp In lo_Pa.CmpAL
                                            If lo_PaCmp.Abbreviation.ToUpper = ls_Cmp Then
                                                Select Case lo_PaCmp.Calculation
                                                    ' At recipient level, amounts go only to
                                                    ' Variable and Fixed items, the kinds that carry an amount.
                                                    Case cEnum.CmpCalculation.Variable, cEnum.CmpCalculation.Fixed
                                                        ' The file amount replaces the entry's Amount; hours
                                                        ' and rate are not touched on this path.
                                                        lo_PaCmp.Amount = lm_Amount
                                                    Case Else
                                                        ' ** With the exceptions noted above, all other pay calcs have no...amounts.
                                                        lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                                        With lu_Log
                                                            .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                            .RecNum = li_Record
                                                            .Verbiage = "Error: (" & ls_Id & "): Compensation cannot accept an amount: " & ls_Cmp
                                                        End With
                                                        mu_Log.MsgAL.Add(lu_Log)
                                                        lb_Skip = True
                                                        ' ** So, forget the rest.
                                                End Select
                                                ' As at the hourly step, a match on the wrong kind
                                                ' sets lb_Found, so only one error is logged for the
                                                ' item.
                                                lb_Found = True
                                                Exit For
                                            End If
                                        Next
                                        If Not lb_Found Then
                                            lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                            With lu_Log
                                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                .RecNum = li_Record
                                                .Verbiage = "Error: (" & ls_Id & "): Compensation not in recipient's setup: " & ls_Cmp
                                            End With
                                            mu_Log.MsgAL.Add(lu_Log)
                                            lb_Skip = True
                                        End If
                                    End If
                                Next
                                ' ** Any jobs associated with this record?
                                lo_JbNL = lo_FormNd.SelectNodes("Job")
                                ' Job elements switch PayByJob back on. Because this runs after
                                ' the hourly and amount sections, a record with both direct
                                ' compensation items and jobs ends up with PayByJob True.
                                If lo_JbNL.Count > 0 Then lo_Pa.PayByJob = True
                                ' Each Job element gets its own clsPaJb built from the clsPa's Id
                                ' and IdRc. It is attached to the clsPa only at the end of this
                                ' loop body, and only if the record is still clean.
                                For Each lo_JbNd In lo_JbNL
                                    ' ************************
                                    ' * PAYROLL-JOB AREA (JOB DECRIPTION)
                                    ' ************************
                                    lo_PaJb = New clsPaJb(lo_Pa.Id, lo_Pa.IdRc)
                                    ' ** By default, new records are set to JOBDESCRIPTION 1,
                                    ' ** so in this first of three levels of jobs, if one of them is
                                    ' ** not specified, no problem.
                                    If IsNothing(lo_JbNd.SelectSingleNode("JobCode_Abbreviation")) Then
                                        lo_PaJb.IdJ1 = 1
                                    Else
                                        ls_Data = lo_JbNd.SelectSingleNode("JobCode_Abbreviation").InnerText
                                        ' Job code, class and category texts go to clsCoJob.GetId
                                        ' as read, without the upper-casing applied to the
                                        ' department. Unlike the department, a 0 result here is an
                                        ' error that drops the record.
                                        li_IdDp = clsCoJob.GetId(ls_Data, cEnum.JobType.JOJobCode)
                                        If li_IdDp = 0 Then
                                            lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                            With lu_Log
                                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                .RecNum = li_Record
                                                .Verbiage = "Error: (" & ls_Id & "): Job code not found: " & ls_Data
                                            End With
                                            mu_Log.MsgAL.Add(lu_Log)
                                            lb_Skip = True
                                        Else
                                            lo_PaJb.IdJ1 = li_IdDp
                                        End If
                                    End If
                                    If IsNothing(lo_JbNd.SelectSingleNode("JobClass_Abbreviation")) Then
                                        lo_PaJb.IdJ2 = 1
                                    Else
                                        ls_Data = lo_JbNd.SelectSingleNode("JobClass_Abbreviation").InnerText
                                        li_IdDp = clsCoJob.GetId(ls_Data, cEnum.JobType.JOJobClass)
                                        If li_IdDp = 0 Then
                                            lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                            With lu_Log
                                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                .RecNum = li_Record
                                                .Verbiage = "Error: (" & ls_Id & "): Job class not found: " & ls_Data
                                            End With
                                            mu_Log.MsgAL.Add(lu_Log)
                                            lb_Skip = True
                                        Else
                                            lo_PaJb.IdJ2 = li_IdDp
                                        End If
                                    End If
                                    If IsNothing(lo_JbNd.SelectSingleNode("JobCategory_Abbreviation")) Then
                                        lo_PaJb.IdJ3 = 1
                                    Else
                                        ls_Data = lo_JbNd.SelectSingleNode("JobCategory_Abbreviation").InnerText
                                        li_IdDp = clsCoJob.GetId(ls_Data, cEnum.JobType.JOJobCategory)
                                        If li_IdDp = 0 Then
                                            lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                            With lu_Log
                                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                .RecNum = li_Record
                                                .Verbiage = "Error: (" & ls_Id & "): Job category not found: " & ls_Data
                                            End With
                                            mu_Log.MsgAL.Add(lu_Log)
                                            lb_Skip = True
                                        Else
                                            lo_PaJb.IdJ3 = li_IdDp
                                        End If
                                    End If

                                    ' ** Hourly compensation
                                    lo_XmlNL = lo_JbNd.SelectNodes("Compensation_Hourly")
                                    ' Job-level items use the same checks as recipient-level ones
                                    ' but are matched against lo_PaJb.JbCmpAL, the job's own list,
                                    ' not lo_Pa.CmpAL.
                                    For Each lo_XmlNd In lo_XmlNL
                                        ' ************************
                                        ' * PAYROLL-JOB AREA (COMPENSATION) - HOURLY
                                        ' ************************
                                        ' ** Need to validate first.

                                        ' ** Compensation abbreviation
                                        If IsNothing(lo_XmlNd.SelectSingleNode("Compensation_Abbreviation")) Then
                                            lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                            With lu_Log
                                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                .RecNum = li_Record
                                                .Verbiage = "Error: (" & ls_Id & "): Compensation missing from record: " & _
                                                        ls_Data
                                            End With
                                            mu_Log.MsgAL.Add(lu_Log)
                                            lb_Skip = True
                                        Else
                                            ls_Cmp = lo_XmlNd.SelectSingleNode("Compensation_Abbreviation").InnerText.ToUpper
                                            ' ** Hours
                                            If IsNothing(lo_XmlNd.SelectSingleNode("Compensation_Hours")) Then
                                                lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                                With lu_Log
                                                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                    .RecNum = li_Record
                                                    .Verbiage = "Error: (" & ls_Id & "): No hours for: " & ls_Cmp
                                                End With
                                                mu_Log.MsgAL.Add(lu_Log)
                                                lb_Skip = True
                                            Else
                                                ' ** Make sure that it's a good number.
                                                If Not IsNumeric(lo_XmlNd.SelectSingleNode("Compensation_Hours").InnerText) Then
                                                    lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                                    With lu_Log
                                                        .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                        .RecNum = li_Record
                                                        .Verbiage = "Error: (" & ls_Id & "): Invalid hours for: " & ls_Cmp
                                                    End With
                                                    mu_Log.MsgAL.Add(lu_Log)
                                                    lb_Skip = True
                                                Else
                                                    lm_Hours = CDec(lo_XmlNd.SelectSingleNode("Compensation_Hours").InnerText)
                                                End If
                                            End If
                                            ' ** Rate -- Optional.
                                            If IsNothing(lo_XmlNd.SelectSingleNode("Compensation_Rate")) Then
                                                ' Same -9999 marker as at recipient level: when the
                                                ' file gives no rate, the job entry keeps its setup
                                                ' rate.
                                                lm_Rate = -9999
                                            Else
                                                ' ** Make sure that it's a good number.
                                                If Not IsNumeric(lo_XmlNd.SelectSingleNode("Compensation_Rate").InnerText) Then
                                                    lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                                    With lu_Log
                                                        .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                        .RecNum = li_Record
                                                        .Verbiage = "Error: (" & ls_Id & "): Invalid rate for: " & ls_Cmp
                                                    End With
                                                    mu_Log.MsgAL.Add(lu_Log)
                                                    lb_Skip = True
                                                Else
                                                    lm_Rate = CDec(lo_XmlNd.SelectSingleNode("Compensation_Rate").InnerText)
                                                End If
                                            End If
                                        End If
                                        If Not lb_Skip Then
                                            ' ** Record could be added, but now we have to see if they have permission...
                                            lb_Found = False
                                            For Each lo_PaJbCmp In lo_PaJb.JbCmpAL
                                                If lo_PaJbCmp.Abbreviation.ToUpper = ls_Cmp Then
                                                    Select Case lo_PaJbCmp.Calculation
                                                        ' Same accepted kinds as at recipient level; the
                                                        ' values go onto the job's entry.
                                                        Case cEnum.CmpCalculation.Hourly, cEnum.CmpCalculation.Piecework, cEnum.CmpCalculation.Sales
                                                            lo_PaJbCmp.Hours = lm_Hours
                                                            If lm_Rate <> -9999 Then lo_PaJbCmp.Rate = lm_Rate
                                                        Case Else
                                                            ' ** With the exceptions noted above, all other pay calcs have no...hours.
                                                            lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                                            With lu_Log
                                                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                                .RecNum = li_Record
                                                                .Verbiage = "Error: (" & ls_Id & "): Compensation cannot accept hours, pieces, or sales: " & ls_Cmp
                                                            End With
                                                            mu_Log.MsgAL.Add(lu_Log)
                                                            lb_Skip = True
                                                            ' ** So, forget the rest.
                                                    End Select
                                                    lb_Found = True
                                                    Exit For
                                                End If
                                            Next
                                            If Not lb_Found Then
                                                lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                                With lu_Log
                                                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                    .RecNum = li_Record
                                                    .Verbiage = "Error: (" & ls_Id & "): Compensation not in recipient's setup: " & ls_Cmp
                                                End With
                                                mu_Log.MsgAL.Add(lu_Log)
                                                lb_Skip = True
                                            End If
                                        End If
                                    Next
                                    ' ** Salary compensation
                                    lo_XmlNL = lo_JbNd.SelectNodes("Compensation_Amount")
                                    ' Amount items inside a job follow the same nesting as at
                                    ' recipient level: each item's figure is its inner
                                    ' Compensation_Amount element.
                                    For Each lo_XmlNd In lo_XmlNL
                                        ' ************************
                                        ' * PAYROLL-JOB AREA (COMPENSATION) - SALARY
                                        ' ************************
                                        ' ** Need to validate first.

                                        ' ** Compensation abbreviation
                                        If IsNothing(lo_XmlNd.SelectSingleNode("Compensation_Abbreviation")) Then
                                            lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                            With lu_Log
                                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                .RecNum = li_Record
                                                .Verbiage = "Error: (" & ls_Id & "): Compensation missing from record: " & ls_Data
                                            End With
                                            mu_Log.MsgAL.Add(lu_Log)
                                            lb_Skip = True
                                        Else
                                            ls_Cmp = lo_XmlNd.SelectSingleNode("Compensation_Abbreviation").InnerText.ToUpper
                                            ' ** Amount
                                            If IsNothing(lo_XmlNd.SelectSingleNode("Compensation_Amount")) Then
                                                lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                                With lu_Log
                                                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                    .RecNum = li_Record
                                                    .Verbiage = "Error: (" & ls_Id & "): No amount for: " & ls_Cmp
                                                End With
                                                mu_Log.MsgAL.Add(lu_Log)
                                                lb_Skip = True
                                            Else
                                                ' ** Make sure that it's a good number.
                                                If Not IsNumeric(lo_XmlNd.SelectSingleNode("Compensation_Amount").InnerText) Then
                                                    lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                                    With lu_Log
                                                        .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                        .RecNum = li_Record
                                                        .Verbiage = "Error: (" & ls_Id & "): Invalid amount for: " & ls_Cmp
                                                    End With
                                                    mu_Log.MsgAL.Add(lu_Log)
                                                    lb_Skip = True
                                                Else
                                                    lm_Amount = CDec(lo_XmlNd.SelectSingleNode("Compensation_Amount").InnerText)
                                                End If
                                            End If
                                        End If
                                        If Not lb_Skip Then
                                            ' ** Record could be added, but now we have to see if they have permission...
                                            lb_Found = False
                                            ' Job-level amount items are matched only against the
                                            ' job's own JbCmpAL.
                                            For Each lo_PaJbCmp In lo_PaJb.JbCmpAL
                                                If lo_PaJbCmp.Abbreviation.ToUpper = ls_Cmp Then
                                                    Select Case lo_PaJbCmp.Calculation
                                                        ' Within a job, amounts are accepted for Variable and
                                                        ' Fixed calculations, the same pair as the
                                                        ' recipient-level amount check.
                                                        Case cEnum.CmpCalculation.Variable, cEnum.CmpCalculation.Fixed
                                                            ' The file amount replaces the job entry's Amount.
                                                            lo_PaJbCmp.Amount = lm_Amount
                                                        Case Else
                                                            ' ** With the exceptions noted above, all other pay calcs have no...amounts.
                                                            lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                                            With lu_Log
                                                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                                .RecNum = li_Record
                                                                .Verbiage = "Error: (" & ls_Id & "): Compensation cannot accept an amount: " & ls_Cmp
                                                            End With
                                                            mu_Log.MsgAL.Add(lu_Log)
                                                            lb_Skip = True
                                                            ' ** So, forget the rest.
                                                    End Select
                                                    lb_Found = True
                                                    Exit For
                                                End If
                                            Next
                                            If Not lb_Found Then
                                                lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                                With lu_Log
                                                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                    .RecNum = li_Record
                                                    .Verbiage = "Error: (" & ls_Id & "): Compensation not in recipient's setup: " & ls_Cmp
                                                End With
                                                mu_Log.MsgAL.Add(lu_Log)
                                                lb_Skip = True
                                            End If
                                        End If
                                    Next

                                    ' **************************
                                    ' ** Completed assigning data.
                                    ' **************************

                                    If Not lb_Skip Then
                                        ' The job joins lo_Pa.JbAL only while the record is clean.
                                        ' Since lb_Skip covers the whole record, an error in an
                                        ' earlier job also keeps every later job out.
                                        lo_Pa.JbAL.Add(lo_PaJb)
                                    End If
                                Next
                                ' ** Calculate
                                If Not lb_Skip Then
                                    ' For job-based pay, each job in JbAL is calculated, then
                                    ' ApplyJobs runs on the clsPa, then the clsPa is recalculated,
                                    ' in that order. When PayByJob is False this block does
                                    ' nothing, and the Calculate after the hourly items stands.
                                    If lo_Pa.PayByJob Then
                                        For Each lo_PaJb In lo_Pa.JbAL
                                            lo_PaJb.Calculate()
                                        Next
                                        lo_Pa.ApplyJobs()
                                        lo_Pa.Calculate(True)
                                    End If
                                End If

                                ' *****************
                                ' * PAYROLL-TAX AREA (TAXES)
                                ' *****************
                                ' ** First, Taxes.
                                lo_TotalNL = lo_FormNd.SelectNodes("Tax")
                                ' Taxes and deductions are read after all compensation work. Both
                                ' are matched in lo_Pa.TaxAL by abbreviation alone, so a Tax
                                ' element naming a deduction's abbreviation matches it too.
                                For Each lo_TotalNd In lo_TotalNL
                                    ' ** Tax abbreviation
                                    If IsNothing(lo_TotalNd.SelectSingleNode("Tax_Abbreviation")) Then
                                        lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                        With lu_Log
                                            .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                            .RecNum = li_Record
                                            .Verbiage = "Error: (" & ls_Id & "): Tax missing from record: " & ls_Data
                                        End With
                                        mu_Log.MsgAL.Add(lu_Log)
                                        lb_Skip = True
                                    Else
                                        ls_Cmp = lo_TotalNd.SelectSingleNode("Tax_Abbreviation").InnerText.ToUpper
                                        ' ** Amount
                                        If IsNothing(lo_TotalNd.SelectSingleNode("Tax_Amount")) Then
                                            lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                            With lu_Log
                                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                .RecNum = li_Record
                                                .Verbiage = "Error: (" & ls_Id & "): No amount for: " & ls_Cmp
                                            End With
                                            mu_Log.MsgAL.Add(lu_Log)
                                            lb_Skip = True
                                        Else
                                            ' ** Make sure that it's a good number.
                                            If Not IsNumeric(lo_TotalNd.SelectSingleNode("Tax_Amount").InnerText) Then
                                                lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                                With lu_Log
                                                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                    .RecNum = li_Record
                                                    .Verbiage = "Error: (" & ls_Id & "): Invalid amount for: " & ls_Cmp
                                                End With
                                                mu_Log.MsgAL.Add(lu_Log)
                                                lb_Skip = True
                                            Else
                                                ' Tax amounts are taken exactly as given in the
                                                ' file; nothing here computes them.
                                                lm_Amount = CDec(lo_TotalNd.SelectSingleNode("Tax_Amount").InnerText)
                                            End If
                                        End If
                                    End If
                                    If Not lb_Skip Then
                                        ' ** Record could be added, but now we have to see if they have permission...
                                        lb_Found = False
                                        Dim lo_PaTax As clsPaTax
                                        ' The first TaxAL entry with a matching upper-cased
                                        ' abbreviation takes the amount; later entries with the
                                        ' same abbreviation are never reached.
                                        For Each lo_PaTax In lo_Pa.TaxAL
                                            If lo_PaTax.Abbreviation.ToUpper = ls_Cmp Then
                                                ' ** Since this is not the tax calc based on 6 conditions, no need to see
                                                ' ** if the forced bit is on.
                                                Select Case lo_PaTax.Calculation
                                                    ' DeductionOnlyAmount entries keep their Calculation
                                                    ' code and simply take the amount.
                                                    Case cEnum.TaxCalculation.DeductionOnlyAmount
                                                    Case Else
                                                        ' Every other matched entry has its Calculation code
                                                        ' raised by 1000 before the amount is stored; for
                                                        ' example, a code of 3 becomes 1003. A second
                                                        ' element with the same abbreviation raises it
                                                        ' again, to 2003, and its amount replaces the first.
                                                        lo_PaTax.Calculation = lo_PaTax.Calculation + 1000
                                                End Select
                                                lo_PaTax.Amount = lm_Amount
                                                lb_Found = True
                                                Exit For
                                            End If
                                        Next
                                        ' A tax with no entry in TaxAL drops the record; taxes are
                                        ' never added from the file.
                                        If Not lb_Found Then
                                            lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                            With lu_Log
                                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                .RecNum = li_Record
                                                .Verbiage = "Error: (" & ls_Id & "): Tax not in recipient's setup: " & ls_Cmp
                                            End With
                                            mu_Log.MsgAL.Add(lu_Log)
                                            lb_Skip = True
                                        End If
                                    End If
                                Next
                                ' ** Then, Deductions.
                                lo_TotalNL = lo_FormNd.SelectNodes("Deduction")
                                ' Deductions go through the same checks and the same TaxAL list as
                                ' taxes; only the element names and the message wording differ.
                                For Each lo_TotalNd In lo_TotalNL
                                    ' ** Deduction abbreviation
                                    If IsNothing(lo_TotalNd.SelectSingleNode("Deduction_Abbreviation")) Then
                                        lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                        With lu_Log
                                            .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                            .RecNum = li_Record
                                            .Verbiage = "Error: (" & ls_Id & "): Deduction missing from record: " & ls_Data
                                        End With
                                        mu_Log.MsgAL.Add(lu_Log)
                                        lb_Skip = True
                                    Else
                                        ls_Cmp = lo_TotalNd.SelectSingleNode("Deduction_Abbreviation").InnerText.ToUpper
                                        ' ** Amount
                                        If IsNothing(lo_TotalNd.SelectSingleNode("Deduction_Amount")) Then
                                            lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                            With lu_Log
                                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                .RecNum = li_Record
                                                .Verbiage = "Error: (" & ls_Id & "): No amount for: " & ls_Cmp
                                            End With
                                            mu_Log.MsgAL.Add(lu_Log)
                                            lb_Skip = True
                                        Else
                                            ' ** Make sure that it's a good number.
                                            If Not IsNumeric(lo_TotalNd.SelectSingleNode("Deduction_Amount").InnerText) Then
                                                lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                                With lu_Log
                                                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                    .RecNum = li_Record
                                                    .Verbiage = "Error: (" & ls_Id & "): Invalid amount for: " & ls_Cmp
                                                End With
                                                mu_Log.MsgAL.Add(lu_Log)
                                                lb_Skip = True
                                            Else
                                                lm_Amount = CDec(lo_TotalNd.SelectSingleNode("Deduction_Amount").InnerText)
                                            End If
                                        End If
                                    End If
                                    If Not lb_Skip Then
                                        ' ** Record could be added, but now we have to see if they have permission...
                                        lb_Found = False
                                        ' lo_PaTax is declared again here. Each declaration is
                                        ' scoped to its own If block, so the two do not clash.
                                        Dim lo_PaTax As clsPaTax
                                        For Each lo_PaTax In lo_Pa.TaxAL
                                            If lo_PaTax.Abbreviation.ToUpper = ls_Cmp Then
                                                ' ** Since this is not the ded calc based on 4 conditions, no need to see
                                                ' ** if the forced bit is on.
                                                Select Case lo_PaTax.Calculation
                                                    Case cEnum.TaxCalculation.DeductionOnlyAmount
                                                    Case Else
                                                        ' Same 1000 shift as for taxes, with the same effect
                                                        ' on repeated abbreviations.
                                                        lo_PaTax.Calculation = lo_PaTax.Calculation + 1000
                                                End Select
                                                lo_PaTax.Amount = lm_Amount
                                                lb_Found = True
                                                Exit For
                                            End If
                                        Next
                                        ' As with taxes, a deduction with no entry in TaxAL drops
                                        ' the record.
                                        If Not lb_Found Then
                                            lu_Log = New clsRpMC_ImLog.ImLogMsgType
                                            With lu_Log
                                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                                .RecNum = li_Record
                                                .Verbiage = "Error: (" & ls_Id & "): Deduction not in recipient's setup: " & ls_Cmp
                                            End With
                                            mu_Log.MsgAL.Add(lu_Log)
                                            lb_Skip = True
                                        End If
                                    End If
                                Next

                                ' ** Calculate, delay save, check zero and negative net pay.
                                If Not lb_Skip Then
                                    ' Final calculation with taxes and deductions in place; the
                                    ' NetPay read right after it decides whether the record is
                                    ' saved.
                                    lo_Pa.Calculate(False)
                                    ' The net-pay filters count a dropped record as skipped
                                    ' without a log message, so it shows up only in the skipped
                                    ' total. For example, NetPay 0 with ae_ZeroNet False is saved,
                                    ' while NetPay -12.50 with ae_NegativeNet True is dropped.
                                    If lo_Pa.NetPay = 0 And ae_ZeroNet Then
                                        ' ** Skip.
                                        li_Bad = li_Bad + 1
                                    ElseIf lo_Pa.NetPay < 0 And ae_NegativeNet Then
                                        ' ** Skip.
                                        li_Bad = li_Bad + 1
                                    Else
                                        ' A record counts as processed only when it reaches Save.
                                        lo_Pa.Save()
                                        li_Good = li_Good + 1
                                    End If
                                Else
                                    ' Any error logged after the identity checks lands here,
                                    ' giving one count per record however many messages it
                                    ' produced.
                                    li_Bad = li_Bad + 1
                                End If
                            Else
                                ' ** Skip (recipient's already in aPa for this paydate).
                                li_Bad = li_Bad + 1
                            End If
                        End If
                    Next

                ' The summary starts with a blank entry, followed by three Count entries whose
                ' RecNum holds a count rather than a record number. For example, 10 records with 2
                ' id errors, 1 recipient already in aPa and 7 saved give 10 read, 3 skipped and 7
                ' processed.
                lu_Log = New clsRpMC_ImLog.ImLogMsgType
                With lu_Log
                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Blank
                End With
                mu_Log.MsgAL.Add(lu_Log)
                lu_Log = New clsRpMC_ImLog.ImLogMsgType
                With lu_Log
                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Count
                    .Verbiage = "Records in import: "
                    .RecNum = li_Record
                End With
                mu_Log.MsgAL.Add(lu_Log)
                lu_Log = New clsRpMC_ImLog.ImLogMsgType
                With lu_Log
                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Count
                    .Verbiage = "Records skipped: "
                    .RecNum = li_Bad
                End With
                mu_Log.MsgAL.Add(lu_Log)
                lu_Log = New clsRpMC_ImLog.ImLogMsgType
                With lu_Log
                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Count
                    .Verbiage = "Records processed: "
                    .RecNum = li_Good
                End With
                mu_Log.MsgAL.Add(lu_Log)

                ' ** Done.
                fMain.ProgressEnd()
                ' Reached only after the record loop, so the progress bar closed just above is
                ' always one that was started.
                System.Windows.Forms.Cursor.Current = Cursors.Default
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared, so it runs without an instance. It renders whatever mu_Log holds: the last
    ''' DoImport's log, unless SetReport has replaced it since. After an early exit in DoImport,
    ''' that log carries only the simple message.
    ''' </summary>
    Public Shared Sub ShowReport()
        ' A new controller replaces any earlier one held in the global go_RpController, and it is
        ' given the log through Generate before Display is called.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.ImportLog, "**", 0, Nothing)
        go_RpController.Generate(mu_Log)
        go_RpController.Display()
        ' ** No need to sExit or kill the log, since it's only referenced in this class.
    End Sub

End Class
