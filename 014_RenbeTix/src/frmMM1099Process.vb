' Builds a fixed-width Form 1099 information-return file and writes it to a chosen drive,
' splitting it across disks when one fills. The data comes either from the open company or from
' every active company marked for inclusion. The form's options load when it opens and are saved
' before each run and on close. Process writes one T record; then, for each company, one A record
' per distinct form type, that type's B records and a C totals record; then one F record. The
' record builders share form-level state: a running sequence number started by the T record,
' control totals zeroed by each A record and summed by the B records, record counts, and a string
' log that becomes the closing report. Because of that shared state the builders must run in T, A,
' B, C, F order.
Imports System.IO
Imports RenbeTix.Support

Public Class frmMM1099Process
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The caller's company option is kept for Process. SingleCo limits the run to the company that
    ''' is open now. Any other value makes Process query every active company whose MMInclude flag
    ''' is set.
    ''' </summary>
    Public Sub New(ByVal ae_MMCoOption As cEnumB.MMCoOption)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        me_CoOption = ae_MMCoOption
    End Sub

#End Region

#Region " Variables "

    ''' <summary>
    ''' Company option from the constructor, read once at the start of each run to choose how the
    ''' company id list is built.
    ''' </summary>
    Private me_CoOption As cEnumB.MMCoOption

    ''' <summary>
    ''' Index of the last filled slot in ms_Log. Every append first increments it and then resizes
    ''' the array with ReDim Preserve, so the array length always equals this index plus one.
    ''' </summary>
    Private mi_LogIndex As Integer
    ''' <summary>
    ''' Lines of the run log, with a header in slot 0. Process adds file, company and total lines,
    ''' and the record builders add errors and warnings. The whole array is handed to the report
    ''' shown at the end of a run.
    ''' </summary>
    Private ms_Log() As String

    ''' <summary>
    ''' File type read back from the saved setting by Process_T: Original, Replacement or Test.
    ''' Process_A reads it later for its original and replacement indicators, so it is only current
    ''' once a T record has been built in the same run.
    ''' </summary>
    Private ms_FileType As String
    ''' <summary>
    ''' Running sequence number written at offset 499 of every record as eight zero-filled digits.
    ''' Process_T sets it to 1, and each A, B, C and F builder adds one before writing it. It
    ''' therefore runs on without a break across companies and across disks.
    ''' </summary>
    Private mi_SequenceNumber As Integer
    ''' <summary>
    ''' Number of A records written in the whole run. It is reported in the F record and in the
    ''' final log line.
    ''' </summary>
    Private mi_ACount As Integer
    ''' <summary>
    ''' Number of B records written in the whole run. Each B builder adds one, and the F record
    ''' reports the sum.
    ''' </summary>
    Private mi_BCount As Integer
    ''' <summary>
    ''' Set by any B builder. Process clears it for each company and then uses it to choose between
    ''' per-type total lines and the no-records line in the log.
    ''' </summary>
    Private mb_IsSomeBs As Boolean
    ''' <summary>
    ''' Per-company B counts by form type. Process resets them when each company starts and passes
    ''' the matching one to Process_C. Because the form type query returns each type at most once
    ''' per company, each count covers exactly one A-to-C block.
    ''' </summary>
    Private mi_BCount_MISC, mi_BCount_DIV, mi_BCount_INT, mi_BCount_R As Integer

#End Region

#Region " Structures "

    ''' <summary>
    ''' Fourteen running payment totals, Total1 to Total9 and then TotalA to TotalE. They match the
    ''' fourteen twelve-digit amount slots of a B record, at offsets 54, 66 and so on up to 210, and
    ''' the fourteen eighteen-digit slots of the C record. Process_A replaces it with a zeroed
    ''' instance, each B builder adds its amounts, and Process_C writes them out.
    ''' </summary>
    Private Structure ControlTotalsType
        Dim Total1 As Decimal
        Dim Total2 As Decimal
        Dim Total3 As Decimal
        Dim Total4 As Decimal
        Dim Total5 As Decimal
        Dim Total6 As Decimal
        Dim Total7 As Decimal
        Dim Total8 As Decimal
        Dim Total9 As Decimal
        Dim TotalA As Decimal
        Dim TotalB As Decimal
        Dim TotalC As Decimal
        Dim TotalD As Decimal
        Dim TotalE As Decimal
    End Structure

#End Region

#Region " Variables "

    Private mu_ControlTotals As ControlTotalsType

#End Region

#Region " Events "

    ''' <summary>
    ''' Restores the last saved choices into the controls. A missing setting falls back to its
    ''' default: Original file type, drive A:\, file name IRSTAX, media number 1 and prior year off.
    ''' </summary>
    Private Sub frmMM1099Process_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ls_DiskDrive, ls_MediaNumber As String

        Dim li_Disk As Integer

        'Get the FileType.
        ls_DiskDrive = go_Program.GetSetting("Form 1099 Mag Media", "File Type", "Original")
        ' Any stored value other than Replacement or Test, an unexpected one included, selects
        ' Original.
        Select Case ls_DiskDrive
            Case "Replacement"
                rdoReplacement.Checked = True
            Case "Test"
                rdoTest.Checked = True
            Case Else
                rdoOriginal.Checked = True
        End Select

        ' The replacement character is restored whatever the file type.
        ' rdoReplacement_CheckedChanged controls whether it can be edited.
        txtReplacement.Text = go_Program.GetSetting("Form 1099 Mag Media", "Replacement Character", "")


        'Get the disk drive, and add the drives, to the drop down combobox.
        ls_DiskDrive = go_Program.GetSetting("Form 1099 Mag Media", "Disk Drive", "A:\")

        ' Each logical drive root, such as C:\, is added to the list, and the one whose text
        ' equals the saved drive is selected. The comparison is exact text, so a saved value
        ' without its trailing backslash selects nothing.
        For li_Disk = 0 To Directory.GetLogicalDrives.GetUpperBound(0)
            cboDisk.Items.Add(Directory.GetLogicalDrives()(li_Disk))
            If Directory.GetLogicalDrives()(li_Disk) = ls_DiskDrive Then cboDisk.SelectedIndex = li_Disk
        Next li_Disk

        ' When the saved drive is not in the list, the first drive is chosen. cboDisk.Text then
        ' holds a drive root whenever any drive exists, and Process and the viewer build the file
        ' path from it.
        If cboDisk.Items.Count > 0 AndAlso cboDisk.SelectedIndex = -1 Then
            cboDisk.SelectedIndex = 0
        End If

        txtFile.Text = go_Program.GetSetting("Form 1099 Mag Media", "File Name", "IRSTAX")
        ' The file name can be edited only in tech support mode. Otherwise the box is read-only
        ' and skipped by the Tab key.
        txtFile.ReadOnly = Not (go_Program.TechSupport)
        txtFile.TabStop = go_Program.TechSupport

        ls_MediaNumber = go_Program.GetSetting("Form 1099 Mag Media", "Media Number", "1")
        ' Zero-pads the number to six digits, so 1 becomes 000001. A value already six digits or
        ' longer is left unchanged.
        ls_MediaNumber = ls_MediaNumber.PadLeft(6, "0")
        txtMediaNumber.Text = ls_MediaNumber

        ' CBool accepts both the default text 0 and the True or False text that Save writes for
        ' this setting.
        chkPriorYear.Checked = CBool(go_Program.GetSetting("Form 1099 Mag Media", "Prior Year", "0"))
    End Sub

    ''' <summary>
    ''' Writes every option back to the program settings. btnCreate calls it before Process because
    ''' Process_T and Process_A read the file type, replacement character, media number and prior
    ''' year flag from these settings, not from the controls.
    ''' </summary>
    Private Sub Save()
        Dim ls_DiskDrive As String

        If rdoReplacement.Checked Then
            ls_DiskDrive = "Replacement"
        ElseIf rdoTest.Checked Then
            ls_DiskDrive = "Test"
        Else
            ls_DiskDrive = "Original"
        End If
        go_Program.SaveSetting("Form 1099 Mag Media", "File Type", ls_DiskDrive)

        go_Program.SaveSetting("Form 1099 Mag Media", "Replacement Character", txtReplacement.Text)
        ' The drive is saved as the combo text, which the next Load compares with the drive list.
        go_Program.SaveSetting("Form 1099 Mag Media", "Disk Drive", cboDisk.Text)
        go_Program.SaveSetting("Form 1099 Mag Media", "File Name", txtFile.Text)
        go_Program.SaveSetting("Form 1099 Mag Media", "Media Number", txtMediaNumber.Text)

        ' Stored as True or False text, which Load and Process_T turn back into a Boolean with
        ' CBool.
        go_Program.SaveSetting("Form 1099 Mag Media", "Prior Year", CStr(chkPriorYear.Checked))
    End Sub

    ''' <summary>
    ''' Settings are saved on every close, including the close that follows a run, and then the
    ''' shared form stack is popped.
    ''' </summary>
    Private Sub frmMM1099Process_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Save()

        go_FormStack.Pop()
    End Sub

    ''' <summary>
    ''' Shows the transmitter dialog modally; this form waits until it is closed.
    ''' </summary>
    Private Sub btnTransmitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransmitter.Click
        Dim lfrm_Transmitter As frmMM1099Transmitter
        lfrm_Transmitter = New frmMM1099Transmitter
        lfrm_Transmitter.ShowDialog()
    End Sub

    ''' <summary>
    ''' Saves first so the run reads the current choices, then runs the whole export and closes the
    ''' form. The Closing handler saves once more.
    ''' </summary>
    Private Sub btnCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreate.Click
        Save()

        Process()

        Close()
    End Sub

    ''' <summary>
    ''' Opens the output file in Notepad, using the same drive-plus-name path that Process writes
    ''' to; for example, C:\ and IRSTAX give C:\IRSTAX. If the process cannot be started, a warning
    ''' box appears and no exception leaves the handler.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Dim ls_Viewer As String
        Dim lo_Process As System.Diagnostics.Process

        ls_Viewer = cboDisk.Text & txtFile.Text

        Try
            lo_Process = New System.Diagnostics.Process
            lo_Process.StartInfo.FileName = "Notepad"
            lo_Process.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            lo_Process.StartInfo.Arguments = ls_Viewer
            lo_Process.Start()
        Catch ex As Exception
            MessageBox.Show("Unable to run the viewer.", "Invalid Viewer File Name", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub btnJournal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJournal.Click
        Dim lrp_Report As clsRpController

        ' The form is pushed onto the shared form stack before the report is generated and
        ' displayed, the same as the other report buttons and the end of a run.
        go_FormStack.Push(Me)

        ' The journal report is built with empty text, zero and no extra data, then generated from
        ' itself and displayed.
        lrp_Report = New clsRpController(cEnumR.RpIdentifier.MiscTaxForm1099Journal, "", 0, Nothing)
        lrp_Report.Generate(lrp_Report)
        lrp_Report.Display()
    End Sub

    Private Sub btnForm4804_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnForm4804.Click
        Dim lrp_Report As clsRpController

        go_FormStack.Push(Me)

        ' Same steps as the journal button, with the Form 4804 report identifier.
        lrp_Report = New clsRpController(cEnumR.RpIdentifier.MiscTaxForm4804, "", 0, Nothing)
        lrp_Report.Generate(lrp_Report)
        lrp_Report.Display()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' The F1 request is marked handled so no other help handling runs for it, then the same topic
    ''' as the Help button is shown.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

#End Region

