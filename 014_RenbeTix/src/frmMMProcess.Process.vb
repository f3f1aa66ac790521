' Writes one wage reporting file that covers every selected company, using the record layout
' chosen by mu_W2Controller.Identifier, and then shows the run's log as a report. Company IDs are
' gathered first and a header is written. Each company is then opened in turn to emit its employer
' record, its per-employee records and its company trailers, and a final record closes the file.
' Every counted record advances ll_RecordCount, and once that count reaches the space reported by
' AvailableRecordSpace the user is asked for a new disk, where the same file name is created
' again. The form-level log array, federal totals and state totals are reset at the start and
' accumulated across all companies, and Missouri and Tennessee runs get an amount patched into the
' finished file afterwards.
Option Strict Off
Option Explicit On
Imports CDZPro
Imports RenbeTix.Support
Partial Public Class frmMMProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs synchronously on the UI thread under a wait cursor, and the UI is pumped only by the
    ''' DoEvents calls around disk prompts. Any Exit Sub inside the Try still passes through
    ''' Finally, which closes the writers and reopens the company that was current when the run
    ''' began.
    ''' </summary>
    Private Sub Process()
        Dim li_Counter As Integer
        Dim li_CompanyID As Integer
        Dim li_ListCount As Integer
        ' Company IDs to process, in the order their blocks will appear in the file; its upper
        ' bound drives the company loop.
        Dim li_Process() As Integer
        Dim ls_SQL As String
        Dim lcmd_Command As New OleDb.OleDbCommand
        Dim lrdr_Reader As OleDb.OleDbDataReader
        Dim le_OpenCoResult As cEnumB.OpenCoResults
        ' Counts employees that produced a state UI record across all companies; only the South
        ' Carolina final record receives this figure.
        Dim li_MMCount As Integer
        ' Per-company count of RS-type records, reset at each company and logged as Total RS
        ' records; it also feeds the ICESA, South Carolina and New York trailers and
        ' mu_StateData.Employees.
        Dim li_EmplCount As Integer
        Dim li_EmplPos As Integer
        ' Per-company count of RW-type records, plus ICESA S records for one group of states; it
        ' is logged as Total RW records and passed to the Alabama and general RT trailers.
        Dim li_EmplCount2 As Integer
        ' Per-company count of RO records; the MMREF RU trailer is written only when this is above
        ' zero.
        Dim li_ROEmplCount As Integer
        ' Numbering for substitute Florida social security numbers; it is zeroed once before the
        ' company loop, so it keeps counting across companies.
        Dim li_LocalEmplCount As Integer
        ' Run-wide RW count, written to the log as the grand total and passed to the Alabama and
        ' general final records.
        Dim li_GrandEmplCount As Integer
        Dim li_CompanyCount As Integer
        ' Value picked per identifier and passed as the second argument of every
        ' AvailableRecordSpace call.
        Dim li_EmpCount As Integer
        ' Records the current disk can take, as returned by AvailableRecordSpace; a result of zero
        ' ends the run before a file is opened or reopened.
        Dim ll_RecordSpace As Long
        ' Records counted on the current disk; it goes back to zero each time a new disk is
        ' accepted.
        Dim ll_RecordCount As Long
        Dim lfs_FileStream As IO.FileStream
        Dim lsw_StreamWriter As IO.StreamWriter
        Dim ldi_ActiveDirectory As IO.DirectoryInfo
        Dim lfs_FileStreamAux As IO.FileStream
        Dim lsw_StreamWriterAux As IO.StreamWriter
        Dim lc_Report As clsRpController
        Dim ls_PathName As String
        Dim ls_FileName As String
        Dim ls_AuxFileSpecification As String
        ' State code that switches the output to a state-specific variant; the text <None> means
        ' no state-specific handling.
        Dim ls_RDStateMark As String
        ' Prompt shown when a disk is full; the IOException handler reuses this variable to build
        ' its own message.
        Dim ls_DiskCapacityMsg As String = "The disk is full.  Please insert a new disk."
        Dim lar_List As ArrayList
        Dim lu_W2Data As clsRpTX_FormW2.W2Type
        Dim lu_FTotals As clsRpTX_FormW2.W2Type
        Dim lu_W2ListData As clsRpTX_FormW2.W2ListType
        Dim ls_W2EmplName As String
        Dim ls_SSAN As String
        Dim ll_DiskIndex As Integer
        Dim lo_CDZip As CDZipNET
        Dim liex_IOException As System.IO.IOException
        Dim lex_Exception As Exception
        Dim li_FileNumber As Integer
        Dim ls_RTAmount As String
        Dim li_Loop As Integer
        Dim le_ZipResults As CDZipNET.ZIPRESPONSE

        ' The cursor is restored to the default in the Finally block below, which is entered only
        ' when at least one company was selected.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Get list of selected company files.
        If me_CoOption = cEnumB.MMCoOption.Current Then
            ' With the current-company option the list has exactly one entry, the ID of the
            ' company already open.
            li_ListCount = 0
            ReDim li_Process(li_ListCount)
            li_Process(li_ListCount) = go_Company.ID
        Else
            ' The program-level connection is opened only for this query and is closed right after
            ' reading, before any company is opened.
            go_Program.Connection.Open()
            lcmd_Command.Connection = go_Program.Connection
            ' Only active companies flagged with a nonzero MMInclude are taken, in ListPosition
            ' order, and that order fixes the order of employer blocks in the file.
            ls_SQL = "SELECT Id FROM aCompany" _
             & " WHERE MMInclude <> 0" _
             & " AND Status = " & cEnumCoS.Active & " ORDER BY ListPosition"
            lcmd_Command.CommandText = ls_SQL
            lrdr_Reader = lcmd_Command.ExecuteReader()
            ' Starts at -1 so that the first row makes the upper bound 0. With no rows li_Process
            ' stays unallocated and the whole output section below is skipped, so no file is
            ' created and no report appears.
            li_ListCount = -1
            Do While lrdr_Reader.Read()
                li_ListCount = li_ListCount + 1
                ReDim Preserve li_Process(li_ListCount)
                li_Process(li_ListCount) = lrdr_Reader("Id")
            Loop
            ' Close the reader and the database connection.
            lrdr_Reader.Close()
            go_Program.Connection.Close()
        End If

        ' ms_Log is rebuilt each run and grown one slot at a time with ReDim Preserve, with
        ' mi_LogIndex always pointing at the last filled slot. The first two entries are the
        ' report title and date string from go_RpController.
        mi_LogIndex = 0
        ReDim ms_Log(mi_LogIndex)
        ms_Log(mi_LogIndex) = go_RpController.Title
        mi_LogIndex = mi_LogIndex + 1
        ReDim Preserve ms_Log(mi_LogIndex)
        ms_Log(mi_LogIndex) = go_RpController.DateString

        ' Run-wide counters start here; the per-company counters are reset inside the company
        ' loop.
        li_CompanyCount = 0
        li_GrandEmplCount = 0
        li_MMCount = 0
        li_LocalEmplCount = 0

        With Me
            ' The form's federal totals get a fresh value each run, and the run-wide state
            ' withholding sums are zeroed with them.
            .mu_FTotals = New FTotalsType
            mc_RSWages_Total = 0
            mc_RSTax_Total = 0
            ' Start processing companies.
            If li_ListCount > -1 Then
                ' Georgia writes its data file and its auxiliary file into the folder named by
                ' JETCommonFolder, while every other run writes to cboDisk followed by txtFile.
                ' Those two texts are joined as they stand, with no separator added. ls_PathName
                ' is always cboDisk, and the directory listing after a disk swap uses it.
                Select Case mu_W2Controller.Identifier
                    Case cRpIdentifier.MMGA
                        ls_PathName = .cboDisk.Text
                        ls_FileName = go_Program.Persisted.JETCommonFolder & "\UIWAGES.TXT"
                        ls_AuxFileSpecification = go_Program.Persisted.JETCommonFolder & "\UIWAGES.AUX"
                    Case Else
                        ls_PathName = .cboDisk.Text
                        ls_FileName = ls_PathName & .txtFile.Text
                End Select

                ' Disk numbering starts at 1 and advances on each accepted disk swap.
                ll_DiskIndex = 1
                ll_RecordCount = 0
                ls_RDStateMark = "<None>"
                ' Only an MMWV1W2 run with the state box checked and the state-specific option
                ' chosen can set a mark. The six listed keys map to themselves, and any other key
                ' leaves <None>. Example: picking the OH item sets the mark to OH, which later
                ' forces both state codes of every employee to OH.
                If mu_W2Controller.Identifier = cRpIdentifier.MMWV1W2 AndAlso _
              .chkState.Checked AndAlso .rdoStateSpecific.Checked = True Then
                    Select Case CType(.cboStateSpecific.SelectedItem, cListItem).Key
                        Case "AL"
                            ls_RDStateMark = "AL"
                        Case "KY"
                            ls_RDStateMark = "KY"
                        Case "LA"
                            ls_RDStateMark = "LA"
                        Case "NJ"
                            ls_RDStateMark = "NJ"
                        Case "OH"
                            ls_RDStateMark = "OH"
                        Case "PA"
                            ls_RDStateMark = "PA"
                        Case Else
                            ls_RDStateMark = "<None>"
                    End Select

                End If

                ' Each listed identifier gets its own value for AvailableRecordSpace, and any
                ' identifier not listed, MMWV1W2 among them, uses 512.
                Select Case mu_W2Controller.Identifier
                    Case cRpIdentifier.MMGA
                        li_EmpCount = 80
                    Case cRpIdentifier.MMMI
                        li_EmpCount = 72
                    Case cRpIdentifier.MMNJ
                        li_EmpCount = 160
                    Case cRpIdentifier.MMAL, cRpIdentifier.MMDC, cRpIdentifier.MMID, _
                    cRpIdentifier.MMKY, cRpIdentifier.MMME, cRpIdentifier.MMMO, _
                    cRpIdentifier.MMOH, cRpIdentifier.MMOR, cRpIdentifier.MMUT, _
                    cRpIdentifier.MMTN, cRpIdentifier.MMTX, cRpIdentifier.MMWA
                        li_EmpCount = 275
                    Case cRpIdentifier.MMIL
                        li_EmpCount = 276
                    Case Else
                        li_EmpCount = 512
                End Select

                Try
                    ' The first two characters of the output path are passed as the drive; for a
                    ' name such as A:\W2REPORT that is A:. For Georgia the path comes from the
                    ' common folder, so that folder's drive is checked instead of the disk.
                    ll_RecordSpace = AvailableRecordSpace(ls_FileName.Substring(0, 2), li_EmpCount)
                    ' if there is no record space then do not process or open the disk.
                    If ll_RecordSpace = 0 Then
                        ' Returning here still runs the Finally block below; no writer exists yet,
                        ' and the Close attempts there are wrapped so their failure goes no
                        ' further.
                        Exit Sub
                    End If

                    ' Create mode replaces any file of the same name, and FileShare.None keeps
                    ' other processes out while it is written. An IOException from opening or
                    ' writing is handled by the first Catch below.
                    lfs_FileStream = New IO.FileStream(ls_FileName, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                    lsw_StreamWriter = New IO.StreamWriter(lfs_FileStream)

                    ' The output path is logged once, for the first disk only; later disks are not
                    ' logged.
                    mi_LogIndex += 1
                    ReDim Preserve ms_Log(mi_LogIndex)
                    ms_Log(mi_LogIndex) = "File Specification: " & ls_FileName

                    ' Open the Aux file for the Georgia file
                    If mu_W2Controller.Identifier = cRpIdentifier.MMGA Then
                        ' The Georgia auxiliary file is never counted against disk space and never
                        ' reopened on a disk swap, so it stays one file for the whole run.
                        lfs_FileStreamAux = New IO.FileStream(ls_AuxFileSpecification, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                        lsw_StreamWriterAux = New IO.StreamWriter(lfs_FileStreamAux)
                    End If

                    ' Create the header record.
                    Select Case mu_W2Controller.Identifier
                        ' These identifiers write no header record, although ll_RecordCount is
                        ' still advanced below.
                        Case cRpIdentifier.MMPA, cRpIdentifier.MMCA, cRpIdentifier.MMGA, cRpIdentifier.MMMS, _
                        cRpIdentifier.MMMI, cRpIdentifier.MMMN, cRpIdentifier.MMNJ, cRpIdentifier.MMOR
                        ' Illinois writes its A and B records with Write, so no line break is
                        ' added between or after them and the builders' own text decides the
                        ' layout.
                        Case cRpIdentifier.MMIL
                            lsw_StreamWriter.Write(Process_ICESA_A())
                            lsw_StreamWriter.Write(Process_ICESA_B())
                        ' Utah writes only the B record, on its own line.
                        Case cRpIdentifier.MMUT
                            lsw_StreamWriter.WriteLine(Process_ICESA_B())
                        Case cRpIdentifier.MMAL, cRpIdentifier.MMDC, cRpIdentifier.MMID, _
                        cRpIdentifier.MMMO, cRpIdentifier.MMTX, cRpIdentifier.MMWA
                            ' This group writes the A record and then the B record, each on its
                            ' own line.
                            lsw_StreamWriter.WriteLine(Process_ICESA_A())
                            lsw_StreamWriter.WriteLine(Process_ICESA_B())
                        Case cRpIdentifier.MMME, cRpIdentifier.MMKY, cRpIdentifier.MMOH, _
                        cRpIdentifier.MMTN
                            ' This group writes only the A record.
                            lsw_StreamWriter.WriteLine(Process_ICESA_A())
                        Case Else

                            ' Every remaining identifier, MMWV1W2 included, writes an RA header
                            ' unless the state mark is AL.
                            Select Case ls_RDStateMark
                                Case "AL"   ' Alabama only has one record for the RD, no header and trailer record.
                                Case Else   ' All other companies have one header record for RE records.
                                    lsw_StreamWriter.WriteLine(Process_MMREF_RA())
                            End Select

                    End Select

                    ' Counted for every identifier, even those whose header case above wrote
                    ' nothing.
                    ll_RecordCount += 1
                    ' The count already includes the record just written, so the prompt fires once
                    ' the current file holds ll_RecordSpace records. Example: with a space of 3
                    ' the test is count > 2, so the third record triggers it. On OK the same file
                    ' name is created again on the new disk with no header record, and writing
                    ' carries on. On Cancel the sub returns without the final records or the log
                    ' report, and the Finally below returns to the remembered company.
                    If ll_RecordCount > ll_RecordSpace - 1 Then
                        ' The writer and stream are closed before the prompt so the full disk
                        ' holds a complete file, and DoEvents lets the form repaint before the
                        ' modal box appears.
                        lsw_StreamWriter.Close()
                        lfs_FileStream.Close()
                        System.Windows.Forms.Application.DoEvents()
                        If System.Windows.Forms.MessageBox.Show(ls_DiskCapacityMsg, "Next Disk", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.OK Then
                            ' After OK, the directory of the new disk is read before its space is
                            ' measured again; the returned file list is not kept.
                            ldi_ActiveDirectory = New IO.DirectoryInfo(ls_PathName)
                            ldi_ActiveDirectory.GetFiles()
                            System.Windows.Forms.Application.DoEvents()
                            ll_RecordSpace = AvailableRecordSpace(ls_FileName.Substring(0, 2), li_EmpCount)
                            ' if there is no record space then do not process or open the disk.
                            If ll_RecordSpace = 0 Then
                                Exit Sub
                            End If
                            ll_RecordCount = 0
                            ll_DiskIndex += 1
                            ' The new disk gets the same file name, and writing resumes with the
                            ' next record, with no header repeated.
                            lfs_FileStream = New IO.FileStream(ls_FileName, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                            lsw_StreamWriter = New IO.StreamWriter(lfs_FileStream)
                        Else
                            Exit Sub
                        End If
                    End If

                    ' Zeroed before any company is written; the Missouri and Tennessee patch after
                    ' the Try writes whatever value this holds when the run ends.
                    mc_RTAmount = Decimal.Zero

                    ' Remember the companyid for later.
                    li_CompanyID = go_Company.ID
                    ' Process each selected company.
                    For li_Counter = 0 To li_Process.GetUpperBound(0)
                        li_EmplCount = 0
                        li_EmplCount2 = 0
                        li_ROEmplCount = 0
                        mc_RSWages = Decimal.Zero
                        mc_RSTax = Decimal.Zero
                        ' mu_StateData starts empty for each company, so a company that fails to
                        ' open adds only this fresh value to mu_FTotals at the end of the
                        ' iteration.
                        mu_StateData = New StateDataType
                        ' Open the selected company.
                        le_OpenCoResult = clsCMain.OpenCompany(cEnumB.OpenCoCaller.MagMedia, li_Process(li_Counter), "")
                        ' If company open successful (the company already open counts).
                        If le_OpenCoResult = cEnumB.OpenCoResults.Success _
                         Or le_OpenCoResult = cEnumB.OpenCoResults.SuccessCreated Or le_OpenCoResult = cEnumB.OpenCoResults.AlreadyOpen Then
                            ' Use the current company connection for all queries.
                            lcmd_Command.Connection = go_Company.Connection
                            ' Get list of employees.
                            lar_List = clsRpTX_FormW2.GetList(mu_W2Controller)

                            ' Reset again after the employee list is fetched and before the state
                            ' data calls below fill it for this company.
                            mu_StateData = New StateDataType

                            ' Only the listed identifiers load state data or monthly employment
                            ' figures. California loads monthly employment only, Florida and New
                            ' Jersey load state data only, the others listed load both, and every
                            ' unlisted identifier loads neither.
                            Select Case mu_W2Controller.Identifier
                                Case cRpIdentifier.MMCA 'list MM Employment data.
                                    Call GetMonthlyEmployment(lar_List)
                                Case cRpIdentifier.MMDC 'list MM Employment data.
                                    Call GetStateData("DC")
                                    Call GetMonthlyEmployment(lar_List)
                                Case cRpIdentifier.MMFL
                                    Call GetStateData("FL")
                                Case cRpIdentifier.MMGA 'list MM Employment data.
                                    Call GetStateData("GA")
                                    Call GetMonthlyEmployment(lar_List)
                                Case cRpIdentifier.MMIL 'list MM Employment data.
                                    Call GetStateData("IL")
                                    Call GetMonthlyEmployment(lar_List)
                                Case cRpIdentifier.MMKY 'list MM Employment data.
                                    Call GetStateData("KY")
                                    Call GetMonthlyEmployment(lar_List)
                                Case cRpIdentifier.MMMO 'list MM Employment data.
                                    Call GetStateData("MO")
                                    Call GetMonthlyEmployment(lar_List)
                                Case cRpIdentifier.MMNC 'list MM Employment data.
                                    Call GetStateData("NC")
                                    Call GetMonthlyEmployment(lar_List)
                                Case cRpIdentifier.MMNJ
                                    Call GetStateData("NJ")
                                Case cRpIdentifier.MMOH 'list MM Employment data.
                                    Call GetStateData("OH")
                                    Call GetMonthlyEmployment(lar_List)
                                Case cRpIdentifier.MMTN 'list MM Employment data.
                                    Call GetStateData("TN")
                                    Call GetMonthlyEmployment(lar_List)
                                Case cRpIdentifier.MMTX 'list MM Employment data.
                                    Call GetStateData("TX")
                                    Call GetMonthlyEmployment(lar_List)
                                Case cRpIdentifier.MMWA 'list MM Employment data.
                                    Call GetStateData("WA")
                                    Call GetMonthlyEmployment(lar_List)
                            End Select

                            ' North Carolina and Georgia each write one employer-level record per
                            ' company ahead of the employer record, and Georgia also writes the
                            ' matching line to its auxiliary file.
                            If mu_W2Controller.Identifier = cRpIdentifier.MMNC OrElse mu_W2Controller.Identifier = cRpIdentifier.MMGA Then
                                If mu_W2Controller.Identifier = cRpIdentifier.MMNC Then
                                    lsw_StreamWriter.WriteLine(Process_NC_N())

                                Else
                                    lsw_StreamWriter.WriteLine(Process_GA_N())
                                    lsw_StreamWriterAux.WriteLine(Process_GA_Aux())
                                End If

                                ' This single count covers the main file only, because the
                                ' auxiliary line never counts toward disk space; the rollover that
                                ' follows works as it does after the header.
                                ll_RecordCount += 1
                                If ll_RecordCount > ll_RecordSpace - 1 Then
                                    lsw_StreamWriter.Close()
                                    lfs_FileStream.Close()
                                    System.Windows.Forms.Application.DoEvents()
                                    If System.Windows.Forms.MessageBox.Show(ls_DiskCapacityMsg, "Next Disk", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.OK Then
                                        ldi_ActiveDirectory = New IO.DirectoryInfo(ls_PathName)
                                        ldi_ActiveDirectory.GetFiles()
                                        System.Windows.Forms.Application.DoEvents()
                                        ll_RecordSpace = AvailableRecordSpace(ls_FileName.Substring(0, 2), li_EmpCount)
                                        ' if there is no record space then do not process or open the disk.
                                        If ll_RecordSpace = 0 Then
                                            Exit Sub
                                        End If
                                        ll_RecordCount = 0
                                        ll_DiskIndex += 1
                                        lfs_FileStream = New IO.FileStream(ls_FileName, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                                        lsw_StreamWriter = New IO.StreamWriter(lfs_FileStream)
                                    Else
                                        Exit Sub
                                    End If
                                End If
                            End If

                            ' This is the employer record for each company. Illinois writes ICESA
                            ' E without a line break, the other listed states write it as a line,
                            ' and Michigan and New Jersey use their own builders, New Jersey
                            ' getting the employee list size. Pennsylvania and Georgia write
                            ' nothing, and all others write an RE record, without a line break
                            ' when the mark is AL.
                            Select Case mu_W2Controller.Identifier
                                Case cRpIdentifier.MMAL, cRpIdentifier.MMDC, cRpIdentifier.MMID, cRpIdentifier.MMKY, _
                                cRpIdentifier.MMME, cRpIdentifier.MMMO, cRpIdentifier.MMOH, cRpIdentifier.MMOR, _
                                cRpIdentifier.MMUT, cRpIdentifier.MMTN, cRpIdentifier.MMTX, cRpIdentifier.MMWA
                                    lsw_StreamWriter.WriteLine(Process_ICESA_E())
                                Case cRpIdentifier.MMIL
                                    lsw_StreamWriter.Write(Process_ICESA_E())
                                Case cRpIdentifier.MMMI
                                    lsw_StreamWriter.WriteLine(Process_MI_E())
                                Case cRpIdentifier.MMNJ
                                    lsw_StreamWriter.WriteLine(Process_NJ_M(lar_List.Count))
                                Case cRpIdentifier.MMPA, cRpIdentifier.MMGA
                                Case Else
                                    Select Case ls_RDStateMark
                                        Case "AL"
                                            lsw_StreamWriter.Write(Process_MMREF_RE(ls_RDStateMark))
                                        Case Else
                                            lsw_StreamWriter.WriteLine(Process_MMREF_RE(ls_RDStateMark))
                                    End Select
                            End Select

                            ' Counted for every identifier, Pennsylvania and Georgia included,
                            ' even where nothing was written above.
                            ll_RecordCount += 1
                            ' Each company
                            li_CompanyCount += 1
                            ' ECount counts opened companies across the whole run, and
                            ' li_CompanyCount keeps the same figure locally.
                            .mu_FTotals.ECount += 1
                            If ll_RecordCount > ll_RecordSpace - 1 Then
                                lsw_StreamWriter.Close()
                                lfs_FileStream.Close()
                                System.Windows.Forms.Application.DoEvents()
                                If System.Windows.Forms.MessageBox.Show(ls_DiskCapacityMsg, "Next Disk", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.OK Then
                                    ldi_ActiveDirectory = New IO.DirectoryInfo(ls_PathName)
                                    ldi_ActiveDirectory.GetFiles()
                                    System.Windows.Forms.Application.DoEvents()
                                    ll_RecordSpace = AvailableRecordSpace(ls_FileName.Substring(0, 2), li_EmpCount)
                                    ' if there is no record space then do not process or open the disk.
                                    If ll_RecordSpace = 0 Then
                                        Exit Sub
                                    End If
                                    ll_RecordCount = 0
                                    ll_DiskIndex += 1
                                    lfs_FileStream = New IO.FileStream(ls_FileName, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                                    lsw_StreamWriter = New IO.StreamWriter(lfs_FileStream)
                                Else
                                    Exit Sub
                                End If
                            End If

                            ' Begin a progress sequence.
                            fMain.ProgressStart("Processing Mag-Media:", lar_List.Count)
                            ' Federal totals start fresh for each company and go to that company's
                            ' RT, RU and some ICESA trailers.
                            lu_FTotals = New clsRpTX_FormW2.W2Type

                            ' Process each employee form in the list.
                            For li_EmplPos = 0 To (lar_List.Count - 1)
                                fMain.ProgressUpdate(li_EmplPos, "")
                                lu_W2ListData = CType(lar_List.Item(li_EmplPos), clsRpTX_FormW2.W2ListType)
                                ' GetData fetches the full W-2 figures for the list entry. The
                                ' name is built with the company's name format and an empty fourth
                                ' argument, and it is used only in log messages.
                                lu_W2Data = clsRpTX_FormW2.GetData(lu_W2ListData)
                                ls_W2EmplName = cGen.FormatName(go_Company.NameFormat, lu_W2Data.FirstName, lu_W2Data.MiddleName, lu_W2Data.LastName, "", lu_W2Data.Suffix)
                                ' Routine for RS record state specific treated as UI
                                If ls_RDStateMark = "OH" Then
                                    ' With the OH mark both state slots become OH, so any employee
                                    ' with state wages in either slot passes the OH filter below
                                    ' and is written through the Ohio combined branch.
                                    lu_W2Data.State0 = "OH"
                                    lu_W2Data.State1 = "OH"
                                End If
                                ' An employee without permission is logged as skipped and produces
                                ' no records at all.
                                If lu_W2ListData.PermissionOK = True Then
                                    ' Validation and the RW and RO records apply only to primary
                                    ' entries, while the state and local records further down run
                                    ' for every permitted entry.
                                    If lu_W2Data.IsPrimary = True Then
                                        ' Dashes are removed and outer spaces trimmed before the
                                        ' checks, so a number entered only as dashes counts as
                                        ' missing.
                                        ls_SSAN = lu_W2Data.SSAN.Replace("-", "").Trim()
                                        ' A missing number is logged as an error, but the employee
                                        ' is still written. For Florida alone a substitute is
                                        ' stored in the W-2 data: the first missing number becomes
                                        ' 000000001, the second 000000002, and so on across the
                                        ' whole run.
                                        If ls_SSAN.Length = 0 Then
                                            mi_LogIndex += 1
                                            ReDim Preserve ms_Log(mi_LogIndex)
                                            ms_Log(mi_LogIndex) = "  Error: " & ls_W2EmplName _
                                            & " social security number is missing."
                                            Select Case mu_W2Controller.Identifier
                                                Case cRpIdentifier.MMFL
                                                    li_LocalEmplCount += 1
                                                    lu_W2Data.SSAN = CStr(li_LocalEmplCount).PadLeft(9, "0"c)
                                            End Select

                                        ElseIf SSANCheck(ls_SSAN) = False Then
                                            ' SSANCheck is consulted only when a number is
                                            ' present, and a failure is logged without stopping
                                            ' the employee's records.
                                            mi_LogIndex += 1
                                            ReDim Preserve ms_Log(mi_LogIndex)
                                            ms_Log(mi_LogIndex) = "  Error: " & ls_W2EmplName _
                                             & " social security number is invalid."
                                        End If

                                        ' Each missing address part adds its own log line, and
                                        ' none of them stops the employee's records. Because of
                                        ' Trim, a field holding only spaces counts as missing.
                                        If lu_W2Data.Address.Street1.Trim().Length = 0 Then
                                            mi_LogIndex += 1
                                            ReDim Preserve ms_Log(mi_LogIndex)
                                            ms_Log(mi_LogIndex) = "  Error: " & ls_W2EmplName _
                                             & " delivery address is missing."
                                        End If

                                        If lu_W2Data.Address.City.Trim().Length = 0 Then
                                            mi_LogIndex += 1
                                            ReDim Preserve ms_Log(mi_LogIndex)
                                            ms_Log(mi_LogIndex) = "  Error: " & ls_W2EmplName _
                                             & " city is missing."
                                        End If

                                        If lu_W2Data.Address.State.Trim().Length = 0 Then
                                            mi_LogIndex += 1
                                            ReDim Preserve ms_Log(mi_LogIndex)
                                            ms_Log(mi_LogIndex) = "  Error: " & ls_W2EmplName _
                                             & " state is missing."
                                        End If

                                        If lu_W2Data.Address.PostalCode.Trim().Length = 0 Then
                                            mi_LogIndex += 1
                                            ReDim Preserve ms_Log(mi_LogIndex)
                                            ms_Log(mi_LogIndex) = "  Error: " & ls_W2EmplName _
                                             & " postal code is missing."
                                        End If

                                        ' Write RW records for mag/media processes that use these records.
                                        Select Case mu_W2Controller.Identifier
                                            ' The listed state identifiers write no RW record.
                                            ' Only the remaining identifiers reach Case Else,
                                            ' which writes an RW record unless the mark is AL or
                                            ' LA.
                                            Case cRpIdentifier.MMAL, cRpIdentifier.MMPA, _
                                            cRpIdentifier.MMDC, cRpIdentifier.MMFL, cRpIdentifier.MMGA, cRpIdentifier.MMCA, _
                                            cRpIdentifier.MMID, cRpIdentifier.MMKY, cRpIdentifier.MMIL, _
                                            cRpIdentifier.MMLA, cRpIdentifier.MMME, cRpIdentifier.MMMS, _
                                            cRpIdentifier.MMMI, cRpIdentifier.MMMN, cRpIdentifier.MMMO, _
                                            cRpIdentifier.MMNJ, cRpIdentifier.MMNY, cRpIdentifier.MMOH, _
                                            cRpIdentifier.MMOR, cRpIdentifier.MMUT, cRpIdentifier.MMSC, _
                                            cRpIdentifier.MMTN, cRpIdentifier.MMTX, cRpIdentifier.MMVA, _
                                            cRpIdentifier.MMWA
                                            Case Else
                                                Select Case ls_RDStateMark
                                                    Case "AL", "LA"                 ' Alabama header record already contains employer info.
                                                    Case Else
                                                        lsw_StreamWriter.WriteLine(Process_MMREF_RW(lu_W2Data)) ' Prepare for mag-media file.
                                                End Select

                                                ' The company's federal totals are summed even when
                                                ' the AL or LA mark suppresses the RW text, so the
                                                ' trailers still see the full amounts.
                                                lu_FTotals.FedWages += lu_W2Data.FedWages
                                                lu_FTotals.FedTax += lu_W2Data.FedTax
                                                lu_FTotals.SSWages += lu_W2Data.SSWages
                                                lu_FTotals.SSTax += lu_W2Data.SSTax
                                                lu_FTotals.MedWages += lu_W2Data.MedWages
                                                lu_FTotals.MedTax += lu_W2Data.MedTax
                                                lu_FTotals.SSTips += lu_W2Data.SSTips
                                                lu_FTotals.EIC += lu_W2Data.EIC
                                                lu_FTotals.DependentCare += lu_W2Data.DependentCare
                                                lu_FTotals.Plan401k += lu_W2Data.Plan401k
                                                lu_FTotals.Plan403b += lu_W2Data.Plan403b
                                                lu_FTotals.Plan408k6 += lu_W2Data.Plan408k6
                                                lu_FTotals.Plan457b += lu_W2Data.Plan457b
                                                lu_FTotals.Plan501c18d += lu_W2Data.Plan501c18d
                                                lu_FTotals.HealthSavings += lu_W2Data.HealthSavings
                                                lu_FTotals.NonQual457 += lu_W2Data.NonQual457
                                                lu_FTotals.NonQualNot457 += lu_W2Data.NonQualNot457
                                                lu_FTotals.LifeInsurance += lu_W2Data.LifeInsurance
                                                lu_FTotals.Fed3rdParty += lu_W2Data.Fed3rdParty
                                                lu_FTotals.StockIncome += lu_W2Data.StockIncome
                                                lu_FTotals.CombatPay += lu_W2Data.CombatPay
                                                lu_FTotals.Plan409A_Y += lu_W2Data.Plan409A_Y

                                                ' Both RW counters and the disk count advance even
                                                ' when the RW text was suppressed.
                                                li_EmplCount2 += 1
                                                li_GrandEmplCount += 1
                                                ll_RecordCount += 1
                                                ' Same disk rollover as after the header record,
                                                ' applied after each RW record.
                                                If ll_RecordCount > ll_RecordSpace - 1 Then
                                                    lsw_StreamWriter.Close()
                                                    lfs_FileStream.Close()
                                                    System.Windows.Forms.Application.DoEvents()
                                                    If System.Windows.Forms.MessageBox.Show(ls_DiskCapacityMsg, "Next Disk", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.OK Then
                                                        ldi_ActiveDirectory = New IO.DirectoryInfo(ls_PathName)
                                                        ldi_ActiveDirectory.GetFiles()
                                                        System.Windows.Forms.Application.DoEvents()
                                                        ll_RecordSpace = AvailableRecordSpace(ls_FileName.Substring(0, 2), li_EmpCount)
                                                        ' if there is no record space then do not process or open the disk.
                                                        If ll_RecordSpace = 0 Then
                                                            Exit Sub
                                                        End If
                                                        ll_RecordCount = 0
                                                        ll_DiskIndex += 1
                                                        lfs_FileStream = New IO.FileStream(ls_FileName, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                                                        lsw_StreamWriter = New IO.StreamWriter(lfs_FileStream)
                                                    Else
                                                        Exit Sub
                                                    End If
                                                End If
                                        End Select

                                        ' Write RO records for mag/media processes that use these records.
                                        Select Case mu_W2Controller.Identifier
                                            ' An RO record comes only from identifiers outside
                                            ' this list, and only when the employee's RORequired
                                            ' flag is set. This list differs from the RW list
                                            ' above, so check both when adding an identifier.
                                            Case cRpIdentifier.MMAL, cRpIdentifier.MMPA, cRpIdentifier.MMCA, _
                                              cRpIdentifier.MMDC, cRpIdentifier.MMFL, cRpIdentifier.MMGA, _
                                              cRpIdentifier.MMID, cRpIdentifier.MMKY, cRpIdentifier.MMIL, _
                                              cRpIdentifier.MMLA, cRpIdentifier.MMME, cRpIdentifier.MMMS, _
                                              cRpIdentifier.MMMI, cRpIdentifier.MMMN, cRpIdentifier.MMMO, _
                                              cRpIdentifier.MMNJ, cRpIdentifier.MMNY, cRpIdentifier.MMOH, _
                                              cRpIdentifier.MMUT, cRpIdentifier.MMSC, cRpIdentifier.MMTN, _
                                              cRpIdentifier.MMTX, cRpIdentifier.MMVA, cRpIdentifier.MMWA
                                            Case Else
                                                If lu_W2Data.RORequired = True Then
                                                    Select Case ls_RDStateMark
                                                        Case "AL", "LA"                 ' Alabama header record already contains employer info.
                                                        Case Else
                                                            lsw_StreamWriter.WriteLine(Process_MMREF_RO(lu_W2Data)) ' Prepare for mag-media file.
                                                    End Select

                                                    ' RO-only totals for the company are summed even
                                                    ' when the AL or LA mark suppresses the record text.
                                                    lu_FTotals.AllocatedTips += lu_W2Data.AllocatedTips
                                                    lu_FTotals.MedicalSavings += lu_W2Data.MedicalSavings
                                                    lu_FTotals.Simple += lu_W2Data.Simple
                                                    lu_FTotals.AdoptionCost += lu_W2Data.AdoptionCost
                                                    lu_FTotals.plan409A_Z += lu_W2Data.plan409A_Z

                                                    ' li_ROEmplCount later decides whether the RU
                                                    ' trailer is written for this company.
                                                    li_ROEmplCount += 1
                                                    ll_RecordCount += 1
                                                    If ll_RecordCount > ll_RecordSpace - 1 Then
                                                        lsw_StreamWriter.Close()
                                                        lfs_FileStream.Close()
                                                        System.Windows.Forms.Application.DoEvents()
                                                        If System.Windows.Forms.MessageBox.Show(ls_DiskCapacityMsg, "Next Disk", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.OK Then
                                                            ldi_ActiveDirectory = New IO.DirectoryInfo(ls_PathName)
                                                            ldi_ActiveDirectory.GetFiles()
                                                            System.Windows.Forms.Application.DoEvents()
                                                            ll_RecordSpace = AvailableRecordSpace(ls_FileName.Substring(0, 2), li_EmpCount)
                                                            ' if there is no record space then do not process or open the disk.
                                                            If ll_RecordSpace = 0 Then
                                                                Exit Sub
                                                            End If
                                                            ll_RecordCount = 0
                                                            ll_DiskIndex += 1
                                                            lfs_FileStream = New IO.FileStream(ls_FileName, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                                                            lsw_StreamWriter = New IO.StreamWriter(lfs_FileStream)
                                                        Else
                                                            Exit Sub
                                                        End If
                                                    End If
                                                End If
                                        End Select
                                    End If

                                    ' MMWV1W2 writes RS records filtered by the form's state and
                                    ' local options, and the state UI identifiers write one UI
                                    ' record per qualifying employee.
                                    Select Case mu_W2Controller.Identifier
                                        Case cRpIdentifier.MMWV1W2
                                            ' These flags note that an Ohio combined RS record
                                            ' already covered a slot, so the matching local record
                                            ' is not written again.
                                            Dim lb_Printed0 As Boolean = False
                                            Dim lb_Printed1 As Boolean = False
                                            If .chkState.Checked = True Then

                                                ' A state slot is written when it has wages or tax
                                                ' and the filter allows it: all states, the one
                                                ' state typed in usrState, or the state-specific
                                                ' mark. Example: with rdoStateOne and usrState WV, a
                                                ' State0 of WV with 500 in wages is written, while a
                                                ' State1 of OH with wages is skipped.
                                                If ((lu_W2Data.State0Wages <> Decimal.Zero Or lu_W2Data.State0Tax <> Decimal.Zero) AndAlso _
                                                (.rdoStateAll.Checked = True Or (.rdoStateOne.Checked = True And .usrState.Text = lu_W2Data.State0) Or _
                                                (.rdoStateSpecific.Checked = True And ls_RDStateMark = lu_W2Data.State0))) Then

                                                    ' Alabama RS records are written without a line
                                                    ' break. Ohio uses the combined source and marks
                                                    ' slot 0 as printed, and other states use the plain
                                                    ' State0 source.
                                                    Select Case lu_W2Data.State0
                                                        Case "AL"
                                                            lsw_StreamWriter.Write(Process_MMREF_RS(lu_W2Data, ppRSSource.State0))
                                                        Case "OH"
                                                            lsw_StreamWriter.WriteLine(Process_MMREF_RS(lu_W2Data, ppRSSource.Combo0))
                                                            lb_Printed0 = True
                                                        Case Else
                                                            lsw_StreamWriter.WriteLine(Process_MMREF_RS(lu_W2Data, ppRSSource.State0))
                                                    End Select
                                                    ' Each written state record adds its wages and tax
                                                    ' to both the per-company and the run-wide RS sums.
                                                    li_EmplCount += 1
                                                    mc_RSWages += lu_W2Data.State0Wages
                                                    mc_RSTax += lu_W2Data.State0Tax
                                                    mc_RSWages_Total += lu_W2Data.State0Wages
                                                    mc_RSTax_Total += lu_W2Data.State0Tax
                                                    ll_RecordCount += 1
                                                    If ll_RecordCount > ll_RecordSpace - 1 Then
                                                        lsw_StreamWriter.Close()
                                                        lfs_FileStream.Close()
                                                        System.Windows.Forms.Application.DoEvents()
                                                        If System.Windows.Forms.MessageBox.Show(ls_DiskCapacityMsg, "Next Disk", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.OK Then
                                                            ldi_ActiveDirectory = New IO.DirectoryInfo(ls_PathName)
                                                            ldi_ActiveDirectory.GetFiles()
                                                            System.Windows.Forms.Application.DoEvents()
                                                            ll_RecordSpace = AvailableRecordSpace(ls_FileName.Substring(0, 2), li_EmpCount)
                                                            ' if there is no record space then do not process or open the disk.
                                                            If ll_RecordSpace = 0 Then
                                                                Exit Sub
                                                            End If
                                                            ll_RecordCount = 0
                                                            ll_DiskIndex += 1
                                                            lfs_FileStream = New IO.FileStream(ls_FileName, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                                                            lsw_StreamWriter = New IO.StreamWriter(lfs_FileStream)
                                                        Else
                                                            Exit Sub
                                                        End If
                                                    End If
                                                End If

                                                ' Slot 1 follows the same rules with the State1
                                                ' figures and sets lb_Printed1 for Ohio.
                                                If ((lu_W2Data.State1Wages <> Decimal.Zero Or lu_W2Data.State1Tax <> Decimal.Zero) AndAlso _
                                                (.rdoStateAll.Checked = True Or (.rdoStateOne.Checked = True And .usrState.Text = lu_W2Data.State1) Or _
                                                (.rdoStateSpecific.Checked = True And ls_RDStateMark = lu_W2Data.State1))) Then
                                                    Select Case lu_W2Data.State1
                                                        Case "AL"
                                                            lsw_StreamWriter.Write(Process_MMREF_RS(lu_W2Data, ppRSSource.State1))
                                                        Case "OH"
                                                            lsw_StreamWriter.WriteLine(Process_MMREF_RS(lu_W2Data, ppRSSource.Combo1))
                                                            lb_Printed1 = True
                                                        Case Else
                                                            lsw_StreamWriter.WriteLine(Process_MMREF_RS(lu_W2Data, ppRSSource.State1))
                                                    End Select

                                                    li_EmplCount += 1
                                                    mc_RSWages += lu_W2Data.State1Wages
                                                    mc_RSTax += lu_W2Data.State1Tax
                                                    mc_RSWages_Total += lu_W2Data.State1Wages
                                                    mc_RSTax_Total += lu_W2Data.State1Tax
                                                    ll_RecordCount += 1
                                                    If ll_RecordCount > ll_RecordSpace - 1 Then
                                                        lsw_StreamWriter.Close()
                                                        lfs_FileStream.Close()
                                                        System.Windows.Forms.Application.DoEvents()
                                                        If System.Windows.Forms.MessageBox.Show(ls_DiskCapacityMsg, "Next Disk", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.OK Then
                                                            ldi_ActiveDirectory = New IO.DirectoryInfo(ls_PathName)
                                                            ldi_ActiveDirectory.GetFiles()
                                                            System.Windows.Forms.Application.DoEvents()
                                                            ll_RecordSpace = AvailableRecordSpace(ls_FileName.Substring(0, 2), li_EmpCount)
                                                            ' if there is no record space then do not process or open the disk.
                                                            If ll_RecordSpace = 0 Then
                                                                Exit Sub
                                                            End If
                                                            ll_RecordCount = 0
                                                            ll_DiskIndex += 1
                                                            lfs_FileStream = New IO.FileStream(ls_FileName, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                                                            lsw_StreamWriter = New IO.StreamWriter(lfs_FileStream)
                                                        Else
                                                            Exit Sub
                                                        End If
                                                    End If
                                                End If
                                            End If

                                            ' Local records use the local options, either all
                                            ' localities or the one named in cboLocal.
                                            If .chkLocal.Checked = True Then

                                                If ((lu_W2Data.Local0Wages <> Decimal.Zero Or lu_W2Data.Local0Tax <> Decimal.Zero) AndAlso _
                                                (.rdoLocalAll.Checked = True Or (.rdoLocalOne.Checked = True And .cboLocal.Text = lu_W2Data.Locality0))) Then
                                                    ' When the slot was already written as an Ohio
                                                    ' combined record no local record is added, yet
                                                    ' ll_RecordCount still advances below.
                                                    If lb_Printed0 = False Then
                                                        lsw_StreamWriter.WriteLine(Process_MMREF_RS(lu_W2Data, ppRSSource.Local0))
                                                        li_EmplCount += 1
                                                    End If
                                                    ll_RecordCount += 1
                                                    If ll_RecordCount > ll_RecordSpace - 1 Then
                                                        lsw_StreamWriter.Close()
                                                        lfs_FileStream.Close()
                                                        System.Windows.Forms.Application.DoEvents()
                                                        If System.Windows.Forms.MessageBox.Show(ls_DiskCapacityMsg, "Next Disk", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.OK Then
                                                            ldi_ActiveDirectory = New IO.DirectoryInfo(ls_PathName)
                                                            ldi_ActiveDirectory.GetFiles()
                                                            System.Windows.Forms.Application.DoEvents()
                                                            ll_RecordSpace = AvailableRecordSpace(ls_FileName.Substring(0, 2), li_EmpCount)
                                                            ' if there is no record space then do not process or open the disk.
                                                            If ll_RecordSpace = 0 Then
                                                                Exit Sub
                                                            End If
                                                            ll_RecordCount = 0
                                                            ll_DiskIndex += 1
                                                            lfs_FileStream = New IO.FileStream(ls_FileName, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                                                            lsw_StreamWriter = New IO.StreamWriter(lfs_FileStream)
                                                        Else
                                                            Exit Sub
                                                        End If
                                                    End If
                                                End If

                                                If ((lu_W2Data.Local1Wages <> Decimal.Zero Or lu_W2Data.Local1Tax <> Decimal.Zero) AndAlso _
                                                (.rdoLocalAll.Checked = True Or (.rdoLocalOne.Checked = True And .cboLocal.Text = lu_W2Data.Locality1))) Then
                                                    ' Slot 1 local record, suppressed the same way by
                                                    ' lb_Printed1.
                                                    If lb_Printed1 = False Then
                                                        lsw_StreamWriter.WriteLine(Process_MMREF_RS(lu_W2Data, ppRSSource.Local1))
                                                        li_EmplCount += 1
                                                    End If
                                                    ll_RecordCount += 1
                                                    If ll_RecordCount > ll_RecordSpace - 1 Then
                                                        lsw_StreamWriter.Close()
                                                        lfs_FileStream.Close()
                                                        System.Windows.Forms.Application.DoEvents()
                                                        If System.Windows.Forms.MessageBox.Show(ls_DiskCapacityMsg, "Next Disk", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.OK Then
                                                            ldi_ActiveDirectory = New IO.DirectoryInfo(ls_PathName)
                                                            ldi_ActiveDirectory.GetFiles()
                                                            System.Windows.Forms.Application.DoEvents()
                                                            ll_RecordSpace = AvailableRecordSpace(ls_FileName.Substring(0, 2), li_EmpCount)
                                                            ' if there is no record space then do not process or open the disk.
                                                            If ll_RecordSpace = 0 Then
                                                                Exit Sub
                                                            End If
                                                            ll_RecordCount = 0
                                                            ll_DiskIndex += 1
                                                            lfs_FileStream = New IO.FileStream(ls_FileName, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                                                            lsw_StreamWriter = New IO.StreamWriter(lfs_FileStream)
                                                        Else
                                                            Exit Sub
                                                        End If
                                                    End If
                                                End If
                                            End If

                                        ' Every identifier other than MMWV1W2 reaches this branch;
                                        ' only those in the list write a per-employee state UI
                                        ' record, and the rest write nothing here.
                                        Case Else
                                            Select Case mu_W2Controller.Identifier
                                                Case cRpIdentifier.MMAK, cRpIdentifier.MMAL, _
                                                cRpIdentifier.MMPA, cRpIdentifier.MMCA, cRpIdentifier.MMDC, cRpIdentifier.MMFL, _
                                                cRpIdentifier.MMGA, cRpIdentifier.MMID, cRpIdentifier.MMKY, _
                                                cRpIdentifier.MMIL, cRpIdentifier.MMLA, cRpIdentifier.MMME, _
                                                cRpIdentifier.MMMS, cRpIdentifier.MMMI, cRpIdentifier.MMMN, _
                                                cRpIdentifier.MMMO, cRpIdentifier.MMNC, cRpIdentifier.MMNJ, _
                                                cRpIdentifier.MMNY, cRpIdentifier.MMOH, cRpIdentifier.MMOR, _
                                                cRpIdentifier.MMUT, cRpIdentifier.MMSC, cRpIdentifier.MMTN, _
                                                cRpIdentifier.MMTX, cRpIdentifier.MMVA, cRpIdentifier.MMWA
                                                    ' An employee is included only with nonzero UI total
                                                    ' wages, except that California and New York include
                                                    ' every permitted employee.
                                                    If lu_W2Data.UITotalWages <> Decimal.Zero _
                                                     Or mu_W2Controller.Identifier = cRpIdentifier.MMCA _
                                                     Or mu_W2Controller.Identifier = cRpIdentifier.MMNY Then

                                                        ' State and Local RS records.
                                                        Select Case mu_W2Controller.Identifier
                                                            ' These groups differ in the totals they touch. This
                                                            ' first group also counts the record in both RW
                                                            ' counters, Illinois and Ohio raise
                                                            ' mu_FTotals.SCount, and the DC group adds to SCount
                                                            ' and GrossWages. Georgia, Michigan and New Jersey
                                                            ' add nothing beyond the shared sums below.
                                                            Case cRpIdentifier.MMAL, cRpIdentifier.MMID, cRpIdentifier.MMKY, _
                                                             cRpIdentifier.MMTN
                                                                lsw_StreamWriter.WriteLine(Process_ICESA_S(lu_W2Data))
                                                                lu_FTotals.UITotalWages += lu_W2Data.UITotalWages
                                                                li_EmplCount2 += 1
                                                                li_GrandEmplCount += 1
                                                            Case cRpIdentifier.MMGA
                                                                lsw_StreamWriter.WriteLine(Process_GA_Y(lu_W2Data))
                                                            Case cRpIdentifier.MMIL
                                                                ' Illinois writes its S records without a line
                                                                ' break, like its other records.
                                                                lsw_StreamWriter.Write(Process_ICESA_S(lu_W2Data))
                                                                .mu_FTotals.SCount += 1
                                                            Case cRpIdentifier.MMDC, cRpIdentifier.MMME, cRpIdentifier.MMMO, _
                                                             cRpIdentifier.MMOR, cRpIdentifier.MMTX
                                                                lsw_StreamWriter.WriteLine(Process_ICESA_S(lu_W2Data))
                                                                lu_FTotals.UITotalWages += lu_W2Data.UITotalWages
                                                                li_EmplCount2 += 1
                                                                .mu_FTotals.SCount += 1
                                                                .mu_FTotals.GrossWages += lu_W2Data.UITotalWages
                                                            Case cRpIdentifier.MMMI
                                                                lsw_StreamWriter.WriteLine(Process_MI_S(lu_W2Data))
                                                            Case cRpIdentifier.MMNJ
                                                                lsw_StreamWriter.WriteLine(Process_NJ_B(lu_W2Data))
                                                            Case cRpIdentifier.MMOH
                                                                lsw_StreamWriter.WriteLine(Process_ICESA_S(lu_W2Data))
                                                                lu_FTotals.UITotalWages += lu_W2Data.UITotalWages
                                                                .mu_FTotals.SCount += 1
                                                            Case cRpIdentifier.MMUT, cRpIdentifier.MMWA
                                                                lsw_StreamWriter.WriteLine(Process_ICESA_S(lu_W2Data))
                                                                lu_FTotals.UITotalWages += lu_W2Data.UITotalWages
                                                            ' Every other listed identifier writes an RS record
                                                            ' from the StateUI source.
                                                            Case Else
                                                                'state UI
                                                                lsw_StreamWriter.WriteLine(Process_MMREF_RS(lu_W2Data, ppRSSource.StateUI)) ' Prepare for mag-media file.
                                                        End Select
                                                        ' Shared by every branch above: the RS and state UI
                                                        ' counts rise, and the company's state sums collect
                                                        ' the UI figures and slot-0 withholding. Employees
                                                        ' is overwritten with the running count, so after
                                                        ' three such employees it holds 3.
                                                        li_EmplCount += 1
                                                        li_MMCount += 1
                                                        mu_StateData.UISubjectWages += lu_W2Data.UITotalWages
                                                        mu_StateData.UITaxableWages += lu_W2Data.UITaxableWages
                                                        mu_StateData.UIExemptWages += lu_W2Data.UIExemptWages
                                                        mu_StateData.WHWages += lu_W2Data.State0Wages
                                                        mu_StateData.WHTax += lu_W2Data.State0Tax
                                                        mu_StateData.Employees = li_EmplCount
                                                        ll_RecordCount += 1
                                                        If ll_RecordCount > ll_RecordSpace - 1 Then
                                                            lsw_StreamWriter.Close()
                                                            lfs_FileStream.Close()
                                                            System.Windows.Forms.Application.DoEvents()
                                                            If System.Windows.Forms.MessageBox.Show(ls_DiskCapacityMsg, "Next Disk", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.OK Then
                                                                ldi_ActiveDirectory = New IO.DirectoryInfo(ls_PathName)
                                                                ldi_ActiveDirectory.GetFiles()
                                                                System.Windows.Forms.Application.DoEvents()
                                                                ll_RecordSpace = AvailableRecordSpace(ls_FileName.Substring(0, 2), li_EmpCount)
                                                                ' if there is no record space then do not process or open the disk.
                                                                If ll_RecordSpace = 0 Then
                                                                    Exit Sub
                                                                End If
                                                                ll_RecordCount = 0
                                                                ll_DiskIndex += 1

                                                                lfs_FileStream = New IO.FileStream(ls_FileName, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                                                                lsw_StreamWriter = New IO.StreamWriter(lfs_FileStream)
                                                            Else
                                                                Exit Sub
                                                            End If
                                                        End If
                                                    End If
                                            End Select
                                    End Select
                                Else
                                    ' Skipped employees appear only in the log and leave every
                                    ' count and total unchanged.
                                    mi_LogIndex += 1
                                    ReDim Preserve ms_Log(mi_LogIndex)
                                    ms_Log(mi_LogIndex) = "  Skipped: " & ls_W2EmplName _
                                     & " NO PERMISSION."
                                End If
                            Next li_EmplPos

                            ' Print the final state record for each company.
                            Select Case mu_W2Controller.Identifier
                                ' These identifiers write no company trailer and advance no count
                                ' here.
                                Case cRpIdentifier.MMPA, cRpIdentifier.MMGA, cRpIdentifier.MMLA, cRpIdentifier.MMMS, _
                                cRpIdentifier.MMMN, cRpIdentifier.MMMI, cRpIdentifier.MMNJ, cRpIdentifier.MMNY, cRpIdentifier.MMOR
                                Case cRpIdentifier.MMAL  'Alabama
                                    ' Alabama's company trailer takes the RW count.
                                    lsw_StreamWriter.WriteLine(Process_AL_T(lu_FTotals, li_EmplCount2))
                                    ll_RecordCount += 1
                                Case cRpIdentifier.MMCA  'California
                                    lsw_StreamWriter.WriteLine(Process_CA_RST())
                                    ll_RecordCount += 1
                                Case cRpIdentifier.MMIL  'Illinois
                                    ' Illinois writes its ICESA T trailer without a line break and
                                    ' counts it.
                                    lsw_StreamWriter.Write(Process_ICESA_T(lu_FTotals, li_EmplCount))
                                    ll_RecordCount += 1
                                Case cRpIdentifier.MMDC, cRpIdentifier.MMID, cRpIdentifier.MMKY, _
                                cRpIdentifier.MMME, cRpIdentifier.MMMO, cRpIdentifier.MMOH, _
                                cRpIdentifier.MMUT, cRpIdentifier.MMTN, cRpIdentifier.MMTX, cRpIdentifier.MMWA
                                    ' This group writes an ICESA T trailer with the RS count but
                                    ' does not advance ll_RecordCount.
                                    lsw_StreamWriter.WriteLine(Process_ICESA_T(lu_FTotals, li_EmplCount))
                                Case cRpIdentifier.MMSC
                                    ' South Carolina's RT takes the RS count and the state mark.
                                    lsw_StreamWriter.WriteLine(Process_MMREF_RT(lu_FTotals, li_EmplCount, ls_RDStateMark))
                                    ll_RecordCount += 1
                                Case cRpIdentifier.MMVA
                                    ' Virginia writes its RT only when the all-companies option is
                                    ' in effect.
                                    If me_CoOption = cEnumB.MMCoOption.All Then
                                        lsw_StreamWriter.WriteLine(Process_MMREF_RT(lu_FTotals, li_EmplCount2, ls_RDStateMark))
                                        ll_RecordCount += 1
                                    End If
                                Case Else
                                    ' Other identifiers write an RT with the RW count, suppressed
                                    ' for AL or LA but always counted.
                                    Select Case ls_RDStateMark   'general t record output
                                        Case "AL", "LA"                 ' Alabama header record already contains employer info.
                                        Case Else
                                            lsw_StreamWriter.WriteLine(Process_MMREF_RT(lu_FTotals, li_EmplCount2, ls_RDStateMark)) ' Prepare for mag-media file.
                                    End Select
                                    ll_RecordCount += 1
                            End Select

                            If ll_RecordCount > ll_RecordSpace - 1 Then
                                lsw_StreamWriter.Close()
                                lfs_FileStream.Close()
                                System.Windows.Forms.Application.DoEvents()
                                If System.Windows.Forms.MessageBox.Show(ls_DiskCapacityMsg, "Next Disk", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.OK Then
                                    ldi_ActiveDirectory = New IO.DirectoryInfo(ls_PathName)
                                    ldi_ActiveDirectory.GetFiles()
                                    System.Windows.Forms.Application.DoEvents()
                                    ll_RecordSpace = AvailableRecordSpace(ls_FileName.Substring(0, 2), li_EmpCount)
                                    ' if there is no record space then do not process or open the disk.
                                    If ll_RecordSpace = 0 Then
                                        Exit Sub
                                    End If
                                    ll_RecordCount = 0
                                    ll_DiskIndex += 1
                                    lfs_FileStream = New IO.FileStream(ls_FileName, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                                    lsw_StreamWriter = New IO.StreamWriter(lfs_FileStream)
                                Else
                                    Exit Sub
                                End If
                            End If

                            ' For the RU-type trailer, New York writes its own RU from the RS
                            ' count. Only identifiers absent from every case list here, MMWV1W2
                            ' among them, write an MMREF RU, and only when the company had RO
                            ' records.
                            Select Case mu_W2Controller.Identifier
                                Case cRpIdentifier.MMAL, cRpIdentifier.MMPA, cRpIdentifier.MMCA, cRpIdentifier.MMDC, _
                                cRpIdentifier.MMFL, cRpIdentifier.MMGA, cRpIdentifier.MMID, cRpIdentifier.MMIL, _
                                cRpIdentifier.MMKY, cRpIdentifier.MMLA, cRpIdentifier.MMME, cRpIdentifier.MMMS, _
                                cRpIdentifier.MMMI, cRpIdentifier.MMMN, cRpIdentifier.MMMO, cRpIdentifier.MMNJ, _
                                cRpIdentifier.MMOH, cRpIdentifier.MMOR, cRpIdentifier.MMUT, cRpIdentifier.MMSC, _
                                cRpIdentifier.MMTN, cRpIdentifier.MMTX, cRpIdentifier.MMWA
                                Case cRpIdentifier.MMNY
                                    lsw_StreamWriter.WriteLine(Process_NY_RU(li_EmplCount))
                                    ll_RecordCount += 1
                                Case cRpIdentifier.MMTX, cRpIdentifier.MMVA
                                Case Else
                                    If li_ROEmplCount > 0 Then
                                        Select Case ls_RDStateMark
                                            Case "AL", "LA"                 ' Alabama header record already contains employer info.
                                            Case Else
                                                lsw_StreamWriter.WriteLine(Process_MMREF_RU(lu_FTotals, li_ROEmplCount))
                                        End Select
                                        ll_RecordCount += 1
                                    End If
                            End Select

                            If ll_RecordCount > ll_RecordSpace - 1 Then
                                lsw_StreamWriter.Close()
                                lfs_FileStream.Close()
                                System.Windows.Forms.Application.DoEvents()
                                If System.Windows.Forms.MessageBox.Show(ls_DiskCapacityMsg, "Next Disk", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.OK Then
                                    ldi_ActiveDirectory = New IO.DirectoryInfo(ls_PathName)
                                    ldi_ActiveDirectory.GetFiles()
                                    System.Windows.Forms.Application.DoEvents()
                                    ll_RecordSpace = AvailableRecordSpace(ls_FileName.Substring(0, 2), li_EmpCount)
                                    ' if there is no record space then do not process or open the disk.
                                    If ll_RecordSpace = 0 Then
                                        Exit Sub
                                    End If
                                    ll_RecordCount = 0
                                    ll_DiskIndex += 1
                                    lfs_FileStream = New IO.FileStream(ls_FileName, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                                    lsw_StreamWriter = New IO.StreamWriter(lfs_FileStream)
                                Else
                                    Exit Sub
                                End If
                            End If

                            ' The per-company counts are logged after the company's trailers.
                            mi_LogIndex += 1
                            ReDim Preserve ms_Log(mi_LogIndex)
                            ms_Log(mi_LogIndex) = "  Total RW records: " & li_EmplCount2
                            mi_LogIndex += 1
                            ReDim Preserve ms_Log(mi_LogIndex)
                            ms_Log(mi_LogIndex) = "  Total RS records: " & li_EmplCount
                        End If

                        ' Company state sums roll into the run-wide mu_FTotals after each company,
                        ' including one that failed to open. For the DC group, GrossWages has also
                        ' been receiving per-employee UI wages directly.
                        .mu_FTotals.GrossWages += mu_StateData.GrossWages
                        .mu_FTotals.UISubjectWages += mu_StateData.UISubjectWages
                        .mu_FTotals.UIExcessWages += mu_StateData.UIExcessWages
                        .mu_FTotals.UITaxableWages += mu_StateData.UITaxableWages
                        .mu_FTotals.Month1 += mu_StateData.Month1
                        .mu_FTotals.Month2 += mu_StateData.Month2
                        .mu_FTotals.Month3 += mu_StateData.Month3
                    Next li_Counter

                    ' A blank entry separates the per-company lines from the grand total in the
                    ' report.
                    mi_LogIndex += 1
                    ReDim Preserve ms_Log(mi_LogIndex)
                    ms_Log(mi_LogIndex) = ""
                    mi_LogIndex += 1
                    ReDim Preserve ms_Log(mi_LogIndex)
                    ms_Log(mi_LogIndex) = "Grand Total RW records: " & li_GrandEmplCount

                    ' Print the final record.
                    Select Case mu_W2Controller.Identifier
                        ' These identifiers write no final record.
                        Case cRpIdentifier.MMCA, cRpIdentifier.MMGA, cRpIdentifier.MMKY, _
                        cRpIdentifier.MMMS, cRpIdentifier.MMMI, cRpIdentifier.MMMN, _
                        cRpIdentifier.MMNJ, cRpIdentifier.MMOR, cRpIdentifier.MMUT
                        Case cRpIdentifier.MMIL   'Illinois
                            ' Illinois ends with an F record and no line break.
                            lsw_StreamWriter.Write(Process_ICESA_F())
                        Case cRpIdentifier.MMDC, cRpIdentifier.MMID, cRpIdentifier.MMME, _
                        cRpIdentifier.MMMO, cRpIdentifier.MMTN, cRpIdentifier.MMTX
                            lsw_StreamWriter.WriteLine(Process_ICESA_F())
                        Case cRpIdentifier.MMAL  'Alabama
                            ' Alabama's final record takes the run-wide RW count.
                            lsw_StreamWriter.WriteLine(Process_AL_F(li_GrandEmplCount))
                        Case cRpIdentifier.MMSC
                            ' South Carolina's RF takes li_MMCount, the run-wide count of state UI
                            ' records, and ends without a line break.
                            lsw_StreamWriter.Write(Process_MMREF_RF(li_MMCount, ls_RDStateMark))
                        Case cRpIdentifier.MMOH, cRpIdentifier.MMWA
                            lsw_StreamWriter.Write(Process_ICESA_F())
                        ' All others write an RF with the run-wide RW count unless the mark is AL
                        ' or LA, and like the other Write calls it ends without a line break.
                        Case Else
                            Select Case ls_RDStateMark
                                Case "AL", "LA"                 ' Alabama header record already contains employer info.
                                Case Else
                                    lsw_StreamWriter.Write(Process_MMREF_RF(li_GrandEmplCount, ls_RDStateMark)) ' Prepare for mag-media file.
                            End Select
                    End Select

                    ' The main writer is closed here so the file is complete before zipping and
                    ' before the Missouri and Tennessee patch reopens it.
                    lsw_StreamWriter.Close()
                    If mu_W2Controller.Identifier = cRpIdentifier.MMGA Then
                        lsw_StreamWriterAux.Close()
                    End If
                    ' Reopens the company that was current before the run, and the Finally block
                    ' repeats this only if a different company is still open.
                    clsCMain.OpenCompany(cEnumB.OpenCoCaller.MagMediaReturn, li_CompanyID, "")

                    ' For Georgia only, the data file in the common folder is zipped into the path
                    ' given by cboDisk and txtFile, leaving folder names out of the archive. The
                    ' item is quoted so a path with spaces stays one item, and a failed result
                    ' shows a message while the run still goes on to the report.
                    If go_RpController.Identifier = cRpIdentifier.MMGA Then
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        lo_CDZip = New CDZipNET
                        lo_CDZip.QuietFlag = True
                        lo_CDZip.ZIPFile = (.cboDisk.Text & .txtFile.Text)
                        lo_CDZip.NoDirectoryNamesFlag = True
                        lo_CDZip.NoDirectoryEntriesFlag = True
                        lo_CDZip.MultiVolumeControl = CDZipNET.MULTIVOLCONTROL.DZNOFORCE
                        lo_CDZip.ItemList = """" + ls_FileName + """"
                        lo_CDZip.ActionDZ = 4
                        le_ZipResults = lo_CDZip.ErrorCode
                        If le_ZipResults <> CDZipNET.ZIPRESPONSE.OK Then
                            MessageBox.Show("Unable Zip the File: " & lo_CDZip.ZIPFile, "Zip Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                    End If

                    ' The form is pushed on the form stack before the log report is built from
                    ' ms_Log and displayed.
                    go_FormStack.Push(Me)
                    lc_Report = New clsRpController(cRpIdentifier.RptExtra02, "**", 0, Nothing)
                    lc_Report.Generate(lc_Report, ms_Log)
                    lc_Report.Display()
                    fMain.ProgressEnd()

                Catch liex_IOException
                    ' This exception is thrown whenever no disk is in the drive.
                    ls_DiskCapacityMsg = "The file could not be opened.  This could be because there is no disk " & vbCrLf
                    ls_DiskCapacityMsg = ls_DiskCapacityMsg & "in the drive or because the disk is write protected.  " & vbCrLf
                    ls_DiskCapacityMsg = ls_DiskCapacityMsg & "Check the drive and try again." & vbCrLf & vbCrLf
                    ls_DiskCapacityMsg = ls_DiskCapacityMsg & "File: " & ls_FileName
                    ' The file name is appended so the user can see which path failed. The run
                    ' then stops, and Finally still closes the writers and restores the company.
                    MessageBox.Show(ls_DiskCapacityMsg, "Drive Not Ready", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    System.Windows.Forms.Application.DoEvents()
                    Exit Sub
                Catch lex_Exception
                    ' Any other failure shows the full exception text and ends the run the same
                    ' way.
                    MessageBox.Show(lex_Exception.ToString)
                    Exit Sub
                Finally
                    Try
                        ' Closing can throw if the writer was never created, and such failures are
                        ' swallowed so the company restore below still runs.
                        lsw_StreamWriter.Close()
                    Catch lex_CloseException As Exception
                    End Try
                    Try
                        If lsw_StreamWriterAux IsNot Nothing Then lsw_StreamWriterAux.Close()
                    Catch lex_CloseAuxException As Exception
                    End Try
                    ' Returns to the remembered company if the run stopped in another one.
                    If li_CompanyID <> 0 AndAlso go_Company.ID <> li_CompanyID Then
                        clsCMain.OpenCompany(cEnumB.OpenCoCaller.MagMediaReturn, li_CompanyID, "")
                    End If
                    ' The cursor goes back to the default on every path that entered the Try.
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                End Try

                ' Missouri and Tennessee carry an amount that is known only after every company
                ' has been written, so it is patched into the closed file here rather than written
                ' with the records. Any Exit Sub inside the Try or its Catch blocks returns before
                ' this point, so a cancelled or failed run or one with no record space gets no patch.
                Select Case mu_W2Controller.Identifier
                    ' Only runs that reached the end of the Try get here. mc_RTAmount is formatted
                    ' with two decimals, its point is removed and it is zero-padded to 13
                    ' characters.
                    Case cRpIdentifier.MMMO, cRpIdentifier.MMTN
                        li_FileNumber = FreeFile()
                        ' Example: 1234.5 formats as 1234.50, becomes 123450 without the point,
                        ' and pads to 0000000123450.
                        ls_RTAmount = Format(mc_RTAmount, "0.00")
                        ' remove decimal point from string and pad to the left with zero's
                        ls_RTAmount = ls_RTAmount.Replace(".", "").PadLeft(13, "0"c)
                        ' Binary mode opens the existing file without truncating it, so only the
                        ' bytes written here change. Each of the 13 characters goes to byte
                        ' position 230 plus li_Loop, counted from 1, which covers positions 230
                        ' through 242. ls_FileName names the last file created, so on a multi-disk
                        ' run only the final disk is patched.
                        FileOpen(li_FileNumber, ls_FileName, OpenMode.Binary)
                        For li_Loop = 0 To 12
                            FilePut(li_FileNumber, CChar(ls_RTAmount.Substring(li_Loop, 1)), 230 + li_Loop)
                        Next
                        ' FileClose takes an array of file numbers, so the single number is
                        ' wrapped in a one-element array.
                        Dim lfni_File(0) As Integer
                        lfni_File(0) = li_FileNumber
                        FileClose(lfni_File)
                End Select
            End If
        End With
    End Sub

End Class
