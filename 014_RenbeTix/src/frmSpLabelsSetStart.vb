''' <summary>
''' Dialog that lets the user pick one of thirty clickable label cells as a starting position and
''' choose between two radio options, then stores both choices in a shared controller. On Load it
''' reads the position from the controller's MiscIntB and the option from MiscIntC, and Fill paints
''' the grid. Each cell click updates the held position and repaints. Only OK writes the values back
''' and calls Save; Cancel closes without touching the controller. The controller must be passed to
''' the constructor, because Load reads from it.
''' </summary>
Public Class frmSpLabelsSetStart

  ''' <summary>
  ''' Holds the selected cell index, taken from the clicked label's TabIndex. Values 0 to 29
  ''' highlight a cell; any other value highlights none but is still written back on OK.
  ''' </summary>
  Private mi_StartingPosition As Integer
  ''' <summary>
  ''' Controller shared with the caller; this form reads it in Load and writes it only in
  ''' btnOK_Click.
  ''' </summary>
  Private mo_RpCtrl As clsRpController

  ''' <summary>
  ''' The controller is stored here, after InitializeComponent, and Load runs later when the form is
  ''' shown, so mo_RpCtrl is already set when Load reads it.
  ''' </summary>
  Friend Sub New(ByVal ao_RpCtrl As clsRpController)
    MyBase.new()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call
    mo_RpCtrl = ao_RpCtrl
  End Sub

#Region "Set Property"
  ''' <summary>
  ''' One handler serves all thirty cells. The position comes from the label's TabIndex, not its
  ''' name, and Fill maps the number back to lblS0 to lblS29. So a cell is highlighted correctly
  ''' only when its TabIndex equals its suffix, for example lblS7 with TabIndex 7; a mismatched
  ''' TabIndex highlights another cell or none.
  ''' </summary>
  Private Sub lbl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblS0.Click, lblS1.Click, _
                            lblS2.Click, lblS3.Click, lblS4.Click, lblS5.Click, lblS6.Click, lblS7.Click, _
                            lblS8.Click, lblS9.Click, lblS10.Click, lblS11.Click, lblS12.Click, lblS13.Click, _
                            lblS14.Click, lblS15.Click, lblS16.Click, lblS17.Click, lblS18.Click, lblS19.Click, _
                            lblS20.Click, lblS21.Click, lblS22.Click, lblS23.Click, lblS24.Click, lblS25.Click, _
                            lblS26.Click, lblS27.Click, lblS28.Click, lblS29.Click

    mi_StartingPosition = CType(sender, Label).TabIndex
    Fill()
  End Sub
#End Region

