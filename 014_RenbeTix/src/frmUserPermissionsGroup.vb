' Labels eight group checkboxes with a company's employee or recipient group names, chosen by the
' mode passed to the constructor. Load briefly opens the company whose id was stored, copies its
' names, then reopens the company that was current before, so the shared go_Company ends as it
' began. OK and Cancel only set DialogResult and close.
#Region " Imports "

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

#End Region

Public Class frmUserPermissionsGroup

    Friend Sub New(ByVal ai_IdCo As Integer, ByVal ae_Mode As ProgramMode)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mi_IdCo = ai_IdCo
        me_Mode = ae_Mode

    End Sub

#Region " Attributes "

Dim mi_IdCo As Integer
Dim me_Mode As ProgramMode

#End Region

#Region " Event Handlers "

Private Sub frmUserPermissionsGroup_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    Dim li_IdResetCo As Integer = go_Company.Id

    Select Case clsCMain.OpenCompany(cEnumB.OpenCoCaller.otherfromuserpermissions, mi_IdCo, "")

        ' On any other result the checkbox labels keep their designer text.
        Case cEnumB.OpenCoResults.Empty, cEnumB.OpenCoResults.Found

            ' Any mode other than Employee shows recipient groups.
            If me_Mode = ProgramMode.Employee Then

                grp.Text = "Employee Groups"

                ' Indexes 0 to 7 map in order to checkboxes A to H.
                chkGroupA.Text = go_Company.EmpGroup(0)
                chkGroupB.Text = go_Company.EmpGroup(1)
                chkGroupC.Text = go_Company.EmpGroup(2)
                chkGroupD.Text = go_Company.EmpGroup(3)
                chkGroupE.Text = go_Company.EmpGroup(4)
                chkGroupF.Text = go_Company.EmpGroup(5)
                chkGroupG.Text = go_Company.EmpGroup(6)
                chkGroupH.Text = go_Company.EmpGroup(7)

            Else

                grp.Text = "Recipient Groups"

                chkGroupA.Text = go_Company.RcGroup(0)
                chkGroupB.Text = go_Company.RcGroup(1)
                chkGroupC.Text = go_Company.RcGroup(2)
                chkGroupD.Text = go_Company.RcGroup(3)
                chkGroupE.Text = go_Company.RcGroup(4)
                chkGroupF.Text = go_Company.RcGroup(5)
                chkGroupG.Text = go_Company.RcGroup(6)
                chkGroupH.Text = go_Company.RcGroup(7)

            End If

    End Select

    ' Runs whatever the result above was, so the previously open company is restored.
    clsCMain.OpenCompany(cEnumB.OpenCoCaller.flagormain, li_IdResetCo, "")

End Sub

Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click

    DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()

End Sub

Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click

    DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()

End Sub

Private Sub btnHelp_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp.Click

    ShowHelp()

End Sub

Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

    ' Marking the event handled stops it being passed on to the parent control.
    hlpevent.Handled = True
    ShowHelp()

End Sub

#End Region

#Region " Private Procedures "

Private Sub ShowHelp()

    cGenB.ShowHelpTopic(fMain, "SysUserMod")

End Sub

#End Region

End Class
