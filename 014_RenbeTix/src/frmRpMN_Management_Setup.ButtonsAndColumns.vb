Imports RenbeTix.Support

Partial Public Class frmRpMN_Management_Setup
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtButton As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents nudColumns As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboSort As System.Windows.Forms.ComboBox
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents pnlOut As System.Windows.Forms.Panel
    Friend WithEvents pnlIn As System.Windows.Forms.Panel
    ''' <summary>
    ''' One drop box per column slot, drp00 to drp35, each numbered by its zero-based column.
    ''' SetDropBoxes relies on there being exactly 36 of them.
    ''' </summary>
    Friend WithEvents drp00 As RenbeTix.Controls.DropBox
    Friend WithEvents drp01 As RenbeTix.Controls.DropBox
    Friend WithEvents rptLeft As RenbeTix.Controls.RepeatButton
    Friend WithEvents rptRight As RenbeTix.Controls.RepeatButton

    ''' <summary>
    ''' Writes the settings back to go_RpController and saves. Any "No" answer exits before anything
    ''' is written, so nothing changes and the form stays open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        '**************************************************************************
        'purpose:   Write the report data and close
        'called by: btnOk.Click
        '**************************************************************************
        Dim Rd As clsRpItem
        Dim HasBadItems As Boolean
        Dim Msg As String

        'Make sure that something is being shown
        If (Not chkActive.Checked And Not chkInactive.Checked) Then
            Msg = "You have elected not to include either active or inactive " & _
                  "employees.  This will result in a blank report.  Is that what you want?"
            ' The default button is No, so pressing Enter keeps the user on the form rather than
            ' saving a blank report.
            If MessageBox.Show(Msg, "Blank Report", MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Exclamation, _
                               MessageBoxDefaultButton.Button2) = DialogResult.No Then
                Exit Sub
            End If
        End If

        'First we must see if any report items lie outside the column boundaries
        HasBadItems = False
        For Each Rd In go_RpController.RpItemAL
            ' Column numbers are zero-based, so the valid range is 0 to N-1. For example, with 6
            ' columns an item in column 6 is outside the limit.
            If Rd.ColNumber > CInt(Me.nudColumns.Value) - 1 Then
                ' Items already marked Deleted are ignored, so they do not bring up the prompt
                ' again.
                If Rd.Status <> cEnum.Status.Deleted Then
                    HasBadItems = True
                    Exit For
                End If
            End If
        Next Rd
        If HasBadItems Then
            Msg = "Some report items are located outside the column limit.  " & _
                  "These items must either be deleted or moved to locations " & _
                  "inside the limits.  Do you want to delete these items?"
            ' Here the default button is Yes. Choosing No leaves the out-of-range items in place
            ' and nothing is saved.
            If MessageBox.Show(Msg, "Invalid Item Location", MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Exclamation, _
                               MessageBoxDefaultButton.Button1) = DialogResult.No Then Exit Sub
            For Each Rd In go_RpController.RpItemAL
                ' Out-of-range items are only marked Deleted and stay in RpItemAL. Marking an item
                ' that is already Deleted a second time changes nothing.
                If Rd.ColNumber > CInt(Me.nudColumns.Value) - 1 Then Rd.Status = cEnum.Status.Deleted
            Next Rd
        End If

        'Write the form data to the top level report data object
        go_RpController.Title = Me.txtTitle.Text
        go_RpController.ButtonText = Me.txtButton.Text
        go_RpController.LinesPerRow = 0
        ' This stores the highest column index, not the number of columns. For example, 6 columns
        ' are saved as 5.
        go_RpController.ColumnsPerPage = CInt(Me.nudColumns.Value) - 1
        If Me.chkActive.Checked Then
            ' Each check box is stored as 1 for checked and 0 for unchecked.
            go_RpController.MiscIntA = 1
        Else
            go_RpController.MiscIntA = 0
        End If
        If Me.chkInactive.Checked Then
            go_RpController.MiscIntB = 1
        Else
            go_RpController.MiscIntB = 0
        End If
        ' A cListItem must be selected in cboSort. Both the sort Id and IdAux are taken from it.
        go_RpController.MiscIntC = CType(Me.cboSort.SelectedItem, cListItem).Id
        go_RpController.MiscIntD = CType(Me.cboSort.SelectedItem, cListItem).IdAux

        'Now write the report data objects to the database and close the form
        go_RpController.Save()
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub   'btnOK_Click

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        '**************************************************************************
        'purpose:   Clear all existing report objects
        'called by: btnClear.Click
        '**************************************************************************
        Dim Rd As clsRpItem

        'First we must clear all existing report item objects
        For Each Rd In go_RpController.RpItemAL
            ' Every item is marked Deleted, including those outside the column limit. They stay in
            ' the list.
            Rd.Status = cEnum.Status.Deleted
        Next Rd

        'Then we must clear all the dropbox controls
        FillDropBoxes()

    End Sub   'btnClear_Click

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        '**************************************************************************
        'purpose:   Simply close down
        '**************************************************************************
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub   'btnCancel_Click

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        '**************************************************************************
        'purpose:   display a help form (for this form)
        'called by: btnHelp.Click
        '**************************************************************************
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As System.Object, _
                                  ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
                                  Handles Me.HelpRequested
        '*********************************************************************
        'Called By: Modules
        'Purpose:   Show help for this form
        '*********************************************************************
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        '**************************************************************************
        'purpose:   Show the help file
        'called by: btnHelp.Click
        '           FormHelpRequested
        '**************************************************************************
        Call cGenB.ShowHelpTopic(modMain.fMain, "RpMN_Setup")
    End Sub

    ''' <summary>
    ''' Slots 0 to N-1 take the Window colour and accept drops. Slots from N up take the Control
    ''' colour and refuse drops.
    ''' </summary>
    Private Sub SetDropBoxes()
        '**************************************************************************
        'Purpose:   Set the backcolor and allowdrop propery of available Dropboxes
        'Called By: btnClearClick
        '           nudColumns_ValueChanged (overload)
        '           FormLoad
        '**************************************************************************
        Dim T0 As Integer, T1 As Integer
        ' In VB, Dim(35) gives 36 elements, indexes 0 to 35, one for each drop box.
        Dim Enabled(35) As Boolean
        Dim BackColor(35) As Color

        T0 = CInt(Me.nudColumns.Value) - 1
        For T1 = 0 To 35
            If T1 <= T0 Then
                Enabled(T1) = True
                BackColor(T1) = Color.FromKnownColor(KnownColor.Window)
            Else
                Enabled(T1) = False
                BackColor(T1) = Color.FromKnownColor(KnownColor.Control)
            End If
        Next T1

        Me.drp00.BackColor = BackColor(0) : Me.drp00.AllowDrop = Enabled(0)
        Me.drp01.BackColor = BackColor(1) : Me.drp01.AllowDrop = Enabled(1)
        Me.drp02.BackColor = BackColor(2) : Me.drp02.AllowDrop = Enabled(2)
        Me.drp03.BackColor = BackColor(3) : Me.drp03.AllowDrop = Enabled(3)
        Me.drp04.BackColor = BackColor(4) : Me.drp04.AllowDrop = Enabled(4)
        Me.drp05.BackColor = BackColor(5) : Me.drp05.AllowDrop = Enabled(5)
        Me.drp06.BackColor = BackColor(6) : Me.drp06.AllowDrop = Enabled(6)
        Me.drp07.BackColor = BackColor(7) : Me.drp07.AllowDrop = Enabled(7)
        Me.drp08.BackColor = BackColor(8) : Me.drp08.AllowDrop = Enabled(8)
        Me.drp09.BackColor = BackColor(9) : Me.drp09.AllowDrop = Enabled(9)
        Me.drp10.BackColor = BackColor(10) : Me.drp10.AllowDrop = Enabled(10)
        Me.drp11.BackColor = BackColor(11) : Me.drp11.AllowDrop = Enabled(11)
        Me.drp12.BackColor = BackColor(12) : Me.drp12.AllowDrop = Enabled(12)
        Me.drp13.BackColor = BackColor(13) : Me.drp13.AllowDrop = Enabled(13)
        Me.drp14.BackColor = BackColor(14) : Me.drp14.AllowDrop = Enabled(14)
        Me.drp15.BackColor = BackColor(15) : Me.drp15.AllowDrop = Enabled(15)
        Me.drp16.BackColor = BackColor(16) : Me.drp16.AllowDrop = Enabled(16)
        Me.drp17.BackColor = BackColor(17) : Me.drp17.AllowDrop = Enabled(17)
        Me.drp18.BackColor = BackColor(18) : Me.drp18.AllowDrop = Enabled(18)
        Me.drp19.BackColor = BackColor(19) : Me.drp19.AllowDrop = Enabled(19)
        Me.drp20.BackColor = BackColor(20) : Me.drp20.AllowDrop = Enabled(20)
        Me.drp21.BackColor = BackColor(21) : Me.drp21.AllowDrop = Enabled(21)
        Me.drp22.BackColor = BackColor(22) : Me.drp22.AllowDrop = Enabled(22)
        Me.drp23.BackColor = BackColor(23) : Me.drp23.AllowDrop = Enabled(23)
        Me.drp24.BackColor = BackColor(24) : Me.drp24.AllowDrop = Enabled(24)
        Me.drp25.BackColor = BackColor(25) : Me.drp25.AllowDrop = Enabled(25)
        Me.drp26.BackColor = BackColor(26) : Me.drp26.AllowDrop = Enabled(26)
        Me.drp27.BackColor = BackColor(27) : Me.drp27.AllowDrop = Enabled(27)
        Me.drp28.BackColor = BackColor(28) : Me.drp28.AllowDrop = Enabled(28)
        Me.drp29.BackColor = BackColor(29) : Me.drp29.AllowDrop = Enabled(29)
        Me.drp30.BackColor = BackColor(30) : Me.drp30.AllowDrop = Enabled(30)
        Me.drp31.BackColor = BackColor(31) : Me.drp31.AllowDrop = Enabled(31)
        Me.drp32.BackColor = BackColor(32) : Me.drp32.AllowDrop = Enabled(32)
        Me.drp33.BackColor = BackColor(33) : Me.drp33.AllowDrop = Enabled(33)
        Me.drp34.BackColor = BackColor(34) : Me.drp34.AllowDrop = Enabled(34)
        Me.drp35.BackColor = BackColor(35) : Me.drp35.AllowDrop = Enabled(35)
        ' Repaints at once so the colour changes appear straight away, not on the next idle paint.
        Me.Refresh()

    End Sub   'SetDropBoxes

    Private Sub nudColumns_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged
        '*************************************************************************
        'purpose:   Change the width of the report body according to the column
        'calls:     SetDropBoxes
        '           ShiftFixed
        '           ShiftScroll
        'called by: form.Load
        'Note:      The report body is shifted left or right by adjusting the
        '           Left parameter of the parent panel (pnlIn) relative to that of
        '           the Heading Panel (pnlHeading) as shown below:
        '
        '           |-Medium Reports   -----------8| pnlOut.Left = 68
        '                |-Large Reports-----------|pnlOut.Left = 20
        '           |----Body Panel --------------|
        '      |----Heading Panel----------------|  pnlLabel.Left = 20
        '                |-Subpanels---------------|
        '      |Px|----dropbox----====140======--.
        '    Left=0   Width = 140
        '*************************************************************************
        If nudColumns.Value <= 8 Then ShiftFixed() Else ShiftScroll()
        ' This runs after the shift so that the Refresh inside SetDropBoxes paints the panel in
        ' its new position.
        SetDropBoxes()

    End Sub   'ColumnsChanged

    ''' <summary>
    ''' This path is taken when the value is 8 or less. It resets pnlIn.Left to 0, so no slot stays
    ''' scrolled off to the left.
    ''' </summary>
    Private Sub ShiftFixed()
        '*************************************************************************
        'purpose:   resize for 1-7 columns
        'Called By: form.Load
        '           nudColumns_ValueChanged
        '*************************************************************************

        'Hide the shifters:
        btnLeft.Visible = False
        rptLeft.Visible = False
        btnRight.Visible = False
        rptRight.Visible = False

        'Move the panel to fill the screen
        pnlOut.Left = 20
        pnlOut.Width = 676

        'Draw the border and set the panel position
        pnlOut.BorderStyle = BorderStyle.None
        pnlIn.Left = 0
        lblHeading.Left = 20

    End Sub   'ShiftFixed

    ''' <summary>
    ''' This path is taken when the value is above 8.
    ''' </summary>
    Private Sub ShiftScroll()
        '*************************************************************************
        'purpose:   Resize for 8+ columns
        'Calls:     SlideRight
        'Called By: form.Load
        '           nudColumns_ValueChanged
        '*************************************************************************
        Dim Pmm As Integer

        'Show the shiftler
        btnLeft.Visible = True
        rptLeft.Visible = True
        btnRight.Visible = True
        rptRight.Visible = True

        'Move the panel to make room for shifters
        pnlOut.Left = 68
        pnlOut.Width = 594

        'Draw the border
        pnlOut.BorderStyle = BorderStyle.FixedSingle

        'Compute the clipping parameter
        Pmm = CInt(Me.nudColumns.Value)
        ' Pmm is the lowest Left allowed for pnlIn, where the last used column lines up with the
        ' right edge. Each column is 84 px wide, and 588 equals 7 columns. For example, 10 columns
        ' give -84*10 + 588 = -252, which puts three columns off the left side.
        Pmm = (-84 * Pmm) + 588

        'move panel to the right until the boundary is reached
        Do While pnlIn.Left < Pmm
            SlideRight()
        Loop

        'Move the printing area and label to fit
        lblHeading.Left = 68
    End Sub

    ''' <summary>
    ''' Left is 0 at the leftmost position and becomes more negative as the panel scrolls. At 0 this
    ''' does nothing.
    ''' </summary>
    Private Sub rptLeft_Click() Handles rptLeft.Click
        '*********************************************************************
        'Purpose:   Move the panel one step left
        'Note:      The panel start off at a fixed Left position which puts the
        '           panel edge even with the header.  If the delta is not zero
        '           the user has clicked for the first time so move the panel
        '           right one step.  Any subsequent clcks will be counted.
        '*********************************************************************
        Dim Delta As Integer

        Delta = pnlIn.Left
        If Delta <> 0 Then SlideRight()

        'Reset position if it causes a boundary overlap
        If pnlIn.Left > 0 Then pnlIn.Left = 0

    End Sub

    ''' <summary>
    ''' Moves pnlIn 84 px, one column, to the left. The many small assignments make the move show as
    ''' a slide rather than a jump.
    ''' </summary>
    Private Sub SlideLeft()
        '*********************************************************************
        'Purpose:   Shift the Panel one column to the left
        '*********************************************************************
        Dim X As Single
        Dim AnchorLeft As Single = pnlIn.Left
        Dim LimitLeft As Single = pnlIn.Left - 84

        ' Each pass sets Left to X rounded by CInt. The final position comes from the last value
        ' the loop reaches.
        For X = AnchorLeft To LimitLeft Step -0.001
            pnlIn.Left = CInt(X)
        Next X

    End Sub

    Private Sub btnRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight.Click
        '*********************************************************************
        'Purpose:   Move the panel right until it bumps the boundary
        'called by: btnRight.Click
        '*********************************************************************
        Dim Pmm As Integer

        'Compute the clipping parameter
        Pmm = CInt(Me.nudColumns.Value)
        ' This uses the same boundary as ShiftScroll. For example, 12 columns give -420.
        Pmm = (-84 * Pmm) + 588

        'show the far right
        pnlIn.Left = Pmm

    End Sub

    ''' <summary>
    ''' This moves the view toward the higher columns by moving pnlIn one column further into
    ''' negative Left.
    ''' </summary>
    Private Sub rptRight_Click() Handles rptRight.Click
        '*********************************************************************
        'Purpose:   Slide the panel to the right one step
        'Calls:     SlideLeft
        'Called By: rptRight.Click
        'NOTE:      The Pmm parameter is negative so moving the panel to the
        '           left means moving from left to right.
        '*********************************************************************
        Dim Delta As Integer
        Dim Pmm As Integer

        'Compute the clipping parameter
        Pmm = CInt(Me.nudColumns.Value)
        Pmm = (-84 * Pmm) + 588

        ' Delta is zero when the panel is already at the rightmost limit, and then no slide is
        ' made.
        Delta = pnlIn.Left - Pmm
        If Delta <> 0 Then SlideLeft()

        'Reset position if it causes a boundary overlap
        If pnlIn.Left < Pmm Then pnlIn.Left = Pmm

    End Sub   'rptRight_Click

    Private Sub btnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        '*********************************************************************
        'Purpose:   Move the panel left until it bumps the boundary
        'Called By: btnLeftClick
        '*********************************************************************
        'Reset maximum shift right
        pnlIn.Left = 0
    End Sub   'btnLeft_Click

    ''' <summary>
    ''' Moves pnlIn 84 px, one column, to the right with the same step-by-step slide as SlideLeft.
    ''' Callers do the clamping at 0 or Pmm.
    ''' </summary>
    Private Sub SlideRight()
        '*********************************************************************
        'Purpose:   Shift the Panel one column to the right
        '*********************************************************************
        Dim X As Single
        Dim AnchorLeft As Single = pnlIn.Left
        Dim LimitLeft As Single = pnlIn.Left + 84

        For X = AnchorLeft To LimitLeft Step 0.001
            pnlIn.Left = CInt(X)
        Next X

    End Sub

End Class
