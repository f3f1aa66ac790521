' A dialog that works out, for each non-refund line of a payment, the amount owed over a chosen
' date range. It shows those amounts in a grid with a total, and on Apply writes them back into
' the payment's lines. The constructor builds one zeroed entry per non-refund line. Load restores
' the saved period and may refresh at once. GetData sums database rows by IdCoDpoLine, splitting a
' range that spans quarters into one call per quarter, and FillGrid displays the result. Changing
' either date clears the grid and disables Apply until Refresh fetches amounts again. The period
' choice and the auto-refresh flag are saved in company settings on close.
#Region " Imports "

Imports RenbeTix.CGlobals
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cGenB
Imports RenbeTix.Controls
Imports System.Data.OleDb

#End Region

Public Class frmPmtLiability

#Region " Member Variables "

    ''' <summary>
    ''' The payment being edited; its LineAL is read by the constructor, and btnApply_Click changes
    ''' the Amount of those same line objects.
    ''' </summary>
    Private mo_Pmt As clsPmt
    ''' <summary>
    ''' One clsLiability per non-refund payment line, in LineAL order; the grid rows follow this
    ''' order, and rows returned by the database are matched to entries by IdCoDpoLine.
    ''' </summary>
    Private mo_LiabilityAL As ArrayList = New ArrayList

