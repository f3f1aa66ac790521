' Edits one payment or tax deposit object passed in by the caller, showing its header fields and
' its line items in a grid. Load disables editing when the user lacks edit permission, then Fill
' sets up the controls and FillGrid lists the lines and totals. Grid edits write amounts straight
' back to the matching lines. Save copies every field into the payment object and saves it, and
' the OK, Check and EFTPS buttons each call Save first. After the check selection form has been
' opened, the form re-reads the stored check number whenever it becomes visible again.
Option Strict On
Option Explicit On
Imports RenbeTix.Support


Public Class frmPmtMod

    Dim mo_Pmt As clsPmt
    ''' <summary>
    ''' Set only by btnCheck_Click after a successful Save; from then on Cancel returns OK and
    ''' VisibleChanged reloads the check number from the database.
    ''' </summary>
    Dim mb_CheckNumberFlag As Boolean

    ''' <summary>
    ''' Keeps a reference to the caller's object, so grid edits change its line amounts immediately,
    ''' before Save runs.
    ''' </summary>
    Friend Sub New(ByVal ao_Pmt As clsPmt)
        MyBase.New()
        InitializeComponent()
        MdiParent = fMain
        mo_Pmt = ao_Pmt
    End Sub

    Private Sub frmPmtMod_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Every close pops one entry from the shared form stack; btnCheck_Click holds the only
        ' push shown here.
        go_FormStack.Pop()
    End Sub

    Private Sub frmPmtMod_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Without edit permission the inputs and the OK, Check and EFTPS buttons are disabled, but
        ' Cancel and the liability button stay usable and Fill still shows the data.
        If Not go_Permissions.Checked(cEnumB.UserPermission.HRS_IsEditActive) Then
            lblApply.Enabled = False
            cboQuarter.Enabled = False
            cboMonth.Enabled = False
            lblDate.Enabled = False
            dtp.Enabled = False
            lblCheckNumber.Enabled = False
            txtCheckNumber.Enabled = False
            chkCkCleared.Enabled = False
            grd.Enabled = False

            btnOK.Enabled = False
            btnCheck.Enabled = False
            btnEFTPS.Enabled = False

            lblDDAccount.Enabled = False
            txtDDAccount.Enabled = False
            chkDDCleared.Enabled = False
        End If
        Fill()
    End Sub

    Private Sub Fill()

        ' Anchor 1 or 2 shows the EFTPS button; any other value hides it.
        Select Case mo_Pmt.Anchor
            Case 1, 2
                btnEFTPS.Visible = True
            Case Else
                btnEFTPS.Visible = False
        End Select

        ' Only columns 0 and 1 are set up, yet FillGrid writes each line's index into column 2,
        ' which later maps grid rows back to lines.
        grd.Column(0).Alignment = ContentAlignment.MiddleLeft
        grd.Column(0).Text = "Line Item"
        grd.Column(0).Width = CInt(220)

        grd.Column(1).Alignment = ContentAlignment.MiddleRight
        grd.Column(1).Text = "Amount"
        grd.Column(1).Width = CInt(80)

        grd.ColumnCalc()


        If mo_Pmt.TaxDed = cEnum.TaxDed.TaxDeposit Then
            Text = " Tax Deposit"
            lblTitle.Text = "Deposit Type:"
        Else
            Text = " Deduction Payment"
            lblTitle.Text = "Payment Type:"
        End If

        txtTitle.Text = mo_Pmt.Title
        ' QuarterApply is used as a zero-based index, while MonthApply is 1-based, so month 3
        ' selects index 2; Save adds the 1 back.
        cboQuarter.SelectedIndex = mo_Pmt.QuarterApply
        cboMonth.SelectedIndex = CInt(mo_Pmt.MonthApply - 1)

        dtp.Value = mo_Pmt.DateOfPayment

        ' -1 means no check number and is shown as "None"; Save turns any non-numeric text back
        ' into -1.
        If mo_Pmt.CheckNumber = -1 Then
            txtCheckNumber.Text = "None"
        Else
            txtCheckNumber.Text = CStr(mo_Pmt.CheckNumber)
        End If

        chkCkCleared.Checked = mo_Pmt.Cleared
        ' Direct deposit is tested before EFTPS, so it wins if both are active; the check controls
        ' are hidden and the DD controls move into their places. The check Cleared box is forced
        ' off, so Save then stores Cleared as False.
        If mo_Pmt.DDIsActive Then
            chkCkCleared.Checked = False

            lblCheckNumber.Visible = False
            txtCheckNumber.Visible = False
            chkCkCleared.Visible = False

            lblDDAccount.Location = lblCheckNumber.Location
            lblDDAccount.Visible = True
            txtDDAccount.Location = txtCheckNumber.Location
            txtDDAccount.Visible = True
            txtDDAccount.Text = mo_Pmt.DDAccount

            chkDDCleared.Location = chkCkCleared.Location
            chkDDCleared.Visible = True
            chkDDCleared.Checked = mo_Pmt.DDCleared

        ElseIf mo_Pmt.EFTPSIsActive Then
            chkCkCleared.Checked = False

            lblCheckNumber.Visible = False
            txtCheckNumber.Visible = False
            chkCkCleared.Visible = False

            lblDDAccount.Location = lblCheckNumber.Location
            ' The DD label and text box are reused for the EFTPS reference, and Save reads the
            ' EFTPS number back from txtDDAccount.
            lblDDAccount.Text = "EFTPS Ref:"
            lblDDAccount.Visible = True
            txtDDAccount.Location = txtCheckNumber.Location
            txtDDAccount.Visible = True
            txtDDAccount.Text = mo_Pmt.EFTPSNumber
            txtDDAccount.ReadOnly = False

            chkDDCleared.Location = chkCkCleared.Location
            chkDDCleared.Visible = True
            chkDDCleared.Checked = mo_Pmt.EFTPSCleared

        End If

        FillGrid()

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from LineAL in list order and gives each line an Index equal to its row.
    ''' The payment total adds only non-refund lines, and the apply total adds only lines applied to
    ''' liability: a 100 line and a 20 refund, both applied, give 100.00 and 120.00.
    ''' </summary>
    Private Sub FillGrid()

        Dim li_Cnt As Int32
        Dim lo_PmtLine As clsPmtLine
        Dim ldec_PmtAmount, ldec_ApplyAmount As Decimal

        li_Cnt = -1
        ldec_PmtAmount = Decimal.Zero
        ldec_ApplyAmount = Decimal.Zero
        For Each lo_PmtLine In mo_Pmt.LineAL
            li_Cnt += 1
            ' Rows grows by one per line so Row(li_Cnt) exists before its cells are written.
            grd.Rows = CInt(li_Cnt + 1)
            grd.Row(li_Cnt).Cell(0).Text = lo_PmtLine.Title
            grd.Row(li_Cnt).Cell(1).Text = Format(lo_PmtLine.Amount, "0.00")
            ' Only the Amount column is made editable.
            grd.Row(li_Cnt).Cell(1).EditStatus = cEnumB.EditStatus.Edit
            grd.Row(li_Cnt).Cell(2).Text = CStr(li_Cnt) 'New column will store the index
            lo_PmtLine.Index = li_Cnt
            If lo_PmtLine.ApplyToLiability Then ldec_ApplyAmount += lo_PmtLine.Amount
            If Not lo_PmtLine.IsRefund Then ldec_PmtAmount += lo_PmtLine.Amount
        Next

        ' Save parses these two text boxes back into PaymentAmount and ApplyAmount, so they must
        ' hold the current totals.
        txtPaymentAmount.Text = Format(ldec_PmtAmount, "0.00")
        txtApplyAmount.Text = Format(ldec_ApplyAmount, "0.00")

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'POINT 22 which not only reloads the screen, but also requires the Check Number number selection screen.
        If mb_CheckNumberFlag Then
            DialogResult = Windows.Forms.DialogResult.OK
        Else
            DialogResult = Windows.Forms.DialogResult.Cancel
        End If

        Close()

    End Sub

    Private Sub grd_EditComplete(ByVal Row As Integer, ByVal Column As Integer) Handles grd.EditComplete

        Dim li_Index As Int32
        Dim lo_PmtLine As clsPmtLine

        ' Finds the edited line by the index stored in column 2; non-numeric text such as "abc"
        ' becomes 0, and FillGrid then reformats it as 0.00 and recomputes both totals.
        li_Index = CInt(grd.Row(Row).Cell(2).Text) 'Value in column 2 is the index
        For Each lo_PmtLine In mo_Pmt.LineAL
            If lo_PmtLine.Index = li_Index Then
                If IsNumeric(grd.Row(Row).Cell(1).Text) Then
                    lo_PmtLine.Amount = CDec(grd.Row(Row).Cell(1).Text)
                Else
                    lo_PmtLine.Amount = 0
                End If
            End If
        Next
        FillGrid()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Save returns True on every path, so OK always closes the form.
        If Save() Then
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        Else
            'stay
        End If

    End Sub

    ''' <summary>
    ''' Copies the form into the payment object, writes each grid row's amount to the line whose
    ''' Index matches, then saves the payment and records its Id in clsPMain.IdSelected.
    ''' </summary>
    Private Function Save() As Boolean

        Dim li_Row As Int32
        Dim lo_PmtLine As clsPmtLine
        Dim li_Index As Int32

        mo_Pmt.QuarterApply = cboQuarter.SelectedIndex
        mo_Pmt.MonthApply = (cboMonth.SelectedIndex + 1)
        mo_Pmt.DateOfPayment = dtp.Value

        If IsNumeric(txtCheckNumber.Text) Then
            mo_Pmt.CheckNumber = CInt(txtCheckNumber.Text)
        Else
            mo_Pmt.CheckNumber = -1
        End If

        mo_Pmt.Cleared = chkCkCleared.Checked
        If mo_Pmt.DDIsActive Then
            mo_Pmt.DDCleared = chkDDCleared.Checked
        ElseIf mo_Pmt.EFTPSIsActive Then
            mo_Pmt.EFTPSCleared = chkDDCleared.Checked
        End If

        ' These parse cleanly because FillGrid always writes the totals with two decimals; the DD
        ' or EFTPS amount then mirrors the payment total.
        mo_Pmt.PaymentAmount = CDec(txtPaymentAmount.Text)
        mo_Pmt.ApplyAmount = CDec(txtApplyAmount.Text)

        If mo_Pmt.DDIsActive Then
            mo_Pmt.DDAmount = mo_Pmt.PaymentAmount

        ElseIf mo_Pmt.EFTPSIsActive Then
            mo_Pmt.EFTPSAmount = mo_Pmt.PaymentAmount
            mo_Pmt.EFTPSNumber = txtDDAccount.Text
        End If

        ' The grid cells hold amounts formatted by FillGrid, so CDec can parse each one.
        For li_Row = 0 To grd.Rows - 1

            li_Index = CInt(grd.Row(li_Row).Cell(2).Text) 'Value in column 2 is the index value
            For Each lo_PmtLine In mo_Pmt.LineAL
                If lo_PmtLine.Index = li_Index Then
                    lo_PmtLine.Amount = CDec(grd.Row(li_Row).Cell(1).Text)
                End If
            Next
        Next

        mo_Pmt.Save()
        clsPMain.IdSelected = mo_Pmt.Id

        Save = True

    End Function

    Private Sub cboQuarter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboQuarter.KeyPress, cboMonth.KeyPress, dtp.KeyPress
        ' One handler serves the quarter, month and date controls; Enter moves focus to the next
        ' control only when the user's setting asks for it.
        If Convert.ToInt32(e.KeyChar) = Keys.Return And go_User.Setting_TabOnEnter = True Then
            System.Windows.Forms.SendKeys.Send("{TAB}") 'send tab to next control
            e.Handled = True 'handled equals true means the keypress has already been handled, so don't send again
        End If

    End Sub

    ''' <summary>
    ''' If the current month is not in the newly chosen quarter, the month jumps to that quarter's
    ''' first entry, e.g. quarter index 2 gives month index 6. The month handler then sets the
    ''' quarter to Int(6/3) = 2, the same value, so the two handlers do not loop.
    ''' </summary>
    Private Sub cboQuarter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboQuarter.SelectedIndexChanged
        Dim li_Month, li_Quarter As Int32
        li_Quarter = cboQuarter.SelectedIndex
        li_Month = cboMonth.SelectedIndex + 1
        If cGenB.IsMonthInQuarter(li_Month, li_Quarter) = False Then
            cboMonth.SelectedIndex = CInt(li_Quarter * 3)
        End If
    End Sub

    Private Sub cboMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMonth.SelectedIndexChanged
        ' Int floors the division, so month index 5 gives 5/3 = 1.67, which becomes quarter 1.
        cboQuarter.SelectedIndex = CInt(Int(cboMonth.SelectedIndex / 3))
    End Sub

    ''' <summary>
    ''' Opens the check selection form without waiting for it, pushes this form on the stack, and
    ''' sets the flag that changes Cancel and VisibleChanged.
    ''' </summary>
    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        If Save() = True Then
            'Current (new pmt) data is saved before printing check -- POINT 22 NO ROLLBACK HERE IF YOU CANCEL CK PRINTING.  SIMPLY CLOSE MOD PMT AND YOU CAN MOD CHECK NUMBER FOR PMTS WHICH HAVE A CK PREPARED BUT NOT CLOSED
            Dim lfrm_CkSelOne As New RenbeTix.frmCkSelOne(cEnumB.CkFamily.Pmt, mo_Pmt.Id)
            lfrm_CkSelOne.Show()
            go_FormStack.Push(Me)
            mb_CheckNumberFlag = True
        End If
    End Sub

    Private Sub frmPmtMod_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' On becoming visible after the check step, re-reads this payment's CheckNumber from aPmt
        ' so the box shows any number stored meanwhile, and relabels Cancel as Close.
        If Me.Visible And mb_CheckNumberFlag Then
            Dim lo_Cmd As New System.Data.OleDb.OleDbCommand
            lo_Cmd.CommandText = "SELECT CheckNumber FROM aPmt WHERE Id = ?"
            ' OleDb binds parameters by position to the ? marker, so the name given here does not
            ' matter.
            lo_Cmd.Parameters.AddWithValue("@Id", mo_Pmt.Id)
            lo_Cmd.Connection = go_Company.Connection
            mo_Pmt.CheckNumber = CInt(lo_Cmd.ExecuteScalar)
            If mo_Pmt.CheckNumber = -1 Then
                txtCheckNumber.Text = "None"
            Else
                txtCheckNumber.Text = CStr(mo_Pmt.CheckNumber)
            End If
            btnCancel.Text = "Close"
        End If

    End Sub

    Private Sub btnLiability_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLiability.Click
        Dim lfrm_PmtLiability As frmPmtLiability
        Dim lo_FormLocation As System.Drawing.Point

        ' Places the liability dialog 50 right and 40 down from this form, in screen terms offset
        ' by the main form.
        lo_FormLocation.X = (fMain.Left + Me.Left) + 50
        lo_FormLocation.Y = (fMain.Top + Me.Top) + 40

        lfrm_PmtLiability = New frmPmtLiability(mo_Pmt, lo_FormLocation)
        ' The dialog gets the same payment object; on OK only the grid and totals are refreshed,
        ' not the header fields.
        If lfrm_PmtLiability.ShowDialog = Windows.Forms.DialogResult.OK Then
            FillGrid()
        Else
        End If

    End Sub

    Private Sub btnEFTPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEFTPS.Click
        Dim lfrm As frmPmtEFTPS

        ' A zero or negative total stops the EFTPS step before anything is saved.
        If CDec(txtPaymentAmount.Text) <= 0 Then
            MessageBox.Show("The amount of the deposit/payment must be greater than zero.", "Invalid Amount", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Save() Then
            lfrm = New frmPmtEFTPS(mo_Pmt)
            lfrm.ShowDialog()

            'In case the payment amount or EFTPS printed/cleared state changed, refill the form.
            Fill()

        Else

        End If

    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps the default help from also running, so F1 and the Help
        ' button both show the "PmtMod" topic.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "PmtMod")
    End Sub

End Class
