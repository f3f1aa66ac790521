Option Strict Off
Option Explicit On 

Imports RenbeTix.Support

Public Class frmRpTX_FormW2_Print
  Inherits System.Windows.Forms.Form

  '-----------------------------------------
  'Declare local objects and variables used.
  Private mi_PrintCount As Integer
  ''' <summary>
  ''' This format name keys the dragged Label in the DataObject, and the drop handler reads it back
  ''' by the same name.
  ''' </summary>
  Private PosFormat As DataFormats.Format = DataFormats.GetFormat("PosFormat")


  '-----------------------------------------
  'Pass the print count to the form and show the form.
  Public Sub New(ByVal ai_PrintCount As Integer)
    MyBase.New()

    '----------------------
    'This call is required by the Windows Form Designer.
    InitializeComponent()

    mi_PrintCount = ai_PrintCount

    'Make this form non-modal using the MdiParent property.
    Me.MdiParent = fMain

  End Sub

  '-------------------------------------------------------------------------------
  'Initialize the form.
  Private Sub frmRpTX_FormW2_Print_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim li_Item As Integer

    '-------------------------------------
    'Fill the form with a variable number of blank Form W-2 forms.
    'and/or control data.
    If mi_PrintCount = 1 Then
      ' For more than one selection the count comes from the controller's Items, not from the
      ' passed count.
      txtCount.Text = "1 (Current)"
    Else
      txtCount.Text = go_RpController.Items.Count
    End If

    'Setup the output ComboBox.
    With Me.cboOutput
      .DisplayMember = "Display"
      .Items.Add(New cListItem("Fill-in the blanks of an existing Form W-2", 1))

      .Items.Add(New cListItem("Generate and fill-in Copy A, 2-Up", 2))

      .Items.Add(New cListItem("Generate and fill-in Copy B, 2-Up", 3))

      .Items.Add(New cListItem("Generate and fill-in Copy C, 2-Up", 5))

      .Items.Add(New cListItem("Generate and fill-in Copy D, 2-Up", 7))

      .Items.Add(New cListItem("Generate and fill-in Copy 1, 2-Up", 8))

      .Items.Add(New cListItem("Generate and fill-in Copy 2, 2-Up", 9))

      .Items.Add(New cListItem("Generate Copy B, Reverse", 4))

      .Items.Add(New cListItem("Generate Copy C, Reverse", 6))

      .Items.Add(New cListItem("Generate Copy 2, Reverse", 13))

      .Items.Add(New cListItem("Generate Copy D, Reverse", 12))

      .Items.Add(New cListItem("Generate and fill-in 4-UP, employee's copy", 10))

      .Items.Add(New cListItem("Generate and fill-in 4-UP, company's copy", 11))
    End With

    'Check if this user has the appropriate features for generatiing Form W-2's.
    If go_Program.Feature(cEnumB.ProgramFeature.FormW2) Then
      'They have the FormW2 feature so enable Form W-2 printing and figure out 
      'which item is the default to be selected.

      'See if we have any default information from the last output on this ComboBox.
      For li_Item = 0 To cboOutput.Items.Count - 1
        ' If no Id matches MiscIntC, SelectedIndex stays -1 and the check below falls back to the
        ' first entry.
        If CType(cboOutput.Items(li_Item), cListItem).Id = go_RpController.MiscIntC Then
          'Select the last output ComboBox item.
          cboOutput.SelectedIndex = li_Item

          Exit For
        End If
      Next li_Item

      'Just in case we did not change or we selected a wrong value.
      If cboOutput.SelectedIndex < 0 Then
        'Set focus to the first item in the list.
        cboOutput.SelectedIndex = 0
      End If
    Else
      'No, just default the ComboBox and disable it.
      cboOutput.SelectedIndex = 0
      ' Without the feature the output is always the first entry, fill-in of an existing form.
      cboOutput.Enabled = False
    End If

    '-------------------------------------
    'Load information from the RpController.
    chkControlNumber.Checked = (go_RpController.MiscIntA <> 0)
    ' Only 1 means bottom half, and any other stored value starts in the top half.
    If go_RpController.MiscIntB = 1 Then
      rdoBottomHalf.Checked = True
    Else
      rdoTopHalf.Checked = True
    End If

    ' NumericUpDown throws ArgumentOutOfRangeException for values outside -100..100. nudFormSize
    ' is limited to 0..200.
    nupUpDown.Value = go_RpController.UpDown
    nupLeftRight.Value = go_RpController.LeftRight
    If go_RpController.MiscIntC = 10 Or go_RpController.MiscIntC = 11 Then
      nup4UpUpDown.Value = go_RpController.UpDown
      nup4UpLeftRight.Value = go_RpController.LeftRight
    End If
    nudFormSize.Value = go_RpController.MiscIntD

    If go_RpController.MiscText = "" Then
      go_RpController.MiscText = "B2C2"
    End If
    ' MiscText must hold at least four characters or Substring throws. Characters map in the order
    ' pos00, pos10, pos01, pos11, matching how the save step joins them.
    Me.lblPos00.Text = go_RpController.MiscText.Substring(0, 1)
    Me.lblPos10.Text = go_RpController.MiscText.Substring(1, 1)
    Me.lblPos01.Text = go_RpController.MiscText.Substring(2, 1)
    Me.lblPos11.Text = go_RpController.MiscText.Substring(3, 1)

  End Sub

  '-------------------------------------------------------------------------------
  Private Sub frmRpTX_FormW2_Print_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    ' Every close, including Cancel, pops go_FormStack once.
    go_FormStack.Pop()

  End Sub

  '-------------------------------------------------------------------------------
  'When the output format is changed.
  Private Sub cboOutput_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOutput.SelectedIndexChanged
    Dim lo_ListItem As cListItem

    lo_ListItem = cboOutput.SelectedItem
    ' Cases test the cListItem Id, not the list position, because the Ids are not in list order.
    ' The same Id is stored in MiscIntC and matched on the next load.
    Select Case lo_ListItem.Id
      ' The company's 4-up copy hides the position grid, and the employee's copy (10) shows it.
      Case 11
        pnl4Up.Visible = True
        ' Both panels are moved to the same spot, so only one may be visible at a time.
        pnl4Up.Location = New System.Drawing.Point(20, 100)
        pnl2Up.Visible = False
        pnlOffsets.Visible = False

        chkControlNumber.Enabled = True
        lblPos.Visible = False
        lblPos00.Visible = False
        lblPos01.Visible = False
        lblPos10.Visible = False
        lblPos11.Visible = False

      Case 10
        pnl4Up.Visible = True
        pnl4Up.Location = New System.Drawing.Point(20, 100)
        pnl2Up.Visible = False
        pnlOffsets.Visible = False

        chkControlNumber.Enabled = True
        lblPos.Visible = True
        lblPos00.Visible = True
        lblPos01.Visible = True
        lblPos10.Visible = True
        lblPos11.Visible = True

      Case 1
        pnl2Up.Visible = True
        pnl2Up.Location = New System.Drawing.Point(20, 100)
        pnl4Up.Visible = False
        pnlOffsets.Visible = True

        chkControlNumber.Enabled = True

      ' The reverse layouts disable the control number box, but its checked state is still saved
      ' on Print.
      Case 4, 6, 12, 13
        pnl2Up.Visible = True
        pnl2Up.Location = New System.Drawing.Point(20, 100)
        pnl4Up.Visible = False
        pnlOffsets.Visible = False

        chkControlNumber.Enabled = False

      Case Else
        pnl2Up.Visible = True
        pnl2Up.Location = New System.Drawing.Point(20, 100)
        pnl4Up.Visible = False
        pnlOffsets.Visible = False

        chkControlNumber.Enabled = True

    End Select

  End Sub

  '-------------------------------------------------------------------------------
  'Cancel button clicked.
  Private Sub btnCancel_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnCancel.Click

    Me.Close()

  End Sub

  Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
    Dim lo_ListItem As cListItem

    lo_ListItem = cboOutput.SelectedItem
    go_RpController.MiscIntC = lo_ListItem.Id

    If chkControlNumber.Checked Then
      go_RpController.MiscIntA = 1
    Else
      go_RpController.MiscIntA = 0
    End If
    If rdoTopHalf.Checked Then
      go_RpController.MiscIntB = 0
    Else
      go_RpController.MiscIntB = 1
    End If

    'Save the print position information.
    Select Case lo_ListItem.Id
      ' The 4-up Ids (10, 11) take offsets from the 4-up panel and the rest from the offsets
      ' panel. Both write the same UpDown and LeftRight fields.
      Case 10, 11
        go_RpController.UpDown = nup4UpUpDown.Value
        go_RpController.LeftRight = nup4UpLeftRight.Value

      Case Else
        go_RpController.UpDown = nupUpDown.Value
        go_RpController.LeftRight = nupLeftRight.Value

    End Select
    ' The between-forms size is saved even when its panel is hidden.
    go_RpController.MiscIntD = nudFormSize.Value
    ' Keep this join order (00, 10, 01, 11) in step with the Substring reads on load, or the
    ' positions come back shuffled.
    go_RpController.MiscText = Me.lblPos00.Text & Me.lblPos10.Text & _
      Me.lblPos01.Text & Me.lblPos11.Text

    'Save the information to the database.
    go_RpController.Save()

    'Need a print count.
    go_RpController.PrintCount = mi_PrintCount

    go_RpController.PrintOnPaper()

  End Sub

  '-------------------------------------------------------------------------------
  'DragEventArgs information for the lblCoordinates section  of the form.
  Private Sub lblPos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
    lblPos00.MouseDown, lblPos01.MouseDown, _
    lblPos10.MouseDown, lblPos11.MouseDown
    Dim lo_Data As DataObject
    Dim lo_Label As Label = CType(sender, Label)

    lo_Data = New DataObject(PosFormat.Name, lo_Label)

    'Copy the Label being dragged somewhere else.
    lo_Label.DoDragDrop(lo_Data, DragDropEffects.Copy)

  End Sub

  Private Sub lblPos_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _
    lblPos01.DragEnter, _
    lblPos00.DragEnter, lblPos10.DragEnter, lblPos11.DragEnter
    'DragEventArgs information for the lblCoordinates section  of the form.

    If e.Data.GetDataPresent(PosFormat.Name) Then
      e.Effect = DragDropEffects.Copy
    Else
      e.Effect = DragDropEffects.None
    End If
  End Sub

  '-------------------------------------------------------------------------------
  'DragEventArgs information for the lblCoordinates section  of the form.
  Private Sub lblPos_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _
    lblPos00.DragDrop, lblPos01.DragDrop, _
    lblPos10.DragDrop, lblPos11.DragDrop
    Dim lo_Label01, lo_Label02 As System.Windows.Forms.Label
    Dim ls_Text As String

    lo_Label01 = CType(sender, Label)
    lo_Label02 = CType(e.Data.GetData(PosFormat.Name), Label)

    'Swap the text information.
    ls_Text = lo_Label01.Text
    ' Only the captions move, never the labels themselves. Dropping a label on itself swaps its
    ' text with itself and leaves it unchanged.
    lo_Label01.Text = lo_Label02.Text
    lo_Label02.Text = ls_Text

  End Sub


  '-------------------------------------------------------------------------------
  '-------------------------------------------------------------------------------
  'Help cPay.
  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()

  End Sub

  '-------------------------------------------------------------------------------
  'User hit F1.
  Private Sub FormHelpRequested( _
  ByVal sender As Object, _
  ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
  Handles MyBase.HelpRequested

    ' Marking the event handled stops F1 from also reaching parent forms.
    hlpevent.Handled = True
    ShowHelp()

  End Sub

  '-------------------------------------------------------------------------------
  'Display the help.
  Private Sub ShowHelp()
    cGenB.ShowHelpTopic( _
      fMain, _
      "RpTX_FormW2_Print")

  End Sub


End Class