#End Region

    ''' <summary>
    ''' A line's display title, the key used for matching, and the amount summed by GetData.
    ''' </summary>
    Private Class clsLiability
        Public Title As String
        Public IdCoDpoLine As Integer
        Public Amount As Decimal
    End Class

#Region " Methods "

#Region " New "

    Friend Sub New(ByVal ao_Pmt As clsPmt, _
        ByVal ao_Location As Point)

        MyBase.New()

        'This call is required by the Win Form Designer.
        InitializeComponent()

        ' 320 is the collapsed height with the setup panel hidden; chkSetup switches between this
        ' and 388.
        Height = 320
        Location = ao_Location

        mo_Pmt = ao_Pmt

        Dim lo_Liability As clsLiability

        For Each lo_PmtLine As clsPmtLine In ao_Pmt.LineAL
            ' Refund lines get no entry, so they never appear in the grid.
            If Not lo_PmtLine.IsRefund Then
                lo_Liability = New clsLiability
                lo_Liability.Title = lo_PmtLine.Title
                lo_Liability.IdCoDpoLine = lo_PmtLine.IdCoDpoLine
                lo_Liability.Amount = 0D
                mo_LiabilityAL.Add(lo_Liability)

            End If
        Next
    End Sub

#End Region

#End Region

#Region " Event Handlers "

    ''' <summary>
    ''' Setting cboSetup.SelectedIndex below fires cboSetup_SelectedIndexChanged, which fills the
    ''' date pickers, so any refresh here already uses the saved period.
    ''' </summary>
    Private Sub frmPmtLiability_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtTitle.Text = mo_Pmt.Title

        'GRID start
        grd.Column(0).Alignment = ContentAlignment.MiddleLeft
        grd.Column(0).Text = "Line Item"
        grd.Column(0).Width = 220

        grd.Column(1).Alignment = ContentAlignment.MiddleRight
        grd.Column(1).Text = "Amount"
        grd.Column(1).Width = 80
        ' Only columns 0 and 1 are labelled here; FillGrid also writes each line's key into cell
        ' 2.
        grd.ColumnCalc()

        cboSetup.Items.Add("The Most Recent Pay Date")
        cboSetup.Items.Add("The Most Recent Month")
        cboSetup.Items.Add("The Most Recent Quarter")

        ' The order of these four items must match the Select Case in
        ' cboSetup_SelectedIndexChanged and the index saved on close.
        cboSetup.Items.Add("The Entire Year")

        'choice saved:
        cboSetup.SelectedIndex = CInt(go_Company.GetSetting("Payments", "Initial Check Period", "0"))

        ' The default "1" means refresh on open; the value saved on close is "True" or "False",
        ' which CBool also reads.
        chk.Checked = CBool(go_Company.GetSetting("Payments", "Initial Refresh", "1"))

        If chk.Checked Then
            GetData()
            FillGrid()
        End If
    End Sub

#Region " Get Data "

    ''' <summary>
    ''' Resets every amount, then adds matching row amounts from PyAddup (payroll) or PaAddup
    ''' (otherwise). If both dates fall in the same quarter it makes one call. Otherwise it clips
    ''' the range to each overlapping quarter and adds each quarter's result. For example, a range
    ''' from mid-way through one quarter to mid-way through the next gives two calls: From to that
    ''' quarter's last date, then the next quarter's first date to To.
    ''' </summary>
    Private Sub GetData()
        Cursor.Current = Cursors.WaitCursor

        Dim ldt_From As Date = dtpFrom.Value
        Dim ldt_To As Date = dtpTo.Value

        Dim ldt_FirstDateOfQuarter As Date
        Dim ldt_LastDateOfQuarter As Date

        Dim li_Quarter As Integer
        Dim li_Row As Integer

        ' Without this reset, each Refresh would add onto the previous totals.
        For Each lo_Liability As clsLiability In mo_LiabilityAL
            lo_Liability.Amount = 0D
        Next

        If mo_Pmt.ProgramMode = ProgramMode.Payroll Then
            Dim lo_Official As clsRpTax.PyAddupType

            If cGen.Quarter(ldt_From) = cGen.Quarter(ldt_To) Then
                lo_Official = clsRpTax.PyAddup(ldt_From, ldt_To, True, True)
                ' Rows are read from index 1 up. Several rows with the same key all add into one
                ' entry, and a row whose key matches no entry is ignored.
                For li_Row = 1 To lo_Official.DedData.GetUpperBound(0)
                    For Each lo_Liability As clsLiability In mo_LiabilityAL
                        If lo_Official.DedData(li_Row).IdCoDpoLine = lo_Liability.IdCoDpoLine Then
                            lo_Liability.Amount += lo_Official.DedData(li_Row).Amount
                        End If
                    Next
                Next
            Else
                For li_Quarter = 0 To 3
                    ldt_FirstDateOfQuarter = FirstDateOfQuarter(li_Quarter)
                    ldt_LastDateOfQuarter = LastDateOfQuarter(li_Quarter)
                    ' The range touches a quarter when it ends on or after the quarter's first
                    ' date and starts on or before its last date.
                    If ldt_To >= ldt_FirstDateOfQuarter And ldt_From <= ldt_LastDateOfQuarter Then
                        Dim ldt_From1, ldt_To1 As Date
                        ' Clip the range to this quarter: take the later of the two start dates
                        ' and, below, the earlier of the two end dates.
                        If ldt_FirstDateOfQuarter < ldt_From Then
                            ldt_From1 = ldt_From
                        Else
                            ldt_From1 = ldt_FirstDateOfQuarter
                        End If
                        If ldt_LastDateOfQuarter > ldt_To Then
                            ldt_To1 = ldt_To
                        Else
                            ldt_To1 = ldt_LastDateOfQuarter
                        End If

                        lo_Official = clsRpTax.PyAddup(ldt_From1, ldt_To1, True, True)
                        For li_Row = 1 To lo_Official.DedData.GetUpperBound(0)
                            For Each lo_Liability As clsLiability In mo_LiabilityAL
                                If lo_Official.DedData(li_Row).IdCoDpoLine = lo_Liability.IdCoDpoLine Then
                                    lo_Liability.Amount += lo_Official.DedData(li_Row).Amount
                                End If
                            Next
                        Next
                    End If
                Next li_Quarter
            End If
        Else
            ' Non-payroll branch; same splitting and matching as above, but through PaAddup and
            ' its TaxData rows.
            Dim lo_Official As clsRpTax.PaAddupType

            If cGen.Quarter(ldt_From) = cGen.Quarter(ldt_To) Then
                lo_Official = clsRpTax.PaAddup(ldt_From, ldt_To, True)
                For li_Row = 1 To lo_Official.TaxData.GetUpperBound(0)
                    For Each lo_Liability As clsLiability In mo_LiabilityAL
                        If lo_Official.TaxData(li_Row).IdCoDpoLine = lo_Liability.IdCoDpoLine Then
                            lo_Liability.Amount += lo_Official.TaxData(li_Row).Amount
                        End If
                    Next
                Next
            Else
                For li_Quarter = 0 To 3
                    ldt_FirstDateOfQuarter = FirstDateOfQuarter(li_Quarter)
                    ldt_LastDateOfQuarter = LastDateOfQuarter(li_Quarter)
                    If ldt_To >= ldt_FirstDateOfQuarter And ldt_From <= ldt_LastDateOfQuarter Then
                        Dim ldt_From1, ldt_To1 As Date
                        If ldt_FirstDateOfQuarter < ldt_From Then
                            ldt_From1 = ldt_From
                        Else
                            ldt_From1 = ldt_FirstDateOfQuarter
                        End If
                        If ldt_LastDateOfQuarter > ldt_To Then
                            ldt_To1 = ldt_To
                        Else
                            ldt_To1 = ldt_LastDateOfQuarter
                        End If

                        lo_Official = clsRpTax.PaAddup(ldt_From1, ldt_To1, True)
                        For li_Row = 1 To lo_Official.TaxData.GetUpperBound(0)
                            For Each lo_Liability As clsLiability In mo_LiabilityAL
                                If lo_Official.TaxData(li_Row).IdCoDpoLine = lo_Liability.IdCoDpoLine Then
                                    lo_Liability.Amount += lo_Official.TaxData(li_Row).Amount
                                End If
                            Next
                        Next
                    End If
                Next li_Quarter
            End If
        End If

        ' Note: Here we don't set the Enabled properties to True because if the last action taken just before
        ' the refresh occured, it will have disabled them.
        Cursor.Current = Cursors.Default
    End Sub

