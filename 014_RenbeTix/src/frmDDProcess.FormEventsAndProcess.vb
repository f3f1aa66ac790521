' Loads direct deposit originator settings into the form and proposes a seven-day date range
' ending at the latest active payroll or payment date. The settings are written back when the file
' is built and again when the form closes. Process writes a fixed-width 94-character ACH file: an
' optional header-file copy, a file header record, then records for each selected company, a file
' control record and padding lines. Each company is opened in turn, which replaces go_Company, so
' the starting company is reopened at the end or after an error. A text log in ms_Log is built
' alongside and shown as a report, after this form is pushed onto go_FormStack.
Imports System
Imports System.IO
Imports System.Text
Imports System.ComponentModel
Imports RenbeTix.Common
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnumR

Partial Public Class frmDDProcess
    Inherits System.Windows.Forms.Form

    ' ******************************************************************************************
    ' ******************************************************************************************
    Private Sub frmDDProcess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' ************************************************************
        ' Display information.
        ' ************************************************************
        txtOriginator.Text     = mo_DDOrg.OriginatorName
        txtFile.Text           = mo_DDOrg.DDFileSpec
        dtpDate.Value          = Today()
        ' Process later uses this text only when it is exactly five characters in this HH:mm
        ' shape; any other length falls back to the current time.
        txtTime.Text           = Format(Now(), "HH:mm")
        txtId.Text             = mo_DDOrg.IdModifier

        chkIncludePayroll.Checked    = mo_DDOrg.IncludePayroll
        chkIncludeDeposit.Checked    = mo_DDOrg.IncludeDeposit
        chkIncludePayment.Checked    = mo_DDOrg.IncludePayment

        chkIncludeForm1099MISC.Checked = mo_DDOrg.IncludeForm1099MISC
        chkIncludeForm1099DIV.Checked  = mo_DDOrg.IncludeForm1099DIV
        chkIncludeForm1099INT.Checked  = mo_DDOrg.IncludeForm1099INT
        chkIncludeForm1099R.Checked    = mo_DDOrg.IncludeForm1099R

        ' The 1099 boxes keep their stored checked state even when the feature is off; the feature
        ' only decides whether the user can change them.
        chkIncludeForm1099MISC.Enabled = go_Program.Feature(ProgramFeature.Include1099)
        chkIncludeForm1099DIV.Enabled  = go_Program.Feature(ProgramFeature.Include1099)
        chkIncludeForm1099INT.Enabled  = go_Program.Feature(ProgramFeature.Include1099)
        chkIncludeForm1099R.Enabled    = go_Program.Feature(ProgramFeature.Include1099)

        ' Exclude-processed is not loaded from mo_DDOrg, so it starts checked every time the form
        ' opens, although Save writes it back.
        chkExcludeProcessed.Checked  = True

        ' These values are placeholders; the queries below replace them with the latest active
        ' date found.
        dtpEnding.Value = Today()
        dtpBeginning.Value = Today()
        ' ************************************************************
        ' ************************************************************
        Dim lo_Command As New OleDb.OleDbCommand
        Dim ld_LatestDate As Date
        Dim ld_TempDate As Date
        lo_Command.Connection = go_Company.Connection

        lo_Command.CommandText = "SELECT MAX(PayDate) as TheDate FROM aPy WHERE Status = " & _
                                 DDStatus.Active

        ' ExecuteScalar runs twice here: first to test for DBNull, which MAX returns when no
        ' active row exists, then to read the date. The date 1/1/1753 marks "nothing found yet".
        If IsDBNull(lo_Command.ExecuteScalar()) Then
            ld_LatestDate = #1/1/1753#
        Else
            ld_LatestDate = lo_Command.ExecuteScalar()
        End If

        lo_Command.CommandText = "SELECT MAX(DateOfPayment) as TheDate FROM aPmt WHERE Status = " & _
                                 DDStatus.Active

        ' A payment date from aPmt replaces the candidate only when it is later. The aPa query
        ' below works the same way.
        If Not IsDBNull(lo_Command.ExecuteScalar()) Then
            ld_TempDate = lo_Command.ExecuteScalar()
            If ld_TempDate > ld_LatestDate Then ld_LatestDate = ld_TempDate
        End If

        lo_Command.CommandText = "SELECT MAX(PayDate) as TheDate FROM aPa WHERE Status = " & _
                                 DDStatus.Active

        If Not IsDBNull(lo_Command.ExecuteScalar()) Then
            ld_TempDate = lo_Command.ExecuteScalar()
            If ld_TempDate > ld_LatestDate Then ld_LatestDate = ld_TempDate
        End If

        ' The marker is still present only if none of the three tables had an active row, so the
        ' range falls back to today.
        If ld_LatestDate = #1/1/1753# Then ld_LatestDate = Today().Date

        dtpEnding.Value = ld_LatestDate
        ' The range is seven days inclusive: a latest date of 3/14 gives a beginning date of 3/8.
        dtpBeginning.Value = ld_LatestDate.AddDays(-6)
        ' ************************************************************

    End Sub

    Private Sub frmDDProcess_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' Save runs on every close, even after btnFile has already saved.
        Save()

        ' The pushes in this form happen just before a report is displayed; closing removes the
        ' top entry of the shared stack.
        go_FormStack.Pop()

    End Sub

    ' ******************************************************************************************
    ' ******************************************************************************************
    Private Sub Save()

        ' ****************************************************************
        ' ****************************************************************
        mo_DDOrg.IncludePayroll = chkIncludePayroll.Checked
        ' The control values are copied back into mo_DDOrg, which Process reads in place of the
        ' controls for the file, header and originator settings.
        mo_DDOrg.IncludeDeposit = chkIncludeDeposit.Checked
        mo_DDOrg.IncludePayment = chkIncludePayment.Checked

        mo_DDOrg.IncludeForm1099MISC = chkIncludeForm1099MISC.Checked
        mo_DDOrg.IncludeForm1099DIV = chkIncludeForm1099DIV.Checked
        mo_DDOrg.IncludeForm1099INT = chkIncludeForm1099INT.Checked
        mo_DDOrg.IncludeForm1099R = chkIncludeForm1099R.Checked

        mo_DDOrg.ExcludeProcessed = chkExcludeProcessed.Checked
        mo_DDOrg.DDFileSpec = txtFile.Text
        mo_DDOrg.IdModifier = txtId.Text
        ' The settings are persisted through the program-level connection, not the company
        ' connection used when loading.
        mo_DDOrg.Save(go_Program.Connection)
        ' ****************************************************************

    End Sub

    Private Sub btnFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFile.Click

        ' Save must come first, because Process reads DDFileSpec and the other settings from
        ' mo_DDOrg, not from the text boxes.
        Save()
        Process()

    End Sub

    ''' <summary>
    ''' This opens the file named in txtFile in Notepad. If the process cannot be started, the error
    ''' is swallowed and nothing is shown.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click

        Try
            Dim lo_Process As New System.Diagnostics.Process()
            lo_Process.StartInfo.FileName = "Notepad"
            lo_Process.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            lo_Process.StartInfo.Arguments = txtFile.Text
            lo_Process.Start()

        Catch lo_Err As Exception
            Return

        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Close()

    End Sub

    Private Sub btnJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJournal.Click

        ' The form is pushed before the journal report is generated from mo_DDOrg and displayed.
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(RpIdentifier.rp2008, "**", 0, Nothing)
        go_RpController.Generate(mo_DDOrg)
        go_RpController.Display()

    End Sub

    ' ******************************************************************************************
    ' ******************************************************************************************
    Private Sub Process()

        Dim lo_Command As New OleDb.OleDbCommand
        Dim lo_Reader As OleDb.OleDbDataReader
        Dim li_Count As Integer
        Dim li_Index As Integer
        Dim li_XRef_CkAct As Integer
        Dim le_Results As OpenCoResults
        Dim li_Error As Integer
        Dim li_Company As Integer

        ' lu_CoArray holds the company Ids to process. li_Count ends as its upper bound, and stays
        ' -1 when no company qualifies, which skips the file entirely.
        Dim lu_CoArray() As Integer

        Cursor.Current = Cursors.WaitCursor

        ' *********************************************************************************************
        ' If we are only processing The current company,
        ' enter the current company Id into An Array.
        ' *********************************************************************************************
        If me_CoOption = DDCoOption.CurrentCompany Then
            ' For the current company only, a one-element array holds go_Company.Id.
            li_Count = 0
            ReDim lu_CoArray(li_Count)
            lu_CoArray(li_Count) = go_Company.Id

            ' *********************************************************************************************
            ' If processing all companies, get a list of all companies,
            ' then go through each one in the below loop and open Each company in turn
            ' *********************************************************************************************
        Else

            ' The program connection is opened and closed explicitly around the reader. The query
            ' selects active companies tied to this originator with DDInclude set, in list order.
            go_Program.Connection.Open()
            lo_Command.Connection = go_Program.Connection
            lo_Command.CommandText = "SELECT Id FROM aCompany WHERE IdDDOriginator = " & mo_DDOrg.Id & _
                                      " AND DDInclude <> 0" & _
                                      " AND Status = " & RenbeTix.Support.cEnum.OfficeStatus.Active & _
                                      " ORDER BY ListPosition"

            lo_Reader = lo_Command.ExecuteReader()
            ' Starting at -1 makes the first row land at index 0. ReDim Preserve grows the array
            ' by one element per row.
            li_Count = -1
            Do While lo_Reader.Read() = True
                li_Count += 1
                ReDim Preserve lu_CoArray(li_Count)

                lu_CoArray(li_Count) = lo_Reader.Item("Id")
            Loop

            lo_Reader.Close()
            go_Program.Connection.Close()
        End If
        ' *********************************************************************************************

        ' *********************************************************************************************
        ' Beginning and Ending dates.
        ' *********************************************************************************************
        md_Beginning = dtpBeginning.Value
        ' Both dates are captured once, before any company is opened, into form-level fields.
        md_Ending = dtpEnding.Value
        ' *********************************************************************************************

        ' ****************************************************************
        ' Log the originator and date range.
        ' ****************************************************************
        mi_LogIndex = 0
        ' The log restarts on every run. Each append increments mi_LogIndex and then uses ReDim
        ' Preserve, so the array size is always the index plus one.
        ReDim ms_Log(mi_LogIndex)
        ms_Log(mi_LogIndex) = mo_DDOrg.OriginatorName
        mi_LogIndex += 1
        ReDim Preserve ms_Log(mi_LogIndex)
        ms_Log(mi_LogIndex) = _
        Format(md_Beginning, "MM/dd/yyyy") & " to " & Format(md_Ending, "MM/dd/yyyy")
        ' ****************************************************************

        Dim lo_File As StreamWriter
        Dim ls_Temp As String

        ' With no companies, no file is written and no log is shown; only the cursor is reset
        ' below.
        If li_Count > -1 Then

            ' ****************************************************************
            ' Initialize Totals...
            ' ****************************************************************
            mi_BatchCount = 0
            ' These run totals are zeroed once per file, not per company. The file control record
            ' below is built from their final values.
            mi_LineCount = 0
            mi_EntryCount = 0
            mc_EntryHash = 0
            mc_TotalCredit = 0
            mc_TotalDebit = 0

            ' ****************************************************************
            ' Create Originating ACH Id for use later.
            ' ****************************************************************
            If mo_DDOrg.OriginatorACH.Length < 8 Then mo_DDOrg.OriginatorACH = "00000000"
            ' A value shorter than eight characters is replaced by eight zeros, which is also
            ' stored on mo_DDOrg, so Substring(0, 8) cannot throw. Longer values keep their first
            ' eight characters.
            ms_OriginatingACH = mo_DDOrg.OriginatorACH.Substring(0, 8)
            ' This remembers the starting company. OpenCompany inside the loop replaces
            ' go_Company, and this Id is used to reopen the original company after the file is
            ' closed or when an error ends the run.
            li_Company = go_Company.Id

            Try
                ' StreamWriter overwrites any existing file at this path. An IOException raised
                ' while creating or writing it is reported by the "Drive Not Ready" handler below.
                lo_File = New StreamWriter(mo_DDOrg.DDFileSpec)

                ' ****************************************************************
                ' Log file specification.
                ' ****************************************************************
                mi_LogIndex += 1
                ReDim Preserve ms_Log(mi_LogIndex)
                ms_Log(mi_LogIndex) = "File Specification: " & mo_DDOrg.DDFileSpec

                ' The header file's lines are copied verbatim ahead of the ACH file header. Any
                ' failure while opening or reading it only adds a warning to the log, and the ACH
                ' records are still written.
                If mo_DDOrg.UseHeaderFile = True Then

                    Try
                        Dim lo_HeaderFile As StreamReader

                        lo_HeaderFile = New StreamReader(mo_DDOrg.HeaderFileSpec)
                        Using lo_HeaderFile
                            ' Peek returns -1 at end of stream, so the loop copies every line,
                            ' including a last line with no line break.
                            While lo_HeaderFile.Peek() > -1
                                ls_Temp = lo_HeaderFile.ReadLine()
                                lo_File.WriteLine(ls_Temp)
                            End While
                        End Using

                        ' ****************************************************************
                        ' Log added header file.
                        ' ****************************************************************
                        mi_LogIndex += 1
                        ReDim Preserve ms_Log(mi_LogIndex)
                        ms_Log(mi_LogIndex) = "Header File Added: " & mo_DDOrg.HeaderFileSpec

                    Catch lo_Err As Exception
                        ' ****************************************************************
                        ' Log warning for header file that couldn't be included.
                        ' ****************************************************************
                        mi_LogIndex += 1
                        ReDim Preserve ms_Log(mi_LogIndex)
                        ms_Log(mi_LogIndex) = "WARNING - Header File Could Not Be Opened: " & _
                        mo_DDOrg.HeaderFileSpec
                    End Try
                End If
                ' ****************************************************************

                Dim lo_Line As New StringBuilder(New String(Chr(32), 94))
                ' *******************************************************
                ' File Header
                ' *******************************************************
                lo_Line.Insert(0, "1") ' Record Type = 1
                ' Each record starts as 94 spaces, and every field is inserted at its column.
                ' Insert shifts the padding right, so a field that fills its width leaves the next
                ' insert at the right column. A shorter field leaves padding spaces between it and
                ' the next field. For example, "1" at 0 and "01" at 1 fill columns 0 to 2, then a
                ' space plus the destination routing fills from column 3.
                lo_Line.Insert(1, "01") ' Priority Code = 01
                lo_Line.Insert(3, " " & mo_DDOrg.DestinationACH) ' Immediate 
                ' Destination

                Select Case mo_DDOrg.OriginatorOption
                    ' Each option builds the ten-character immediate origin at column 13 from the
                    ' ACH or FEIN, with dashes, spaces, periods and commas filtered out. The
                    ' OriginatorACHWithPrefix case actually uses the FEIN followed by a space.
                    Case DDOriginatorOption.OriginatorACH
                        ls_Temp = " " & FilterString(mo_DDOrg.OriginatorACH, "- .,")

                    Case DDOriginatorOption.OriginatorACHWithPrefix
                        ls_Temp = FilterString(mo_DDOrg.OriginatorFEIN, "- .,") & " "

                    Case DDOriginatorOption.OriginatorFEINWithLeadingOne
                        ls_Temp = "1" & FilterString(mo_DDOrg.OriginatorFEIN, "- .,")

                    Case DDOriginatorOption.OriginatorFEINWithLeadingSpace
                        ls_Temp = " " & FilterString(mo_DDOrg.OriginatorFEIN, "- .,")

                    Case DDOriginatorOption.OriginatorFEINWithLeadingNine
                        ls_Temp = "9" & FilterString(mo_DDOrg.OriginatorFEIN, "- .,")

                End Select

                lo_Line.Insert(13, ls_Temp) ' Immdiate Origination
                ' 1/1/1753 again acts as the "no date" marker. The creation date is six
                ' characters, yyMMdd, at columns 23 to 28.
                If dtpDate.Value <> #1/1/1753# Then
                    ls_Temp = Format(dtpDate.Value, "yyMMdd")
                Else
                    ls_Temp = Format(Today(), "yyMMdd")
                End If
                lo_Line.Insert(23, ls_Temp)     ' File Creation Date.
                ls_Temp = txtTime.Text
                If ls_Temp.Length <> 5 Then ls_Temp = Format(Now(), "HH:mm")
                ' For "14:05", "14" goes to column 29 and "05" to column 31, skipping the colon.
                lo_Line.Insert(29, ls_Temp.Substring(0, 2)) '      "    "    Time (Hours).
                lo_Line.Insert(31, ls_Temp.Substring(3, 2)) '      "    "     "   (Minutes).
                lo_Line.Insert(33, txtId.Text.ToUpper()) ' Id Modifier
                lo_Line.Insert(34, "094") ' Record Size
                lo_Line.Insert(37, "10") ' Blocking Factor
                lo_Line.Insert(39, "1") ' Format Code
                ' The destination and origin names each occupy 23 columns, 40 to 62 and 63 to 85,
                ' and are upper-cased.
                lo_Line.Insert(40, mo_DDOrg.DestinationName.ToUpper()) ' Immediate Destination Name
                lo_Line.Insert(63, mo_DDOrg.OriginatorName.ToUpper()) ' Immediate Origin Name.
                lo_Line.Insert(86, New String(Chr(32), 8)) ' Reference Code.
                ' *******************************************************

                mi_LineCount += 1
                ' The inserts have grown the builder past 94 characters, so truncating drops the
                ' surplus trailing padding. Every written line is counted for the block count and
                ' the padding.
                lo_Line.Length = 94
                lo_File.WriteLine(lo_Line)

                ' Every company in lu_CoArray is opened and processed in list order, writing into
                ' the same file.
                For li_Index = 0 To lu_CoArray.GetUpperBound(0)

                    ' *******************************************************
                    ' Log name of company.
                    ' *******************************************************
                    mi_LogIndex += 1
                    ReDim Preserve ms_Log(mi_LogIndex)
                    ms_Log(mi_LogIndex) = ""

                    mi_LogIndex += 1
                    ReDim Preserve ms_Log(mi_LogIndex)
                    ' A blank log line followed by the company name separates each company's
                    ' section of the log.
                    ms_Log(mi_LogIndex) = clsCo.GetName(lu_CoArray(li_Index), _
                                                        go_Program.Connection)

                    ' *******************************************************
                    ' Open company.
                    ' *******************************************************
                    mo_Permissions = New cPermissions(go_Program.Connection, _
                                                      lu_CoArray(li_Index), _
                                                      go_User.Id)
                    ' Permissions are built for the current user and this company before opening
                    ' it. OpenCompany replaces go_Company, whose connection the queries and
                    ' Process_* calls below use. OK and NoBackup both count as a successful open.
                    le_Results = clsCMain.OpenCompany(OpenCoCaller.DirectDepositFile, _
                                                      lu_CoArray(li_Index), "")
                    ' *******************************************************

                    If le_Results = OpenCoResults.OK Or _
                       le_Results = OpenCoResults.NoBackup Then

                        ' **************************************************************************
                        ' Get a list of CkAct records that have direct deposit transaction codes.
                        ' **************************************************************************
                        lo_Command.Connection = go_Company.Connection
                        ' The opened company's active check accounts are cached in mu_CkActArray
                        ' before any of its deposit records are produced.
                        lo_Command.CommandText = "SELECT Id, BankACH, Account, TransactionCode" & _
                                                 " FROM aCkAct" & _
                                                 " WHERE Status = " & _
                                                 RenbeTix.Support.cEnum.OfficeStatus.Active & _
                                                 " ORDER BY ListPosition"

                        lo_Reader = lo_Command.ExecuteReader()
                        li_XRef_CkAct = -1
                        Do While lo_Reader.Read() = True

                            ' The row with Id 1 is left out of the cache.
                            If CInt(lo_Reader.Item("Id")) <> 1 Then
                                li_XRef_CkAct += 1
                                ' The index restarts at -1 for each company, so the cache is
                                ' refilled from element 0. ReDim Preserve keeps the elements
                                ' already added.
                                ReDim Preserve mu_CkActArray(li_XRef_CkAct)

                                mu_CkActArray(li_XRef_CkAct).InUse = False
                                mu_CkActArray(li_XRef_CkAct).Id = lo_Reader.Item("Id")
                                ' The bank routing is left-padded with zeros to nine characters:
                                ' "12345678" becomes "012345678".
                                mu_CkActArray(li_XRef_CkAct).BankACH = _
                                CStr(lo_Reader.Item("BankACH")).PadLeft(9, "0"c)

                                mu_CkActArray(li_XRef_CkAct).Account = lo_Reader.Item("Account")
                                mu_CkActArray(li_XRef_CkAct).TransactionCode = _
                                CType(CInt(lo_Reader.Item("TransactionCode")), _
                                DDTransactionCode)

                                ' Each cached account starts the company with a zero amount and
                                ' InUse set to False.
                                mu_CkActArray(li_XRef_CkAct).Amount = 0
                            End If

                        Loop
                        lo_Reader.Close()
                        ' **************************************************************************

                        me_DDFileBalanceOption = CByte(go_Company.GetSetting("Direct Deposit", _
                                                                             "File Balance Option", _
                                                                             CByte(DDFileBalanceOption.FileBalances)))
                        ' Both settings are read per company. The balance option defaults to
                        ' FileBalances and the intercept flag defaults to "0", which is False.
                        ' mb_CoHasData is then cleared, so the check after the calls reflects this
                        ' company only.
                        mb_Intercept = CBool(go_Company.GetSetting("Direct Deposit", _
                                                                   "Format for Intercept", "0"))
                        mb_CoHasData = False

                        ' The call order sets the order of this company's records in the file. All
                        ' the calls share the command, now on the company connection, and the open
                        ' writer.
                        Process_Payroll(lo_Command, lo_File)
                        Process_1099DIV(lo_Command, lo_File)
                        Process_1099INT(lo_Command, lo_File)
                        Process_1099R(lo_Command, lo_File)
                        Process_1099MISC(lo_Command, lo_File)
                        Process_PmtTax(lo_Command, lo_File)
                        Process_PmtDed(lo_Command, lo_File)

                        ' If mb_CoHasData is still False after all seven calls, the log notes that
                        ' the company had nothing to deposit.
                        If mb_CoHasData = False Then
                            ' ****************************************************************
                            ' Log no company data found.
                            ' ****************************************************************
                            mi_LogIndex += 1
                            ReDim Preserve ms_Log(mi_LogIndex)
                            ms_Log(mi_LogIndex) = vbTab & "There were no direct deposit " & _
                            "items found for this company."
                            ' ****************************************************************
                        End If

                    Else
                        ' mb_CoHasData is cleared right here, so the failure reason is always
                        ' logged. NoPrivileges and BadPassword get their own text; every other
                        ' result becomes "Open Failed".
                        mb_CoHasData = False
                        Select Case le_Results
                            Case OpenCoResults.NoPrivileges
                                ls_Temp = "No Permission"

                            Case OpenCoResults.BadPassword
                                ls_Temp = "Bad Password"

                            Case Else
                                ls_Temp = "Open Failed"

                        End Select

                        If mb_CoHasData = False Then
                            ' ****************************************************************
                            ' Log error.
                            ' ****************************************************************
                            mi_LogIndex += 1
                            ReDim Preserve ms_Log(mi_LogIndex)
                            ms_Log(mi_LogIndex) = vbTab & ls_Temp
                        End If

                    End If

                Next

                ' *******************************************************
                ' File Control Line.
                ' *******************************************************
                lo_Line = New StringBuilder(New String(Chr(32), 94))
                ' The file control record is record type 9. It counts the lines written so far,
                ' before this record is added.
                lo_Line.Insert(0, "9") ' Record Type = 9
                lo_Line.Insert(1, mi_BatchCount.ToString.PadLeft(6, "0"c)) ' Batch Count
                ' The block count is Int(lines / 10) + 1 and already allows for this control
                ' record. With 23 lines, Int(2.3) + 1 = 3, and the file becomes 24 lines padded to
                ' 30, which is three blocks. With 30 lines, the result is 4, because the control
                ' record makes 31 lines, padded to 40.
                li_Error = CInt(Int(mi_LineCount / 10) + 1)
                lo_Line.Insert(7, li_Error.ToString.PadLeft(6, "0"c)) ' Block Count (Adjust upward
                ' later, when blocking)

                ' Every line counted so far except the file header and each batch's header and
                ' control is an entry or addenda record, as the batch controls count them.
                lo_Line.Insert(13, (mi_LineCount - 1 - 2 * mi_BatchCount).ToString.PadLeft(8, "0"c)) ' Entry/Addenda Count
                ' The hash is padded to ten digits and then only its last ten are kept, so a hash
                ' of 12345678901 is written as "2345678901".
                ls_Temp = mc_EntryHash.ToString.PadLeft(10, "0"c)
                ls_Temp = ls_Temp.Substring(ls_Temp.Length - 10)
                lo_Line.Insert(21, ls_Temp) ' Entry Hash
                ' Amounts are formatted with two decimals, and then the point is removed to give
                ' cents: 1234.5 becomes "1234.50", then "123450", then "000000123450". The debit
                ' goes at column 31 and the credit at column 43.
                ls_Temp = Format(mc_TotalDebit, "0.00")
                ls_Temp = FilterString(ls_Temp, ".")
                ls_Temp = ls_Temp.PadLeft(12, "0"c)

                lo_Line.Insert(31, ls_Temp) ' Total Debit Amount
                ls_Temp = Format(mc_TotalCredit, "0.00")
                ls_Temp = FilterString(ls_Temp, ".")
                ls_Temp = ls_Temp.PadLeft(12, "0"c)

                lo_Line.Insert(43, ls_Temp)
                ' The last 39 columns are filled with spaces.
                lo_Line.Insert(55, New String(Chr(32), 39))

                mi_LineCount += 1
                lo_Line.Length = 94
                lo_File.WriteLine(lo_Line)
                ' *******************************************************

                ' *******************************************************
                ' Add padding line if count not multiple of 10.
                ' *******************************************************
                mi_LineCount = 10 - (mi_LineCount Mod 10)
                If mi_LineCount = 10 Then mi_LineCount = 0

                For li_Count = 1 To mi_LineCount
                    ' Each filler line is 94 copies of the character '9'. li_Count is reused as
                    ' the loop counter because the company count is no longer needed.
                    lo_Line = New StringBuilder(New String(Chr(57), 94))
                    lo_File.WriteLine(lo_Line)
                Next
                ' *******************************************************

                lo_File.Close()

                ' *******************************************************
                ' Reopen the company the the form started with.
                ' *******************************************************
                clsCMain.OpenCompany(OpenCoCaller.None, li_Company, "")
                ' *******************************************************

                go_FormStack.Push(Me)
                ' The log is shown as a report only after the file has been closed and the
                ' starting company reopened.
                go_RpController = New clsRpController(RpIdentifier.rp2007, "**", 0, Nothing)
                go_RpController.Generate(ms_Log)
                go_RpController.Display()

            Catch lo_Err As IO.IOException
                Dim ls_Msg As String

                ' lo_File is Nothing when the StreamWriter itself could not be created. In every
                ' case, the company the form started with is reopened, because the loop may have
                ' replaced go_Company.
                If lo_File IsNot Nothing Then lo_File.Close()
                clsCMain.OpenCompany(OpenCoCaller.None, li_Company, "")

                ls_Msg = "The file could not be opened.  This could be because there is no disk " & vbCrLf
                ls_Msg &= "in the drive or because the disk is write protected.  " & vbCrLf
                ls_Msg &= "Check the drive and try again." & vbCrLf & vbCrLf
                ls_Msg &= "File: " & mo_DDOrg.DDFileSpec
                MessageBox.Show(ls_Msg, "Drive Not Ready", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Catch lo_Err As Exception
                ' Any other failure gets the same cleanup and shows the full exception text
                ' instead of the drive message.
                If lo_File IsNot Nothing Then lo_File.Close()
                clsCMain.OpenCompany(OpenCoCaller.None, li_Company, "")
                MessageBox.Show(lo_Err.ToString)

            End Try

        End If

        ' The cursor is reset on every path, including when no company qualified.
        Cursor.Current = Cursors.Default

    End Sub
    ' ******************************************************************************************

End Class
