' Converts an older company's payroll, Form 1099 and invoice data into the current company, and
' reports progress in the txtCoConvert text box. Convert_MdYr_PayrollData drives one
' clsConMdYr_Solvino task object in order. It gathers and processes payroll records, runs
' Convert_Recipients_Solvino, gathers and processes 1099 records, then loads invoice master items
' and saves invoices. Each phase writes its counts as company settings under a key built from the
' program year, and the run ends by storing start/end times and the program version. clsOldCompany
' is a small sortable holder for a name, record number and file spec.
Imports System.Data.OleDb
Imports System.IO
Imports RenbeTix.Support

Partial Public Class frmWizard
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region


    ''' <summary>
    ''' Entries order by their Sort string through IComparable, so a sort of a list of these
    ''' compares Sort values only, ignoring Name, Record and FileSpec.
    ''' </summary>
    Private Class clsOldCompany
        Implements IComparable

        Private ms_Sort As String
        Private ms_Name As String
        Private mi_Record As Integer
        Private ms_FileSpec As String

        ''' <summary>
        ''' An argument that is not a clsOldCompany raises InvalidCastException, and Nothing raises
        ''' NullReferenceException when its Sort is read. String.Compare places a Nothing Sort
        ''' before any other string.
        ''' </summary>
        Private Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            Dim oClsOldCon As clsOldCompany
            Dim i_Compare As Integer
            oClsOldCon = CType(obj, clsOldCompany)
            i_Compare = String.Compare(ms_Sort, oClsOldCon.Sort)
            Return i_Compare
        End Function
        Public Property [Sort]() As String
            Get
                Return ms_Sort
            End Get
            Set(ByVal Value As String)
                ms_Sort = Value
            End Set
        End Property
        Public Property [Name]() As String
            Get
                Return ms_Name
            End Get
            Set(ByVal Value As String)
                ms_Name = Value
            End Set
        End Property
        Public Property [Record]() As Integer
            Get
                Return mi_Record
            End Get
            Set(ByVal Value As Integer)
                mi_Record = Value
            End Set
        End Property
        Public Property [FileSpec]() As String
            Get
                Return ms_FileSpec
            End Get
            Set(ByVal Value As String)
                ms_FileSpec = Value
            End Set
        End Property

    End Class
    ''' <summary>
    ''' Runs the whole year conversion on the UI thread, so each progress update calls DoEvents to
    ''' keep the form painting. The counters i_Active, i_Inactive and i_Getting_Active are reused
    ''' and reset between phases.
    ''' </summary>
    Private Sub Convert_MdYr_PayrollData()
        Dim b_Exists As Boolean
        Dim s_Old_CNN As String
        Dim oTask_ConvertMasterYear As clsConMdYr_Solvino = New clsConMdYr_Solvino
        Dim oCB As OleDbCommandBuilder
        Dim oCmd As OleDbCommand
        Dim oDA As OleDbDataAdapter
        Dim o_In_Py As Object
        Dim b_ActiveRecord As Boolean
        Dim d_Start As Date
        Dim d_End As Date
        Dim i_Active As Integer
        Dim i_Inactive As Integer
        Dim i_Getting_Active As Integer
        Dim Str_Len As Integer
        Dim i_Transferred As Integer
        Dim oIdMstrInvOldConvt As clsConMdYr_OldEmRcIdToNewId
        Dim oCNN As OleDbConnection
        Dim oRow As DataRow
        Dim oDT As New DataTable
        Dim oFileInfo As FileInfo

        ' DTCHAR is a single quote for IBM DB2 ODBC and # for any other provider. It is set before
        ' any task conversion runs.
        If go_Program.Persisted.Provider = cEnumB.Provider.IBM_DB2_ODBC Then
            DTCHAR = "'"
        Else
            DTCHAR = "#"
        End If

        Dim s_OldFullDB As String

        ' Swaps the last character of OLD_DFileName for "T", e.g. "S24.xyD" becomes "S24.xyT". An
        ' empty file name makes Substring throw here, outside the Try.
        s_OldFullDB = mo_Converter.OLD_DFileName.Substring(0, mo_Converter.OLD_DFileName.Length - 1)

        s_OldFullDB &= "T"

        ' If FileInfo throws, the message is shown and b_Exists stays False, so the transfer below
        ' takes the branch without the extra connection string.
        Try
            oFileInfo = New FileInfo(s_OldFullDB)
            If oFileInfo.Exists Then
                b_Exists = True
                s_Old_CNN = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & s_OldFullDB
            Else
                b_Exists = False
                s_Old_CNN = ""
            End If
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.ToString)
        End Try


        d_Start = Now
        oCmd = New OleDbCommand
        ' This command runs on the current company's connection and performs the IdUser updates
        ' after the payroll and 1099 phases.
        oCmd.Connection = go_Company.Connection


        ' The text as it was before the "Gathering" line is kept so that line can later be
        ' replaced by the "Processing" line.
        Dim s_Temp As String = txtCoConvert.Text

        txtCoConvert.Text &= "Gathering Previous Payroll Data"
        txtCoConvert.Focus()
        ' Focus plus Ctrl+End scrolls the box to its last line. SendKeys goes to whichever window
        ' is active, so this relies on the form keeping focus.
        SendKeys.Send("^({END})")
        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        ' The branches differ only in the last argument. The connection string for the derived
        ' file is passed only when that file exists.
        If b_Exists Then
            oTask_ConvertMasterYear.TransferPayrollData(mo_OldCNN, mi_IdCoDedNew, mi_IdCoLvNew, mo_Converter.OLD_CFileName, b_Exists, s_Old_CNN)
        Else
            oTask_ConvertMasterYear.TransferPayrollData(mo_OldCNN, mi_IdCoDedNew, mi_IdCoLvNew, mo_Converter.OLD_CFileName, b_Exists, "")
        End If

        txtCoConvert.Text = s_Temp & "Processing Payroll Data: "
        txtCoConvert.Focus()
        SendKeys.Send("^({END})")
        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        ' Str_Len marks where the running counter starts, so each pass rewrites only the number,
        ' e.g. "Processing Payroll Data: 7" becomes "...: 8".
        Str_Len = txtCoConvert.Text.Length

        i_Getting_Active = 0

        i_Active = 0
        i_Inactive = 0
        ' GetPayStatus is read right after each DoPyConversion call to count that record as active
        ' or inactive.
        For Each o_In_Py In oTask_ConvertMasterYear.PayrollDataAL
            oTask_ConvertMasterYear.DoPyConversion(o_In_Py)
            i_Getting_Active += 1
            b_ActiveRecord = oTask_ConvertMasterYear.GetPayStatus
            If b_ActiveRecord Then
                i_Active += 1
            Else
                i_Inactive += 1
            End If
            txtCoConvert.Text = txtCoConvert.Text.Substring(0, Str_Len) & i_Getting_Active
            txtCoConvert.Focus()
            SendKeys.Send("^({END})")
            System.Windows.Forms.Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor
        Next

        ' Save_Extras runs after the old connection closes, and NewPyAdded is read only after it
        ' runs.
        oTask_ConvertMasterYear.CloseOldDBConnection()
        oTask_ConvertMasterYear.Save_Extras()

        ' The counter then shows processed plus added records, e.g. 40 processed and 3 added
        ' displays 43.
        If oTask_ConvertMasterYear.NewPyAdded <> 0 Then
            txtCoConvert.Text = txtCoConvert.Text.Substring(0, Str_Len) & i_Getting_Active + oTask_ConvertMasterYear.NewPyAdded
            txtCoConvert.Focus()
            SendKeys.Send("^({END})")
            System.Windows.Forms.Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor
        End If

        ' Records still carrying IdUser 0 are set to 1 only when payroll records were processed or
        ' added.
        If oTask_ConvertMasterYear.PayrollDataAL.Count <> 0 OrElse oTask_ConvertMasterYear.NewPyAdded <> 0 Then
            oCmd.CommandText = "UPDATE aPy SET IdUser = 1 WHERE IdUser = 0"
            oCmd.ExecuteNonQuery()
        End If


        ' The report has three cases. With unprocessed time, it writes the full summary plus a
        ' timesheet line. With records but no unprocessed time, it writes the same summary without
        ' that line. With no records but added ones, it writes only the active line. If none of
        ' these hold, no summary is written. Example: 40 active and 3 added prints "Active
        ' Records: 43 (40 transferred + 3 ...)".
        If oTask_ConvertMasterYear.UnprocessedTime <> 0 Then
            If oTask_ConvertMasterYear.NewPyAdded <> 0 Then
                i_Transferred = i_Active
                i_Active = i_Active + oTask_ConvertMasterYear.NewPyAdded
                txtCoConvert.Text += ControlChars.CrLf & "      Active Records: " & i_Active
                txtCoConvert.Text = txtCoConvert.Text & " (" & i_Transferred & " transferred + " & oTask_ConvertMasterYear.NewPyAdded & " added with zero net pay because of leave records)"
            Else
                txtCoConvert.Text += ControlChars.CrLf & "      Active Records: " & i_Active
            End If

            If oTask_ConvertMasterYear.UnprocessedDD <> 0 Then
                txtCoConvert.Text += ControlChars.CrLf & "             Payroll Records with Unprocessed Direct Deposit Data Transferred: " & oTask_ConvertMasterYear.UnprocessedDD
            End If

            txtCoConvert.Text += ControlChars.CrLf & "      Inactive Records: " & i_Inactive
            txtCoConvert.Text += ControlChars.CrLf & "      Unprocessed Timesheet Data Transferred: " & oTask_ConvertMasterYear.UnprocessedTime

        ElseIf oTask_ConvertMasterYear.PayrollDataAL.Count <> 0 And oTask_ConvertMasterYear.UnprocessedTime = 0 Then

            If oTask_ConvertMasterYear.NewPyAdded <> 0 Then
                i_Transferred = i_Active
                i_Active = i_Active + oTask_ConvertMasterYear.NewPyAdded
                txtCoConvert.Text += ControlChars.CrLf & "      Active Records: " & i_Active
                txtCoConvert.Text = txtCoConvert.Text & " (" & i_Transferred & " transferred + " & oTask_ConvertMasterYear.NewPyAdded & " added with zero net pay because of leave records)"
            Else
                txtCoConvert.Text += ControlChars.CrLf & "      Active Records: " & i_Active
            End If

            If oTask_ConvertMasterYear.UnprocessedDD <> 0 Then
                txtCoConvert.Text += ControlChars.CrLf & "             Payroll Records with Unprocessed Direct Deposit Data Transferred: " & oTask_ConvertMasterYear.UnprocessedDD
            End If

            txtCoConvert.Text += ControlChars.CrLf & "      Inactive Records: " & i_Inactive

        ElseIf oTask_ConvertMasterYear.PayrollDataAL.Count = 0 And oTask_ConvertMasterYear.NewPyAdded <> 0 Then
            i_Transferred = i_Active
            i_Active = i_Active + oTask_ConvertMasterYear.NewPyAdded
            txtCoConvert.Text += ControlChars.CrLf & "      Active Records: " & i_Active
            txtCoConvert.Text = txtCoConvert.Text & " (" & i_Transferred & " transferred + " & oTask_ConvertMasterYear.NewPyAdded & " added with zero net pay because of leave records)"
        End If

        txtCoConvert.Text &= ControlChars.CrLf

        ' The stored value looks like "A: 43 I: 5 UDD : 2 UTm : 0 NewPy : 3" under the section
        ' "MdYrConvert <year>".
        go_Company.SaveSetting("MdYrConvert " & go_Program.Year, "PayrollCount", "A: " & i_Active & " I: " & i_Inactive & " UDD : " & oTask_ConvertMasterYear.UnprocessedDD & " UTm : " & oTask_ConvertMasterYear.UnprocessedTime & " NewPy : " & oTask_ConvertMasterYear.NewPyAdded)

        ' Recipients are converted after payroll and before the 1099 phase.
        Convert_Recipients_Solvino()

        Cursor.Current = Cursors.WaitCursor


        s_Temp = txtCoConvert.Text

        txtCoConvert.Text += "Gathering Previous Form 1099 Data"
        txtCoConvert.Focus()
        SendKeys.Send("^({END})")
        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        ' The 1099 loop below iterates PayrollDataAL again, so it processes whatever list the task
        ' holds after Transfer1099Data.
        oTask_ConvertMasterYear.Transfer1099Data(mo_OldCNN)

        txtCoConvert.Text = s_Temp & "Processing Form 1099 Data: "
        txtCoConvert.Focus()
        SendKeys.Send("^({END})")
        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        Str_Len = txtCoConvert.Text.Length

        i_Getting_Active = 0

        i_Active = 0
        i_Inactive = 0
        ' Counting works as in the payroll loop, with DoForm1099Conversion in place of
        ' DoPyConversion.
        For Each o_In_Py In oTask_ConvertMasterYear.PayrollDataAL
            oTask_ConvertMasterYear.DoForm1099Conversion(o_In_Py)
            i_Getting_Active += 1
            b_ActiveRecord = oTask_ConvertMasterYear.GetPayStatus
            If b_ActiveRecord Then
                i_Active += 1
            Else
                i_Inactive += 1
            End If
            txtCoConvert.Text = txtCoConvert.Text.Substring(0, Str_Len) & i_Getting_Active
            txtCoConvert.Focus()
            SendKeys.Send("^({END})")
            System.Windows.Forms.Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor
        Next

        oTask_ConvertMasterYear.CloseOldDBConnection()

        ' The aPa IdUser update and the 1099 summary happen only when the list is non-empty. The
        ' setting below is written either way.
        If oTask_ConvertMasterYear.PayrollDataAL.Count <> 0 Then
            oCmd.CommandText = "UPDATE aPa SET IdUser = 1 WHERE IdUser = 0"
            oCmd.ExecuteNonQuery()

            txtCoConvert.Text += ControlChars.CrLf & "      Active Records: " & i_Active
            If oTask_ConvertMasterYear.UnprocessedDD <> 0 Then
                txtCoConvert.Text += ControlChars.CrLf & "             Form 1099 Records with Unprocessed Direct Deposit Data Transferred: " & oTask_ConvertMasterYear.UnprocessedDD
            End If
            txtCoConvert.Text += ControlChars.CrLf & "      Inactive Records: " & i_Inactive
        End If

        txtCoConvert.Text &= ControlChars.CrLf
        go_Company.SaveSetting("MdYrConvert " & go_Program.Year, "Form1099Count", "A: " & i_Active & " I: " & i_Inactive & " UDD : " & oTask_ConvertMasterYear.UnprocessedDD)


        ' Master items are loaded only when the global list is still empty, so a repeat run in the
        ' same session does not add them twice. They come from OLD_CommonFolder\S<OLD_Year2>.inv.
        If go_IdInvMstrOldConvtAL.Count = 0 Then
            Try
                oFileInfo = New FileInfo(mo_Converter.OLD_CommonFolder & "\S" & mo_Converter.OLD_Year2 & ".inv")
                If oFileInfo.Exists Then
                    s_Old_CNN = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & mo_Converter.OLD_CommonFolder & "\S" & mo_Converter.OLD_Year2 & ".inv"
                    oCNN = New OleDbConnection(s_Old_CNN)
                    oCNN.Open()
                    ' oCmd is repointed to the old invoice connection. The company-side updates
                    ' that use it are already done at this point.
                    oCmd = New OleDbCommand
                    oCmd.Connection = oCNN
                    oCmd.CommandText = "SELECT Id, Title0 FROM MasterItem"
                    oDA = New OleDbDataAdapter()
                    oDA.SelectCommand = oCmd
                    oCB = New OleDbCommandBuilder(oDA)
                    oDT = New DataTable
                    oDA.Fill(oDT)
                    For Each oRow In oDT.Rows
                        oIdMstrInvOldConvt = New clsConMdYr_OldEmRcIdToNewId
                        oIdMstrInvOldConvt.IdOld = CInt(oRow("Id"))
                        ' IdOld and IdNew both take the old Id, so each master item maps to
                        ' itself, with its title kept.
                        oIdMstrInvOldConvt.IdNew = CInt(oRow("Id"))
                        oIdMstrInvOldConvt.MastInvTitle = CStr(oRow("Title0"))
                        go_IdInvMstrOldConvtAL.Add(oIdMstrInvOldConvt)
                    Next
                    If oCNN.State = ConnectionState.Open Then
                        oCNN.Close()
                    End If
                End If
            Catch ex As Exception
                Windows.Forms.MessageBox.Show(ex.ToString)
            Finally
                ' Closes the connection when reading fails partway. oCNN is Nothing when the file
                ' was absent or the connection was never created.
                If oCNN IsNot Nothing AndAlso oCNN.State = ConnectionState.Open Then
                    oCNN.Close()
                End If
            End Try

        End If


        ' The invoice phase runs only if master items exist, whether loaded now or earlier. Its
        ' saved count goes into InvoiceCount.
        If go_IdInvMstrOldConvtAL.Count <> 0 Then
            txtCoConvert.Text &= "Processing Invoice Reports: "
            txtCoConvert.Focus()
            SendKeys.Send("^({END})")
            System.Windows.Forms.Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor
            Str_Len = txtCoConvert.Text.Length
            i_Getting_Active = 0

            oTask_ConvertMasterYear.TransferInvData(mo_OldCNN)
            For Each o_In_Py In oTask_ConvertMasterYear.InvoiceDataAL
                oTask_ConvertMasterYear.Save_Invoice(o_In_Py)
                i_Getting_Active += 1
                txtCoConvert.Text = txtCoConvert.Text.Substring(0, Str_Len) & i_Getting_Active
                txtCoConvert.Focus()
                SendKeys.Send("^({END})")
                System.Windows.Forms.Application.DoEvents()
                Cursor.Current = Cursors.WaitCursor
            Next

            txtCoConvert.Text &= ControlChars.CrLf

            go_Company.SaveSetting("MdYrConvert " & go_Program.Year, "InvoiceCount", CStr(i_Getting_Active))
        End If

        ' The start/end times and version are recorded on every run, even when the invoice phase
        ' is skipped.
        d_End = Now
        go_Company.SaveSetting("MdYrConvert " & go_Program.Year, "StartEnd", "Start: " & d_Start & " End: " & d_End)

        go_Company.SaveSetting("MdYrConvert " & go_Program.Year, "Version", go_Program.Version)
    End Sub

End Class
