' Runs the remote-data menu: it shows the signed-in user's details and switches controls on or off
' by sign-in state. On load it takes the sign-in form's picture, shows the company name, warns
' when no user is signed in, then calls Fill. Fill sets each labelled field, the sign-in link text
' and the enabled state of the group and links from cRm.CurrentUserValid. Some links open modal
' dialogs, while others push this form onto the shared FormStack and open a further form as an MDI
' child of the primary form or run the billing process. DefInstance lazily creates one shared
' default instance of this form.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support

Public Class frmRmMenu

    Public Sub New()
        MyBase.New()

        ' The first instance becomes the default when DefInstance is building it, or when this
        ' form's class declares the program's entry point.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' Any failure in this check is swallowed, so construction goes on without setting
                ' a default. An example is EntryPoint being Nothing when the executing assembly
                ' has no entry point.
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Upgrade Support "
    Private Shared m_vb6FormDefInstance As frmRmMenu
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As frmRmMenu
        Get
            ' A default instance that was never made, or has been disposed, is replaced by a new
            ' one.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag tells the constructor to store itself as the default. It is cleared
                ' once the instance exists.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmRmMenu()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmRmMenu)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region
#Region " Form Events "
    Private Sub frmRmMenu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The sign-in form is built only to read its picture and is disposed straight after.
        Dim frmSignIn As New frmRmUserSignIn
        pic.Image = frmSignIn.pic.Image
        frmSignIn.Dispose()
        txtCoName.Text = gu_Core.Co.Name

        ' The warning does not stop loading. Fill then shows the signed-out state.
        If Not cRm.CurrentUserIsValid() Then
            Dim strMessage As String = "You must sign in in order to use the Remote Data System."
            MessageBox.Show(strMessage, "Sign In Required", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Fill()
    End Sub
#End Region
#Region " Data Functions "
    ''' <summary>
    ''' Acts as a toggle. When a user is signed in, clearing the flag signs them out; otherwise the
    ''' modal sign-in dialog runs. Fill then refreshes the controls from whichever state results.
    ''' </summary>
    Private Sub SignIn()

        If cRm.CurrentUserValid Then
            cRm.CurrentUserValid = False
        Else
            Dim fSignIn As New frmRmUserSignIn
            fSignIn.ShowDialog()
            fSignIn.Dispose()
        End If

        Fill()

    End Sub
    Private Sub Fill()
        If cRm.CurrentUserValid Then
            txtCustomerNo.Text = cRm.CurrentUser.CustomerNo.ToString
            ' Only the first and last names are passed; the other name parts are empty strings.
            txtName.Text = cGen.FormatName(cEnum.FormatName.FirstLast, cRm.CurrentUser.FirstName, "", cRm.CurrentUser.LastName, "", "")
            txtStatus.Text = "On Line"
            lnkSignIn.Text = "Sign Out"
            grpCompany.Enabled = True
            lblCustomerNo.Enabled = True
            txtCustomerNo.Enabled = True
            lblName.Enabled = True
            txtName.Enabled = True
            lblStatus.Enabled = True
            txtStatus.Enabled = True
            lnkPassword.Enabled = True
            lnkBillingReport.Enabled = True
        Else
            txtCustomerNo.Text = "None"
            txtName.Text = "None"
            txtStatus.Text = "Off Line"
            lnkSignIn.Text = "Sign In"
            grpCompany.Enabled = False
            lblCustomerNo.Enabled = False
            txtCustomerNo.Enabled = False
            lblName.Enabled = False
            txtName.Enabled = False
            lblStatus.Enabled = False
            txtStatus.Enabled = False
            lnkPassword.Enabled = False
            lnkBillingReport.Enabled = False
        End If
    End Sub
#End Region
#Region " Menu Functions "
    Private Sub btnClose_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles btnClose.Click

        Me.Close()

    End Sub
    Private Sub lnkUsers_LinkClicked( _
    ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
    Handles lnkClients.LinkClicked

        ' This form is hidden, not closed, and pushed onto FormStack before the user list opens as
        ' an MDI child of the primary form.
        Visible = False
        gu_Core.FormStack.Push(Me)
        Dim fUserList As New frmRmUserSel
        fUserList.MdiParent = gu_Core.fPrimary
        fUserList.Show()

    End Sub
    Private Sub lnkPassword_LinkClicked( _
    ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
    Handles lnkPassword.LinkClicked

        Dim fUserPassword As New frmRmUserPassword
        fUserPassword.ShowDialog()
        fUserPassword.Dispose()

    End Sub
    Private Sub lnkAddClient_LinkClicked( _
    ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
    Handles lnkAddClient.LinkClicked

        ' The new client starts active with permission to add companies. It is parented to the
        ' current user and shares their customer number. Its identity fields are blank and its
        ' password is temporary, for the modification dialog to fill in.
        Dim newUser As New VELRIVIK.cUser

        With newUser
            .Permissions = VELRIVIK.UserPermissionType.AddCompanies
            .Status = VELRIVIK.Status.Active
            .UserType = VELRIVIK.UserType.Client
            .IdParent = cRm.CurrentUser.Id
            .CustomerNo = cRm.CurrentUser.CustomerNo
            ' The company's remote GUID comes from its "Identification" settings.
            .CoGUID = New Guid(gu_Core.Co.GetSetting("Identification", "Remote GUID", ""))
            .UserName = ""
            .Password = cRm.TemporaryPassword()
            .Prefix = ""
            .FirstName = ""
            .LastName = ""
            .Organization = ""
            .Telephone = ""
            .Email = ""
        End With
        gu_Core.FormStack.Push(Me)
        Dim fRmUserMod As New frmRmUserMod(newUser)
        fRmUserMod.ShowDialog()
        fRmUserMod.Dispose()

    End Sub
    Private Sub lnkSignIn_LinkClicked( _
    ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
    Handles lnkSignIn.LinkClicked

        SignIn()

    End Sub
    Private Sub lnkPayrollSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkPayrollSet.Click

        ' With no valid user the click does nothing, and no message is shown.
        If Not cRm.CurrentUserIsValid() Then
            Exit Sub
        End If

        Dim fDocImp As New frmRmPayrollSel
        fDocImp.MdiParent = gu_Core.fPrimary
        fDocImp.Show()
        gu_Core.FormStack.Push(Me)

    End Sub
    Private Sub lnkBillingReport_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkBillingReport.LinkClicked

        gu_Core.FormStack.Push(Me)
        Visible = False
        ' The billing process runs only after this form is pushed and hidden.
        Dim xRmBilling As New cRxRM_Billing
        xRmBilling.Process()

    End Sub
    Private Sub lnkEmployeeSet_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEmployeeSet.LinkClicked

        If Not cRm.CurrentUserIsValid() Then
            Exit Sub
        End If

        Dim frmNew As New frmRmEmployeeSel
        frmNew.MdiParent = gu_Core.fPrimary
        frmNew.Show()
        gu_Core.FormStack.Push(Me)

    End Sub
#End Region
#Region "Help"
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled keeps it from being passed on, so only this form's topic is
        ' shown.
        hlpevent.Handled = True
        ShowHelp()

    End Sub
    Private Sub ShowHelp()

        ' Opens the "RmRemote" topic, with fMain passed to cGenB.ShowHelpTopic.
        cGenB.ShowHelpTopic(fMain, "RmRemote")

    End Sub
#End Region

End Class