#End Region

#Region " Fill Grid "

    ''' <summary>
    ''' Writes one grid row per entry in list order and totals the unrounded amounts. For example,
    ''' 10.5 and 2.25 show as "10.50" and "2.25", with a total of "12.75".
    ''' </summary>
    Private Sub FillGrid()
        Dim li_Row As Integer

        Dim ldc_Total As Decimal = 0D

        For Each lo_Liability As clsLiability In mo_LiabilityAL
            ' The grid grows by one row per entry before that row's cells are written.
            grd.Rows = li_Row + 1

            grd.Row(li_Row).Cell(0).Text = lo_Liability.Title
            grd.Row(li_Row).Cell(1).Text = Format(lo_Liability.Amount, "0.00")

            grd.Row(li_Row).Cell(2).Text = CStr(lo_Liability.IdCoDpoLine)
            ldc_Total += lo_Liability.Amount
            li_Row += 1
        Next

        txtTotal.Text = Format(ldc_Total, "0.00")

        grd.Refresh()
        ' Amounts now match the current dates, so Apply is enabled and Refresh is disabled until a
        ' date changes.
        grd.Enabled = True
        btnApply.Enabled = True
        lblTotal.Enabled = True
        txtTotal.Enabled = True
        btnRefresh.Enabled = False
    End Sub

#End Region