#Region " Private Procedures "

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "MM1099Processing")
    End Sub

    ''' <summary>
    ''' Runs the export. It collects company ids, writes the T record, then opens each company in
    ''' turn and writes one A-to-C block per distinct active form type. After all companies it
    ''' writes the F record, reopens the starting company and shows the log as a report. After each
    ''' record the count on the current disk is checked against the room that AvailableRecordSpace
    ''' measured. When the disk is full, the file is closed and the user is asked for another disk;
    ''' cancelling ends the run. Every exit from the Try, including each early Exit Sub, passes
    ''' through Finally.
    ''' </summary>
    Private Sub Process()
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Adp As OleDb.OleDbDataAdapter
        Dim lo_Read As OleDb.OleDbDataReader
        Dim le_Return As cEnumB.OpenCoResults
        Dim lb_AddCompanyErrors As Boolean
        Dim le_FormType As cEnum.Form1099Type
        Dim li_I, li_BCount As Integer
        Dim li_CoId() As Integer
        Dim li_Co, li_J As Integer
        Dim ll_Available, ll_LogicalRecordCount As Long
        Dim lc_Rec As ArrayList
        Dim ldi_Disk As DirectoryInfo
        Dim lfl_FileSpecification As FileStream
        Dim lsw_File As StreamWriter
        Dim ldr_Form As DataRow
        Dim lrp_Report As clsRpController
        Dim ldt_Pa As DataTable
        Dim ls_FileName As String
        Dim ls_DiskSpec As String
        Dim ls_Message As String


        ' Prompt text shared by every disk change. The IOException handler overwrites it with its
        ' own message.
        ls_Message = "The disk is full.  Please insert a new disk."

        'Change the mouse pointer.
        Cursor.Current = Cursors.WaitCursor

        lo_Cmd = New OleDb.OleDbCommand

        ' In single company mode the id array has one slot holding the open company. li_J ends at
        ' 0, which the later check treats as at least one company to process.
        If me_CoOption = cEnumB.MMCoOption.SingleCo Then
            li_J = 0
            ReDim li_CoId(li_J)
            li_CoId(li_J) = go_Company.Id
        Else
            'Set the List of all taxing companies.
            go_Program.Connection.Open()

            lo_Cmd.Connection = go_Program.Connection
            ' Selects only active companies whose MMInclude flag is nonzero, in their list
            ' position order, so companies appear in the file in the order the user sees them.
            lo_Cmd.CommandText = "SELECT Id FROM aCompany WHERE MMInclude <> 0 AND " & _
                "Status = " & cEnumB.Status.Active & " ORDER BY ListPosition"
            lo_Read = lo_Cmd.ExecuteReader()

            ' li_J starts at -1 and ends at the last filled index. With no matching rows it stays
            ' -1, li_CoId is never allocated, and the whole export inside the If below is skipped.
            li_J = -1
            Do While lo_Read.Read
                li_J += 1
                ' The array grows by one slot per row and keeps the ids already read.
                ReDim Preserve li_CoId(li_J)
                li_CoId(li_J) = CInt(lo_Read.Item("Id"))
            Loop

            ' The reader is closed before its connection. The same command object is then pointed
            ' at each company's connection in the loop below.
            lo_Read.Close()
            go_Program.Connection.Close()
        End If

        'Initialize the array bounds.
        mi_LogIndex = 0
        ' The log is rebuilt on every run, so the report shows only this run's messages.
        ReDim ms_Log(mi_LogIndex)

        'Add the entry to the log.
        ms_Log(mi_LogIndex) = "Form 1099 Mag Media Log"

        ' The run-wide A and B counts restart here; the per-company counts restart inside the
        ' company loop.
        mi_ACount = 0
        mi_BCount = 0
        If li_J > -1 Then
            ls_DiskSpec = cboDisk.Text
            ' The path is the drive root followed by the file name. Its first two characters, the
            ' drive letter and colon, are what AvailableRecordSpace measures.
            ls_FileName = ls_DiskSpec & txtFile.Text
            li_I = 1
            ll_LogicalRecordCount = 0

            Try
                'Avoid long file names.
                ll_Available = AvailableRecordSpace(ls_FileName.Substring(0, 2))
                ' Room is counted in whole records. Zero means the user cancelled the no-disk
                ' prompt, so the run ends before any file is created.
                If ll_Available = 0 Then
                    Exit Sub
                End If

                'Initialize the file.
                lfl_FileSpecification = New FileStream(ls_FileName, FileMode.Create, FileAccess.Write, FileShare.None)
                ' The writer wraps a stream opened with FileMode.Create, which replaces any file
                ' of that name, and FileShare.None, which keeps other processes from opening the
                ' file while it is written.
                lsw_File = New StreamWriter(lfl_FileSpecification)

                'Add the entry to the log.
                mi_LogIndex += 1
                ReDim Preserve ms_Log(mi_LogIndex)
                ms_Log(mi_LogIndex) = "File Specification: " & ls_FileName

                'Write the T Record.
                lsw_File.WriteLine(Process_T().ToString)

                ' Every record written adds one to the count for the current disk. The test ends
                ' the disk once the count reaches the measured room: with room for 1943 records,
                ' the disk is closed right after the 1943rd.
                ll_LogicalRecordCount += 1
                If ll_LogicalRecordCount > ll_Available - 1 Then
                    'End this disk.
                    lsw_File.Close()
                    ' Both the writer and its stream are closed, so the data written so far is
                    ' flushed before the user changes disks.
                    lfl_FileSpecification.Close()

                    ' Lets the window repaint after the file is closed and before the prompt
                    ' appears, because the run holds the UI thread until it finishes.
                    System.Windows.Forms.Application.DoEvents()

                    ' OK continues on a new disk. Cancel ends the run through Finally and leaves
                    ' whatever was already written on the earlier disks.
                    If MessageBox.Show(ls_Message, "Next Disk", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = _
                            Windows.Forms.DialogResult.OK Then

                        ldi_Disk = New DirectoryInfo(ls_DiskSpec)
                        ' Reads the directory listing of the new disk and discards it. If the
                        ' drive cannot be read, the exception goes to the handlers at the end of
                        ' the Try.
                        ldi_Disk.GetFiles()

                        System.Windows.Forms.Application.DoEvents()

                        ' Room is measured again on the new disk, and the same insert-disk prompt
                        ' loop runs if it is absent or full.
                        ll_Available = AvailableRecordSpace(ls_FileName.Substring(0, 2))
                        If ll_Available = 0 Then
                            ' The run has not left the current company yet, so there is none
                            ' to reopen.
                            Exit Sub
                        End If

                        'No records on this disk.
                        ll_LogicalRecordCount = 0

                        'Initialize the file.
                        li_I += 1

                        ' The file on the new disk gets the same name and starts empty. No new T
                        ' record is written, and sequence numbers continue from the previous disk.
                        lfl_FileSpecification = New FileStream(ls_FileName, FileMode.Create, FileAccess.Write, FileShare.None)
                        lsw_File = New StreamWriter(lfl_FileSpecification)
                    Else
                        Exit Sub
                    End If
                End If

                'Get the current company.
                li_Co = go_Company.Id

                ' li_Co, set just above, remembers the company open before the run so it can be
                ' reopened at the end and by Finally. Until that point it is 0, which Finally
                ' treats as nothing to restore. li_J is reused here as the index over every
                ' collected id.
                For li_J = 0 To li_CoId.GetUpperBound(0)
                    'Initialize the board flags for each company.
                    mb_IsSomeBs = False

                    'Initialize the B record counts for each company.
                    mi_BCount_MISC = 0
                    mi_BCount_DIV = 0
                    mi_BCount_INT = 0
                    mi_BCount_R = 0

                    'Initialize the B record count.
                    li_BCount = 0

                    'Open the next company.
                    le_Return = clsCMain.OpenCompany(cEnumB.OpenCoCaller.MMProcess, li_CoId(li_J), "")

                    ' Only NoPeriod and IsOK open results, and the company already open, are processed.
                    ' Any other result skips the company without a log entry.
                    If le_Return = cEnumB.OpenCoResults.NoPeriod Or le_Return = cEnumB.OpenCoResults.IsOK Or le_Return = cEnumB.OpenCoResults.AlreadyOpen Then
                        ' Each company that opens adds a blank separator line and then its name to
                        ' the log, ahead of any of its errors.
                        mi_LogIndex += 1
                        ReDim Preserve ms_Log(mi_LogIndex)
                        ms_Log(mi_LogIndex) = ""

                        'Add the entry to the log.
                        mi_LogIndex += 1
                        ReDim Preserve ms_Log(mi_LogIndex)
                        ms_Log(mi_LogIndex) = go_Company.Name

                        'Print these error messages for the first P0.
                        lb_AddCompanyErrors = True

                        'Scan the list of PAs in the open company.
                        lo_Cmd.Connection = go_Company.Connection
                        ' OpenCompany has switched go_Company, so this query and every builder
                        ' below use the newly opened company's connection, name and settings.
                        ' DISTINCT yields one row per active form type, which gives each type
                        ' exactly one A record and one C record for this company.
                        lo_Cmd.CommandText = "SELECT DISTINCT FormType FROM aPa " & _
                            "WHERE Status = " & cEnumB.Status.Active
                        lo_Adp = New OleDb.OleDbDataAdapter
                        lo_Adp.SelectCommand = lo_Cmd

                        ldt_Pa = New DataTable
                        lo_Adp.Fill(ldt_Pa)

                        ' For each form type the order is fixed: A record, its B records, then the
                        ' C record. Process_A zeroes the totals that the B builders add to and
                        ' Process_C writes.
                        For Each ldr_Form In ldt_Pa.Rows
                            'Get the propper type.
                            le_FormType = CType(ldr_Form.Item("FormType"), cEnum.Form1099Type)

                            'Add to the A count.
                            mi_ACount += 1

                            ' The A record must come before this type's B records because it
                            ' resets the control totals they accumulate into.
                            lsw_File.WriteLine(Process_A(le_FormType, lb_AddCompanyErrors).ToString)

                            ' The A record counts toward the current disk like any other record.
                            ll_LogicalRecordCount += 1

                            'The first A will print the company error message.
                            lb_AddCompanyErrors = False

                            ' The same disk-full handling as after the T record: close, prompt,
                            ' measure the new disk and reopen the file.
                            If ll_LogicalRecordCount > ll_Available - 1 Then
                                'End this disk.
                                lsw_File.Close()
                                lfl_FileSpecification.Close()

                                System.Windows.Forms.Application.DoEvents()

                                If MessageBox.Show(ls_Message, "Next Disk", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = _
                                        Windows.Forms.DialogResult.OK Then
                                    ldi_Disk = New DirectoryInfo(ls_DiskSpec)
                                    ldi_Disk.GetFiles()

                                    System.Windows.Forms.Application.DoEvents()

                                    ll_Available = AvailableRecordSpace(ls_FileName.Substring(0, 2))
                                    If ll_Available = 0 Then
                                        Exit Sub
                                    End If

                                    'No records on this disk.
                                    ll_LogicalRecordCount = 0

                                    'Initialize the file.
                                    li_I += 1

                                    lfl_FileSpecification = New FileStream(ls_FileName, FileMode.Create, FileAccess.Write, FileShare.None)
                                    lsw_File = New StreamWriter(lfl_FileSpecification)
                                Else
                                    Exit Sub
                                End If
                            End If

                            'Get the list of payments.
                            lc_Rec = clsRpTX_Form1099.GetList(le_FormType)

                            ' The progress bar spans this type's payee list and is closed after
                            ' the C record.
                            fMain.ProgressStart("Processing Mag-Media:", lc_Rec.Count)

                            Dim ldata_List As clsRpTX_Form1099.F1099ListType
                            Dim li_Count As Integer
                            Dim ldata_MISC As clsRpTX_Form1099.F1099MISCType
                            Dim ldata_DIV As clsRpTX_Form1099.F1099DIVType
                            Dim ldata_INT As clsRpTX_Form1099.F1099INTType
                            Dim ldata_R As clsRpTX_Form1099.F1099RType

                            For li_Count = 0 To lc_Rec.Count - 1
                                'Display the status.
                                fMain.ProgressUpdate(li_Count, "")

                                ' Each list entry is cast to the list type that carries the payee
                                ' name and the permission flag.
                                ldata_List = CType(lc_Rec.Item(li_Count), clsRpTX_Form1099.F1099ListType)

                                'Make sure that the user has permission to see this entity before writing a B record.
                                If ldata_List.PermissionOK Then
                                    'Get the form type dependant information.
                                    Select Case le_FormType
                                        Case cEnum.Form1099Type.MISC
                                            ' GetDataMISC fills this payee's form data. Only an
                                            ' entry flagged IsPrimary is written, and the B
                                            ' builder also adds to the totals and counts. The
                                            ' other three form types follow the same steps.
                                            ldata_MISC = clsRpTX_Form1099.GetDataMISC(ldata_List, True)
                                            If ldata_MISC.Common.IsPrimary Then lsw_File.WriteLine(Process_B_MISC(ldata_MISC).ToString)
                                        Case cEnum.Form1099Type.DIV
                                            ldata_DIV = clsRpTX_Form1099.GetDataDIV(ldata_List, True)
                                            If ldata_DIV.Common.IsPrimary Then lsw_File.WriteLine(Process_B_DIV(ldata_DIV).ToString)
                                        Case cEnum.Form1099Type.INT
                                            ldata_INT = clsRpTX_Form1099.GetDataINT(ldata_List, True)
                                            If ldata_INT.Common.IsPrimary Then lsw_File.WriteLine(Process_B_INT(ldata_INT).ToString)
                                        Case cEnum.Form1099Type.R
                                            ldata_R = clsRpTX_Form1099.GetDataR(ldata_List, True)
                                            If ldata_R.Common.IsPrimary Then lsw_File.WriteLine(Process_B_R(ldata_R).ToString)
                                    End Select

                                    ' The disk count check runs after each permitted payee, with
                                    ' the same close, prompt and reopen steps as the other
                                    ' records.
                                    ll_LogicalRecordCount += 1
                                    If ll_LogicalRecordCount > ll_Available - 1 Then
                                        'End this disk.
                                        lsw_File.Close()
                                        lfl_FileSpecification.Close()

                                        System.Windows.Forms.Application.DoEvents()

                                        If MessageBox.Show(ls_Message, "Next Disk", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = _
                                                Windows.Forms.DialogResult.OK Then
                                            ldi_Disk = New DirectoryInfo(ls_DiskSpec)
                                            ldi_Disk.GetFiles()

                                            System.Windows.Forms.Application.DoEvents()

                                            ll_Available = AvailableRecordSpace(ls_FileName.Substring(0, 2))
                                            If ll_Available = 0 Then
                                                Exit Sub
                                            End If

                                            'No records on this disk.
                                            ll_LogicalRecordCount = 0

                                            'Initialize the file.
                                            li_I += 1

                                            lfl_FileSpecification = New FileStream(ls_FileName, FileMode.Create, FileAccess.Write, FileShare.None)
                                            lsw_File = New StreamWriter(lfl_FileSpecification)
                                        Else
                                            Exit Sub
                                        End If
                                    End If

                                Else
                                    'Add the entry to the log.
                                    mi_LogIndex += 1
                                    ReDim Preserve ms_Log(mi_LogIndex)
                                    ' Payees the user may not see are left out of the file and
                                    ' listed in the log by name.
                                    ms_Log(mi_LogIndex) = "Skipped: " & ldata_List.Name & " NO PERMISSION"
                                End If
                            Next li_Count

                            'Get the C record total.
                            Select Case le_FormType
                                Case cEnum.Form1099Type.MISC
                                    ' The C record's payee count is the per-type count that this
                                    ' company's B builders produced. For example, three MISC B
                                    ' records give 00000003 in the C record.
                                    li_BCount = mi_BCount_MISC
                                Case cEnum.Form1099Type.DIV
                                    li_BCount = mi_BCount_DIV
                                Case cEnum.Form1099Type.INT
                                    li_BCount = mi_BCount_INT
                                Case cEnum.Form1099Type.R
                                    li_BCount = mi_BCount_R
                            End Select

                            'Write the C Record.
                            lsw_File.WriteLine(Process_C(li_BCount).ToString)

                            ll_LogicalRecordCount += 1
                            If ll_LogicalRecordCount > ll_Available - 1 Then
                                'End this disk.
                                lsw_File.Close()
                                lfl_FileSpecification.Close()

                                System.Windows.Forms.Application.DoEvents()

                                If MessageBox.Show(ls_Message, "Next Disk", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = _
                                        Windows.Forms.DialogResult.OK Then
                                    ldi_Disk = New DirectoryInfo(ls_DiskSpec)
                                    ldi_Disk.GetFiles()

                                    System.Windows.Forms.Application.DoEvents()

                                    ll_Available = AvailableRecordSpace(ls_FileName.Substring(0, 2))
                                    If ll_Available = 0 Then
                                        Exit Sub
                                    End If

                                    'No records on this disk.
                                    ll_LogicalRecordCount = 0

                                    'Initialize the file.
                                    li_I += 1

                                    lfl_FileSpecification = New FileStream(ls_FileName, FileMode.Create, FileAccess.Write, FileShare.None)
                                    lsw_File = New StreamWriter(lfl_FileSpecification)
                                Else
                                    Exit Sub
                                End If
                            End If
                            ' Closes the progress bar opened for this form type before the next
                            ' type starts.
                            fMain.ProgressEnd()
                        Next ldr_Form

                        ' When the company produced any B record, one total line is logged for
                        ' each form type with a nonzero count.
                        If mb_IsSomeBs Then 'Write the total line.
                            If mi_BCount_MISC > 0 Then
                                'Add the entry to the log.
                                mi_LogIndex += 1
                                ReDim Preserve ms_Log(mi_LogIndex)
                                ms_Log(mi_LogIndex) = "  Total Form 1099-MISC records: " & CStr(mi_BCount_MISC)
                            End If

                            If mi_BCount_DIV > 0 Then
                                'Add the entry to the log.
                                mi_LogIndex += 1
                                ReDim Preserve ms_Log(mi_LogIndex)
                                ms_Log(mi_LogIndex) = "  Total Form 1099-DIV records: " & CStr(mi_BCount_DIV)
                            End If

                            If mi_BCount_INT > 0 Then
                                'Add the entry to the log.
                                mi_LogIndex += 1
                                ReDim Preserve ms_Log(mi_LogIndex)
                                ms_Log(mi_LogIndex) = "  Total Form 1099-INT records: " & CStr(mi_BCount_INT)
                            End If

                            If mi_BCount_R > 0 Then
                                'Add the entry to the log.
                                mi_LogIndex += 1
                                ReDim Preserve ms_Log(mi_LogIndex)
                                ms_Log(mi_LogIndex) = "  Total Form 1099-R records: " & CStr(mi_BCount_R)
                            End If
                        Else
                            'Add the entry to the log.
                            mi_LogIndex += 1
                            ReDim Preserve ms_Log(mi_LogIndex)
                            ' Logged when the company produced no B record of any type: it had no
                            ' active form types, or all its payees were skipped or not primary.
                            ms_Log(mi_LogIndex) = "  No Form 1099 records"
                        End If
                    End If
                Next li_J

                'Write the F Record.
                lsw_File.WriteLine(Process_F().ToString)

                'Add the entry to the log.
                mi_LogIndex += 1
                ReDim Preserve ms_Log(mi_LogIndex)
                ms_Log(mi_LogIndex) = ""

                'Add the entry to the log.
                mi_LogIndex += 1
                ReDim Preserve ms_Log(mi_LogIndex)
                ' The log ends with the run's A record count; the B counts were logged per
                ' company.
                ms_Log(mi_LogIndex) = "Total A records: " & CStr(mi_ACount)

                ' The writer is closed before the starting company is reopened and the report is
                ' built.
                lsw_File.Close()

                'Now that we are done, reopen the original company.
                clsCMain.OpenCompany(cEnumB.OpenCoCaller.MMProcessDone, li_Co, "")

                '1099 Magnetic Media Report
                go_FormStack.Push(Me)
                ' The report receives the log array and the text "**"; the form is pushed onto the
                ' stack first, the same as for the other reports.
                lrp_Report = New clsRpController(cEnumR.RpIdentifier.MiscTaxForm1099MagMediaZero, "**", 0, Nothing)
                lrp_Report.Generate(lrp_Report, ms_Log)
                lrp_Report.Display()

                ' ProgressEnd runs again in Finally, so the bar is closed on every path out of the
                ' Try.
                fMain.ProgressEnd()
            Catch ioex As IOException
                ' Reached when the drive is not ready or write-protected. The user sees the path
                ' that failed, and the run ends without the report.
                ls_Message = "The file could not be opened.  This could be because there is no disk " & vbCrLf & _
                             "in the drive or because the disk is write protected.  " & vbCrLf & _
                             "Check the drive and try again." & vbCrLf & vbCrLf & _
                             "File: " & ls_FileName
                MessageBox.Show(ls_Message, "Drive Not Ready", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Application.DoEvents()
            Catch ex As Exception
                ' Any other error is shown with its full exception text, and Finally still
                ' restores the company and the cursor.
                MessageBox.Show(ex.ToString)
            Finally
                ' Closing an already closed writer has no further effect.
                If lsw_File IsNot Nothing Then lsw_File.Close()
                ' Returns to the remembered company if the run stopped in another one.
                If li_Co <> 0 AndAlso go_Company.Id <> li_Co Then
                    ' Reopens the starting company when an early exit or an exception left another
                    ' company open.
                    clsCMain.OpenCompany(cEnumB.OpenCoCaller.MMProcessDone, li_Co, "")
                End If
                ' Called again here so the progress bar closes whichever path left the Try.
                fMain.ProgressEnd()

                'Change the mouse pointer back.
                Cursor.Current = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds the single T record, 748 characters long. Transmitter data comes from the Xmitter
    ''' settings, each defaulting to the current company's own value when unset, and an error is
    ''' logged for each required field that ends up empty. Fields are placed with
    ''' StringBuilder.Insert into a buffer of 748 spaces. Each insert pushes the spaces after it to
    ''' the right, so a field lands at its offset only if the earlier fields filled exactly the
    ''' width up to it; the pushed-out spaces are cut off when Length is set to 748. It also starts
    ''' the sequence number at 1.
    ''' </summary>
    Private Function Process_T() As System.Text.StringBuilder
        Dim lsb_T As System.Text.StringBuilder
        Dim ls_FileEntry As String

        ' Starts as 748 spaces, so after the final trim any position no field reaches stays blank.
        lsb_T = New System.Text.StringBuilder(New String(" ", 748))

        lsb_T.Insert(0, "T") 'Record Type

        ' go_Program.Year is inserted as is, and the next field goes at offset 5, so a
        ' four-character year is expected.
        lsb_T.Insert(1, go_Program.Year) 'Payer Tax Year

        ' Reads the saved setting rather than the checkbox, which is why Save runs first. A P
        ' marks a prior-year file.
        If CBool(go_Program.GetSetting("Form 1099 Mag Media", "Prior Year", "0")) Then
            ls_FileEntry = "P"
        Else
            ls_FileEntry = " "
        End If
        lsb_T.Insert(5, ls_FileEntry) 'Prior Year Indicator

        'Transmitter's TIN
        ls_FileEntry = go_Company.GetSetting("Federal", "EIN", "")
        ' The transmitter TIN setting takes precedence; the company EIN is only its default.
        ls_FileEntry = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "TIN", ls_FileEntry)
        ' Hyphens are removed, so an EIN stored as two digits, a hyphen and seven digits becomes
        ' nine digits filling offsets 6 to 14.
        ls_FileEntry = ls_FileEntry.Replace("-", "")
        If ls_FileEntry.Trim = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing or invalid transmitter TIN."
        End If
        lsb_T.Insert(6, ls_FileEntry)

        'Transmitter Control Code
        ls_FileEntry = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Control Code", "")
        ' The code must be exactly five characters to fill offsets 15 to 19. Any other length logs
        ' an error, but the value is still inserted.
        If ls_FileEntry.Length <> 5 Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing transmitter control code."
        End If
        lsb_T.Insert(15, ls_FileEntry)

        'Replacement Alpha Character
        ms_FileType = go_Program.GetSetting("Form 1099 Mag Media", "File Type", "Original")
        ' A replacement file gets the saved replacement character followed by two spaces; other
        ' file types get just two spaces.
        If ms_FileType = "Replacement" Then
            ls_FileEntry = go_Program.GetSetting("Form 1099 Mag Media", "Replacement Character", "") & "  "
        Else
            ls_FileEntry = "  "
        End If
        lsb_T.Insert(20, ls_FileEntry)

        'Blank
        lsb_T.Insert(22, "     ")

        'Test File Indicator
        If ms_FileType = "Test" Then
            ' A test file is marked with T at offset 27; other types leave it blank.
            ls_FileEntry = "T"
        Else
            ls_FileEntry = " "
        End If
        lsb_T.Insert(27, ls_FileEntry)

        'Foreign Entity Indicator
        lsb_T.Insert(28, " ")

        'Transmitter Name
        ls_FileEntry = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Name", "")
        ' The name is upper-cased and trimmed before the empty check, so a name of only spaces
        ' counts as missing.
        ls_FileEntry = ls_FileEntry.ToUpper.Trim
        If ls_FileEntry = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing transmitter name."
        End If
        lsb_T.Insert(29, ls_FileEntry)

        'Contact Company
        lsb_T.Insert(69, New String(" ", 40))

        ' The contact company defaults to the open company's name when the setting is absent.
        ls_FileEntry = go_Company.Name
        ls_FileEntry = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Company", ls_FileEntry)
        ls_FileEntry = ls_FileEntry.ToUpper.Trim
        If ls_FileEntry = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing transmitter contact company."
        End If
        lsb_T.Insert(109, ls_FileEntry)

        'Company Address
        lsb_T.Insert(149, New String(" ", 40))

        ' The open company's first address line is the default for the contact street address.
        ls_FileEntry = go_Company.Address.Lines2(0)
        ls_FileEntry = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Address", ls_FileEntry)
        ls_FileEntry = ls_FileEntry.ToUpper.Trim
        If ls_FileEntry = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing transmitter contact address."
        End If
        lsb_T.Insert(189, ls_FileEntry)

        'Company City
        ls_FileEntry = go_Company.Address.City
        ls_FileEntry = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact City", ls_FileEntry)
        ls_FileEntry = ls_FileEntry.ToUpper.Trim
        If ls_FileEntry = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing transmitter contact city."
        End If
        lsb_T.Insert(229, ls_FileEntry)

        'Company State
        ls_FileEntry = go_Company.Address.State
        ls_FileEntry = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact State", ls_FileEntry)
        ls_FileEntry = ls_FileEntry.ToUpper.Trim
        If ls_FileEntry = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing transmitter contact state."
        End If
        lsb_T.Insert(269, ls_FileEntry)

        'Company ZIP Code
        ls_FileEntry = go_Company.Address.PostalCode
        ls_FileEntry = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Postal Code", ls_FileEntry)
        ' The hyphen is removed and the value padded to nine characters. For example, 12345-6789
        ' becomes 123456789, and 12345 becomes 12345 followed by four spaces; the empty check
        ' trims the padding back off.
        ls_FileEntry = ls_FileEntry.ToUpper.Trim.Replace("-", "")
        ls_FileEntry = ls_FileEntry.PadRight(9, CChar(" "))
        If ls_FileEntry.Trim = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing transmitter contact postal code."
        End If
        lsb_T.Insert(271, ls_FileEntry)

        'Blank
        ls_FileEntry = New String(CChar(" "), 15)
        lsb_T.Insert(280, ls_FileEntry)

        'Total Number of Payee Statements
        ls_FileEntry = New String(CChar("0"), 8)
        ' The total number of payee statements is written as eight zeros.
        lsb_T.Insert(295, ls_FileEntry)

        'Company Contact Name
        ls_FileEntry = go_Company.GetSetting("Contact", "Name", "")
        ls_FileEntry = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Name", ls_FileEntry)
        ls_FileEntry = ls_FileEntry.ToUpper.Trim
        If ls_FileEntry = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing transmitter contact name."
        End If
        lsb_T.Insert(303, ls_FileEntry)

        'Company Contact Telephone Number
        ls_FileEntry = go_Company.GetSetting("Contact", "Telephone", "")
        ls_FileEntry = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Telephone", ls_FileEntry)
        ' Hyphens, parentheses and spaces are stripped, so a number written as (NNN) NNN-NNNN
        ' becomes ten digits.
        ls_FileEntry = ls_FileEntry.Replace("-", "")
        ls_FileEntry = ls_FileEntry.Replace("(", "")
        ls_FileEntry = ls_FileEntry.Replace(")", "")
        ls_FileEntry = ls_FileEntry.Replace(" ", "")
        ls_FileEntry = ls_FileEntry.ToUpper.Trim
        If ls_FileEntry = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing transmitter contact telephone number."
        End If
        lsb_T.Insert(343, ls_FileEntry)

        'Company Contact Email Address
        ls_FileEntry = go_Company.GetSetting("Contact", "Email", "")
        ls_FileEntry = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Email", ls_FileEntry)
        ls_FileEntry = ls_FileEntry.Trim
        ' A missing email address is logged as a warning, not an error, and the field is left
        ' empty.
        If ls_FileEntry = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Warning: Missing transmitter contact email address."
        End If
        lsb_T.Insert(358, ls_FileEntry)

        'Blank
        lsb_T.Insert(393, "  ")

        'Blank
        lsb_T.Insert(395, New String(CChar(" "), 15))

        'Get the Media Number.
        ls_FileEntry = go_Program.GetSetting("Form 1099 Mag Media", "Media Number", "1")
        ' Uses the same six-digit zero padding as the Media Number box on the form.
        ls_FileEntry = ls_FileEntry.PadLeft(6, "0")
        lsb_T.Insert(410, ls_FileEntry)

        'Blank
        lsb_T.Insert(416, New String(CChar(" "), 83))

        ' Every later builder adds one before writing, so the first A record after this gets
        ' 00000002.
        mi_SequenceNumber = 1 'Initialize the sequence number for static records.

        'Sequence Number
        lsb_T.Insert(499, CStr(mi_SequenceNumber).PadLeft(8, "0"))

        'Blank
        lsb_T.Insert(507, New String(CChar(" "), 10))

        'Vendor Indicator
        lsb_T.Insert(517, "V")

        'Vendor Name
        ls_FileEntry = "RENBETIX"
        ' The vendor fields below are fixed text, each padded to its field width so that the later
        ' offsets stay aligned.
        ls_FileEntry = ls_FileEntry.PadRight(40, CChar(" "))
        lsb_T.Insert(518, ls_FileEntry)

        'Vendor Add 1 
        ls_FileEntry = "100 MAIN STREET SUITE 1"
        ls_FileEntry = ls_FileEntry.PadRight(40, CChar(" "))
        lsb_T.Insert(558, ls_FileEntry)

        'Vendor City
        ls_FileEntry = "ANYTOWN"
        ls_FileEntry = ls_FileEntry.PadRight(40, CChar(" "))
        lsb_T.Insert(598, ls_FileEntry)

        'Vendor State
        lsb_T.Insert(638, "XX")

        'Vendor Postal Code
        lsb_T.Insert(640, "00000    ")

        'Vendor Contact Name
        ls_FileEntry = "JOHN SAMPLE"
        ls_FileEntry = ls_FileEntry.PadRight(40, CChar(" "))
        lsb_T.Insert(649, ls_FileEntry)

        'Vendor Contact Telephone Number
        ls_FileEntry = "5555550100000"
        ls_FileEntry = ls_FileEntry.PadRight(15, CChar(" "))
        lsb_T.Insert(689, ls_FileEntry)

        'Vendor Contact Email Address
        ls_FileEntry = "contact@vendor.example"
        ls_FileEntry = ls_FileEntry.PadRight(35, CChar(" "))
        lsb_T.Insert(704, ls_FileEntry)

        'Blank
        lsb_T.Insert(739, " ")

        'Blank
        lsb_T.Insert(740, New String(CChar(" "), 8))

        'Set the record length.
        lsb_T.Length = 748

        ' The returned builder is written as one line, so with the CR LF added by WriteLine each
        ' record takes 750 bytes.
        Process_T = lsb_T
    End Function

    ''' <summary>
    ''' Builds one A record for the open company and one form type. It zeroes the control totals
    ''' that the following B records add to, and fills the payer and agent fields. It also scans
    ''' every active PA of that type to find which amount boxes are used and turns them into the
    ''' amount code string. Payer-level errors are logged only when ab_AddCompanyErrors is set,
    ''' which Process does for the company's first A record, so each error appears once per company.
    ''' It advances the shared sequence number.
    ''' </summary>
    Private Function Process_A(ByVal ae_FormType As cEnum.Form1099Type, _
                               ByVal ab_AddCompanyErrors As Boolean) _
            As System.Text.StringBuilder 'Record Layout for B, "A" Record, Rev. 4-2007
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Adp As OleDb.OleDbDataAdapter
        ' Flags for amount boxes 1 to 14; slot 0 is never set.
        Dim lb_UsedBox(14) As Boolean
        Dim li_I, li_UsedBoxCount As Integer
        ' li_Remap(n) receives the box number of the n-th used box in code order, counting from 1.
        Dim li_Remap(15) As Integer
        Dim lsb_A As System.Text.StringBuilder
        Dim ls_FileEntry As String
        Dim lpa_Pa As clsPa
        Dim lpc_Cmp As clsPaCmp
        Dim lpt_Tax As clsPaTax
        Dim ldata_1099R As clsRc1099
        Dim lb_AgentExists As Boolean
        Dim ldr_Form As DataRow
        Dim ldt_Pa As DataTable

        'Clear the control totals.
        mu_ControlTotals = New ControlTotalsType

        'Initialize the command.
        lo_Cmd = New OleDb.OleDbCommand

        'Set the connection.
        lo_Cmd.Connection = go_Company.Connection

        'Initialize a new output line.
        lsb_A = New System.Text.StringBuilder(New String(CChar(" "), 748))

        'Record Type
        lsb_A.Insert(0, "A")

        'Payer Tax Year
        lsb_A.Insert(1, go_Program.Year)

        'Blank
        lsb_A.Insert(5, New String(CChar(" "), 6))

        'Payer Taxpayer Identification Number
        ls_FileEntry = go_Company.GetSetting("Federal", "EIN", "").Replace("-", "").Trim
        ' The error is logged only when the value is empty and this is the company's first A
        ' record.
        If ls_FileEntry = "" And ab_AddCompanyErrors Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing taxpayer identification number."
        End If
        lsb_A.Insert(11, ls_FileEntry)

        'Payer Name Control
        lsb_A.Insert(20, "    ")

        'Combined Federal/State Code
        lsb_A.Insert(24, " ")

        'Vendor Indicator
        lsb_A.Insert(25, " ")

        'Type of Return
        Select Case ae_FormType
            ' The type of return code is chosen from the form type: A for MISC, 1 for DIV, 6 for
            ' INT and 9 for R.
            Case cEnum.Form1099Type.MISC
                ls_FileEntry = "A"

            Case cEnum.Form1099Type.DIV
                ls_FileEntry = "1"

            Case cEnum.Form1099Type.INT
                ls_FileEntry = "6"

            Case cEnum.Form1099Type.R
                ls_FileEntry = "9"
        End Select

        lsb_A.Insert(26, ls_FileEntry)


        'Get the used box data.
        lo_Cmd.CommandText = "SELECT Id FROM aPa WHERE Status = " & cEnumB.Status.Active & " AND FormType = " & CInt(ae_FormType)
        lo_Adp = New OleDb.OleDbDataAdapter
        lo_Adp.SelectCommand = lo_Cmd

        ldt_Pa = New DataTable
        lo_Adp.Fill(ldt_Pa)

        For Each ldr_Form In ldt_Pa.Rows
            ' Each PA is loaded by its id, giving its component list and tax list.
            lpa_Pa = New clsPa(CInt(ldr_Form.Item("Id")), False)

            For Each lpc_Cmp In lpa_Pa.CmpAL 'Set values for the used cmp boxes.
                'Set the value of the boxed used based on the current form type.
                Select Case ae_FormType
                    Case cEnum.Form1099Type.MISC
                        ' Each MISC component box maps to a fixed amount slot.
                        Select Case lpc_Cmp.Box
                            Case cEnum.Form1099Box.MISCRents
                                lb_UsedBox(1) = True
                            Case cEnum.Form1099Box.MISCRoyalties
                                lb_UsedBox(2) = True
                            Case cEnum.Form1099Box.MISCOtherIncome
                                lb_UsedBox(3) = True
                            Case cEnum.Form1099Box.MISCFishingBoat
                                lb_UsedBox(5) = True
                            Case cEnum.Form1099Box.MISCMedicalPayments
                                lb_UsedBox(6) = True
                            Case cEnum.Form1099Box.MISCNonEmployeeComp
                                lb_UsedBox(7) = True
                            Case cEnum.Form1099Box.MISCSubPayments
                                lb_UsedBox(8) = True
                            Case cEnum.Form1099Box.MISCGoldenParachute
                                lb_UsedBox(11) = True
                            Case cEnum.Form1099Box.MISCCrop
                                lb_UsedBox(10) = True
                            Case cEnum.Form1099Box.MISCAttorney
                                lb_UsedBox(12) = True
                        End Select

                    Case cEnum.Form1099Type.DIV
                        Select Case lpc_Cmp.Box
                            Case cEnum.Form1099Box.DIVOrdinary
                                lb_UsedBox(1) = True
                                ' ReportCode is a bit mask. The qualified flag marks box 2 in
                                ' addition to box 1.
                                If (lpc_Cmp.ReportCode And cEnum.Form1099Code.DIVQualified) = cEnum.Form1099Code.DIVQualified Then lb_UsedBox(2) = True
                            Case cEnum.Form1099Box.DIV1250GainRes
                                lb_UsedBox(6) = True
                                ' Each capital gain detail box also marks box 3, the total gain,
                                ' and marks box 4 when the report-on-PA flag is set.
                                lb_UsedBox(3) = True
                                If (lpc_Cmp.ReportCode And cEnum.Form1099Code.DIVReportOnPa) = cEnum.Form1099Code.DIVReportOnPa Then lb_UsedBox(4) = True
                            Case cEnum.Form1099Box.DIVNonPermissible
                                lb_UsedBox(7) = True
                                lb_UsedBox(3) = True
                                If (lpc_Cmp.ReportCode And cEnum.Form1099Code.DIVReportOnPa) = cEnum.Form1099Code.DIVReportOnPa Then lb_UsedBox(4) = True
                            Case cEnum.Form1099Box.DIV28RateGain
                                lb_UsedBox(8) = True
                                lb_UsedBox(3) = True
                                If (lpc_Cmp.ReportCode And cEnum.Form1099Code.DIVReportOnPa) = cEnum.Form1099Code.DIVReportOnPa Then lb_UsedBox(4) = True
                            Case cEnum.Form1099Box.DIVSec897OrdDiv
                                lb_UsedBox(9) = True
                            Case cEnum.Form1099Box.DIVAmtNotReqFATCA
                                lb_UsedBox(13) = True
                            Case cEnum.Form1099Box.DIVPriorYrAmtNotReq
                                lb_UsedBox(14) = True

                        End Select

                    Case cEnum.Form1099Type.INT
                        Select Case lpc_Cmp.Box
                            Case cEnum.Form1099Box.INTInterest
                                lb_UsedBox(1) = True
                            Case cEnum.Form1099Box.INTSavingBonds
                                lb_UsedBox(3) = True

                        End Select

                    Case cEnum.Form1099Type.R
                        Select Case lpc_Cmp.Box
                            Case cEnum.Form1099Box.RGrossDist
                                lb_UsedBox(1) = True
                                ' An IRA flag on the gross distribution also marks box 10, which
                                ' appears as A in the code string.
                                If (lpc_Cmp.ReportCode And cEnum.Form1099Code.RIRA) = cEnum.Form1099Code.RIRA Then lb_UsedBox(10) = True
                        End Select
                End Select
            Next lpc_Cmp

            ' Tax entries mark their own boxes in the same way as the component entries above.
            For Each lpt_Tax In lpa_Pa.TaxAL 'Set values for the used tax boxes.
                'Set the value of the boxed used based on the current form type.
                Select Case ae_FormType
                    Case cEnum.Form1099Type.MISC
                        Select Case lpt_Tax.Box
                            Case cEnum.Form1099Box.MISCFederalTaxWithheld
                                lb_UsedBox(4) = True
                        End Select

                    Case cEnum.Form1099Type.DIV
                        Select Case lpt_Tax.Box
                            Case cEnum.Form1099Box.DIVFederalTaxWithheld
                                lb_UsedBox(10) = True
                            Case cEnum.Form1099Box.DIVInvestmentExpense
                                lb_UsedBox(11) = True
                            Case cEnum.Form1099Box.DIVForeignTaxPaid
                                lb_UsedBox(12) = True
                        End Select

                    Case cEnum.Form1099Type.INT
                        Select Case lpt_Tax.Box
                            Case cEnum.Form1099Box.INTEarlyWithdrawal
                                lb_UsedBox(2) = True
                            Case cEnum.Form1099Box.INTFederalTaxWithheld
                                lb_UsedBox(4) = True
                            Case cEnum.Form1099Box.INTInvestmentExpense
                                lb_UsedBox(5) = True
                            Case cEnum.Form1099Box.INTForeignTaxPaid
                                lb_UsedBox(6) = True
                        End Select

                    Case cEnum.Form1099Type.R
                        Select Case lpt_Tax.Box
                            Case cEnum.Form1099Box.RTaxableAmt
                                lb_UsedBox(4) = True
                                lb_UsedBox(2) = True
                        End Select
                End Select
            Next lpt_Tax

            If ae_FormType = cEnum.Form1099Type.R Then
                ' For Form R, the record linked from the PA supplies the remaining boxes: any
                ' nonzero amount marks its box.
                ldata_1099R = New clsRc1099(lpa_Pa.IdRc)

                'Use the box flag.    
                If ldata_1099R.R_CapitalGain <> 0 Then lb_UsedBox(3) = True

                'Use the box flag.    
                If ldata_1099R.R_Contributions <> 0 Then lb_UsedBox(5) = True

                'Use the box flag.    
                If ldata_1099R.R_Appreciation <> 0 Then lb_UsedBox(6) = True

                'Use the box flag.    
                If ldata_1099R.R_Other <> 0 Then lb_UsedBox(8) = True

                'Use the box flag.    
                If ldata_1099R.R_TotalContribution <> 0 Then lb_UsedBox(9) = True
            End If
        Next ldr_Form

        'Set the total number of the codes.
        ls_FileEntry = ""
        ' Boxes 1 to 9 are written as digits in ascending order.
        li_UsedBoxCount = 0
        For li_I = 1 To 9
            If lb_UsedBox(li_I) Then
                ls_FileEntry = ls_FileEntry & CStr(li_I).Trim
                li_UsedBoxCount += 1
                li_Remap(li_UsedBoxCount) = li_I
            End If
        Next li_I

        ' Boxes 10 to 14 follow the digits as the letters A to E. For example, boxes 1, 4, 7 and
        ' 10 give 147A, which is then padded to fourteen characters.
        If lb_UsedBox(10) Then 'Begin A.
            ls_FileEntry = ls_FileEntry & "A"
            li_UsedBoxCount += 1
            li_Remap(li_UsedBoxCount) = 10
        End If

        If lb_UsedBox(11) Then 'Begin B.
            ls_FileEntry = ls_FileEntry & "B"
            li_UsedBoxCount += 1
            li_Remap(li_UsedBoxCount) = 11
        End If

        If lb_UsedBox(12) Then 'Begin C.
            ls_FileEntry = ls_FileEntry & "C"
            li_UsedBoxCount += 1
            li_Remap(li_UsedBoxCount) = 12
        End If

        If lb_UsedBox(13) Then 'Begin D.
            ls_FileEntry = ls_FileEntry & "D"
            li_UsedBoxCount += 1
            li_Remap(li_UsedBoxCount) = 13
        End If

        If lb_UsedBox(14) Then 'Begin E.
            ls_FileEntry = ls_FileEntry & "E"
            li_UsedBoxCount += 1
            li_Remap(li_UsedBoxCount) = 14
        End If

        ' Padded to fourteen characters to fill offsets 27 to 40.
        ls_FileEntry = ls_FileEntry.PadRight(14, CChar(" "))

        lsb_A.Insert(27, ls_FileEntry)

        'Blank Field
        lsb_A.Insert(41, New String(CChar(" "), 6))

        'Original Document Indicator 
        If ms_FileType = "Original" Then
            ' The original and replacement indicators depend on ms_FileType, which Process_T set.
            ' A test file gets neither.
            ls_FileEntry = "1"
        Else
            ls_FileEntry = " "
        End If
        lsb_A.Insert(47, ls_FileEntry)

        'Replacement Document Indicator 
        If ms_FileType = "Replacement" Then
            ls_FileEntry = "1"
        Else
            ls_FileEntry = " "
        End If
        lsb_A.Insert(48, ls_FileEntry)

        'Foreign Entity Indicator 
        lsb_A.Insert(49, CChar(" "))

        'Nominee/Middleman Indicator 
        lsb_A.Insert(50, CChar(" "))

        'Blank Field
        lsb_A.Insert(51, CChar(" "))

        'Payer Name Line 1
        ls_FileEntry = go_Company.Name.ToUpper.PadRight(40, CChar(" "))
        ' The payer name is upper-cased and padded to forty characters.
        lsb_A.Insert(52, ls_FileEntry)

        'Include Agent Flag
        lb_AgentExists = CBool(go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Include Agent", "0"))

        'Transfer Agent Name
        If lb_AgentExists Then
            ' With an agent, the agent's name and address come from the Xmitter settings.
            ' Otherwise the agent name slot is spaces and the address fields carry the payer's own
            ' address.
            ls_FileEntry = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Agent Name", "").Trim.ToUpper
            If ls_FileEntry = "" And ab_AddCompanyErrors Then 'Add the error message to the log.
                mi_LogIndex += 1
                ReDim Preserve ms_Log(mi_LogIndex)
                ms_Log(mi_LogIndex) = "Error: Missing transfer agent name."
            End If
        Else
            ls_FileEntry = ""
        End If
        ls_FileEntry = ls_FileEntry.PadRight(40, CChar(" "))
        lsb_A.Insert(92, ls_FileEntry)

        'Is the transfer agnet defined?
        If lb_AgentExists Then
            ' The indicator is 1 when the agent block is used and 0 otherwise.
            ls_FileEntry = "1"
        Else
            ls_FileEntry = "0"
        End If

        'Transfer agent indicator.
        lsb_A.Insert(132, ls_FileEntry)

        'Transfer Agent Add 1 
        If lb_AgentExists Then
            ls_FileEntry = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Agent Address", "").Trim.ToUpper
            If ls_FileEntry = "" And ab_AddCompanyErrors Then
                mi_LogIndex += 1
                ReDim Preserve ms_Log(mi_LogIndex)
                ms_Log(mi_LogIndex) = "Error: Missing transfer agent address."
            End If
        Else
            ' Without an agent, the payer's first address line fills the street field.
            ls_FileEntry = go_Company.Address.Lines2(0).Trim.ToUpper
            If ls_FileEntry = "" And ab_AddCompanyErrors Then
                mi_LogIndex += 1
                ReDim Preserve ms_Log(mi_LogIndex)
                ms_Log(mi_LogIndex) = "Error: Missing payer address."
            End If
        End If
        ls_FileEntry = ls_FileEntry.PadRight(40, CChar(" "))
        lsb_A.Insert(133, ls_FileEntry)

        'Transfer Agent City
        If lb_AgentExists Then
            ls_FileEntry = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Agent City", "").Trim.ToUpper
            If ls_FileEntry = "" And ab_AddCompanyErrors Then
                mi_LogIndex += 1
                ReDim Preserve ms_Log(mi_LogIndex)
                ms_Log(mi_LogIndex) = "Error: Missing transfer agent city."
            End If
        Else
            ls_FileEntry = go_Company.Address.City.Trim.ToUpper
            If ls_FileEntry = "" And ab_AddCompanyErrors Then
                mi_LogIndex += 1
                ReDim Preserve ms_Log(mi_LogIndex)
                ms_Log(mi_LogIndex) = "Error: Missing payer city."
            End If
        End If
        ls_FileEntry = ls_FileEntry.PadRight(40, CChar(" "))
        lsb_A.Insert(173, ls_FileEntry)

        'Transfer Agent State
        If lb_AgentExists Then
            ls_FileEntry = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Agent State", "").Trim.ToUpper
            If ls_FileEntry = "" And ab_AddCompanyErrors Then
                mi_LogIndex += 1
                ReDim Preserve ms_Log(mi_LogIndex)
                ms_Log(mi_LogIndex) = "Error: Missing transfer agent state."
            End If
        Else
            ls_FileEntry = go_Company.Address.State.Trim.ToUpper
            If ls_FileEntry = "" And ab_AddCompanyErrors Then
                mi_LogIndex += 1
                ReDim Preserve ms_Log(mi_LogIndex)
                ms_Log(mi_LogIndex) = "Error: Missing payer state."
            End If
        End If
        ls_FileEntry = ls_FileEntry.PadRight(2, CChar(" "))
        lsb_A.Insert(213, ls_FileEntry)

        'Transfer Agent Postal Zip Code
        If lb_AgentExists Then
            ls_FileEntry = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Agent Postal Code", "").Trim.ToUpper
            If ls_FileEntry = "" And ab_AddCompanyErrors Then
                mi_LogIndex += 1
                ReDim Preserve ms_Log(mi_LogIndex)
                ms_Log(mi_LogIndex) = "Error: Missing transfer agent ZIP code."
            End If
        Else
            ' The hyphen is removed before the value is padded to nine characters.
            ls_FileEntry = go_Company.Address.PostalCode.Replace("-", "").Trim.ToUpper
            If ls_FileEntry = "" And ab_AddCompanyErrors Then
                mi_LogIndex += 1
                ReDim Preserve ms_Log(mi_LogIndex)
                ms_Log(mi_LogIndex) = "Error: Missing payer ZIP code."
            End If
        End If
        ls_FileEntry = ls_FileEntry.PadRight(9, CChar(" "))
        lsb_A.Insert(215, ls_FileEntry)

        'Contact Person Telephone Number
        ls_FileEntry = go_Company.GetSetting("Contact", "Telephone", "")
        ' The payer phone is cleaned the same way as the transmitter phone in Process_T, but it is
        ' read only from the company setting.
        ls_FileEntry = ls_FileEntry.Replace("-", "")
        ls_FileEntry = ls_FileEntry.Replace("(", "")
        ls_FileEntry = ls_FileEntry.Replace(")", "")
        ls_FileEntry = ls_FileEntry.Replace(" ", "")
        ls_FileEntry = ls_FileEntry.ToUpper.Trim
        If ls_FileEntry = "" And ab_AddCompanyErrors Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing payer contact telephone number."
        End If
        ls_FileEntry = ls_FileEntry.PadRight(15, CChar(" "))
        lsb_A.Insert(224, ls_FileEntry)

        'Blank Field
        lsb_A.Insert(239, New String(CChar(" "), 260))

        'Sequence Number
        mi_SequenceNumber += 1
        ' The sequence number was advanced just before, so this record follows the previous record
        ' in the file.
        ls_FileEntry = CStr(mi_SequenceNumber).PadLeft(8, "0")
        lsb_A.Insert(499, ls_FileEntry)

        'Blank Field
        lsb_A.Insert(507, New String(CChar(" "), 241))

        'Set the record length.
        lsb_A.Length = 748

        Process_A = lsb_A
    End Function

    ''' <summary>
    ''' Builds one MISC B record for a payee: name control, TIN, the fourteen twelve-digit amounts,
    ''' name, address and indicators. Each amount is also added to the matching control total for
    ''' the C record, and the run-wide count, the MISC count and the has-B flag are updated. Missing
    ''' payee data is logged with the cleaned payee name, so the log shows which payee is affected.
    ''' </summary>
    Private Function Process_B_MISC(ByVal au_1099 As clsRpTX_Form1099.F1099MISCType) As System.Text.StringBuilder 'Record Layout for B, "MISC" Form, Rev. 5-2008
        Dim lsb_1099 As System.Text.StringBuilder
        Dim ls_FileEntry As String
        Dim ls_Name4 As String
        Dim ali_BoxTotal(14) As Decimal

        'Initialize a new output line.
        lsb_1099 = New System.Text.StringBuilder(New String(" ", 748))

        'Record Type
        lsb_1099.Insert(0, "B")

        'Payer Tax Year
        lsb_1099.Insert(1, go_Program.Year)

        'Corrected Return Indicator
        lsb_1099.Insert(5, " ")

        'Name Control
        ls_FileEntry = au_1099.Common.Name.ToUpper
        ' Punctuation is stripped from the upper-cased name. The result, spaces still included,
        ' stays in ls_FileEntry for the name line and the log messages.
        ls_FileEntry = ls_FileEntry.Replace(",", "")
        ls_FileEntry = ls_FileEntry.Replace(".", "")
        ls_FileEntry = ls_FileEntry.Replace("/", "")
        ls_FileEntry = ls_FileEntry.Replace("\", "")
        ls_FileEntry = ls_FileEntry.Replace("#", "")
        ls_FileEntry = ls_FileEntry.Replace("!", "")
        ls_FileEntry = ls_FileEntry.Replace("_", "")
        ls_FileEntry = ls_FileEntry.Replace("'", "")

        ' The name control is the first four characters once spaces are removed, or the whole name
        ' padded with spaces if shorter. For example, NORTH RIVER LAND, LLC. becomes NORTH RIVER
        ' LAND LLC and then NORT.
        ls_Name4 = ls_FileEntry.Replace(" ", "")
        If ls_Name4.Length > 4 Then
            ls_Name4 = ls_Name4.Substring(0, 4)
        Else
            ls_Name4 = ls_Name4.PadRight(4, CChar(" "))
        End If
        lsb_1099.Insert(6, ls_Name4)

        'Type of TIN
        If au_1099.Common.TINType = clsRpTX_Form1099.ppTINType.EIN Then
            ' The TIN type is 1 for an EIN and 2 for any other type.
            ls_Name4 = "1"
        Else
            ls_Name4 = "2"
        End If
        lsb_1099.Insert(10, ls_Name4)

        'Payee Taxpayer Identification Number
        ls_Name4 = au_1099.Common.TIN.Trim
        If ls_Name4 = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing Payee TIN: " & ls_FileEntry
        End If
        ' Hyphens are removed and the TIN padded to nine characters.
        ls_Name4 = ls_Name4.Replace("-", "").PadRight(9, CChar(" "))
        lsb_1099.Insert(11, ls_Name4)

        'Blank
        lsb_1099.Insert(40, New String(CChar(" "), 2))

        'Blank
        lsb_1099.Insert(44, New String(CChar(" "), 10))

        '***Payments
        'Box 1 - Rents 
        mu_ControlTotals.Total1 += au_1099.Rents
        ' Each amount becomes cents with no decimal point, zero-filled to twelve digits. For
        ' example, 1234.5 formats as 1234.50, becomes 123450, and then 000000123450.
        ls_Name4 = Format(au_1099.Rents, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(54, ls_Name4)

        'Box 2 - Royalties 
        mu_ControlTotals.Total2 += au_1099.Royalties
        ls_Name4 = Format(au_1099.Royalties, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(66, ls_Name4)

        'Box 3 - Other Income 
        mu_ControlTotals.Total3 += au_1099.OtherIncome
        ls_Name4 = Format(au_1099.OtherIncome, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(78, ls_Name4)

        'Box 4 - Federal Income Tax Withheld
        mu_ControlTotals.Total4 += au_1099.FederalTax
        ls_Name4 = Format(au_1099.FederalTax, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(90, ls_Name4)

        'Box 5 - Fishing Boat Proceeds 
        mu_ControlTotals.Total5 += au_1099.FishingBoat
        ls_Name4 = Format(au_1099.FishingBoat, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(102, ls_Name4)

        'Box 6 - Medical and Health Care Payments 
        mu_ControlTotals.Total6 += au_1099.MedicalPayments
        ls_Name4 = Format(au_1099.MedicalPayments, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(114, ls_Name4)

        'Box 7 - Nonemployee Compensation 
        mu_ControlTotals.Total7 += au_1099.NonEmployeeCompensation
        ls_Name4 = Format(au_1099.NonEmployeeCompensation, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(126, ls_Name4)

        'Box 8 - Substitute Payment in Lieu of Dividends 
        mu_ControlTotals.Total8 += au_1099.InLieuOfDividend
        ls_Name4 = Format(au_1099.InLieuOfDividend, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(138, ls_Name4)

        'Blank
        mu_ControlTotals.Total9 += 0
        ' Slots with no source amount are written as twelve zeros and add nothing to their totals.
        ls_Name4 = Format(0, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(150, ls_Name4)

        'Box 10 - Crop Insurance Proceeds 
        mu_ControlTotals.TotalA += au_1099.CropInsurance
        ls_Name4 = Format(au_1099.CropInsurance, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(162, ls_Name4)

        'Box 11 - Golden Parachute Payments 
        mu_ControlTotals.TotalB += au_1099.GoldenParachute
        ls_Name4 = Format(au_1099.GoldenParachute, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(174, ls_Name4)

        'Box 14 - Gross Proceeds Paid to an Attorney 
        mu_ControlTotals.TotalC += au_1099.Attorney
        ls_Name4 = Format(au_1099.Attorney, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(186, ls_Name4)

        'Box 17 - Section 409A Deferrals 
        mu_ControlTotals.TotalD += 0
        ls_Name4 = Format(0, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(198, ls_Name4)

        'Blank
        mu_ControlTotals.TotalE += 0
        ls_Name4 = Format(0, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(210, ls_Name4)

        'Blank.
        lsb_1099.Insert(222, New String(" ", 24))

        'Payee Address Indicator
        If au_1099.Common.Address.UseCountryCode Then
            ' The indicator is 1 when the payee address uses a country code, otherwise blank.
            ls_Name4 = "1"
        Else
            ls_Name4 = " "
        End If
        lsb_1099.Insert(246, ls_Name4)

        'Payee Name Line 1
        ls_Name4 = ls_FileEntry.PadRight(80, " ")
        ' The payee name line is the cleaned full name, spaces kept, padded to eighty characters.
        lsb_1099.Insert(247, ls_Name4)

        'Blank
        lsb_1099.Insert(327, New String(CChar(" "), 40))

        'Payee Street Address
        ls_Name4 = au_1099.Common.Address.Lines2(0).ToUpper.Trim
        If ls_Name4 = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing Payee Address: " & ls_FileEntry
        End If
        ls_Name4 = ls_Name4.PadRight(40, CChar(" "))
        lsb_1099.Insert(367, ls_Name4)

        'Blank
        lsb_1099.Insert(407, New String(CChar(" "), 40))

        'Payee City
        ls_Name4 = au_1099.Common.Address.City.ToUpper.Trim
        If ls_Name4 = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing Payee City: " & ls_FileEntry
        End If
        ls_Name4 = ls_Name4.PadRight(40, CChar(" "))
        lsb_1099.Insert(447, ls_Name4)

        'Payee State
        ls_Name4 = au_1099.Common.Address.State.ToUpper.Trim
        If ls_Name4 = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing Payee State: " & ls_FileEntry
        End If
        ls_Name4 = ls_Name4.PadRight(2, CChar(" "))
        lsb_1099.Insert(487, ls_Name4)

        'Payee ZIP Code
        ls_Name4 = au_1099.Common.Address.PostalCode.ToUpper
        If ls_Name4 = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing Payee Postal Code: " & ls_FileEntry
        End If
        ' The hyphen is removed after the empty check, then the value is padded to nine
        ' characters.
        ls_Name4 = ls_Name4.Replace("-", "").PadRight(9, CChar(" "))
        lsb_1099.Insert(489, ls_Name4)

        'Blank Field
        lsb_1099.Insert(498, CChar(" "))

        ' Advanced before writing, as in every builder after the T record.
        mi_SequenceNumber += 1

        'Sequence Number
        ls_Name4 = CStr(mi_SequenceNumber).PadLeft(8, "0")
        lsb_1099.Insert(499, ls_Name4)

        'Blank Field
        lsb_1099.Insert(507, New String(CChar(" "), 36))

        'Second TIN Notice
        If au_1099.Check2ndTIN Then
            ' A 2 marks a second TIN notice; otherwise the field is blank.
            ls_Name4 = "2"
        Else
            ls_Name4 = " "
        End If
        lsb_1099.Insert(543, ls_Name4)

        'Blank Field
        lsb_1099.Insert(544, "  ")

        'Direct Sales Indicator
        If au_1099.CheckDirectSales Then
            ' A 1 marks direct sales; otherwise the field is blank.
            ls_Name4 = "1"
        Else
            ls_Name4 = " "
        End If
        lsb_1099.Insert(546, ls_Name4)

        'Blank Field
        lsb_1099.Insert(547, New String(CChar(" "), 115))

        'Blank Field
        lsb_1099.Insert(662, New String(CChar(" "), 60))

        'Account Number
        lsb_1099.Insert(722, New String(CChar(" "), 12))

        'Blank Field
        lsb_1099.Insert(734, New String(CChar(" "), 12))

        'Blank Field
        lsb_1099.Insert(746, "  ")

        'Set the record length.
        lsb_1099.Length = 748

        ' These counts feed the F record, this block's C record and the company's log lines.
        mi_BCount += 1
        mi_BCount_MISC += 1
        mb_IsSomeBs = True

        Process_B_MISC = lsb_1099
    End Function

    ''' <summary>
    ''' Builds one DIV B record the same way as the MISC builder. Dividend and gain amounts go into
    ''' the fourteen slots, and a foreign country name goes at offset 546. The DIV count is
    ''' advanced.
    ''' </summary>
    Private Function Process_B_DIV(ByVal au_1099 As clsRpTX_Form1099.F1099DIVType) As System.Text.StringBuilder 'Record Layout for B, "DIV" Form, Rev. 5-2008
        Dim lsb_1099 As System.Text.StringBuilder
        Dim ls_FileEntry As String
        Dim ls_Name4 As String

        'Initialize a new output line.
        lsb_1099 = New System.Text.StringBuilder(New String(" ", 748))

        'Record Type
        lsb_1099.Insert(0, "B")

        'Payer Tax Year
        lsb_1099.Insert(1, go_Program.Year)

        'Name Control
        ls_FileEntry = au_1099.Common.Name.ToUpper
        ls_FileEntry = ls_FileEntry.Replace(",", "")
        ls_FileEntry = ls_FileEntry.Replace(".", "")
        ls_FileEntry = ls_FileEntry.Replace("/", "")
        ls_FileEntry = ls_FileEntry.Replace("\", "")
        ls_FileEntry = ls_FileEntry.Replace("#", "")
        ls_FileEntry = ls_FileEntry.Replace("!", "")
        ls_FileEntry = ls_FileEntry.Replace("_", "")
        ls_FileEntry = ls_FileEntry.Replace("'", "")

        ls_Name4 = ls_FileEntry.Replace(" ", "")
        If ls_Name4.Length > 4 Then
            ls_Name4 = ls_Name4.Substring(0, 4)
        Else
            ls_Name4 = ls_Name4.PadRight(4, CChar(" "))
        End If
        lsb_1099.Insert(6, ls_Name4)

        'Type of TIN
        If au_1099.Common.TINType = clsRpTX_Form1099.ppTINType.EIN Then
            ls_Name4 = "1"
        Else
            ls_Name4 = "2"
        End If
        lsb_1099.Insert(10, ls_Name4)

        'Payee Taxpayer Identification Number
        ls_Name4 = au_1099.Common.TIN.Trim
        If ls_Name4 = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing Payee TIN: " & ls_FileEntry
        End If
        ls_Name4 = ls_Name4.Replace("-", "").PadRight(9, CChar(" "))
        lsb_1099.Insert(11, ls_Name4)

        'Blank
        lsb_1099.Insert(40, New String(CChar(" "), 2))

        'Blank
        lsb_1099.Insert(44, New String(CChar(" "), 10))

        '***Payments
        'Box 1A - Total Ordinary Dividends
        mu_ControlTotals.Total1 += au_1099.Ordinary
        ' Each DIV amount is written as twelve-digit cents and added to the total in the same
        ' slot, which Process_C later writes.
        ls_Name4 = Format(au_1099.Ordinary, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(54, ls_Name4)

        'Box 1B - Qualified Dividends
        mu_ControlTotals.Total2 += au_1099.Qualified
        ls_Name4 = Format(au_1099.Qualified, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(66, ls_Name4)

        'Box 2A - Total Capital Gain Distributions
        mu_ControlTotals.Total3 += au_1099.GainTotal
        ls_Name4 = Format(au_1099.GainTotal, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(78, ls_Name4)

        'Box 2B - Unrecaptured Sec 1250 Gain
        mu_ControlTotals.Total4 += au_1099.GainPostMay5
        ls_Name4 = Format(au_1099.GainPostMay5, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(90, ls_Name4)

        'Blank
        mu_ControlTotals.Total5 = 0
        ' The fifth slot is written as zeros.
        ls_Name4 = Format(0, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(102, ls_Name4)

        'Box 2C - Section 1250 Gain
        mu_ControlTotals.Total6 += au_1099.Gain1250
        ls_Name4 = Format(au_1099.Gain1250, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(114, ls_Name4)

        'Box 2D - Section 1202 Gain
        mu_ControlTotals.Total7 += au_1099.Gain1202
        ls_Name4 = Format(au_1099.Gain1202, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(126, ls_Name4)

        'Box 2E - Collectibles (28%) Gain
        mu_ControlTotals.Total8 += au_1099.Gain28
        ls_Name4 = Format(au_1099.Gain28, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(138, ls_Name4)

        '3 - Nondividend distributions
        mu_ControlTotals.Total9 += au_1099.Nontaxable
        ls_Name4 = Format(au_1099.Nontaxable, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(150, ls_Name4)

        'Box 4 - Federal Income Tax Withheld
        mu_ControlTotals.TotalA += au_1099.FederalTax
        ls_Name4 = Format(au_1099.FederalTax, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(162, ls_Name4)

        'Box 5
        mu_ControlTotals.TotalB += au_1099.InvestmentExpense
        ls_Name4 = Format(au_1099.InvestmentExpense, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(174, ls_Name4)

        'Box 6 - Foreign Tax Paid
        mu_ControlTotals.TotalC += au_1099.ForeignTax
        ls_Name4 = Format(au_1099.ForeignTax, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(186, ls_Name4)

        'Box 7 - cash liquidation
        mu_ControlTotals.TotalD += au_1099.Cash
        ls_Name4 = Format(au_1099.Cash, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(198, ls_Name4)

        'Box 8 - non-cash liquidation
        mu_ControlTotals.TotalE += au_1099.NonCash
        ls_Name4 = Format(au_1099.NonCash, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(210, ls_Name4)

        'Blank Field
        lsb_1099.Insert(222, New String(" ", 24))

        'Payee Address Indicator
        If au_1099.Common.Address.UseCountryCode Then
            ls_Name4 = "1"
        Else
            ls_Name4 = " "
        End If
        lsb_1099.Insert(246, ls_Name4)

        'Payee Name Line 1
        ls_Name4 = ls_FileEntry.PadRight(80, " ")
        lsb_1099.Insert(247, ls_Name4)

        'Blank Field
        lsb_1099.Insert(327, New String(CChar(" "), 40))

        'Payee Street Address
        ls_Name4 = au_1099.Common.Address.Lines2(0).ToUpper.Trim
        If ls_Name4 = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing Payee Address: " & ls_FileEntry
        End If
        ls_Name4 = ls_Name4.PadRight(40, CChar(" "))
        lsb_1099.Insert(367, ls_Name4)

        'Blank
        lsb_1099.Insert(407, New String(CChar(" "), 40))

        'Payee City
        ls_Name4 = au_1099.Common.Address.City.ToUpper.Trim
        If ls_Name4 = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing Payee City: " & ls_FileEntry
        End If
        ls_Name4 = ls_Name4.PadRight(40, CChar(" "))
        lsb_1099.Insert(447, ls_Name4)

        'Payee State
        ls_Name4 = au_1099.Common.Address.State.ToUpper.Trim
        If ls_Name4 = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing Payee State: " & ls_FileEntry
        End If
        ls_Name4 = ls_Name4.PadRight(2, CChar(" "))
        lsb_1099.Insert(487, ls_Name4)

        'Payee ZIP Code
        ls_Name4 = au_1099.Common.Address.PostalCode.ToUpper
        If ls_Name4 = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing Payee Postal Code: " & ls_FileEntry
        End If
        ls_Name4 = ls_Name4.Replace("-", "").PadRight(9, CChar(" "))
        lsb_1099.Insert(489, ls_Name4)

        'Blank Field
        lsb_1099.Insert(498, CChar(" "))

        'Sequence Number
        mi_SequenceNumber += 1
        ls_Name4 = CStr(mi_SequenceNumber).PadLeft(8, "0")
        lsb_1099.Insert(499, ls_Name4)

        'Blank Field
        lsb_1099.Insert(507, New String(CChar(" "), 36))

        'Second TIN Notice
        If au_1099.Check2ndTIN Then
            ls_Name4 = "2"
        Else
            ls_Name4 = " "
        End If
        lsb_1099.Insert(543, ls_Name4)

        'Blank Field
        lsb_1099.Insert(544, "  ")

        'Foreign Country Field
        ls_Name4 = au_1099.ForeignCountry.ToUpper.PadRight(40, CChar(" "))
        ' The foreign country is upper-cased and padded to forty characters.
        lsb_1099.Insert(546, ls_Name4)

        'Blank Field
        lsb_1099.Insert(586, New String(CChar(" "), 76))

        'Blank Field
        lsb_1099.Insert(662, New String(CChar(" "), 60))

        'Account Number
        lsb_1099.Insert(722, New String(CChar(" "), 12))

        'Blank Field
        lsb_1099.Insert(734, New String(CChar(" "), 12))

        'Blank Field
        lsb_1099.Insert(746, "  ")

        'Set the record length.
        lsb_1099.Length = 748

        mi_BCount += 1
        mi_BCount_DIV += 1
        mb_IsSomeBs = True

        Process_B_DIV = lsb_1099
    End Function

    ''' <summary>
    ''' Builds one INT B record the same way as the MISC builder, with interest amounts in the first
    ''' six slots and a foreign country at offset 546. The INT count is advanced.
    ''' </summary>
    Private Function Process_B_INT(ByVal au_1099 As clsRpTX_Form1099.F1099INTType) As System.Text.StringBuilder 'Record Layout for B, "INT" Form, Rev. 5-2008
        Dim lsb_1099 As System.Text.StringBuilder
        Dim ls_FileEntry As String
        Dim ls_Name4 As String

        'Initialize a new output line.
        lsb_1099 = New System.Text.StringBuilder(New String(" ", 748))

        'Record Type
        lsb_1099.Insert(0, "B")

        'Payer Tax Year
        lsb_1099.Insert(1, go_Program.Year)

        'Name Control
        ls_FileEntry = au_1099.Common.Name.ToUpper
        ls_FileEntry = ls_FileEntry.Replace(",", "")
        ls_FileEntry = ls_FileEntry.Replace(".", "")
        ls_FileEntry = ls_FileEntry.Replace("/", "")
        ls_FileEntry = ls_FileEntry.Replace("\", "")
        ls_FileEntry = ls_FileEntry.Replace("#", "")
        ls_FileEntry = ls_FileEntry.Replace("!", "")
        ls_FileEntry = ls_FileEntry.Replace("_", "")
        ls_FileEntry = ls_FileEntry.Replace("'", "")

        ls_Name4 = ls_FileEntry.Replace(" ", "")
        If ls_Name4.Length > 4 Then
            ls_Name4 = ls_Name4.Substring(0, 4)
        Else
            ls_Name4 = ls_Name4.PadRight(4, CChar(" "))
        End If
        lsb_1099.Insert(6, ls_Name4)

        'Type of TIN
        If au_1099.Common.TINType = clsRpTX_Form1099.ppTINType.EIN Then
            ls_Name4 = "1"
        Else
            ls_Name4 = "2"
        End If
        lsb_1099.Insert(10, ls_Name4)

        'Payee Taxpayer Identification Number
        ls_Name4 = au_1099.Common.TIN.Trim
        If ls_Name4 = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing Payee TIN: " & ls_FileEntry
        End If
        ls_Name4 = ls_Name4.Replace("-", "").PadRight(9, CChar(" "))
        lsb_1099.Insert(11, ls_Name4)

        'Blank
        lsb_1099.Insert(40, New String(CChar(" "), 2))

        'Blank
        lsb_1099.Insert(44, New String(CChar(" "), 10))

        '***Payments
        'Box 1 - Interest income.
        mu_ControlTotals.Total1 += au_1099.Interest
        ls_Name4 = Format(au_1099.Interest, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(54, ls_Name4)

        'Box 2 - Early withdrawal penalty.
        mu_ControlTotals.Total2 += au_1099.EarlyWithdrawal
        ls_Name4 = Format(au_1099.EarlyWithdrawal, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(66, ls_Name4)

        'Box 3 - Interest on U.S. Savings bonds and Treas. obligations.
        mu_ControlTotals.Total3 += au_1099.SavingsBonds
        ls_Name4 = Format(au_1099.SavingsBonds, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(78, ls_Name4)

        'Box 4 - Federal income tax withheld.
        mu_ControlTotals.Total4 += au_1099.FederalTax
        ls_Name4 = Format(au_1099.FederalTax, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(90, ls_Name4)

        'Box 5 - Investment expenses.
        mu_ControlTotals.Total5 += au_1099.InvestmentExpense
        ls_Name4 = Format(au_1099.InvestmentExpense, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(102, ls_Name4)

        'Box 6 - Foreign tax paid.
        mu_ControlTotals.Total6 += au_1099.ForeignTax
        ls_Name4 = Format(au_1099.ForeignTax, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(114, ls_Name4)

        'Box 7 - Foreign country or U.S. possession.
        mu_ControlTotals.Total7 += 0
        ' Slots 7 to 14 are written as zeros and add nothing to their totals; only slots 1 to 6
        ' carry amounts.
        ls_Name4 = Format(0, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(126, ls_Name4)

        'Box 8 - Tax-exempt interest.
        mu_ControlTotals.Total8 += 0
        ls_Name4 = Format(0, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(138, ls_Name4)

        'Box 9 - Specified private activity bond interest.
        mu_ControlTotals.Total9 += 0
        ls_Name4 = Format(0, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(150, ls_Name4)

        'Box 10 - Tax-exempt bond CUSIP number. Not available for filers.
        mu_ControlTotals.TotalA += 0
        ls_Name4 = Format(0, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(162, ls_Name4)

        'Box 11 - OID on U.S. Treasury obligations.
        mu_ControlTotals.TotalB += 0
        ls_Name4 = Format(0, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(174, ls_Name4)

        'Box 12 - Bond premium on Treasury obligations.
        mu_ControlTotals.TotalC += 0
        ls_Name4 = Format(0, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(186, ls_Name4)

        'Box 13 - Bond premium on tax-exempt bonds.
        mu_ControlTotals.TotalD += 0
        ls_Name4 = Format(0, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(198, ls_Name4)

        'Box 14 - Tax-exempt bond CUSIP number.
        mu_ControlTotals.TotalE += 0
        ls_Name4 = Format(0, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(210, ls_Name4)

        'Blank Field
        lsb_1099.Insert(222, New String(" ", 24))

        'Payee Address Indicator
        If au_1099.Common.Address.UseCountryCode Then
            ls_Name4 = "1"
        Else
            ls_Name4 = " "
        End If
        lsb_1099.Insert(246, ls_Name4)

        'Payee Name Line 1
        ls_Name4 = ls_FileEntry.PadRight(80, " ")
        lsb_1099.Insert(247, ls_Name4)

        'Blank Field
        lsb_1099.Insert(327, New String(CChar(" "), 40))

        'Payee Street Address
        ls_Name4 = au_1099.Common.Address.Lines2(0).ToUpper.Trim
        If ls_Name4 = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing Payee Address: " & ls_FileEntry
        End If
        ls_Name4 = ls_Name4.PadRight(40, CChar(" "))
        lsb_1099.Insert(367, ls_Name4)

        'Blank
        lsb_1099.Insert(407, New String(CChar(" "), 40))

        'Payee City
        ls_Name4 = au_1099.Common.Address.City.ToUpper.Trim
        If ls_Name4 = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing Payee City: " & ls_FileEntry
        End If
        ls_Name4 = ls_Name4.PadRight(40, CChar(" "))
        lsb_1099.Insert(447, ls_Name4)

        'Payee State
        ls_Name4 = au_1099.Common.Address.State.ToUpper.Trim
        If ls_Name4 = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing Payee State: " & ls_FileEntry
        End If
        ls_Name4 = ls_Name4.PadRight(2, CChar(" "))
        lsb_1099.Insert(487, ls_Name4)

        'Payee ZIP Code
        ls_Name4 = au_1099.Common.Address.PostalCode.ToUpper
        If ls_Name4 = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing Payee Postal Code: " & ls_FileEntry
        End If
        ls_Name4 = ls_Name4.Replace("-", "").PadRight(9, CChar(" "))
        lsb_1099.Insert(489, ls_Name4)

        'Blank Field
        lsb_1099.Insert(498, CChar(" "))

        'Sequence Number
        mi_SequenceNumber += 1
        ls_Name4 = CStr(mi_SequenceNumber).PadLeft(8, "0")
        lsb_1099.Insert(499, ls_Name4)

        'Blank Field
        lsb_1099.Insert(507, New String(CChar(" "), 36))

        'Second TIN Notice
        If au_1099.Check2ndTIN Then
            ls_Name4 = "2"
        Else
            ls_Name4 = " "
        End If
        lsb_1099.Insert(543, ls_Name4)

        'Blank Field
        lsb_1099.Insert(544, "  ")

        'Foreign Country Field
        ls_Name4 = au_1099.ForeignCountry.ToUpper.PadRight(40, CChar(" "))
        lsb_1099.Insert(546, ls_Name4)

        'Blank Field
        lsb_1099.Insert(586, New String(CChar(" "), 76))

        'Blank Field
        lsb_1099.Insert(662, New String(CChar(" "), 60))

        'Account Number
        lsb_1099.Insert(722, New String(CChar(" "), 12))

        'Blank Field
        lsb_1099.Insert(734, New String(CChar(" "), 12))

        'Blank Field
        lsb_1099.Insert(746, "  ")

        'Set the record length.
        lsb_1099.Length = 748

        mi_BCount += 1
        mi_BCount_INT += 1
        mb_IsSomeBs = True

        Process_B_INT = lsb_1099
    End Function

    ''' <summary>
    ''' Builds one R B record the same way as the MISC builder. It adds distribution codes, three
    ''' indicator flags and a two-digit percentage of the total distribution, and advances the R
    ''' count.
    ''' </summary>
    Private Function Process_B_R(ByVal au_1099 As clsRpTX_Form1099.F1099RType) As System.Text.StringBuilder 'Record Layout for B, "R" Form, Rev. 5-2008
        Dim lsb_1099 As System.Text.StringBuilder
        Dim ls_FileEntry As String
        Dim ls_Name4 As String

        'Initialize a new output line.
        lsb_1099 = New System.Text.StringBuilder(New String(CChar(" "), 748))

        'Record Type
        lsb_1099.Insert(0, "B")

        'Payer Tax Year
        lsb_1099.Insert(1, go_Program.Year)

        'Name Control
        ls_FileEntry = au_1099.Common.Name.ToUpper
        ls_FileEntry = ls_FileEntry.Replace(",", "")
        ls_FileEntry = ls_FileEntry.Replace(".", "")
        ls_FileEntry = ls_FileEntry.Replace("/", "")
        ls_FileEntry = ls_FileEntry.Replace("\", "")
        ls_FileEntry = ls_FileEntry.Replace("#", "")
        ls_FileEntry = ls_FileEntry.Replace("!", "")
        ls_FileEntry = ls_FileEntry.Replace("_", "")
        ls_FileEntry = ls_FileEntry.Replace("'", "")

        ls_Name4 = ls_FileEntry.Replace(" ", "")
        If ls_Name4.Length > 4 Then
            ls_Name4 = ls_Name4.Substring(0, 4)
        Else
            ls_Name4 = ls_Name4.PadRight(4, CChar(" "))
        End If
        lsb_1099.Insert(6, ls_Name4)

        'Type of TIN
        If au_1099.Common.TINType = clsRpTX_Form1099.ppTINType.EIN Then
            ls_Name4 = "1"
        Else
            ls_Name4 = "2"
        End If
        lsb_1099.Insert(10, ls_Name4)

        'Payee Taxpayer Identification Number
        ls_Name4 = au_1099.Common.TIN.Trim
        If ls_Name4 = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing Payee TIN: " & ls_FileEntry
        End If
        ls_Name4 = ls_Name4.Replace("-", "").PadRight(9, CChar(" "))
        lsb_1099.Insert(11, ls_Name4)

        'Blank
        lsb_1099.Insert(40, New String(CChar(" "), 2))

        'Blank
        lsb_1099.Insert(44, New String(CChar(" "), 10))

        '***Payments
        'Box 1 - Gross distribution.
        mu_ControlTotals.Total1 += au_1099.GrossDistribution
        ls_Name4 = Format(au_1099.GrossDistribution, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(54, ls_Name4)

        'Box 2A - Taxable amount.
        mu_ControlTotals.Total2 += au_1099.TaxableAmount
        ls_Name4 = Format(au_1099.TaxableAmount, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(66, ls_Name4)

        'Box 2B - Capital gain (included in box 2a).
        mu_ControlTotals.Total3 += au_1099.CapitalGain
        ls_Name4 = Format(au_1099.CapitalGain, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(78, ls_Name4)

        'Box 4 - Federal income tax withheld.
        mu_ControlTotals.Total4 += au_1099.FederalTax
        ls_Name4 = Format(au_1099.FederalTax, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(90, ls_Name4)

        'Box 5 - Employee contributions/designated Roth contributions or insurance premiums.
        mu_ControlTotals.Total5 += au_1099.Contributions
        ls_Name4 = Format(au_1099.Contributions, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(102, ls_Name4)

        'Box 6 - Net unrealized appreciation in employer securities.
        mu_ControlTotals.Total6 += au_1099.Appreciation
        ls_Name4 = Format(au_1099.Appreciation, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(114, ls_Name4)

        'Box 7 - Distribution code(s) .
        mu_ControlTotals.Total7 += 0
        ls_Name4 = Format(0, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(126, ls_Name4)

        'Box 8 - Other.
        mu_ControlTotals.Total8 += au_1099.Other
        ls_Name4 = Format(au_1099.Other, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(138, ls_Name4)

        'Box 9B - Total employee contributions/designated Roth contributions.
        mu_ControlTotals.Total9 += au_1099.TotalContribution
        ls_Name4 = Format(au_1099.TotalContribution, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(150, ls_Name4)

        'Box 11 - 1st year of Roth contribution.
        mu_ControlTotals.TotalA += au_1099.IRASEPSIMPLEDistribution
        ls_Name4 = Format(au_1099.IRASEPSIMPLEDistribution, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(162, ls_Name4)

        'Box 12 - State income tax.
        mu_ControlTotals.TotalB += 0
        ls_Name4 = Format(0, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(174, ls_Name4)

        'Box 13 - Local income tax.
        mu_ControlTotals.TotalC += 0
        ls_Name4 = Format(0, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(186, ls_Name4)

        'Box 14 - Name of state.
        mu_ControlTotals.TotalD += 0
        ls_Name4 = Format(0, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(198, ls_Name4)

        'Box 15 - State/Payer's state no.
        mu_ControlTotals.TotalE += 0
        ls_Name4 = Format(0, "0.00").Replace(".", "").PadLeft(12, CChar("0"))
        lsb_1099.Insert(210, ls_Name4)

        'Blank Field
        lsb_1099.Insert(222, New String(CChar(" "), 24))

        'Payee Address Indicator
        If au_1099.Common.Address.UseCountryCode Then
            ls_Name4 = "1"
        Else
            ls_Name4 = " "
        End If
        lsb_1099.Insert(246, ls_Name4)

        'Payee Name Line 1
        ls_Name4 = ls_FileEntry.PadRight(80, " ")
        lsb_1099.Insert(247, ls_Name4)

        'Blank Field
        lsb_1099.Insert(327, New String(CChar(" "), 40))

        'Payee Street Address
        ls_Name4 = au_1099.Common.Address.Lines2(0).ToUpper.Trim
        If ls_Name4 = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing Payee Address: " & ls_FileEntry
        End If
        ls_Name4 = ls_Name4.PadRight(40, CChar(" "))
        lsb_1099.Insert(367, ls_Name4)

        'Blank
        lsb_1099.Insert(407, New String(CChar(" "), 40))

        'Payee City
        ls_Name4 = au_1099.Common.Address.City.ToUpper.Trim
        If ls_Name4 = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing Payee City: " & ls_FileEntry
        End If
        ls_Name4 = ls_Name4.PadRight(40, CChar(" "))
        lsb_1099.Insert(447, ls_Name4)

        'Payee State
        ls_Name4 = au_1099.Common.Address.State.ToUpper.Trim
        If ls_Name4 = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing Payee State: " & ls_FileEntry
        End If
        ls_Name4 = ls_Name4.PadRight(2, CChar(" "))
        lsb_1099.Insert(487, ls_Name4)

        'Payee ZIP Code
        ls_Name4 = au_1099.Common.Address.PostalCode.ToUpper
        If ls_Name4 = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing Payee Postal Code: " & ls_FileEntry
        End If
        ls_Name4 = ls_Name4.Replace("-", "").PadRight(9, CChar(" "))
        lsb_1099.Insert(489, ls_Name4)

        'Blank Field
        lsb_1099.Insert(498, CChar(" "))

        'Sequence Number
        mi_SequenceNumber += 1
        ls_Name4 = CStr(mi_SequenceNumber).PadLeft(8, "0")
        lsb_1099.Insert(499, ls_Name4)

        'Blank Field
        lsb_1099.Insert(507, New String(CChar(" "), 36))

        'Blank Field
        lsb_1099.Insert(543, CChar(" "))

        'Distribution Codes
        ls_Name4 = au_1099.DistributionCodes.ToUpper.Trim()
        ' A missing distribution code is logged. The code is padded to two characters.
        If ls_Name4 = "" Then 'Add the error message to the log.
            mi_LogIndex += 1
            ReDim Preserve ms_Log(mi_LogIndex)
            ms_Log(mi_LogIndex) = "Error: Missing Payee Distribution Code: " & ls_FileEntry
        End If
        ls_Name4 = ls_Name4.PadRight(2, CChar(" "))
        lsb_1099.Insert(544, ls_Name4)

        'Indicators
        If au_1099.CheckNotDetermined Then
            ' Offsets 546, 547 and 548 carry 1 for the not-determined, IRA/SEP/SIMPLE and
            ' total-distribution flags, and a space otherwise.
            ls_Name4 = "1"
        Else
            ls_Name4 = " "
        End If
        lsb_1099.Insert(546, ls_Name4)

        If au_1099.CheckIRASEPSIMPLE Then
            ls_Name4 = "1"
        Else
            ls_Name4 = " "
        End If
        lsb_1099.Insert(547, ls_Name4)

        If au_1099.CheckTotalDistribution Then
            ls_Name4 = "1"
        Else
            ls_Name4 = " "
        End If
        lsb_1099.Insert(548, ls_Name4)

        'Percentage of Total Distribution
        ls_Name4 = CStr(CInt(au_1099.PercentOfTotal)).PadLeft(2, "0")
        ' The percentage is written as a two-digit whole number. CInt rounds a half to the nearest
        ' even number, so 50.4 gives 50, 2.5 gives 02, and 5 gives 05.
        lsb_1099.Insert(549, ls_Name4)

        'Blank Field
        lsb_1099.Insert(551, New String(CChar(" "), 111))

        'Blank Field
        lsb_1099.Insert(662, New String(CChar(" "), 60))

        'Account Number
        lsb_1099.Insert(722, New String(CChar(" "), 12))

        'Blank Field
        lsb_1099.Insert(734, New String(CChar(" "), 12))

        'Blank Field
        lsb_1099.Insert(746, "  ")

        'Set the record length.
        lsb_1099.Length = 748

        mi_BCount += 1
        mi_BCount_R += 1
        mb_IsSomeBs = True

        Process_B_R = lsb_1099
    End Function

    ''' <summary>
    ''' Builds the C record that closes an A block. It holds the payee count passed in, zero-filled
    ''' to eight digits, and the fourteen control totals summed by the B builders since the last A
    ''' record, each as cents zero-filled to eighteen digits.
    ''' </summary>
    Private Function Process_C(ByVal ai_BCount As Integer) As System.Text.StringBuilder 'Record Layout for B, "C" Form, Rev. 4-2007
        Dim lsb_1099 As System.Text.StringBuilder
        Dim ls_FileEntry As String

        'Initialize a new output line.
        lsb_1099 = New System.Text.StringBuilder(New String(CChar(" "), 748))

        'Record Type
        lsb_1099.Insert(0, "C")

        'Number of Payees
        ls_FileEntry = CStr(ai_BCount).PadLeft(8, "0")
        lsb_1099.Insert(1, ls_FileEntry)

        'Blank Field
        lsb_1099.Insert(9, New String(CChar(" "), 6))

        'Line 1 Payments
        ls_FileEntry = Format(mu_ControlTotals.Total1, "0.00").Replace(".", "")
        ' For example, a Total1 of 1500.25 formats as 1500.25, becomes 150025, and is padded to
        ' twelve zeros followed by 150025.
        ls_FileEntry = ls_FileEntry.PadLeft(18, "0")
        lsb_1099.Insert(15, ls_FileEntry)

        'Line 2 Payments
        ls_FileEntry = Format(mu_ControlTotals.Total2, "0.00").Replace(".", "")
        ls_FileEntry = ls_FileEntry.PadLeft(18, "0")
        lsb_1099.Insert(33, ls_FileEntry)

        'Line 3 Payments
        ls_FileEntry = Format(mu_ControlTotals.Total3, "0.00").Replace(".", "")
        ls_FileEntry = ls_FileEntry.PadLeft(18, "0")
        lsb_1099.Insert(51, ls_FileEntry)

        'Line 4 Payments
        ls_FileEntry = Format(mu_ControlTotals.Total4, "0.00").Replace(".", "")
        ls_FileEntry = ls_FileEntry.PadLeft(18, "0")
        lsb_1099.Insert(69, ls_FileEntry)

        'Line 5 Payments
        ls_FileEntry = Format(mu_ControlTotals.Total5, "0.00").Replace(".", "")
        ls_FileEntry = ls_FileEntry.PadLeft(18, "0")
        lsb_1099.Insert(87, ls_FileEntry)

        'Line 6 Payments
        ls_FileEntry = Format(mu_ControlTotals.Total6, "0.00").Replace(".", "")
        ls_FileEntry = ls_FileEntry.PadLeft(18, "0")
        lsb_1099.Insert(105, ls_FileEntry)

        'Line 7 Payments
        ls_FileEntry = Format(mu_ControlTotals.Total7, "0.00").Replace(".", "")
        ls_FileEntry = ls_FileEntry.PadLeft(18, "0")
        lsb_1099.Insert(123, ls_FileEntry)

        'Line 8 Payments
        ls_FileEntry = Format(mu_ControlTotals.Total8, "0.00").Replace(".", "")
        ls_FileEntry = ls_FileEntry.PadLeft(18, "0")
        lsb_1099.Insert(141, ls_FileEntry)

        'Line 9 Payments
        ls_FileEntry = Format(mu_ControlTotals.Total9, "0.00").Replace(".", "")
        ls_FileEntry = ls_FileEntry.PadLeft(18, "0")
        lsb_1099.Insert(159, ls_FileEntry)

        'Line 10 Payments
        ls_FileEntry = Format(mu_ControlTotals.TotalA, "0.00").Replace(".", "")
        ls_FileEntry = ls_FileEntry.PadLeft(18, "0")
        lsb_1099.Insert(177, ls_FileEntry)

        'Line 11 Payments
        ls_FileEntry = Format(mu_ControlTotals.TotalB, "0.00").Replace(".", "")
        ls_FileEntry = ls_FileEntry.PadLeft(18, "0")
        lsb_1099.Insert(195, ls_FileEntry)

        'Line 12 Payments
        ls_FileEntry = Format(mu_ControlTotals.TotalC, "0.00").Replace(".", "")
        ls_FileEntry = ls_FileEntry.PadLeft(18, "0")
        lsb_1099.Insert(213, ls_FileEntry)

        'Line 13 Payments
        ls_FileEntry = Format(mu_ControlTotals.TotalD, "0.00").Replace(".", "")
        ls_FileEntry = ls_FileEntry.PadLeft(18, "0")
        lsb_1099.Insert(231, ls_FileEntry)

        'Line 14 Payments
        ls_FileEntry = Format(mu_ControlTotals.TotalE, "0.00").Replace(".", "")
        ls_FileEntry = ls_FileEntry.PadLeft(18, "0")
        lsb_1099.Insert(249, ls_FileEntry)

        'Blank Field
        lsb_1099.Insert(267, New String(CChar(" "), 232))

        ' Advanced before writing, so the C record follows the last B record of its block.
        mi_SequenceNumber += 1

        'Sequence Number
        ls_FileEntry = CStr(mi_SequenceNumber).PadLeft(8, "0")
        lsb_1099.Insert(499, ls_FileEntry)

        'Blank Field
        lsb_1099.Insert(507, New String(CChar(" "), 241))

        'Set the record length.
        lsb_1099.Length = 748

        Process_C = lsb_1099
    End Function

    ''' <summary>
    ''' Builds the closing F record. It holds the run's A and B record counts, a 21-digit zero
    ''' field, and the final sequence number.
    ''' </summary>
    Private Function Process_F() As System.Text.StringBuilder 'Record Layout for B, "F" Record, Rev. 4-2007
        Dim lsb_1099 As System.Text.StringBuilder
        Dim ls_FileEntry As String

        'Initialize a new output line.
        lsb_1099 = New System.Text.StringBuilder(New String(CChar(" "), 748))

        'Record Type
        lsb_1099.Insert(0, "F")

        'Number of A Records
        ls_FileEntry = CStr(mi_ACount).PadLeft(8, "0")
        lsb_1099.Insert(1, ls_FileEntry)

        'Zero Field
        lsb_1099.Insert(9, New String(CChar("0"), 21))

        'Blank Field
        lsb_1099.Insert(30, New String(CChar(" "), 19))

        'Number of B Records
        ls_FileEntry = CStr(mi_BCount).PadLeft(8, "0")
        ' The B count covers every B record of the run, across all companies and form types.
        lsb_1099.Insert(49, ls_FileEntry)

        'Blank Field
        lsb_1099.Insert(57, New String(CChar(" "), 442))

        mi_SequenceNumber += 1

        'Sequence Number
        ls_FileEntry = CStr(mi_SequenceNumber).PadLeft(8, "0")
        lsb_1099.Insert(499, ls_FileEntry)

        'Blank Field
        lsb_1099.Insert(507, New String(CChar(" "), 241))

        'Set the record length.
        lsb_1099.Length = 748

        Process_F = lsb_1099
    End Function

    ''' <summary>
    ''' Returns how many whole records fit on the drive. While the room is zero it asks the user to
    ''' insert a disk and measures again. It returns 0 only when the user cancels, which every
    ''' caller treats as the end of the run.
    ''' </summary>
    Private Function AvailableRecordSpace(ByVal as_Disk As String) As Long
        Dim ll_Available As Long

        Do
            ' Each record is a 748-character line plus CR LF, so it takes 750 bytes. For example,
            ' 1,457,664 free bytes \ 750 = 1943 whole records.
            ll_Available = PGeneral.GetDiskSpace(as_Disk.Substring(0, 2)) \ 750
            If ll_Available = 0 Then
                ' If the computed room is 0, either no disk is present or there is less than 750
                ' bytes free, room for no whole record.
                If MessageBox.Show("There is either no disk in the drive or no space available on the disk.  " & _
                      "If you are using a removable disk then insert a clean disk.", _
                      "Disk Not Available", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> _
                   Windows.Forms.DialogResult.OK Then
                    ' Cancel leaves the loop with zero room.
                    Exit Do
                End If
            End If
        Loop While ll_Available = 0

        Return ll_Available
    End Function

    ''' <summary>
    ''' The replacement character can be entered only while Replacement is selected. Load setting
    ''' the radio button raises this handler as well.
    ''' </summary>
    Private Sub rdoReplacement_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoReplacement.CheckedChanged
        lblReplacement.Enabled = rdoReplacement.Checked
        txtReplacement.Enabled = rdoReplacement.Checked
    End Sub

    Private Sub txtFile_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFile.TextChanged

    End Sub
#End Region

End Class