#Region "Form General"
  ''' <summary>
  ''' Every cell is reset to the normal window colours first, so the previous highlight is cleared
  ''' and at most one cell is highlighted after each call.
  ''' </summary>
  Private Sub Fill()
    lblS0.BackColor = SystemColors.Window : lblS0.ForeColor = SystemColors.WindowText
    lblS1.BackColor = SystemColors.Window : lblS1.ForeColor = SystemColors.WindowText
    lblS2.BackColor = SystemColors.Window : lblS2.ForeColor = SystemColors.WindowText
    lblS3.BackColor = SystemColors.Window : lblS3.ForeColor = SystemColors.WindowText
    lblS4.BackColor = SystemColors.Window : lblS4.ForeColor = SystemColors.WindowText
    lblS5.BackColor = SystemColors.Window : lblS5.ForeColor = SystemColors.WindowText
    lblS6.BackColor = SystemColors.Window : lblS6.ForeColor = SystemColors.WindowText
    lblS7.BackColor = SystemColors.Window : lblS7.ForeColor = SystemColors.WindowText
    lblS8.BackColor = SystemColors.Window : lblS8.ForeColor = SystemColors.WindowText
    lblS9.BackColor = SystemColors.Window : lblS9.ForeColor = SystemColors.WindowText
    lblS10.BackColor = SystemColors.Window : lblS10.ForeColor = SystemColors.WindowText
    lblS11.BackColor = SystemColors.Window : lblS11.ForeColor = SystemColors.WindowText
    lblS12.BackColor = SystemColors.Window : lblS12.ForeColor = SystemColors.WindowText
    lblS13.BackColor = SystemColors.Window : lblS13.ForeColor = SystemColors.WindowText
    lblS14.BackColor = SystemColors.Window : lblS14.ForeColor = SystemColors.WindowText
    lblS15.BackColor = SystemColors.Window : lblS15.ForeColor = SystemColors.WindowText
    lblS16.BackColor = SystemColors.Window : lblS16.ForeColor = SystemColors.WindowText
    lblS17.BackColor = SystemColors.Window : lblS17.ForeColor = SystemColors.WindowText
    lblS18.BackColor = SystemColors.Window : lblS18.ForeColor = SystemColors.WindowText
    lblS19.BackColor = SystemColors.Window : lblS19.ForeColor = SystemColors.WindowText
    lblS20.BackColor = SystemColors.Window : lblS20.ForeColor = SystemColors.WindowText
    lblS21.BackColor = SystemColors.Window : lblS21.ForeColor = SystemColors.WindowText
    lblS22.BackColor = SystemColors.Window : lblS22.ForeColor = SystemColors.WindowText
    lblS23.BackColor = SystemColors.Window : lblS23.ForeColor = SystemColors.WindowText
    lblS24.BackColor = SystemColors.Window : lblS24.ForeColor = SystemColors.WindowText
    lblS25.BackColor = SystemColors.Window : lblS25.ForeColor = SystemColors.WindowText
    lblS26.BackColor = SystemColors.Window : lblS26.ForeColor = SystemColors.WindowText
    lblS27.BackColor = SystemColors.Window : lblS27.ForeColor = SystemColors.WindowText
    lblS28.BackColor = SystemColors.Window : lblS28.ForeColor = SystemColors.WindowText
    lblS29.BackColor = SystemColors.Window : lblS29.ForeColor = SystemColors.WindowText
    ' Chooses the single cell to highlight; for example, a position of 12 paints lblS12 in
    ' highlight colours. A value outside 0 to 29 matches no case and leaves the whole grid
    ' unhighlighted.
    Select Case mi_StartingPosition
      Case 0 : lblS0.BackColor = SystemColors.Highlight : lblS0.ForeColor = SystemColors.HighlightText
      Case 1 : lblS1.BackColor = SystemColors.Highlight : lblS1.ForeColor = SystemColors.HighlightText
      Case 2 : lblS2.BackColor = SystemColors.Highlight : lblS2.ForeColor = SystemColors.HighlightText
      Case 3 : lblS3.BackColor = SystemColors.Highlight : lblS3.ForeColor = SystemColors.HighlightText
      Case 4 : lblS4.BackColor = SystemColors.Highlight : lblS4.ForeColor = SystemColors.HighlightText
      Case 5 : lblS5.BackColor = SystemColors.Highlight : lblS5.ForeColor = SystemColors.HighlightText
      Case 6 : lblS6.BackColor = SystemColors.Highlight : lblS6.ForeColor = SystemColors.HighlightText
      Case 7 : lblS7.BackColor = SystemColors.Highlight : lblS7.ForeColor = SystemColors.HighlightText
      Case 8 : lblS8.BackColor = SystemColors.Highlight : lblS8.ForeColor = SystemColors.HighlightText
      Case 9 : lblS9.BackColor = SystemColors.Highlight : lblS9.ForeColor = SystemColors.HighlightText
      Case 10 : lblS10.BackColor = SystemColors.Highlight : lblS10.ForeColor = SystemColors.HighlightText
      Case 11 : lblS11.BackColor = SystemColors.Highlight : lblS11.ForeColor = SystemColors.HighlightText
      Case 12 : lblS12.BackColor = SystemColors.Highlight : lblS12.ForeColor = SystemColors.HighlightText
      Case 13 : lblS13.BackColor = SystemColors.Highlight : lblS13.ForeColor = SystemColors.HighlightText
      Case 14 : lblS14.BackColor = SystemColors.Highlight : lblS14.ForeColor = SystemColors.HighlightText
      Case 15 : lblS15.BackColor = SystemColors.Highlight : lblS15.ForeColor = SystemColors.HighlightText
      Case 16 : lblS16.BackColor = SystemColors.Highlight : lblS16.ForeColor = SystemColors.HighlightText
      Case 17 : lblS17.BackColor = SystemColors.Highlight : lblS17.ForeColor = SystemColors.HighlightText
      Case 18 : lblS18.BackColor = SystemColors.Highlight : lblS18.ForeColor = SystemColors.HighlightText
      Case 19 : lblS19.BackColor = SystemColors.Highlight : lblS19.ForeColor = SystemColors.HighlightText
      Case 20 : lblS20.BackColor = SystemColors.Highlight : lblS20.ForeColor = SystemColors.HighlightText
      Case 21 : lblS21.BackColor = SystemColors.Highlight : lblS21.ForeColor = SystemColors.HighlightText
      Case 22 : lblS22.BackColor = SystemColors.Highlight : lblS22.ForeColor = SystemColors.HighlightText
      Case 23 : lblS23.BackColor = SystemColors.Highlight : lblS23.ForeColor = SystemColors.HighlightText
      Case 24 : lblS24.BackColor = SystemColors.Highlight : lblS24.ForeColor = SystemColors.HighlightText
      Case 25 : lblS25.BackColor = SystemColors.Highlight : lblS25.ForeColor = SystemColors.HighlightText
      Case 26 : lblS26.BackColor = SystemColors.Highlight : lblS26.ForeColor = SystemColors.HighlightText
      Case 27 : lblS27.BackColor = SystemColors.Highlight : lblS27.ForeColor = SystemColors.HighlightText
      Case 28 : lblS28.BackColor = SystemColors.Highlight : lblS28.ForeColor = SystemColors.HighlightText
      Case 29 : lblS29.BackColor = SystemColors.Highlight : lblS29.ForeColor = SystemColors.HighlightText
    End Select
  End Sub