#Region " Set Up "

    Private Sub chkSetup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSetup.CheckedChanged
        If chkSetup.Checked Then
            chkSetup.Text = "Setup <<"
            Me.Height = 388 'to show setup panel
        Else
            chkSetup.Text = "Setup >>"
            Me.Height = 320 'hide setup panel
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'cancel
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Looks up the latest active pay date and sets the pickers to the chosen period around it.
    ''' Setting a picker's value fires dtpFrom_ValueChanged, which clears the grid and enables
    ''' Refresh.
    ''' </summary>
    Private Sub cboSetup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSetup.SelectedIndexChanged
        Dim lo_cmd As OleDbCommand = New OleDbCommand

        lo_cmd.Connection = go_Company.Connection
        Dim ldt_LastPayDate As Date
        ' 1753-01-01 marks "no date found"; a real maximum equal to it is also treated as missing
        ' and replaced by Today.
        ldt_LastPayDate = New Date(1753, 1, 1)

        If mo_Pmt.ProgramMode = ProgramMode.Payroll Then
            lo_cmd.CommandText = "SELECT MAX(PayDate) FROM aPy WHERE Status = " & CStr(Status.Active)
        Else 'accounting mode
            lo_cmd.CommandText = "SELECT MAX(PayDate) FROM aPa WHERE Status = " & CStr(Status.Active)
        End If

        ' ExecuteScalar runs the query here and again on the next branch.
        If IsDBNull(lo_cmd.ExecuteScalar) Then
            ldt_LastPayDate = New Date(1753, 1, 1)
        Else
            ldt_LastPayDate = CDate(lo_cmd.ExecuteScalar)
        End If

        If ldt_LastPayDate = New Date(1753, 1, 1) Then
            ldt_LastPayDate = Today
        End If

        Dim li_Quarter As Integer
        Dim li_Month As Integer

        Select Case cboSetup.SelectedIndex
            ' A single day: both ends are the last pay date.
            Case 0 'Pay Date
                dtpTo.Value = ldt_LastPayDate
                dtpFrom.Value = ldt_LastPayDate

            Case 1 'Month
                'get month of the date
                li_Month = ldt_LastPayDate.Month
                'from - to  = the first-last dates of the month

                dtpFrom.Value = FirstDateOfMonth(li_Month)
                dtpTo.Value = LastDateOfMonth(li_Month)

            Case 2 'Quarter
                li_Quarter = cGen.Quarter(ldt_LastPayDate)
                'from - to  = the first-last dates of the quarter
                dtpFrom.Value = FirstDateOfQuarter(li_Quarter)
                dtpTo.Value = LastDateOfQuarter(li_Quarter)

            ' Whole year: from the first quarter's start to the fourth quarter's end.
            Case 3 'year
                dtpFrom.Value = FirstDateOfQuarter(0)
                dtpTo.Value = LastDateOfQuarter(3)
        End Select
    End Sub

#End Region

#Region " Apply and Cancel "

    ''' <summary>
    ''' Copies each computed amount into every payment line with the same IdCoDpoLine. Matching is
    ''' by key alone, so a refund line sharing a key with a listed line also receives the amount;
    ''' lines with no match keep their Amount.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim lo_Liability As clsLiability
        For Each lo_PmtLine As clsPmtLine In mo_Pmt.LineAL
            For Each lo_Liability In mo_LiabilityAL
                If lo_PmtLine.IdCoDpoLine = lo_Liability.IdCoDpoLine Then
                    lo_PmtLine.Amount = lo_Liability.Amount
                End If
            Next
        Next
        DialogResult = DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Both steps are needed: GetData recomputes the amounts and FillGrid shows them and enables
    ''' Apply.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        GetData()
        FillGrid()
    End Sub

#End Region

#Region " From "

    ''' <summary>
    ''' Handles both pickers, so any date edit invalidates the shown amounts until Refresh.
    ''' </summary>
    Private Sub dtpFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFrom.ValueChanged, dtpTo.ValueChanged
        grd.Clear()
        grd.Enabled = False
        btnApply.Enabled = False
        lblTotal.Enabled = False
        txtTotal.Enabled = False
        btnRefresh.Enabled = True
    End Sub

#End Region

#Region " Closing "

    ''' <summary>
    ''' Saved on every close, Cancel included, and read back in frmPmtLiability_Load.
    ''' </summary>
    Private Sub frmPmtLiability_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        go_Company.SaveSetting("Payments", "Initial Check Period", CStr(cboSetup.SelectedIndex))
        go_Company.SaveSetting("Payments", "Initial Refresh", CStr(chk.Checked))
    End Sub

#End Region

#Region " Help "

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help from also running.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "PmtLiability")
    End Sub

#End Region

#End Region

End Class
