' Imports timesheet entries from an XML document and builds an import log that ShowReport later
' renders. DoImport first checks a version element. It then walks each Timesheet_Record, resolves
' the employee from the social security number, and turns four kinds of child entries (hours only,
' hourly income, amount income, job costing) into clsTm objects. Those objects are saved together
' once every entry of the record has been read. The private Extract helpers validate job entries
' and write their own log messages, reading the record number, number text and date that DoImport
' places in fields before calling them.
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen
Imports RenbeTix.UserControls

Imports System.Xml
Imports System.Web.UI.WebControls

''' <summary>
''' The constructor does no setup, so an instance can run DoImport right away; the only per-instance
''' state is the message context in mi_Rec, md_Date and ms_SSAN.
''' </summary>
Public Class clsIm_Timesheet

    ''' <summary>
    ''' Shared across all instances, so ShowReport can read it without an instance and always sees
    ''' the log of the most recent DoImport on any instance. DoImport replaces it at the start of
    ''' every run, discarding anything SetReport or an earlier import placed here.
    ''' </summary>
    Private Shared mu_Log As clsRpMC_ImLog.ImLogType
    ''' <summary>
    ''' One-based position of the Timesheet_Record being processed, copied from DoImport's counter
    ''' so that helper messages carry the same RecNum as DoImport's own messages.
    ''' </summary>
    Private mi_Rec As Integer
    ''' <summary>
    ''' Date of the current job entry. It is set only after ExtractDate succeeds and is read by the
    ''' two income helpers when they format their error messages.
    ''' </summary>
    Private md_Date As Date
    ''' <summary>
    ''' Number text of the current employee record, copied in before the helpers run so that their
    ''' messages name the same employee as DoImport's messages.
    ''' </summary>
    Private ms_SSAN As String

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns the shared log, but DoImport overwrites it on entry. A log set here is therefore
    ''' what ShowReport displays only if no DoImport runs in between.
    ''' </summary>
    Public Sub SetReport(ByVal au_Log As clsRpMC_ImLog.ImLogType)
        mu_Log = au_Log
    End Sub

    ''' <summary>
    ''' When ab_SkipExisting is True, hours-only, hourly and amount entries are logged as skipped
    ''' instead of queued if the employee already has a timesheet row with the same PunchIn. Job
    ''' entries never go through that check. Each counted entry ends in exactly one of the skipped
    ''' or processed counters, so the two always add up to the timesheet record count in the
    ''' summary.
    ''' </summary>
    Public Sub DoImport(ByVal ao_Doc As XmlDocument, ByVal ab_SkipExisting As Boolean)
        '===================================================================
        '   Parameters: 
        '===================================================================
        Dim lb_Error As Boolean
        Dim lu_Msg As clsRpMC_ImLog.ImLogMsgType
        Dim lc_Amount As Decimal
        Dim lc_Hours As Decimal
        Dim lc_Rate As Decimal
        Dim ld_PunchIn As Date
        Dim li_IdCoInc As Integer
        Dim li_IdDp As Integer
        Dim li_IdEm As Integer
        Dim li_IdJ1 As Integer
        Dim li_IdJ2 As Integer
        Dim li_IdJ3 As Integer
        ' li_RecSkipped counts only records rejected by the employee check. Entries inside such
        ' records are never added to li_TmCount, so they show up in neither entry counter.
        Dim li_RecCount As Integer
        Dim li_RecSkipped As Integer
        Dim li_TmCount As Integer
        Dim li_TmSkipped As Integer
        Dim li_TmProcessed As Integer
        Dim lo_Node As XmlNode
        Dim lo_BaseNode As XmlNode
        Dim lo_MetaNode As XmlNode
        Dim lo_Tm As clsTm
        Dim lo_TmAL As ArrayList
        Dim lo_TmNode As XmlNode
        Dim lo_TmNodeL As XmlNodeList
        Dim lo_RecNode As XmlNode
        Dim lo_RecNodeL As XmlNodeList
        Dim ls_Id As String
        Dim ls_Ssan As String
        Dim ls_Ver As String
        ' Created once and reused by ExistingRecords for every duplicate check during the run,
        ' which is why that function clears its parameters on each call.
        Dim lc_Cmd As New Data.OleDb.OleDbCommand

        ' Every exit path below (the two early exits and the normal end) puts the cursor back to
        ' the default.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' All duplicate checks run on the company's connection.
        lc_Cmd.Connection = go_Company.Connection

        '   Reset the report object
        mu_Log = New clsRpMC_ImLog.ImLogType
        ' A fresh list makes each run's messages start from empty, so the report never mixes two
        ' imports.
        mu_Log.MsgAL = New ArrayList
        mu_Log.Identifier = Support.cEnumB.ImIdentifier.Timesheet

        '   Check the version number
        lo_MetaNode = ao_Doc.SelectSingleNode("//MetaData")
        ' "//MetaData" matches the first MetaData element at any depth. If it or its Version child
        ' is missing, lo_MetaNode ends up Nothing and the version becomes an empty string.
        If Not IsNothing(lo_MetaNode) Then lo_MetaNode = lo_MetaNode.SelectSingleNode("Version")
        ls_Ver = If(IsNothing(lo_MetaNode), "", lo_MetaNode.InnerText)
        ' The version is compared as a string, character by character, not as a number. An empty
        ' version (missing element) and "0.9" are both less than "1.0" and are rejected. "1.0",
        ' "1.0.1" and "2.0" all pass.
        If ls_Ver < "1.0" Then
            '   Invalid version number
            mu_Log.SimpleMsgOnly = True
            ' The log then carries only this single message. The progress bar has not been started
            ' yet, so no ProgressEnd call is needed on this exit.
            mu_Log.SimpleMsg = "The import file's version number is incompatible."
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        '   Initialize some stuff...
        li_RecCount = 0
        li_RecSkipped = 0
        li_TmCount = 0
        li_TmProcessed = 0
        li_TmSkipped = 0
        '   Set error flags (used to determine if we skip a certain record)
        lb_Error = False

        '   Make sure we have at least 1 record to import
        lo_RecNodeL = ao_Doc.SelectNodes("//Timesheet_Record")
        ' "//Timesheet_Record" finds records at any depth. An empty file exits here before the
        ' progress bar starts, again without needing ProgressEnd.
        If lo_RecNodeL.Count = 0 Then
            mu_Log.SimpleMsgOnly = True
            mu_Log.SimpleMsg = "There is no timesheet data in the file."
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        '   Initialize the progress bar
        fMain.ProgressStart("Processing:", lo_RecNodeL.Count)

        '===================================================================
        '   Process Timesheet_Base Nodes
        '===================================================================
        For Each lo_RecNode In lo_RecNodeL

            ' Reset for each record so that an error in the previous record does not cause this
            ' one to be skipped.
            lb_Error = False

            '   Increment record count
            li_RecCount += 1
            ' Called after the increment, so the bar reaches the Count given to ProgressStart on
            ' the last record. For example, 3 records give updates 1, 2 and 3.
            fMain.ProgressUpdate(li_RecCount, "")

            '   Employee data
            If IsNothing(lo_RecNode.SelectSingleNode("Employee_SSAN")) Then
                '-------------------------------------------------------------------
                '   (Employee) social security number required
                '-------------------------------------------------------------------
                lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                With lu_Msg
                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                    .RecNum = li_RecCount
                    .Verbiage = "Error: Social security number missing from record"
                End With
                mu_Log.MsgAL.Add(lu_Msg)
                lb_Error = True
                li_RecSkipped += 1
            Else
                ls_Ssan = lo_RecNode.SelectSingleNode("Employee_SSAN").InnerText
                If Not IsValid(ls_Ssan, ValidateDataType.SocSecNum, False) Then
                    '-------------------------------------------------------------------
                    '   Enumerate social security number
                    '-------------------------------------------------------------------
                    lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                    With lu_Msg
                        .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                        .RecNum = li_RecCount
                        .Verbiage = "Error: Invalid social security number: " & ls_Ssan
                    End With
                    mu_Log.MsgAL.Add(lu_Msg)
                    lb_Error = True
                    li_RecSkipped += 1
                Else
                    '-------------------------------------------------------------------
                    '   Social security number is validly formed.  Verify employee exists
                    '-------------------------------------------------------------------
                    li_IdEm = clsEm.GetId(ls_Ssan)
                    If li_IdEm = 0 Then
                        '-------------------------------------------------------------------
                        '   Social security number doesn't match an employee
                        '-------------------------------------------------------------------
                        lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                        With lu_Msg
                            .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                            .RecNum = li_RecCount
                            .Verbiage = "Error: No employee found with this social security number: " & ls_Ssan
                        End With
                        mu_Log.MsgAL.Add(lu_Msg)
                        lb_Error = True
                        li_RecSkipped += 1
                    End If
                End If
            End If

            '   Employee timesheet data
            If Not lb_Error Then
                ' A new list for each employee record. All four entry loops below only append to
                ' it, and nothing is saved until all of them finish. An entry that fails leaves no
                ' object in the list, so the valid entries next to it are still saved.
                lo_TmAL = New ArrayList
                '-------------------------------------------------------------------
                '   CHECK HOURS ONLY TIMESHEET DATA
                '-------------------------------------------------------------------
                lo_TmNodeL = lo_RecNode.SelectNodes("Timesheet_HoursOnly")
                For Each lo_Node In lo_TmNodeL

                    ' Reset for each entry, so one bad entry does not block the entries after it.
                    lb_Error = False
                    li_TmCount += 1

                    '-------------------------------------------------------------------
                    '   Date
                    If IsNothing(lo_Node.SelectSingleNode("Date")) Then
                        '-------------------------------------------------------------------
                        '   Date required
                        '-------------------------------------------------------------------
                        lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                        With lu_Msg
                            .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                            .RecNum = li_RecCount
                            .Verbiage = "Error: (" & ls_Ssan & "): Date missing from record."
                        End With
                        mu_Log.MsgAL.Add(lu_Msg)
                        lb_Error = True
                        li_TmSkipped += 1
                    ElseIf Not IsDate(lo_Node.SelectSingleNode("Date").InnerText) Then
                        lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                        With lu_Msg
                            .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                            .RecNum = li_RecCount
                            .Verbiage = "Error: (" & ls_Ssan & "): Invalid date."
                        End With
                        mu_Log.MsgAL.Add(lu_Msg)
                        lb_Error = True
                        li_TmSkipped += 1
                    Else
                        ' The implicit conversion follows the current culture's date format.
                        ' The IsDate check above follows the same culture.
                        ld_PunchIn = lo_Node.SelectSingleNode("Date").InnerText

                        '-------------------------------------------------------------------
                        '   Get the hours
                        '-------------------------------------------------------------------
                        If IsNothing(lo_Node.SelectSingleNode("Hours")) Then
                            '-------------------------------------------------------------------
                            '   Hours required
                            '-------------------------------------------------------------------
                            lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                            With lu_Msg
                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                .RecNum = li_RecCount
                                ' The date in the message is formatted with the company's date
                                ' format, not the culture used to parse it.
                                .Verbiage = "Error: (" & ls_Ssan & "): No hours for: " & Format(ld_PunchIn, go_Company.DateFormat)
                            End With
                            mu_Log.MsgAL.Add(lu_Msg)
                            lb_Error = True
                            li_TmSkipped += 1
                        ElseIf Not IsNumeric(lo_Node.SelectSingleNode("Hours").InnerText) Then
                            '-------------------------------------------------------------------
                            '   Hours must be numeric
                            '-------------------------------------------------------------------
                            lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                            With lu_Msg
                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                .RecNum = li_RecCount
                                .Verbiage = "Error: (" & ls_Ssan & "): Invalid hours for: " & Format(ld_PunchIn, go_Company.DateFormat)
                            End With
                            mu_Log.MsgAL.Add(lu_Msg)
                            lb_Error = True
                            li_TmSkipped += 1
                        Else
                            ' IsNumeric has already accepted the text, so the implicit conversion
                            ' to Decimal supplies the hours. For example, "7.5" gives 7.5 where
                            ' '.' is the decimal separator.
                            lc_Hours = lo_Node.SelectSingleNode("Hours").InnerText
                        End If
                    End If

                    If Not lb_Error Then
                        ' And does not short-circuit, so the database is queried for every valid
                        ' entry even when ab_SkipExisting is False, and the result is then
                        ' ignored. Example: if a row already exists on that date, the entry is
                        ' skipped when the flag is True and a second row is queued when it is
                        ' False.
                        If ExistingRecords(lc_Cmd, li_IdEm, ld_PunchIn) And ab_SkipExisting Then
                            lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                            With lu_Msg
                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                .RecNum = li_RecCount
                                .Verbiage = "Skipped: (" & ls_Ssan & "): Existing timesheet record on: " & Format(ld_PunchIn, go_Company.DateFormat)
                            End With
                            mu_Log.MsgAL.Add(lu_Msg)
                            li_TmSkipped += 1
                        Else
                            ' The object is only queued here. It is saved in the loop at the end
                            ' of this record.
                            lo_Tm = New clsTm(li_IdEm, TGeneral.ppTmMode.A_Mode)
                            lo_Tm.PunchIn = ld_PunchIn
                            lo_Tm.Hours = lc_Hours
                            lo_TmAL.Add(lo_Tm)

                            ' Counts entries queued for saving, not confirmed saves.
                            li_TmProcessed += 1
                        End If
                    End If
                Next

                '-------------------------------------------------------------------
                '   CHECK HOURLY PAY TIMESHEET DATA
                '-------------------------------------------------------------------
                lo_TmNodeL = lo_RecNode.SelectNodes("Timesheet_Income_Hourly")
                For Each lo_Node In lo_TmNodeL

                    lb_Error = False
                    li_TmCount += 1

                    '-------------------------------------------------------------------
                    '   Date
                    If IsNothing(lo_Node.SelectSingleNode("Date")) Then
                        '-------------------------------------------------------------------
                        '   Date required
                        '-------------------------------------------------------------------
                        lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                        With lu_Msg
                            .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                            .RecNum = li_RecCount
                            .Verbiage = "Error: (" & ls_Ssan & "): Date missing from record."
                        End With
                        mu_Log.MsgAL.Add(lu_Msg)
                        lb_Error = True
                        li_TmSkipped += 1
                    ElseIf Not IsDate(lo_Node.SelectSingleNode("Date").InnerText) Then
                        lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                        With lu_Msg
                            .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                            .RecNum = li_RecCount
                            .Verbiage = "Error: (" & ls_Ssan & "): Invalid date."
                        End With
                        mu_Log.MsgAL.Add(lu_Msg)
                        lb_Error = True
                        li_TmSkipped += 1
                    Else
                        ld_PunchIn = lo_Node.SelectSingleNode("Date").InnerText

                        '-------------------------------------------------------------------
                        '   Get hourly pay income data
                        '-------------------------------------------------------------------
                        If IsNothing(lo_Node.SelectSingleNode("Income_Abbreviation")) Then
                            '-------------------------------------------------------------------
                            '   Hourly pay type (abbreviation) required
                            '-------------------------------------------------------------------
                            lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                            With lu_Msg
                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                .RecNum = li_RecCount
                                .Verbiage = "Error: (" & ls_Ssan & "): Income type missing from record: " & Format(ld_PunchIn, go_Company.DateFormat)
                            End With
                            mu_Log.MsgAL.Add(lu_Msg)
                            lb_Error = True
                            li_TmSkipped += 1
                        Else
                            ' The abbreviation is looked up exactly as written. The job-entry
                            ' helpers uppercase it before the same lookup, so "reg" and "REG" may
                            ' resolve differently here than there.
                            ls_Id = lo_Node.SelectSingleNode("Income_Abbreviation").InnerText
                            li_IdCoInc = clsCoInc.GetId_FromAbbreviation(ls_Id)
                            ' An id of 0 means no company income matched the abbreviation.
                            If li_IdCoInc = 0 Then
                                '-------------------------------------------------------------------
                                '   Income abbreviation not matched to an income down in CoInc
                                '-------------------------------------------------------------------
                                lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                                With lu_Msg
                                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                    .RecNum = li_RecCount
                                    .Verbiage = "Error: (" & ls_Ssan & "): Income type invalid: " & Format(ld_PunchIn, go_Company.DateFormat)
                                End With
                                mu_Log.MsgAL.Add(lu_Msg)
                                lb_Error = True
                                li_TmSkipped += 1
                            ElseIf IsNothing(lo_Node.SelectSingleNode("Hours")) Then
                                '-------------------------------------------------------------------
                                '   Hours required
                                '-------------------------------------------------------------------
                                lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                                With lu_Msg
                                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                    .RecNum = li_RecCount
                                    .Verbiage = "Error: (" & ls_Ssan & "): No hours for: " & Format(ld_PunchIn, go_Company.DateFormat)
                                End With
                                mu_Log.MsgAL.Add(lu_Msg)
                                lb_Error = True
                                li_TmSkipped += 1
                            ElseIf Not IsNumeric(lo_Node.SelectSingleNode("Hours").InnerText) Then
                                '-------------------------------------------------------------------
                                '   Hours must be numeric
                                '-------------------------------------------------------------------
                                lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                                With lu_Msg
                                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                    .RecNum = li_RecCount
                                    .Verbiage = "Error: (" & ls_Ssan & "): Invalid hours for: " & Format(ld_PunchIn, go_Company.DateFormat)
                                End With
                                mu_Log.MsgAL.Add(lu_Msg)
                                lb_Error = True
                                li_TmSkipped += 1
                            Else
                                ' Standalone entries read the child "Hours", whereas hourly income
                                ' inside job entries uses "Income_Hours".
                                lc_Hours = lo_Node.SelectSingleNode("Hours").InnerText
                            End If
                        End If
                    End If

                    '-------------------------------------------------------------------
                    '   Should we bother saving a timesheet record?
                    '-------------------------------------------------------------------
                    If Not lb_Error Then
                        ' The same duplicate check as for hours-only entries, and it likewise
                        ' queries the database whatever the flag is.
                        If ExistingRecords(lc_Cmd, li_IdEm, ld_PunchIn) And ab_SkipExisting Then
                            lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                            With lu_Msg
                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                .RecNum = li_RecCount
                                .Verbiage = "Skipped: (" & ls_Ssan & "): Existing timesheet record on: " & Format(ld_PunchIn, go_Company.DateFormat)
                            End With
                            mu_Log.MsgAL.Add(lu_Msg)
                            li_TmSkipped += 1
                        Else
                            ' Unlike hours-only entries, the company income id is stored along
                            ' with the hours.
                            lo_Tm = New clsTm(li_IdEm, TGeneral.ppTmMode.DHourly_Mode)
                            lo_Tm.PunchIn = ld_PunchIn
                            lo_Tm.IdCoInc = li_IdCoInc
                            lo_Tm.Hours = lc_Hours
                            lo_TmAL.Add(lo_Tm)

                            li_TmProcessed += 1
                        End If
                    End If
                Next

                '-------------------------------------------------------------------
                '   CHECK NON-HOURLY PAY TIMESHEET DATA
                '-------------------------------------------------------------------
                lo_TmNodeL = lo_RecNode.SelectNodes("Timesheet_Income_Amount")
                For Each lo_Node In lo_TmNodeL

                    lb_Error = False
                    li_TmCount += 1

                    '-------------------------------------------------------------------
                    '   Date
                    If IsNothing(lo_Node.SelectSingleNode("Date")) Then
                        '-------------------------------------------------------------------
                        '   Date required
                        '-------------------------------------------------------------------
                        lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                        With lu_Msg
                            .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                            .RecNum = li_RecCount
                            .Verbiage = "Error: (" & ls_Ssan & "): Date missing from record."
                        End With
                        mu_Log.MsgAL.Add(lu_Msg)
                        lb_Error = True
                        li_TmSkipped += 1
                    ElseIf Not IsDate(lo_Node.SelectSingleNode("Date").InnerText) Then
                        lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                        With lu_Msg
                            .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                            .RecNum = li_RecCount
                            .Verbiage = "Error: (" & ls_Ssan & "): Invalid date."
                        End With
                        mu_Log.MsgAL.Add(lu_Msg)
                        lb_Error = True
                        li_TmSkipped += 1
                    Else
                        ld_PunchIn = lo_Node.SelectSingleNode("Date").InnerText

                        '-------------------------------------------------------------------
                        '   Get non-hourly pay income data
                        '-------------------------------------------------------------------
                        If IsNothing(lo_Node.SelectSingleNode("Income_Abbreviation")) Then
                            '-------------------------------------------------------------------
                            '   Pay type (abbreviation) required
                            '-------------------------------------------------------------------
                            lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                            With lu_Msg
                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                .RecNum = li_RecCount
                                .Verbiage = "Error: (" & ls_Ssan & "): Income type missing from record: " & Format(ld_PunchIn, go_Company.DateFormat)
                            End With
                            mu_Log.MsgAL.Add(lu_Msg)
                            lb_Error = True
                            li_TmSkipped += 1
                        Else
                            ls_Id = lo_Node.SelectSingleNode("Income_Abbreviation").InnerText
                            li_IdCoInc = clsCoInc.GetId_FromAbbreviation(ls_Id)
                            If li_IdCoInc = 0 Then
                                '-------------------------------------------------------------------
                                '   Income abbreviation not matched to an income down in CoInc
                                '-------------------------------------------------------------------
                                lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                                With lu_Msg
                                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                    .RecNum = li_RecCount
                                    .Verbiage = "Error: (" & ls_Ssan & "): Income type invalid: " & Format(ld_PunchIn, go_Company.DateFormat)
                                End With
                                mu_Log.MsgAL.Add(lu_Msg)
                                lb_Error = True
                                li_TmSkipped += 1
                            ElseIf IsNothing(lo_Node.SelectSingleNode("Amount")) Then
                                '-------------------------------------------------------------------
                                '   Amount required
                                '-------------------------------------------------------------------
                                lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                                With lu_Msg
                                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                    .RecNum = li_RecCount
                                    .Verbiage = "Error: (" & ls_Ssan & "): No amount for: " & Format(ld_PunchIn, go_Company.DateFormat)
                                End With
                                mu_Log.MsgAL.Add(lu_Msg)
                                lb_Error = True
                                li_TmSkipped += 1
                            ElseIf Not IsNumeric(lo_Node.SelectSingleNode("Amount").InnerText) Then
                                '-------------------------------------------------------------------
                                '   Amount must be numeric
                                '-------------------------------------------------------------------
                                lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                                With lu_Msg
                                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                    .RecNum = li_RecCount
                                    .Verbiage = "Error: (" & ls_Ssan & "): Invalid amount for: " & Format(ld_PunchIn, go_Company.DateFormat)
                                End With
                                mu_Log.MsgAL.Add(lu_Msg)
                                lb_Error = True
                                li_TmSkipped += 1
                            Else
                                ' IsNumeric has passed, so the implicit conversion to Decimal
                                ' gives the amount.
                                lc_Amount = lo_Node.SelectSingleNode("Amount").InnerText
                            End If
                        End If
                    End If

                    '-------------------------------------------------------------------
                    '   Should we bother saving a timesheet record?
                    '-------------------------------------------------------------------
                    If Not lb_Error Then
                        If ExistingRecords(lc_Cmd, li_IdEm, ld_PunchIn) And ab_SkipExisting Then
                            lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                            With lu_Msg
                                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                                .RecNum = li_RecCount
                                .Verbiage = "Skipped: (" & ls_Ssan & "): Existing timesheet record on: " & Format(ld_PunchIn, go_Company.DateFormat)
                            End With
                            mu_Log.MsgAL.Add(lu_Msg)
                            li_TmSkipped += 1
                        Else
                            lo_Tm = New clsTm(li_IdEm, TGeneral.ppTmMode.DOther_Mode)
                            lo_Tm.PunchIn = ld_PunchIn
                            lo_Tm.IdCoInc = li_IdCoInc
                            ' In this mode the amount goes into the Hours property; no separate
                            ' amount field is set.
                            lo_Tm.Hours = lc_Amount
                            lo_TmAL.Add(lo_Tm)

                            li_TmProcessed += 1
                        End If
                    End If
                Next

                '-------------------------------------------------------------------
                '   CHECK JOB TIMESHEET DATA
                '-------------------------------------------------------------------
                lo_TmNodeL = lo_RecNode.SelectNodes("Timesheet_Job")
                For Each lo_Node In lo_TmNodeL

                    lb_Error = False
                    li_TmCount += 1

                    '-------------------------------------------------------------------
                    '   Extract date from xml node
                    '-------------------------------------------------------------------
                    mi_Rec = li_RecCount
                    ms_SSAN = ls_Ssan
                    ' ExtractDate has already logged why it failed, so only the counters change
                    ' here. Continue For moves on to the next job entry.
                    If Not ExtractDate(ld_PunchIn, lo_Node) Then
                        lb_Error = True
                        li_TmSkipped += 1
                        Continue For
                    End If
                    ' The income helpers read md_Date in their messages, so it is set only after
                    ' the date has been accepted.
                    md_Date = ld_PunchIn

                    '-------------------------------------------------------------------
                    '   Extract department
                    '-------------------------------------------------------------------
                    ExtractIdJob(li_IdDp, JobType.Department, lo_Node)

                    ' The Job child holds the job costing abbreviations and the income data, so an
                    ' entry without it cannot be used.
                    If IsNothing(lo_Node.SelectSingleNode("Job")) Then
                        '-------------------------------------------------------------------
                        '   Error: Job data missing from record
                        '-------------------------------------------------------------------
                        lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                        With lu_Msg
                            .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                            .RecNum = li_RecCount
                            .Verbiage = "Error: (" & ls_Ssan & "): Job data missing from record: " & Format(ld_PunchIn, go_Company.DateFormat)
                        End With
                        mu_Log.MsgAL.Add(lu_Msg)
                        lb_Error = True
                        li_TmSkipped += 1
                        Continue For
                    Else
                        lo_BaseNode = lo_Node.SelectSingleNode("Job")
                    End If

                    '-------------------------------------------------------------------
                    '   Extract job (costing) data, error if missing
                    '-------------------------------------------------------------------
                    If Not ExtractIdJob(li_IdJ1, JobType.JobCode, lo_BaseNode) _
                    Or Not ExtractIdJob(li_IdJ2, JobType.JobClass, lo_BaseNode) _
                    Or Not ExtractIdJob(li_IdJ3, JobType.JobCategory, lo_BaseNode) Then
                        lb_Error = True
                        li_TmSkipped += 1
                        Continue For
                    ElseIf li_IdJ1 = 0 And li_IdJ2 = 0 And li_IdJ3 = 0 Then
                        '-------------------------------------------------------------------
                        '   Error: No job costing data found in record
                        '-------------------------------------------------------------------
                        lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                        With lu_Msg
                            .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                            .RecNum = li_RecCount
                            .Verbiage = "Error: (" & ls_Ssan & "): No job costing data: " & Format(ld_PunchIn, go_Company.DateFormat)
                        End With
                        mu_Log.MsgAL.Add(lu_Msg)
                        lb_Error = True
                        li_TmSkipped += 1
                        Continue For
                    End If

                    ' If a job holds both Income_Hourly and Income_NonHourly, only the hourly one
                    ' is used.
                    If Not IsNothing(lo_BaseNode.SelectSingleNode("Income_Hourly")) Then
                        '-------------------------------------------------------------------
                        '   Extract hourly pay income
                        '-------------------------------------------------------------------
                        lo_TmNode = lo_BaseNode.SelectSingleNode("Income_Hourly")
                        ' On success the helper fills the income id, hours and rate through ByRef.
                        ' On failure it has already logged the reason.
                        If ExtractIncome_Hourly(li_IdCoInc, lc_Hours, lc_Rate, lo_TmNode) Then
                            lo_Tm = New clsTm(li_IdEm, TGeneral.ppTmMode.JHourly_Mode)
                            lo_Tm.PunchIn = ld_PunchIn
                            ' PunchOut receives the same value as PunchIn.
                            lo_Tm.PunchOut = ld_PunchIn
                            lo_Tm.IdDp = li_IdDp
                            lo_Tm.IdJ1 = li_IdJ1
                            lo_Tm.IdJ2 = li_IdJ2
                            lo_Tm.IdJ3 = li_IdJ3
                            lo_Tm.IdCoInc = li_IdCoInc
                            ' Only job hourly entries get an income type, and the company income's
                            ' overtime flag decides between Overtime and Straight.
                            If clsCoInc.GetOvertime(li_IdCoInc) Then
                                lo_Tm.IncType = TGeneral.ppTmIncType.Overtime
                            Else
                                lo_Tm.IncType = TGeneral.ppTmIncType.Straight
                            End If
                            lo_Tm.Hours = lc_Hours
                            ' -9999 is the marker ExtractIncome_Hourly sets when there is no
                            ' Income_Rate element. In that case the employee's rate for this
                            ' income comes from clsEmInc.GetRate. Example: Income_Rate "12.50"
                            ' stores 12.50. A supplied rate of exactly -9999 is treated the same
                            ' as a missing one.
                            If lc_Rate = -9999D Then
                                lo_Tm.Rate = clsEmInc.GetRate(li_IdEm, li_IdCoInc)
                            Else
                                lo_Tm.Rate = lc_Rate
                            End If
                            lo_TmAL.Add(lo_Tm)

                            li_TmProcessed += 1
                        Else
                            li_TmSkipped += 1
                        End If
                    ElseIf Not IsNothing(lo_BaseNode.SelectSingleNode("Income_NonHourly")) Then
                        '-------------------------------------------------------------------
                        '   Extract non-hourly pay income
                        '-------------------------------------------------------------------
                        lo_TmNode = lo_BaseNode.SelectSingleNode("Income_NonHourly")
                        ' Same pattern as the hourly branch, but with no rate and no income type.
                        If ExtractIncome_Amount(li_IdCoInc, lc_Amount, lo_TmNode) Then
                            lo_Tm = New clsTm(li_IdEm, TGeneral.ppTmMode.JOther_Mode)
                            lo_Tm.PunchIn = ld_PunchIn
                            lo_Tm.PunchOut = ld_PunchIn
                            lo_Tm.IdDp = li_IdDp
                            lo_Tm.IdJ1 = li_IdJ1
                            lo_Tm.IdJ2 = li_IdJ2
                            lo_Tm.IdJ3 = li_IdJ3
                            lo_Tm.IdCoInc = li_IdCoInc
                            ' As with standalone amount entries, the amount goes into Hours.
                            lo_Tm.Hours = lc_Amount
                            lo_TmAL.Add(lo_Tm)

                            li_TmProcessed += 1
                        Else
                            li_TmSkipped += 1
                        End If
                    Else
                        '-------------------------------------------------------------------
                        '   Error: Job costing data must contain income information
                        '-------------------------------------------------------------------
                        li_TmSkipped += 1
                    End If
                Next

                '-------------------------------------------------------------------
                '   Save all timesheet records for this employee
                '-------------------------------------------------------------------
                For Each lo_Tm In lo_TmAL
                    ' Saving happens once per employee record, after all four loops. Earlier
                    ' records are already saved while later ones are still being validated.
                    lo_Tm.Save()
                Next
            End If

        Next

        '-------------------------------------------------------------------
        '   Summary
        '-------------------------------------------------------------------
        lu_Msg = New clsRpMC_ImLog.ImLogMsgType
        ' Blank entries separate the groups of summary lines in the report.
        With lu_Msg
            .EntryType = clsRpMC_ImLog.ImLogEntryType.Blank
        End With
        mu_Log.MsgAL.Add(lu_Msg)

        '   Employee records in import file
        lu_Msg = New clsRpMC_ImLog.ImLogMsgType
        With lu_Msg
            ' Count entries carry their number in RecNum. Example: a file with 5 records, 1 of
            ' them rejected, shows 5 here and 1 on the next line.
            .EntryType = clsRpMC_ImLog.ImLogEntryType.Count
            .Verbiage = "Employee records in import: "
            .RecNum = li_RecCount
        End With
        mu_Log.MsgAL.Add(lu_Msg)

        '   Employee records skipped
        lu_Msg = New clsRpMC_ImLog.ImLogMsgType
        With lu_Msg
            .EntryType = clsRpMC_ImLog.ImLogEntryType.Count
            .Verbiage = "  Employee records skipped: "
            .RecNum = li_RecSkipped
        End With
        mu_Log.MsgAL.Add(lu_Msg)

        lu_Msg = New clsRpMC_ImLog.ImLogMsgType
        With lu_Msg
            .EntryType = clsRpMC_ImLog.ImLogEntryType.Blank
        End With
        mu_Log.MsgAL.Add(lu_Msg)

        '   Timesheet records in import file
        lu_Msg = New clsRpMC_ImLog.ImLogMsgType
        With lu_Msg
            .EntryType = clsRpMC_ImLog.ImLogEntryType.Count
            .Verbiage = "Timesheet records in import: "
            ' Example: 12 entries in accepted records, 3 skipped and 9 processed. Skipped plus
            ' processed always equals this count.
            .RecNum = li_TmCount
        End With
        mu_Log.MsgAL.Add(lu_Msg)

        '   Timesheet records skipped
        lu_Msg = New clsRpMC_ImLog.ImLogMsgType
        With lu_Msg
            .EntryType = clsRpMC_ImLog.ImLogEntryType.Count
            .Verbiage = "  Timesheet records skipped: "
            .RecNum = li_TmSkipped
        End With
        mu_Log.MsgAL.Add(lu_Msg)

        '   Timesheet records processed
        lu_Msg = New clsRpMC_ImLog.ImLogMsgType
        With lu_Msg
            .EntryType = clsRpMC_ImLog.ImLogEntryType.Count
            .Verbiage = "  Timesheet records processed: "
            .RecNum = li_TmProcessed
        End With
        mu_Log.MsgAL.Add(lu_Msg)

        ' Reached only on the full path, which is the only path that called ProgressStart.
        fMain.ProgressEnd()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    '************************************************************************************
    '   Routine:    ExtractDate
    '       Date:   09/03/07
    '   
    '   Description: Assumes AN EMPLOYEE DEPENDENT STRUCTURE.  
    '   
    '   Parameters:
    '       (io) ByRef ad_Date  - Date
    '            ao_Node        - Xml node (parent node)
    '
    '   Returns:
    '            True if date is extracted OK, False otherwise
    '
    '************************************************************************************
    Private Function ExtractDate(ByRef ad_Date As Date, ByVal ao_Node As XmlNode) As Boolean
        '===================================================================
        '   Parameters: 
        '===================================================================
        Dim lu_Msg As clsRpMC_ImLog.ImLogMsgType
        ' The date text is read once and both checked and converted from this copy. On failure
        ' ad_Date keeps its previous value and the function returns False after logging the
        ' reason.
        Dim ls_Date As String

        '-------------------------------------------------------------------
        '   Get date from xml node, verify some values
        '-------------------------------------------------------------------
        If IsNothing(ao_Node.SelectSingleNode("Date")) Then
            '-------------------------------------------------------------------
            '   Date required
            '-------------------------------------------------------------------
            lu_Msg = New clsRpMC_ImLog.ImLogMsgType
            With lu_Msg
                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                ' mi_Rec and ms_SSAN must already be set by the caller, otherwise the message
                ' would carry the previous entry's context.
                .RecNum = mi_Rec
                .Verbiage = "Error: (" & ms_SSAN & "): Date missing from record."
            End With
            mu_Log.MsgAL.Add(lu_Msg)
            Return False

        Else
            ls_Date = ao_Node.SelectSingleNode("Date").InnerText
            If Not IsDate(ls_Date) Then
                '-------------------------------------------------------------------
                '   Date invalid.
                '-------------------------------------------------------------------
                lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                With lu_Msg
                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                    .RecNum = mi_Rec
                    .Verbiage = "Error: (" & ms_SSAN & "): Invalid date."
                End With
                mu_Log.MsgAL.Add(lu_Msg)
                Return False
            End If
            ' The implicit conversion follows the same culture as the IsDate check just above, so
            ' a string that passed the check converts.
            ad_Date = ls_Date
        End If

        Return True

    End Function

    '************************************************************************************
    '   Routine:    ExtractIdJob
    '       Date:   09/03/07
    '   
    '   Description: Assumes AN EMPLOYEE DEPENDENT STRUCTURE.  
    '   
    '   Parameters:
    '       (io) ByRef ai_IdJob - Id
    '            ao_JobType     - Job type (CoDp, CoJ1, CoJ2, CoJ3)
    '            ao_Node        - Xml node
    '
    '   Returns:
    '            True if id is extracted OK, False otherwise
    '
    '************************************************************************************
    Private Function ExtractIdJob(ByRef ai_IdJob As Integer, ByVal ao_JobType As JobType, ByVal ao_Node As XmlNode) As Boolean
        '===================================================================
        '   Parameters: 
        '===================================================================
        Dim ls_Abbr As String
        ' ls_Node and ls_Verb are filled by the Select Case below from the job type. ls_Node picks
        ' the child element, and ls_Verb labels the warning.
        Dim ls_Node As String
        Dim ls_Verb As String

        ' Example: JobType.JobClass reads "JobClass_Abbreviation" and names it "job class" in any
        ' warning.
        Select Case ao_JobType
            Case JobType.Department
                ls_Node = "Department_Abbreviation"
                ls_Verb = "department"

            Case JobType.JobCode
                ls_Node = "JobCode_Abbreviation"
                ls_Verb = "job code"

            Case JobType.JobClass
                ls_Node = "JobClass_Abbreviation"
                ls_Verb = "job class"

            Case JobType.JobCategory
                ls_Node = "JobCategory_Abbreviation"
                ls_Verb = "job category"
        End Select

        '-------------------------------------------------------------------
        '   Get the abbreviation from xml node, verify values
        '-------------------------------------------------------------------
        If IsNothing(ao_Node.SelectSingleNode(ls_Node)) Then
            '-------------------------------------------------------------------
            '   The value is optional
            '-------------------------------------------------------------------
            ai_IdJob = 0
            Return True
        End If

        ' Uppercased before the lookup, so "abc" and "ABC" resolve alike. The warning shows the
        ' uppercased form.
        ls_Abbr = ao_Node.SelectSingleNode(ls_Node).InnerText.ToUpper
        ' The job type is passed along so that the lookup checks the right kind of abbreviation. A
        ' result of 0 means no match.
        ai_IdJob = clsCoJob.GetId(ls_Abbr, ao_JobType)
        If ai_IdJob = 0 Then
            '-------------------------------------------------------------------
            '   The value must be registered in the company setup area
            '-------------------------------------------------------------------
            Dim lu_Msg As clsRpMC_ImLog.ImLogMsgType
            lu_Msg = New clsRpMC_ImLog.ImLogMsgType
            With lu_Msg
                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                .RecNum = mi_Rec
                ' Logged as a warning, but for job code, class and category the caller treats the
                ' False result as a skipped entry. Only for the department is it ignored.
                .Verbiage = "Warning: (" & ms_SSAN & "): Invalid " & ls_Verb & ": " & ls_Abbr
            End With
            mu_Log.MsgAL.Add(lu_Msg)
            Return False
        End If

        Return True

    End Function

    '************************************************************************************
    '   Routine:    ExtractIncome_Hourly
    '       Date:   09/03/07
    '   
    '   Description: Assumes AN EMPLOYEE DEPENDENT STRUCTURE.  
    '   
    '   Parameters:
    '       (io) ByRef ai_IdCoInc   - Company income id
    '            ByRef ac_Hours     - Hours
    '            ByRef ac_Rate      - Rate override
    '            ao_Node            - Xml node
    '
    '   Returns:
    '            True if income is extracted OK, False otherwise
    '
    '************************************************************************************
    Private Function ExtractIncome_Hourly(ByRef ai_IdCoInc As Integer, ByRef ac_Hours As Decimal, ByRef ac_Rate As Decimal, ByVal ao_Node As XmlNode) As Boolean
        '===================================================================
        '   Parameters: 
        '===================================================================
        Dim ls_Abbr As String

        '-------------------------------------------------------------------
        '   Get income from xml node, verify values
        '-------------------------------------------------------------------
        If IsNothing(ao_Node.SelectSingleNode("Income_Abbreviation")) Then
            '-------------------------------------------------------------------
            '   Income and hours are required
            '-------------------------------------------------------------------
            Dim lu_Msg As clsRpMC_ImLog.ImLogMsgType
            lu_Msg = New clsRpMC_ImLog.ImLogMsgType
            With lu_Msg
                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                .RecNum = mi_Rec
                .Verbiage = "Error: (" & ms_SSAN & "): Income missing from record: " & Format(md_Date, go_Company.DateFormat)
            End With
            mu_Log.MsgAL.Add(lu_Msg)
            Return False
        Else
            ' Uppercased before the lookup, as in ExtractIdJob.
            ls_Abbr = ao_Node.SelectSingleNode("Income_Abbreviation").InnerText.ToUpper
            ai_IdCoInc = clsCoInc.GetId_FromAbbreviation(ls_Abbr)
            If ai_IdCoInc = 0 Then
                '-------------------------------------------------------------------
                '   Income abbreviation not matched to an income down in CoInc
                '-------------------------------------------------------------------
                Dim lu_Msg As clsRpMC_ImLog.ImLogMsgType
                lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                With lu_Msg
                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                    .RecNum = mi_Rec
                    .Verbiage = "Error: (" & ms_SSAN & "): Income type invalid: " & Format(md_Date, go_Company.DateFormat)
                End With
                mu_Log.MsgAL.Add(lu_Msg)
                Return False
            End If
        End If

        ' Job entries use the child "Income_Hours", not "Hours" as in the standalone entries.
        ' Messages from here on name the abbreviation instead of the date.
        If IsNothing(ao_Node.SelectSingleNode("Income_Hours")) Then
            '-------------------------------------------------------------------
            '   Hours required
            '-------------------------------------------------------------------
            Dim lu_Msg As clsRpMC_ImLog.ImLogMsgType
            lu_Msg = New clsRpMC_ImLog.ImLogMsgType
            With lu_Msg
                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                .RecNum = mi_Rec
                .Verbiage = "Error: (" & ms_SSAN & "): No hours for: " & ls_Abbr
            End With
            mu_Log.MsgAL.Add(lu_Msg)
            Return False
        ElseIf Not IsNumeric(ao_Node.SelectSingleNode("Income_Hours").InnerText) Then
            '-------------------------------------------------------------------
            '   Hours must be numeric
            '-------------------------------------------------------------------
            Dim lu_Msg As clsRpMC_ImLog.ImLogMsgType
            lu_Msg = New clsRpMC_ImLog.ImLogMsgType
            With lu_Msg
                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                .RecNum = mi_Rec
                .Verbiage = "Error: (" & ms_SSAN & "): Invalid hours for: " & ls_Abbr
            End With
            mu_Log.MsgAL.Add(lu_Msg)
            Return False
        Else
            ' ac_Hours is written before the rate is checked. If the rate then fails, the caller
            ' discards the entry anyway.
            ac_Hours = ao_Node.SelectSingleNode("Income_Hours").InnerText
        End If

        If IsNothing(ao_Node.SelectSingleNode("Income_Rate")) Then
            ' Marker for "no rate supplied". DoImport checks for this value and uses the
            ' employee's stored rate instead.
            ac_Rate = -9999D
        ElseIf Not IsNumeric(ao_Node.SelectSingleNode("Income_Rate").InnerText) Then
            '-------------------------------------------------------------------
            '   Rate must be numeric
            '-------------------------------------------------------------------
            Dim lu_Msg As clsRpMC_ImLog.ImLogMsgType
            lu_Msg = New clsRpMC_ImLog.ImLogMsgType
            With lu_Msg
                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                .RecNum = mi_Rec
                .Verbiage = "Error: (" & ms_SSAN & "): Invalid rate for: " & ls_Abbr
            End With
            mu_Log.MsgAL.Add(lu_Msg)
            ' An invalid rate rejects the whole entry, even though its income and hours were
            ' valid.
            Return False
        Else
            ac_Rate = ao_Node.SelectSingleNode("Income_Rate").InnerText
        End If

        Return True

    End Function

    '************************************************************************************
    '   Routine:    ExtractIncome_Amount
    '       Date:   09/03/07
    '   
    '   Description: Assumes AN EMPLOYEE DEPENDENT STRUCTURE.  
    '   
    '   Parameters:
    '       (io) ByRef ai_IdCoInc   - Company income id
    '            ByRef ac_Amount    - Amount
    '            ao_Node            - Xml node
    '
    '   Returns:
    '            True if income is extracted OK, False otherwise
    '
    '************************************************************************************
    Private Function ExtractIncome_Amount(ByRef ai_IdCoInc As Integer, ByRef ac_Amount As Decimal, ByVal ao_Node As XmlNode) As Boolean
        '===================================================================
        '   Parameters: 
        '===================================================================
        Dim ls_Abbr As String

        '-------------------------------------------------------------------
        '   Get income from xml node, verify values
        '-------------------------------------------------------------------
        If IsNothing(ao_Node.SelectSingleNode("Income_Abbreviation")) Then
            '-------------------------------------------------------------------
            '   Income and amount are required
            '-------------------------------------------------------------------
            Dim lu_Msg As clsRpMC_ImLog.ImLogMsgType
            lu_Msg = New clsRpMC_ImLog.ImLogMsgType
            With lu_Msg
                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                .RecNum = mi_Rec
                .Verbiage = "Error: (" & ms_SSAN & "): Income missing from record: " & Format(md_Date, go_Company.DateFormat)
            End With
            mu_Log.MsgAL.Add(lu_Msg)
            Return False
        Else
            ' Uppercased before the lookup, as in the other job-entry helpers.
            ls_Abbr = ao_Node.SelectSingleNode("Income_Abbreviation").InnerText.ToUpper
            ai_IdCoInc = clsCoInc.GetId_FromAbbreviation(ls_Abbr)
            If ai_IdCoInc = 0 Then
                '-------------------------------------------------------------------
                '   Income abbreviation not matched to an income down in CoInc
                '-------------------------------------------------------------------
                Dim lu_Msg As clsRpMC_ImLog.ImLogMsgType
                lu_Msg = New clsRpMC_ImLog.ImLogMsgType
                With lu_Msg
                    .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                    .RecNum = mi_Rec
                    .Verbiage = "Error: (" & ms_SSAN & "): Income type invalid: " & Format(md_Date, go_Company.DateFormat)
                End With
                mu_Log.MsgAL.Add(lu_Msg)
                Return False
            End If
        End If

        ' The amount child here is "Income_Amount", while standalone amount entries use "Amount".
        If IsNothing(ao_Node.SelectSingleNode("Income_Amount")) Then
            '-------------------------------------------------------------------
            '   Amount required
            '-------------------------------------------------------------------
            Dim lu_Msg As clsRpMC_ImLog.ImLogMsgType
            lu_Msg = New clsRpMC_ImLog.ImLogMsgType
            With lu_Msg
                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                .RecNum = mi_Rec
                .Verbiage = "Error: (" & ms_SSAN & "): No amount for: " & ls_Abbr
            End With
            mu_Log.MsgAL.Add(lu_Msg)
            Return False
        ElseIf Not IsNumeric(ao_Node.SelectSingleNode("Income_Amount").InnerText) Then
            '-------------------------------------------------------------------
            '   Amount must be numeric
            '-------------------------------------------------------------------
            Dim lu_Msg As clsRpMC_ImLog.ImLogMsgType
            lu_Msg = New clsRpMC_ImLog.ImLogMsgType
            With lu_Msg
                .EntryType = clsRpMC_ImLog.ImLogEntryType.Record
                .RecNum = mi_Rec
                .Verbiage = "Error: (" & ms_SSAN & "): Invalid amount for: " & ls_Abbr
            End With
            mu_Log.MsgAL.Add(lu_Msg)
            Return False
        Else
            ' IsNumeric has passed, so the implicit conversion to Decimal gives the amount.
            ac_Amount = ao_Node.SelectSingleNode("Income_Amount").InnerText
        End If

        Return True

    End Function

    ''' <summary>
    ''' Reports whether the timesheet table already holds a row for this employee with exactly this
    ''' PunchIn. It is called for the standalone entry kinds before an entry is queued.
    ''' </summary>
    Private Function ExistingRecords(ByVal ao_Cmd As Data.OleDb.OleDbCommand, ByVal ai_IdEm As Integer, ByVal ad_Date As Date) As Boolean
        '===================================================================
        '   Determine if records exist in the timesheet table
        '===================================================================
        With ao_Cmd
            ' The ? placeholders are positional in OLE DB. Values bind in the order they are added
            ' below, so IdEm must be added before PunchIn; the names serve only as labels.
            .CommandText = "SELECT COUNT(*)" _
            & " FROM aTm WHERE IdEm = ?" _
            & " AND PunchIn = ?"
            ' The same command object is reused on every call. Without clearing, each call would
            ' add two more parameters and the count would no longer match the two placeholders.
            .Parameters.Clear()
            .Parameters.Add("@IdEm", Data.OleDb.OleDbType.Integer).Value = ai_IdEm
            ' The match is on exact equality, so a stored PunchIn with a time part does not match
            ' a date-only value from the import.
            .Parameters.Add("@PunchIn", Data.OleDb.OleDbType.Date).Value = ad_Date
        End With
        ' COUNT(*) returns the number of matching rows: 0 gives False, and any positive count
        ' gives True.
        If CInt(ao_Cmd.ExecuteScalar) = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Shared and reading the shared log, so it displays the result of the last DoImport on any
    ''' instance.
    ''' </summary>
    Public Shared Sub ShowReport()
        '===================================================================
        '   Display the report
        '===================================================================
        go_RpController = New clsRpController(Support.cEnumR.RpIdentifier.Im, "**", 0, Nothing)
        ' The report is built from mu_Log as it stands now. Calling this before any import shows
        ' whatever the log last held.
        go_RpController.Generate(mu_Log)
        go_RpController.Display()
    End Sub

End Class
