' A print-setup dialog that reads and writes printing choices on the shared go_RpController
' object. On load it sets its caption by form identifier and checks the radio button matching the
' controller's FormOption; Form W-3 is limited to fill-in unless a program feature is present. The
' offset spinners and pause box are loaded from the controller as well. OK writes the choice back
' and calls Save before closing with DialogResult.OK, while Cancel closes without writing. Help
' topics are chosen by the same identifier.
Option Strict Off
Option Explicit On
Imports RenbeTix.Support

Public Class frmRpFormPrint
   Public Sub New()
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

      'Add any initialization after the InitializeComponent() call

   End Sub

   ''' <summary>
   ''' Only the fill-in branch copies offsets; print and blank force PagePause off and leave the
   ''' controller's existing LeftRight and UpDown untouched.
   ''' </summary>
   Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

      If Me.rdoForm.Checked Then
         go_RpController.FormOption = cEnumB.RpFormOption.Print
         go_RpController.PagePause = False
      ElseIf Me.rdoBlank.Checked Then
         go_RpController.FormOption = cEnumB.RpFormOption.Blank
         go_RpController.PagePause = False
      Else
         go_RpController.FormOption = cEnumB.RpFormOption.Fillin
         ' Convert.ToInt32 on the Decimal spinner value rounds halves to even, so 2.5 becomes 2.
         go_RpController.LeftRight = Convert.ToInt32(Me.nupLeftRight.Value)
         go_RpController.UpDown = Convert.ToInt32(Me.nupUpDown.Value)
         go_RpController.PagePause = Me.chkPause.Checked
      End If

      ' Save runs before the dialog closes, so the settings are stored by the time the caller sees
      ' OK.
      go_RpController.Save()

      Me.DialogResult = DialogResult.OK
      Me.Close()

   End Sub
   Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

      Me.DialogResult = DialogResult.Cancel
      Me.Close()

   End Sub
   Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
      Me.ShowHelp()
   End Sub
   ''' <summary>
   ''' Marking the request handled keeps F1 from also reaching parent handlers, so only this form's
   ''' topic opens.
   ''' </summary>
   Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
      hlpevent.Handled = True
      Me.ShowHelp()
   End Sub
   Private Sub ShowHelp()

      ' An identifier with no case here opens no help.
      Select Case go_RpController.Identifier
         Case cEnumR.RpIdentifier.Form940
            cGenB.ShowHelpTopic(fMain, "RpTX_Form940")
         Case cEnumR.RpIdentifier.Form940EZ
            cGenB.ShowHelpTopic(fMain, "RpTX_Form940EZ")
         Case cEnumR.RpIdentifier.Form941
            cGenB.ShowHelpTopic(fMain, "RpTX_Form941")
         Case cEnumR.RpIdentifier.Form943
            cGenB.ShowHelpTopic(fMain, "RpTX_Form943")
         Case cEnumR.RpIdentifier.FormScheduleH
            cGenB.ShowHelpTopic(fMain, "RpTX_ScheduleH")
         Case cEnumR.RpIdentifier.FormW3
            cGenB.ShowHelpTopic(fMain, "RpTX_FormW3_Print")
         Case cEnumR.RpIdentifier.Form945
            cGenB.ShowHelpTopic(fMain, "RpTX_Form945")

      End Select

   End Sub
   Private Sub frmRpFormPrint_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

      ' An identifier not listed keeps the designer's caption.
      Select Case go_RpController.Identifier
         Case cEnumR.RpIdentifier.Form940
            Me.Text = " Form 940 Print Setup"
         Case cEnumR.RpIdentifier.Form940EZ
            Me.Text = " Form 940-EZ Print Setup"
         Case cEnumR.RpIdentifier.Form941
            Me.Text = " Form 941 Print Setup"
         Case cEnumR.RpIdentifier.Form943
            Me.Text = " Form 943 Print Setup"
         Case cEnumR.RpIdentifier.FormScheduleH
            Me.Text = " Schedule H Print Setup"
         Case cEnumR.RpIdentifier.FormW3
            Me.Text = " Form W-3 Print Setup"
         Case cEnumR.RpIdentifier.Form945
            Me.Text = " Form 945 Print Setup"
      End Select

      Select Case go_RpController.Identifier
         Case cEnumR.RpIdentifier.FormW3
            ' Without this feature, the other two buttons are disabled and fill-in is checked
            ' whatever option was stored.
            If go_Program.Feature(cEnumB.ProgramFeature.FederalComplete941943W2) Then
               Me.rdoForm.Enabled = True
               Me.rdoBlank.Enabled = True
               If go_RpController.FormOption = cEnumB.RpFormOption.Print Then
                  Me.rdoForm.Checked = True
               ElseIf go_RpController.FormOption = cEnumB.RpFormOption.Blank Then
                  Me.rdoBlank.Checked = True
               Else
                  Me.rdoFillin.Checked = True
               End If
            Else
               Me.rdoForm.Enabled = False
               Me.rdoBlank.Enabled = False
               Me.rdoFillin.Checked = True
            End If
         Case Else
            Me.rdoForm.Enabled = True
            Me.rdoBlank.Enabled = True
            ' Any stored option other than Print or Blank falls through to fill-in.
            If go_RpController.FormOption = cEnumB.RpFormOption.Print Then
               Me.rdoForm.Checked = True
            ElseIf go_RpController.FormOption = cEnumB.RpFormOption.Blank Then
               Me.rdoBlank.Checked = True
            Else
               Me.rdoFillin.Checked = True
            End If
      End Select

      ' NumericUpDown.Value throws if the stored offset lies outside the control's Minimum and
      ' Maximum.
      Me.nupLeftRight.Value = go_RpController.LeftRight
      Me.nupUpDown.Value = go_RpController.UpDown

      Me.chkPause.Checked = go_RpController.PagePause

      Me.Refresh()

   End Sub
   ''' <summary>
   ''' One handler serves all three buttons and reads only rdoFillin's state, so the offset and
   ''' pause controls are enabled just for fill-in. Because the checks during Load raise this event,
   ''' the enabled state already matches the loaded option.
   ''' </summary>
   Private Sub rdoFillin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoFillin.CheckedChanged, rdoForm.CheckedChanged, rdoBlank.CheckedChanged
      Me.lblUpDown.Enabled = Me.rdoFillin.Checked
      Me.nupUpDown.Enabled = Me.rdoFillin.Checked
      Me.lblLeftRight.Enabled = Me.rdoFillin.Checked
      Me.nupLeftRight.Enabled = Me.rdoFillin.Checked
      Me.chkPause.Enabled = Me.rdoFillin.Checked
   End Sub
End Class
