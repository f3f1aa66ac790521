' Shows a company's invoice email options next to the program-wide defaults, and lets the user
' edit the company invoice email, the company account number and whether the company email is
' included. Load calls Display, which sets the title and then calls Fill to copy values from
' mo_CoInOptions and mo_DefOptSerBur into the controls. Save writes the three editable controls
' back and saves only mo_CoInOptions. Each edit sets mb_frmDirty, which the Closing handler checks
' before asking to save. OK, Cancel and the prompt's Yes and No answers all close the form, then
' open either the invoice list or the setup form, chosen by the constructor's mi_RtnForm.
Option Strict On
Option Explicit On 

Imports System.Windows.Forms.SendKeys
Imports System.ComponentModel
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support

Public Class frmCoOptUseDef
#Region " Class declarations "

    ' object and properties 
    Private mb_ValidationOn As Boolean = True
    ''' <summary>
    ''' ListForm sends the user to the invoice list after closing; any other value sends them to
    ''' frmCoInvSetup.
    ''' </summary>
    Private mi_RtnForm As InvFrmRtn
    ''' <summary>
    ''' Company-level options, read by Fill and written back by Save.
    ''' </summary>
    Private mo_CoInOptions As New clsCoInOptions(go_Company.Connection)
    ''' <summary>
    ''' Program-wide defaults, opened on the program connection; they are only read for display and
    ''' never saved here.
    ''' </summary>
    Private mo_DefOptSerBur As New clsDefOptSerBur(go_Program.Connection)

    ' flags 
    Private mb_frmDirty As Boolean = False ' data is changed

#End Region

    ''' <summary>
    ''' The form is hosted inside fMain, and the caller decides where control returns after closing.
    ''' </summary>
    Friend Sub New(ByVal ao_rtnfrm As InvFrmRtn)
        MyBase.New()
        InitializeComponent()
        Me.MdiParent = fMain
        Me.mi_RtnForm = ao_rtnfrm
    End Sub

    Private Sub AddressKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCoNum.KeyPress
        ' Enter (character code 13) becomes a Tab keystroke when the user setting is on; setting
        ' Handled stops the Enter from also being processed by the text box.
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            Send("{TAB}")
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same Enter-to-Tab behaviour, but it has no Handles clause, so it runs only where attached
    ''' with AddHandler.
    ''' </summary>
    Private Sub RemainderKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs as focus leaves txtCoNum, so the proper-noun rewrite happens before the value is used;
    ''' the rewrite fires TextChanged and marks the form dirty.
    ''' </summary>
    Private Sub AddressTextValidating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txtCoNum.Validating
        If mb_ValidationOn Then
            If go_User.Setting_AutoCapitals Then
                CType(sender, TextBox).Text = ProperNoun(CType(sender, TextBox).Text)
            End If
        End If
    End Sub

    Private Sub frmCoInvOpt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Display()
        ' Fill's assignments fire the TextChanged and CheckedChanged handlers, which set the flag,
        ' so it is cleared after filling.
        mb_frmDirty = False ' form not modified
    End Sub

    Private Sub frm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If mb_frmDirty Then
            ' Cleared first so that the Close calls below do not ask again; restored if the
            ' close is cancelled.
            mb_frmDirty = False
            Dim ls_Msg As String = "Would you like to save changes?"
            Dim li_Response As MsgBoxResult = MsgBox(ls_Msg, MsgBoxStyle.YesNoCancel, "Save")
            If li_Response = MsgBoxResult.Yes Then ' yes
                Call Save()
                Me.Close()
                ' The return target is re-opened only when ClearAllForms returns True; this form
                ' is pushed onto go_FormStack before the next form is shown.
                If mi_RtnForm = InvFrmRtn.ListForm Then
                    If ClearAllForms() Then
                        Dim lfrm_List As New PeltaNo.frmInvList(0, 0)
                        go_FormStack.Push(Me)
                        lfrm_List.Show()
                    End If
                Else
                    If ClearAllForms() Then
                        Dim lfrm_vw As New frmCoInvSetup(InvFrmRtn.SetupForm)
                        go_FormStack.Push(Me)
                        lfrm_vw.Show()
                    End If
                End If
            ElseIf li_Response = MsgBoxResult.No Then ' no
                Me.Close()
                If mi_RtnForm = InvFrmRtn.ListForm Then
                    If ClearAllForms() Then
                        Dim lfrm_List As New PeltaNo.frmInvList(0, 0)
                        go_FormStack.Push(Me)
                        lfrm_List.Show()
                    End If
                Else
                    If ClearAllForms() Then
                        Dim lfrm_vw As New frmCoInvSetup(InvFrmRtn.SetupForm)
                        go_FormStack.Push(Me)
                        lfrm_vw.Show()
                    End If
                End If
            Else
                mb_frmDirty = True ' edits remain unsaved
                e.Cancel = True ' cancel close
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves without asking; Save clears the dirty flag, so the Closing handler does not prompt.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Call Save()
        Me.Close()
        If mi_RtnForm = InvFrmRtn.ListForm Then
            If ClearAllForms() Then
                Dim lfrm_List As New PeltaNo.frmInvList(0, 0)
                go_FormStack.Push(Me)
                lfrm_List.Show()
            End If
        Else
            If ClearAllForms() Then
                Dim lfrm_vw As New frmCoInvSetup(InvFrmRtn.SetupForm)
                go_FormStack.Push(Me)
                lfrm_vw.Show()
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Clearing the flag first makes Close discard edits with no prompt.
        mb_frmDirty = False ' form has not been modified
        Me.Close()
        If mi_RtnForm = InvFrmRtn.ListForm Then
            If ClearAllForms() Then
                Dim lfrm_List As New PeltaNo.frmInvList(0, 0)
                go_FormStack.Push(Me)
                lfrm_List.Show()
            End If
        Else
            If ClearAllForms() Then
                Dim lfrm_vw As New frmCoInvSetup(InvFrmRtn.SetupForm)
                go_FormStack.Push(Me)
                lfrm_vw.Show()
            End If
        End If
    End Sub

    Private Sub Display()
        ' set form title
        If go_Company.IsOpen Then
            ' The company name appears in the title only while a company is open.
            Me.Text = "Use Global Options - " & go_Company.Name & " Addtional Invoice Options "
        Else
            Me.Text = "Use Global Options - Addtional Company Invoice Options "
        End If
        Call Fill()
    End Sub

    Private Sub Fill()

        ' A whitespace-only address counts as blank: "  " trims to "" and shows "Left Blank".
        If go_Company.GetSetting("Settings", "Email From Address", "").Trim = "" Then
            lblCoEmail.Text = "Left Blank"
        Else
            lblCoEmail.Text = go_Company.GetSetting("Settings", "Email From Address", "")
        End If

        chkIncCoEmail.Checked = mo_CoInOptions.IncCoEmail

        txtCoInvEmail.Text = mo_CoInOptions.EMail1

        If mo_DefOptSerBur.EMail2.Trim = "" Then
            lblDefEmail.Text = "Default Option Email Left Blank"
        Else
            lblDefEmail.Text = mo_DefOptSerBur.EMail2
        End If

        txtCoNum.Text = mo_CoInOptions.CoNum

        ' An included company email takes recipient 1, so the two editable addresses are
        ' relabelled 2 and 3; chkIncCoEmail_CheckedChanged repeats this logic for later changes.
        If chkIncCoEmail.Checked Then
            lblEMail1.Text = "Recipient 2:"
            lblEmail2.Text = "Recipient 3:"
            lblCoEmail.Enabled = True
            lblCoEA.Enabled = True
        Else
            lblEMail1.Text = "Recipient 1:"
            lblEmail2.Text = "Recipient 2:"
            lblCoEmail.Enabled = False
            lblCoEA.Enabled = False
        End If

        ' With both AlterInfo and BasicInfo set, or with BasicInfo alone, the label changes only
        ' when IncludeCoNum is True; otherwise it keeps its earlier text.
        If mo_DefOptSerBur.AlterInfo And mo_DefOptSerBur.BasicInfo Then
            If mo_DefOptSerBur.IncludeCoNum Then
                lblNumInUse.Text = "Alternative client information and company account number in use."
            End If
        ElseIf mo_DefOptSerBur.AlterInfo And Not mo_DefOptSerBur.BasicInfo And Not mo_DefOptSerBur.ClientNo.Trim = "" Then
            lblNumInUse.Text = "Using client account number instead of company account number."
        ElseIf Not mo_DefOptSerBur.AlterInfo And mo_DefOptSerBur.BasicInfo Then
            If mo_DefOptSerBur.IncludeCoNum Then
                lblNumInUse.Text = "Company account number in use."
            End If
        Else
            lblNumInUse.Text = "Company account number not in use."
        End If


    End Sub

    Private Sub Save()
        ' Only the email is trimmed; the account number is stored exactly as typed.
        mo_CoInOptions.EMail1 = txtCoInvEmail.Text.Trim
        mo_CoInOptions.CoNum = txtCoNum.Text
        mo_CoInOptions.IncCoEmail = chkIncCoEmail.Checked
        ' Saved on the company connection; clearing the flag afterwards keeps a later Close from
        ' asking again.
        mo_CoInOptions.Save(go_Company.Connection)
        mb_frmDirty = False ' form is not modified
    End Sub

    Private Sub btnSuffix_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSuffix.Click
        ' Shown modally; a form shown with ShowDialog is not disposed on close, so it is disposed
        ' here once it returns.
        Dim lfrm_Suffix As New frmSuffix
        lfrm_Suffix.ShowDialog()
        lfrm_Suffix.Dispose()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the request handled stops the F1 request from also reaching parent controls;
        ' ShowHelp uses the "InvCoOptUseDef" topic.
        hlpevent.Handled = True
        Call ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Call ShowHelpTopic(fMain, "InvCoOptUseDef")
    End Sub

    Private Sub txtCoNum_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCoNum.TextChanged
        Me.mb_frmDirty = True ' form has been modified
    End Sub

    Private Sub txtEmail1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCoInvEmail.TextChanged
        Me.mb_frmDirty = True ' form has been modified
    End Sub

    Private Sub chkIncCoEmail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncCoEmail.CheckedChanged
        ' Also fires when Fill sets Checked to a new value, which is why Load resets the dirty
        ' flag afterwards.
        If chkIncCoEmail.Checked Then
            lblEMail1.Text = "Recipient 2:"
            lblEmail2.Text = "Recipient 3:"
            lblCoEmail.Enabled = True
            lblCoEA.Enabled = True
        Else
            lblEMail1.Text = "Recipient 1:"
            lblEmail2.Text = "Recipient 2:"
            lblCoEmail.Enabled = False
            lblCoEA.Enabled = False
        End If
        Me.mb_frmDirty = True ' form has been modified
    End Sub
End Class
