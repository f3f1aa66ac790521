Option Strict On
Option Explicit On 
'File:				        frmCkSelOne.vb
'Library/Assembly:	        N06.exe
'Purpose:			        Print a single check

Imports System.Security

''' <summary>
''' Lets the user confirm the check number for one pending check, then display, print or email its
''' check or summary. The number that was used is saved back to the checking account.
''' </summary>
Public Class frmCkSelOne

#Region " constructor "

    Public Sub New(ByVal ae_CkFamily As Support.cEnumB.CkFamily, ByVal ai_Id As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The dialog is opened as a child of the main MDI form.
        Me.MdiParent = CType(modMain.fMain, System.Windows.Forms.Form)
        Me.me_CkFamily = ae_CkFamily
        Me.mi_Id = ai_Id

        'If the family is payroll or payables, make several buttons visible.
        Select Case Me.me_CkFamily

            ' Check and summary options are only offered for payroll and payables.
            Case Support.cEnumB.CkFamily.Payroll, Support.cEnumB.CkFamily.Payables

                Me.btnCheckOptions.Visible = True
                Me.btnSummaryOptions.Visible = True

            Case Else

                Me.btnCheckOptions.Visible = False
                Me.btnSummaryOptions.Visible = False

        End Select

    End Sub

#End Region

    Private WithEvents erp As New ErrorProvider

    Private mb_SaveCkAct As Boolean
    Private mb_CheckIsZero As Boolean
    Private mb_CheckIsNegative As Boolean

    Private mo_CkAct As Check.cCkAct
    Private me_CkFamily As Support.cEnumB.CkFamily
    Private mi_Id As Integer

    Private Enum ppCheckOrSummary
        Check = 1
        Summary = 2
        Email = 3
    End Enum

#Region " private methods "

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        'PURPOSE: Handle a click on the close button

        Me.Close()

    End Sub

    Private Sub btnAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccount.Click
        'PURPOSE: Handle a click on the 'Setup check account' button

        Dim lfrm_Act As New frmCkActMod(Me.mo_CkAct)

        If lfrm_Act.ShowDialog(Me) = DialogResult.OK Then
            'User pressed Save button on CkActSetup dialog

            Me.txtAccount.Text = Me.mo_CkAct.Title
            ' The setup dialog is given mo_CkAct, and the title and next number are read from it
            ' again after OK.
            Me.txtNumber.Text = CStr(Me.mo_CkAct.LastCheckNumber + 1)

        End If

    End Sub

    Private Sub btnCheckDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckDisplay.Click
        'PURPOSE: Handle a click on the 'Display' button

        Dim frm As frmCkSelStyle
        Dim ls As String

        ' Bit 4 of the account options allows zero-amount checks and bit 5 allows negative ones.
        ' Without them, the check is neither displayed nor printed.
        If Me.mb_CheckIsZero AndAlso Not Support.cGen.BitCheck(Me.mo_CkAct.Options, 4) Then

            'Check is zero
            'The option to display and/or print zero amount checks is not set

            ls = "The amount of this check is zero.  The option to generate " + _
                "checks with zero amounts has not been selected in this " + _
                "account's setup so you cannot display or print this check."

            MessageBox.Show(ls, "Zero Amount Check", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return

        End If

        If Me.mb_CheckIsNegative AndAlso Not Support.cGen.BitCheck(Me.mo_CkAct.Options, 5) Then

            'Check is negative
            'The option to display and/or print negative amount checks is not set

            ls = "The amount of this check is negative.  The option to generate " + _
                "checks with negative amounts has not been selected in this " + _
                "account's setup so you cannot display or print this check."

            MessageBox.Show(ls, "Zero Amount Check", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return

        End If

        ' A style id of 0 means no style is chosen, so the user must pick one first. Any result
        ' but OK stops here without using a number.
        If Me.mo_CkAct.IdCkStyle = 0 Then

            frm = New frmCkSelStyle(Me.mo_CkAct)
            frm.ShowDialog()

            If frm.DialogResult <> DialogResult.OK Then
                Return
            End If

        End If

        If Me.NextNumber(ppCheckOrSummary.Check) Then

            modMain.go_RpController.ItemFamily = Me.me_CkFamily
            modMain.go_RpController.IdItem = Me.mi_Id
            modMain.go_RpController.Generate()
            modMain.go_RpController.Display()
            ' This form goes on the form stack after the report is shown. frmCkSelOne_Closed pops
            ' it.
            modMain.go_FormStack.Push(Me)

        End If


    End Sub

    Private Sub btnCheckPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckPrint.Click
        'PURPOSE: Handle a click on the 'Print' button

        Dim frm As frmCkSelStyle
        Dim ls As String

        If Me.mb_CheckIsZero AndAlso Not Support.cGen.BitCheck(Me.mo_CkAct.Options, 4) Then

            'Check is zero
            'The option to display and/or print zero amount checks is not set

            ls = "The amount of this check is zero.  The option to generate " + _
                "checks with zero amounts has not been selected in this " + _
                "checking account's setup so you cannot display or print this check."

            MessageBox.Show(ls, "Zero Amount Check", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return

        End If

        If Me.mb_CheckIsNegative AndAlso Not Support.cGen.BitCheck(Me.mo_CkAct.Options, 5) Then

            'Check is negative
            'The option to display and/or print negative amount checks is not set

            ls = "The amount of this check is negative.  The option to generate " + _
                "checks with negative amounts has not been selected in this " + _
                "checking account's setup so you cannot display or print this check."

            MessageBox.Show(ls, "Zero Amount Check", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return

        End If

        'Select a check style

        If Me.mo_CkAct.IdCkStyle = 0 Then

            frm = New frmCkSelStyle(Me.mo_CkAct)
            frm.ShowDialog()

            If frm.DialogResult <> DialogResult.OK Then
                Return
            End If

        End If

        'Print the check

        If Me.NextNumber(ppCheckOrSummary.Check) Then

            modMain.go_RpController.ItemFamily = Me.me_CkFamily
            modMain.go_RpController.IdItem = Me.mi_Id
            modMain.go_RpController.Generate()

            modMain.go_RpController.PrintAll = True
            modMain.go_RpController.PrintOnPaper()

            ' Saved at once because the form closes and VisibleChanged will not save it later.
            Me.SaveCkAct()
            Me.Close()

        End If

    End Sub

    Private Sub btnCheckOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckOptions.Click
        'PURPOSE: Handle a click on the 'Options' button for check printing
        'NOTES:   The mode is based on the type of checks

        Dim lfrm_Options As frmCkOptionsChecks
        Dim le_Mode As Support.cEnum.ProgramMode

        Select Case Me.me_CkFamily

            ' Only payroll and payables show this button. Each family maps to its own mode for the
            ' options dialog.
            Case Support.cEnumB.CkFamily.Payroll : le_Mode = Support.cEnum.ProgramMode.Modify
            Case Support.cEnumB.CkFamily.Payables : le_Mode = Support.cEnum.ProgramMode.Start
            Case Else : le_Mode = Support.cEnum.ProgramMode.None

        End Select

        lfrm_Options = New frmCkOptionsChecks(le_Mode, Me.mo_CkAct.IdCkStyle)
        lfrm_Options.ShowDialog()

    End Sub

    ''' <summary>
    ''' Validates txtNumber and builds a new report controller for a check or a summary, holding the
    ''' number in MiscIntA. Returns False and marks the field when the number is not valid.
    ''' </summary>
    Private Function NextNumber(ByVal ae_CheckOrSummary As ppCheckOrSummary) As Boolean
        'PURPOSE: Create a report controller
        'NOTES:   Return:
        '             True  = report controller created
        '             False = problem with the next number

        Dim li_Number As Integer

        'Validate next check number

        If IsNumeric(Me.txtNumber.Text) AndAlso CInt(Me.txtNumber.Text) >= 0 Then
            'OK
            li_Number = CInt(Me.txtNumber.Text)
        Else
            'Error
            GoTo Err_Number
        End If

        'Create report controller

        If ae_CheckOrSummary = ppCheckOrSummary.Check Then
            ' The shared go_RpController is replaced on every call, so any earlier report setup is
            ' dropped.
            modMain.go_RpController = New clsRpController(Support.cEnumR.RpIdentifier.PaySingleCheck, _
                "**", 0, Me.mo_CkAct)
        Else
            modMain.go_RpController = New clsRpController(Support.cEnumR.RpIdentifier.PaySingleSummary, _
                "**", 0, Me.mo_CkAct)
        End If

        ' Starts with no items. Callers set ItemFamily and IdItem before Generate.
        modMain.go_RpController.ItemIndex = 0
        modMain.go_RpController.Items.Clear()

        modMain.go_RpController.MiscIntA = li_Number
        ' Every successful call marks the account for saving, even for a display only. The save
        ' then happens when the form is visible again, or right away after printing.
        Me.mb_SaveCkAct = True

        Return True

Err_Number:

        ' The error mark stays until txtNumber changes, when txtNumber_TextChanged clears it.
        Me.erp.SetError(Me.txtNumber, "Enter a valid number")
        MessageBox.Show("You must enter a valid number in the 'Check Number:' field.", "Invalid Check Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Me.txtNumber.Focus()

        Return False

    End Function

    Private Sub frmCkSelOne_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        'PURPOSE: Handle the form closing

        modMain.go_FormStack.Pop()

    End Sub

    ''' <summary>
    ''' Loads date, payee, amount and checking account for the item family. Cases not listed leave
    ''' mo_CkAct as it was.
    ''' </summary>
    Private Sub Fill()
        'PURPOSE: Fill the controls on the form

        Dim lo_Py As clsPy
        Dim lo_Pa As clsPa
        Dim lo_Pmt As clsPmt
        Dim ldec_Amount As Decimal = Nothing

        Select Case Me.me_CkFamily

            Case Support.cEnumB.CkFamily.Payroll

                'Get pay info

                lo_Py = New clsPy(Me.mi_Id, True)

                Me.txtDate.Text = Format(lo_Py.PayDate, modMain.go_Company.DateFormat)
                Me.txtPayee.Text = clsEm.GetName(lo_Py.IdEm, modMain.go_Company.NameFormat)
                ' A fully direct-deposited pay gives zero. Example: NetPay 500.00 and DDAmount
                ' 500.00 give 0.00, which the zero-check option then blocks.
                ldec_Amount = lo_Py.NetPay - lo_Py.DDAmount
                Me.txtAmount.Text = Format(ldec_Amount, "0.00")

                'DD in payroll
                'Use the net pay to get default.
                'If they only print check for remainder, they can add
                'that by using Other Check.

                If lo_Py.DDAmount > 0 Then
                    Me.lblDD.Text = "(Direct Deposit: " + Format(lo_Py.DDAmount, "0.00") + ")"
                Else
                    Me.lblDD.Text = ""
                End If

                'Get cka
                Me.mo_CkAct = New Check.cCkAct(modMain.go_Company.Connection, lo_Py.IdCkAct)

            Case Support.cEnumB.CkFamily.Payables

                'Get pay info

                lo_Pa = New clsPa(Me.mi_Id, True)

                Me.txtDate.Text = Format(lo_Pa.PayDate, modMain.go_Company.DateFormat)
                Me.txtPayee.Text = clsRc.GetName(lo_Pa.IdRc, modMain.go_Company.NameFormat)
                ldec_Amount = lo_Pa.NetPay - lo_Pa.DDAmount
                Me.txtAmount.Text = Format(ldec_Amount, "0.00")

                'DD in payables, see note on Payroll

                If lo_Pa.DDAmount > 0 Then
                    Me.lblDD.Text = "(Direct Deposit: " + Format(lo_Pa.DDAmount, "0.00") + ")"
                Else
                    Me.lblDD.Text = ""
                End If

                'Get cka
                Me.mo_CkAct = New Check.cCkAct(modMain.go_Company.Connection, lo_Pa.IdCkAct)

            Case Support.cEnumB.CkFamily.Deposit, Support.cEnumB.CkFamily.Payment

                'Get pay info

                lo_Pmt = New clsPmt(Me.mi_Id, True)

                Me.txtDate.Text = Format(lo_Pmt.DateOfPayment, modMain.go_Company.DateFormat)
                Me.txtPayee.Text = clsCoDpo.GetPayee(lo_Pmt.IdCoDpo)

                ' When both are active, direct deposit takes precedence and EFTPS is ignored.
                If lo_Pmt.DDIsActive Then

                    'The amount is reduced by the direct deposit amount

                    ldec_Amount = lo_Pmt.PaymentAmount - lo_Pmt.DDAmount
                    Me.lblDD.Text = "(Direct Deposit " + Format(lo_Pmt.DDAmount, "0.00") + ")"

                ElseIf lo_Pmt.EFTPSIsActive Then

                    'see above

                    ldec_Amount = lo_Pmt.PaymentAmount - lo_Pmt.EFTPSAmount
                    Me.lblDD.Text = "(EFTPS " + Format(lo_Pmt.EFTPSAmount, "0.00") + ")"

                Else

                    ldec_Amount = lo_Pmt.PaymentAmount
                    Me.lblDD.Text = ""

                End If

                Me.txtAmount.Text = Format(ldec_Amount, "0.00")

                'Get cka
                Me.mo_CkAct = New Check.cCkAct(modMain.go_Company.Connection, lo_Pmt.IdCkAct)

        End Select

        'Fill checking account data

        Me.txtAccount.Text = Me.mo_CkAct.Title
        ' The suggested number is always one past the account's last check number.
        Me.txtNumber.Text = CStr(Me.mo_CkAct.LastCheckNumber + 1)

        ' These flags are only as current as the last Fill. The display and print checks rely on
        ' them.
        If ldec_Amount = 0 Then

            Me.mb_CheckIsZero = True

        Else

            Me.mb_CheckIsZero = False

        End If

        If ldec_Amount < 0 Then

            Me.mb_CheckIsNegative = True

        Else

            Me.mb_CheckIsNegative = False

        End If

    End Sub

    Private Sub frmCkSelOne_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        'PURPOSE: Handle a visibility change

        If Me.Visible Then
            ' Save before Fill. Fill replaces mo_CkAct with a new cCkAct and resets txtNumber, so
            ' the number chosen for a displayed check must be saved first for the new next number
            ' to show.
            If Me.mb_SaveCkAct Then
                Me.SaveCkAct()
            End If
            Me.Fill()
        End If

    End Sub

    ''' <summary>
    ''' Writes the number used back to the account and clears the pending save flag, so it is saved
    ''' only once.
    ''' </summary>
    Private Sub SaveCkAct()
        'PURPOSE: Save the check act

        'Show the check as the last one printed since we are displaying it

        Me.mo_CkAct.LastCheckNumber = modMain.go_RpController.MiscIntA - 1
        Me.mo_CkAct.SaveCheckNumber()

        'Don't save Checking Act again

        Me.mb_SaveCkAct = False

    End Sub

    Private Sub txtNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.TextChanged
        'PURPOSE: Handle a change in the next number by clearing the error message

        Me.erp.SetError(Me.txtNumber, "")

    End Sub

    Private Sub btnSummaryDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSummaryDisplay.Click
        'PURPOSE: Handle a click on the 'Display' button for summary reports

        If Me.NextNumber(ppCheckOrSummary.Summary) Then

            modMain.go_RpController.ItemFamily = Me.me_CkFamily
            modMain.go_RpController.IdItem = Me.mi_Id
            modMain.go_RpController.Generate()
            modMain.go_RpController.Display()
            modMain.go_FormStack.Push(Me)

        End If

    End Sub

    Private Sub btnSummaryPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSummaryPrint.Click
        'PURPOSE: Handle a click on the summary print button

        If Me.NextNumber(ppCheckOrSummary.Summary) Then

            modMain.go_RpController.ItemFamily = Me.me_CkFamily
            modMain.go_RpController.IdItem = Me.mi_Id
            modMain.go_RpController.Generate()
            modMain.go_RpController.PrintAll = True
            modMain.go_RpController.PrintOnPaper()

            Me.SaveCkAct()
            ' Fill below sets txtNumber the same way and also reloads the account.
            Me.txtNumber.Text = CStr(Me.mo_CkAct.LastCheckNumber + 1)

            Me.Fill()

        End If

    End Sub

    Private Sub btnSummaryEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSummaryEmail.Click
        'PURPOSE: Email a summary report

        modMain.go_RpController = New clsRpController(Support.cEnumR.RpIdentifier.PaySingleSummary, _
            "**", 0, Nothing)
        modMain.go_RpController.ItemFamily = Me.me_CkFamily
        modMain.go_RpController.IdItem = Me.mi_Id
        modMain.go_RpController.Generate()
        modMain.go_RpController.SendEmail(True)

    End Sub

    Private Sub btnSummaryOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSummaryOptions.Click
        'PURPOSE: Handle a click on the 'Options' button for summary reports

        Dim lfrm_Options As New frmCkOptionsSummaries(Support.cEnum.ProgramMode.Modify)
        lfrm_Options.ShowDialog()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        'PURPOSE: Handle a click on the help button

        ShowHelp()

    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        'PURPOSE: Handle a request for Help

        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()
        'PURPOSE: Show the help topic for this form

        Support.cGenB.ShowHelpTopic(CType(modMain.fMain, System.Windows.Forms.Form), "CkSelOne")

    End Sub

#End Region

End Class
