Imports RenbeTix.Support

Partial Public Class frmRpPD_GLDept_SetupRound
  
  ' *******************************************************************
  ' The controller manages the data, event responses and business logic
  ' for the GL Accounts and the Account Details in this from.
  ' *******************************************************************
  Private mu_GLController As clsRpPD_GLDept.GLController

  ' *******************************************************************
  ' The Class for managing the item iteslf.
  ' *******************************************************************
  Private mo_ExAccount As clsExAccount
  
  '*********************************************************************
  '* Create an instance of this form.
  '*********************************************************************
  Friend Sub New(ByVal au_GLController As clsRpPD_GLDept.GLController, _
                 ByVal ao_Location As Point)

    ' ****************************************************
    ' Standard initialization.
    ' ****************************************************
    MyBase.New()
    Me.InitializeComponent()

    ' **************************************************
    ' Get the controller.
    ' **************************************************
    mu_GLController = au_GLController

    ' **************************************************
    ' Position the form correctly.
    ' **************************************************
    Me.Top = ao_Location.Y + 20
    ' StartPosition is Manual, so these values are used as set: the form opens 40 right and 20
    ' below the given point, e.g. (100, 200) gives Left 140, Top 220.
    Me.Left = ao_Location.X + 40

  End Sub
  Private Sub frmRpPD_GLDept_SetupRound_Load(ByVal sender As System.Object, _
                                             ByVal e As System.EventArgs) _
                               Handles MyBase.Load
    
    ' **************************************************
    ' Load up the values.
    ' **************************************************
    lblType.Text = mu_GLController.ItemType
    lblTitle.Text = mu_GLController.ItemTitle

    ' ****************************************************
    ' Get the item and populate the form with it's data.
    ' ****************************************************
    mo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.RptGLDeptRound, _
                                    mu_GLController.Category, _
                                    mu_GLController.ItemFamily, _
                                    1, "", 1, 1, 1, 1)
    txtAccount.Text = mo_ExAccount.Account
    
  End Sub
  ''' <summary>
  ''' mo_ExAccount is only created in Load, so this handler relies on Load having run.
  ''' </summary>
  Private Sub btnOK_Click(ByVal sender As System.Object, _
                          ByVal e As System.EventArgs) _
                          Handles btnOK.Click

    ' ****************************************************
    ' Take values from the controls, save the item and
    ' return to the calling form.
    ' ****************************************************
    mo_ExAccount.Account = txtAccount.Text
    ' The text is stored as typed, with no trimming or check here, so an empty account is saved as
    ' empty; MaxLength caps typed input at 100 characters. Save runs before Close, so if it throws
    ' the form stays open.
    mo_ExAccount.Save()
    Me.Close()

  End Sub
  ''' <summary>
  ''' Esc also closes without saving, since btnCancel is the form's CancelButton.
  ''' </summary>
  Private Sub btnCancel_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                              Handles btnCancel.Click
    ' ****************************************************
    ' Return to the calling form.
    ' ****************************************************
    Me.Close()
  End Sub
  Private Sub btnHelp_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) _
                            Handles btnHelp.Click
    ' ****************************************************
    ' Pass the call to a general form to interact with
    ' the general help form.
    ' ****************************************************
    Me.ShowHelp()
  End Sub
  Private Sub FormHelpRequested(ByVal sender As Object, _
                                ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
                                Handles MyBase.HelpRequested
    ' ****************************************************
    ' This captures the F1 Help key event and shows
    ' the help topic.
    ' ****************************************************
    hlpevent.Handled = True
    ' Marking the event handled keeps F1 from also reaching the default help handling, so the
    ' topic opens once.
    Me.ShowHelp()
  End Sub
  ''' <summary>
  ''' The Help button and F1 both come here, so the topic name is kept in one place.
  ''' </summary>
  Private Sub ShowHelp()
    ' * 0.0.0 Generic
    ' * 1.1.0 Init Create
    ' *****************************************************************************
    ' Calls the help system to show the selected topic.
    ' *****************************************************************************
    cGenB.ShowHelpTopic(fMain, "RpPD_GLDept_Setup")
  End Sub
End Class