#End Region

#Region "Command Button"
  Private Sub frmSpLabelsSetStart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Places the dialog 125 pixels below and 200 pixels right of fMain's top-left corner.
    Me.Top = fMain.Top + 125
    Me.Left = fMain.Left + 200
    ' Starts from the stored position so the previously saved cell is shown highlighted.
    mi_StartingPosition = mo_RpCtrl.MiscIntB
    ' A stored 0 selects rdoLast; any nonzero value selects rdoOne.
    If mo_RpCtrl.MiscIntC = 0 Then rdoLast.Checked = True _
    Else rdoOne.Checked = True
    Fill()
  End Sub
  Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
    mo_RpCtrl.MiscIntB = mi_StartingPosition
    ' In VB, CInt(True) is -1. With rdoLast checked, Not True gives False, which stores 0;
    ' otherwise Not False gives True, which stores -1. Load maps that nonzero value back to
    ' rdoOne, so the choice survives a round trip.
    mo_RpCtrl.MiscIntC = CInt(Not rdoLast.Checked)
    ' Save comes after both assignments so the persisted values include this dialog's choices.
    mo_RpCtrl.Save()
    Me.DialogResult = DialogResult.OK
    Me.Close()
  End Sub
  ''' <summary>
  ''' Cell clicks only changed the local field, so cancelling discards them and leaves the
  ''' controller as it was.
  ''' </summary>
  Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.DialogResult = DialogResult.Cancel
    Me.Close()
  End Sub
  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub
  ''' <summary>
  ''' Setting Handled to True marks the help request as dealt with, so it is not passed on, and the
  ''' form shows its own topic as the Help button does.
  ''' </summary>
  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
          Handles MyBase.HelpRequested
    hlpevent.Handled = True
    ShowHelp()
  End Sub
  Private Sub ShowHelp()
    ' Both help paths end here and open the "SysLabelStart" topic, with fMain as the owner.
    RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "SysLabelStart")
  End Sub
#End Region
End Class
