' Copies paid Form 1099 payroll records from an earlier pay date onto a new pay date for a list of
' recipients given by the caller. The constructor stores that list and the new pay, begin and end
' dates, and Load fills the base-date combo with every distinct date that has paid records, then
' selects the latest. OK stores the direct-deposit option and runs DoCloning. DoCloning checks
' permission for each recipient, copies each matching record with new dates, recalculates and
' saves it, and then reports the counts in one message. All queries run on the company's shared
' connection.
Imports RenbeTix.Support

Public Class frmPaClone

    ' Class objects.
    Private mo_ToPayAL As ArrayList
    ' Class properties.
    Private md_PayDate As DateTime
    Private md_BeginDate As DateTime
    Private md_EndDate As DateTime

    ''' <summary>
    ''' Each element of ao_ToPayAL is later cast to cListItem, and its Id is used as the recipient
    ''' id, so an element of any other type makes DoCloning throw.
    ''' </summary>
    Public Sub New(ByVal ao_ToPayAL As ArrayList, _
        ByVal ad_PayDate As DateTime, ByVal ad_BeginDate As DateTime, _
        ByVal ad_EndDate As DateTime)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mo_ToPayAL = ao_ToPayAL
        md_PayDate = ad_PayDate
        md_BeginDate = ad_BeginDate
        md_EndDate = ad_EndDate
    End Sub

    Private Sub frmPyClone_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ----------------------------------------------------------------------------------
        ' Procedure   : frmPyClone_Load
        ' Description : Do all the form setup tasks.
        ' ----------------------------------------------------------------------------------
        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_Dr As OleDb.OleDbDataReader

        ' Only the visibility depends on the feature; DoCloning still reads Checked, so a hidden
        ' box keeps the value loaded from the saved setting.
        chkDD.Visible = go_Program.Feature(cEnumB.ProgramFeature.DirectDeposit)

        txtPayDate.Text = Format(md_PayDate, go_Company.DateFormat)

        ' The default is "1", while OK saves CStr of a Boolean ("True" or "False"); CBool accepts
        ' either form, so a first run starts checked.
        chkDD.Checked = CBool(go_Company.GetSetting("Form 1099 Cloning Option", "Include Direct Deposit Data", "1"))

        ' Load the list of available base pay dates
        lo_Cmd.Connection = go_Company.Connection
        ' Only paid records qualify, and the ascending sort puts the latest date last, which the
        ' default selection below relies on.
        lo_Cmd.CommandText = _
            "SELECT DISTINCT PayDate FROM aPa WHERE Status = " & _
            CStr(cEnumN.PayStatus.Paid) & " ORDER BY PayDate"
        lo_Dr = lo_Cmd.ExecuteReader
        cboBaseDate.DisplayMember = "Display"
        Do While lo_Dr.Read
            cboBaseDate.Items.Add(New cListDate(CDate(lo_Dr("PayDate")), go_Company.DateFormat))
        Loop
        ' The reader is closed right after the loop so the shared connection is free for later
        ' commands.
        lo_Dr.Close()

        ' Default to the most recent base pay date
        If cboBaseDate.Items.Count > 0 Then
            btnOK.Enabled = True
            ' With dates 1/15 and 1/31 loaded, Count is 2 and index 1 (1/31) is selected.
            cboBaseDate.SelectedIndex = cboBaseDate.Items.Count - 1
        Else
            ' Disabling OK keeps DoCloning from running, because it casts SelectedItem and would
            ' fail with nothing selected.
            btnOK.Enabled = False
            MessageBox.Show( _
                "There are no previous pay dates to use.  You have to enter at least" & _
                " one payroll before you can use the clone feature.  ", _
                "No Pay Dates", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    ''' <summary>
    ''' The option is saved before cloning, so the choice is remembered for the next time the form
    ''' opens, whatever the clone finds.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' ----------------------------------------------------------------------------------
        ' Procedure   : btnOK_Click
        ' Description : Do the cloning process.
        ' ----------------------------------------------------------------------------------

        ' Save the user's current option setting.
        go_Company.SaveSetting("Form 1099 Cloning Option", "Include Direct Deposit Data", CStr(chkDD.Checked))

        ' Do the clone.
        DoCloning()

        ' Close the form when finished.
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' ----------------------------------------------------------------------------------
        ' Procedure   : btnCancel_Click
        ' Description : Close without doing anything.
        ' ----------------------------------------------------------------------------------
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help processing, so F1 and the Help button
        ' open the same topic.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "PaClone")
    End Sub

    Private Sub DoCloning()
        ' ----------------------------------------------------------------------------------
        ' Procedure   : DoCloning
        ' Description : Do the actual cloning process.
        ' ----------------------------------------------------------------------------------
        ' Declare the variables.
        Dim lo_da As OleDb.OleDbDataAdapter
        Dim lo_dt As DataTable
        Dim lo_dr As DataRow
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Pa As clsPa
        Dim ln_ToPay As Integer
        Dim lo_PaJb As clsPaJb
        Dim lo_PaCmp As clsPaCmp
        Dim lo_PaTax As clsPaTax
        Dim lo_PaDD As clsPaDD
        Dim i As Integer
        Dim ln_Id As Integer
        Dim ln_Skipped As Integer
        Dim ln_NoData As Integer
        Dim ln_NoPerm As Integer
        Dim ld_BaseDate As DateTime
        Dim ls_Msg As String
        ' Start with no skipped records.
        ln_Skipped = 0
        ln_NoData = 0
        ln_NoPerm = 0
        ' Get the basic clone date.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' This is safe to cast because OK is only enabled when Load found dates and selected one.
        ld_BaseDate = CType(cboBaseDate.SelectedItem, cListDate).ListDate
        fMain.ProgressStart("Cloning Form 1099 Payroll from: " & _
            Format(ld_BaseDate, go_Company.DateFormat), mo_ToPayAL.Count)
        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        ' Start the loop that clones the selected records.
        ' i is which pay record is being cloned.
        ln_ToPay = mo_ToPayAL.Count
        ' A recipient ends up in ln_NoPerm, in ln_NoData, or adds one or more records; none of
        ' these count toward another outcome.
        For i = 0 To mo_ToPayAL.Count - 1
            fMain.ProgressUpdate(i, "")
            ' Get the Id of the PaRc record to be cloned.
            ln_Id = CType(mo_ToPayAL.Item(i), cListItem).Id
            ' The recipient's group and the combined Pay and Form1099 flags decide whether the
            ' user may enter this payroll.
            If Not clsCMain.IsPermissionGranted( _
                go_Permissions, clsRc.GetGroup(ln_Id), _
                cEnumB.UserPermission.Pay Or cEnumB.UserPermission.Form1099) Then

                ln_NoPerm = ln_NoPerm + 1

            Else

                ' Find the most recent pay dates from which to clone
                lo_Cmd.CommandText = _
                    "SELECT Id FROM aPa WHERE PayDate = ?" & _
                    " AND Status = " & CStr(cEnumN.PayStatus.Paid) & _
                    " AND IdRc = " & CStr(ln_Id)
                ' The same command object is reused for every recipient, so old parameters must be
                ' cleared or a second PayDate value would pile up behind the single positional ?
                ' marker.
                lo_Cmd.Parameters.Clear()
                lo_Cmd.Parameters.Add("PayDate", OleDb.OleDbType.Date).Value = ld_BaseDate
                lo_da = New OleDb.OleDbDataAdapter
                lo_da.SelectCommand = lo_Cmd
                ' Allocate the dataset.
                lo_dt = New DataTable

                lo_da.Fill(lo_dt)
                ' A recipient with two paid records on the base date gets both copied, adding 2 to
                ' ln_Skipped.
                If lo_dt.Rows.Count > 0 Then
                    For Each lo_dr In lo_dt.Rows
                        lo_Pa = New clsPa(CInt(lo_dr("Id")), False)
                        lo_Pa.GetYTD()
                        lo_Pa.LoadJobs(False)

                        ' Blank out the fields that are not to be carried forward.
                        lo_Pa.Id = 0
                        ' The clone keeps the source's amounts but takes the current user and the
                        ' dates passed to the constructor.
                        lo_Pa.IdUser = go_User.Id
                        lo_Pa.PayDate = md_PayDate
                        lo_Pa.BeginDate = md_BeginDate
                        lo_Pa.EndDate = md_EndDate
                        lo_Pa.CheckNumber = -1
                        lo_Pa.Switches = "00"
                        ' Assign a new ID to all the children.
                        For Each lo_PaCmp In lo_Pa.CmpAL
                            lo_PaCmp.Id = 0
                        Next
                        For Each lo_PaTax In lo_Pa.TaxAL
                            lo_PaTax.Id = 0
                        Next
                        If chkDD.Checked = True Then
                            For Each lo_PaDD In lo_Pa.DDAL
                                lo_PaDD.Id = 0
                            Next
                        Else
                            ' When unchecked, the direct deposit entries are removed, so the clone
                            ' carries no direct deposit data; when checked, they are kept with
                            ' reset ids.
                            lo_Pa.DDAL.Clear()
                        End If
                        ' Job entries are reset only for pay-by-job records; otherwise JbAL is
                        ' saved as loaded.
                        If lo_Pa.PayByJob Then
                            For Each lo_PaJb In lo_Pa.JbAL
                                lo_PaJb.Id = 0
                            Next
                        End If

                        ' Recalculate and save the data.
                        lo_Pa.Calculate(False)
                        lo_Pa.Save()

                        ln_Skipped = ln_Skipped + 1
                    Next
                Else
                    ' A permitted recipient with no paid record on the base date is counted here
                    ' and nothing is saved for them.
                    ln_NoData = ln_NoData + 1
                End If

            End If  ' IsPermissionGranted

        Next
        ' The progress bar and cursor are restored before the summary message is built and shown.
        fMain.ProgressEnd()
        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' Ok, what happened?
        ' 1. Format basic data portion of message.
        If ln_ToPay = 1 Then
            ls_Msg = "You selected one recipient."
        Else
            ls_Msg = "You selected " & CStr(ln_ToPay) & _
                " recipients."
        End If
        ls_Msg = ls_Msg & vbNewLine & vbNewLine

        ' 2. Tell of added records (if any).
        If ln_Skipped = 0 Then
            ls_Msg = ls_Msg & _
                "No new Form 1099 payroll records were added."
        ElseIf ln_Skipped = 1 Then
            ls_Msg = ls_Msg & _
                "One new Form 1099 payroll record was " & _
                "added for " & Format(md_PayDate, go_Company.DateFormat) & _
                "."
        Else
            ' For ln_Skipped = 3 this reads "3 new Form 1099 payroll records were added for"
            ' followed by the new pay date in the company format.
            ls_Msg = ls_Msg & CStr(ln_Skipped) & _
                " new Form 1099 payroll records were added for " & _
                Format(md_PayDate, go_Company.DateFormat) & "."
        End If

        ' 3. Tell of skipped records (if any).
        If ln_NoData > 0 Then
            ls_Msg = ls_Msg & vbNewLine & vbNewLine
            If ln_NoData = 1 Then
                ls_Msg = ls_Msg & _
                    "One recipient was skipped because " & _
                    "there were no payroll records on " & _
                    Format(ld_BaseDate, go_Company.DateFormat) & _
                    "."
            Else
                ' This paragraph names the base date, not the new pay date, since the skip
                ' happened because the source date had no records.
                ls_Msg = ls_Msg & CStr(ln_NoData) & _
                    " recipients were skipped because they " & _
                    "had no payroll records on " & _
                    Format(ld_BaseDate, go_Company.DateFormat) & _
                    "."
            End If
        End If

        ' Tell of skipped records (if any).
        If ln_NoPerm > 0 Then
            ' This paragraph is appended only when at least one recipient failed the permission
            ' check, so a fully permitted run shows no permission text.
            ls_Msg = ls_Msg & vbNewLine & vbNewLine
            If ln_NoPerm = 1 Then
                ls_Msg = ls_Msg & _
                    "One recipient was skipped because " & _
                    "you do not have permission to " & _
                    "enter payroll data."
            Else
                ls_Msg = ls_Msg & CStr(ln_NoPerm) & _
                    " recipients were skipped because you do not have permission to " & _
                    "enter payroll data."
            End If
        End If

        System.Windows.Forms.MessageBox.Show( _
            ls_Msg, "Clone Form 1099 Payroll", _
            MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub


End Class
