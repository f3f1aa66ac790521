''' <summary>
''' Lets the user edit an existing clsPyLv record's dates and amount in place. Load copies the
''' record into the controls and keeps the starting amount. OK writes the controls back to the same
''' object and, if the amount changed, raises Calculation by 1000 once. Cancel closes without
''' touching the object.
''' </summary>
Public Class frmPyLvMod

	Private mo_PyLv As clsPyLv
    Private mc_Amount As Decimal

    Friend Sub New(ByVal ao_PyLv As clsPyLv, ByVal as_EmName As String, ByVal as_Balance As String)
        MyBase.New()
        InitializeComponent()

        mo_PyLv = ao_PyLv
        lblBalanceAmount.BackColor = SystemColors.Control
        lblBalanceAmount.Text = as_Balance
        ' The balance string must convert to Decimal, or this throws; negative balances show in
        ' red.
        If CType(as_Balance, Decimal) < 0 Then lblBalanceAmount.ForeColor = Color.Red
        txtEmName.Text = as_EmName
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmPyLvMod_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtLvType.Text = mo_PyLv.Title
        dtpBeginning.Value = mo_PyLv.BeginDate
        dtpEnding.Value = mo_PyLv.EndDate
        txtAmount.Text = Format(mo_PyLv.Amount, "0.00")
        ' Snapshot compared in btnOK_Click to detect an amount change.
        mc_Amount = mo_PyLv.Amount
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Update object
        mo_PyLv.BeginDate = dtpBeginning.Value
        mo_PyLv.EndDate = dtpEnding.Value
        If IsNumeric(txtAmount.Text) Then
            ' IsNumeric guards this implicit string-to-Decimal conversion; non-numeric text stores
            ' 0.
            mo_PyLv.Amount = txtAmount.Text
        Else
            mo_PyLv.Amount = 0
        End If

        ' If amount was modified, mark for crediting or debiting.
        If mo_PyLv.Amount <> mc_Amount Then
            ' The guard adds 1000 only once: a Calculation of 3 becomes 1003, and a later change
            ' leaves it at 1003.
            If mo_PyLv.Calculation < 1000 Then
                mo_PyLv.Calculation += 1000
            End If
        End If

        Me.Close()
    End Sub

    Private Sub dtpBeginning_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAmount.KeyPress, dtpEnding.KeyPress, dtpBeginning.KeyPress
        ' Handle carriage return.
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops default help processing, so only ShowHelp runs.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "PyModLeave")
    End Sub

End Class
