' Lets the user set up a report's column count, title, button text, which recipients to include
' and a sort choice, then validates and writes them to the shared go_RpController and saves it.
' The column count drives the layout: up to 8 columns sit in a fixed panel, while more switch to a
' scrolled view. The same count also decides which of the 36 drop boxes accept drops. All
' scrolling moves pnlIn.Left in 84-pixel column steps, between 0 (first column) and -84 * columns
' + 588 (last column at the right edge).
Imports RenbeTix.Support

Partial Public Class frmRpMN_Management_Setup_1099
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region
#Region "  Event Handlers  "
    ''' <summary>
    ''' Runs two confirmations, then copies the settings to go_RpController and saves; answering No
    ''' to either prompt returns early with nothing saved and the form still open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lo_RpItem As clsRpItem
        Dim lb_Orphans As Boolean
        Dim ls_Msg As String

        'verify that at least one of the items is checked
        If chkActive.Checked = False And chkInactive.Checked = False Then
            ls_Msg = "You have elected not to include either active or inactive recipients.  " _
              & "This will result in a blank report.  Is that what you want?"
            ' Button2 (No) is the default, so pressing Enter at this prompt cancels the OK.
            If MessageBox.Show(ls_Msg, _
                      "Blank Report", _
                      MessageBoxButtons.YesNo, _
                      MessageBoxIcon.Warning, _
                      MessageBoxDefaultButton.Button2) = DialogResult.No Then
                Return
            End If
        End If

        'verify that there are no orphan items
        lb_Orphans = False
        ' Column numbers are zero-based, so with 5 columns the last valid ColNumber is 4 and
        ' anything from 5 up is an orphan. Items already marked deleted are ignored, because they
        ' stay in RpItemAL.
        For Each lo_RpItem In go_RpController.RpItemAL
            If (lo_RpItem.ColNumber > (Convert.ToInt32(nudColumns.Value) - 1)) AndAlso _
                  (lo_RpItem.Status <> cEnum.Status.eDeleted) Then
                lb_Orphans = True
                Exit For
            End If
        Next

        If lb_Orphans Then
            ls_Msg = "Some report items are located outside the column limit.  " _
              & "These items must either be deleted or moved to locations inside the limits.  " _
              & "Do you want to delete these items?"
            If MessageBox.Show(ls_Msg, _
                      "Invalid Item Location", _
                      MessageBoxButtons.YesNo, _
                      MessageBoxIcon.Warning, _
                      MessageBoxDefaultButton.Button1) = DialogResult.No Then
                Return
            End If

            'delete the orphans
            For Each lo_RpItem In go_RpController.RpItemAL
                ' This loop skips the status test, so items already deleted are simply marked
                ' again.
                If (lo_RpItem.ColNumber > (Convert.ToInt32(nudColumns.Value) - 1)) Then
                    lo_RpItem.Status = cEnum.Status.eDeleted
                End If
            Next
        End If

        go_RpController.Title = txtTitle.Text
        go_RpController.ButtonText = txtButton.Text
        go_RpController.LinesPerRow = 0   'this is not a block report
        ' Stores the highest zero-based column index rather than the count: 5 columns are saved as
        ' 4.
        go_RpController.ColumnsPerPage = Convert.ToInt32(nudColumns.Value) - 1

        ' The two check boxes are saved as 1/0 flags in MiscIntA and MiscIntB.
        If chkActive.Checked Then : go_RpController.MiscIntA = 1
        Else : go_RpController.MiscIntA = 0
        End If

        If chkInactive.Checked Then : go_RpController.MiscIntB = 1
        Else : go_RpController.MiscIntB = 0
        End If

        ' The sort choice is saved as the Id and IdAux pair of the selected cListItem.
        go_RpController.MiscIntC = DirectCast(cboSort.SelectedItem, cListItem).Id
        go_RpController.MiscIntD = DirectCast(cboSort.SelectedItem, cListItem).IdAux

        go_RpController.Save()

        ' DialogResult is set only after Save, so a caller seeing OK knows the settings were
        ' written.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Marks every item deleted instead of removing it from RpItemAL, then calls FillDropBoxes.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Dim lo_RpItem As clsRpItem

        For Each lo_RpItem In go_RpController.RpItemAL
            lo_RpItem.Status = cEnum.Status.eDeleted
        Next

        Call FillDropBoxes()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles Me.HelpRequested
        ' Marking the request handled stops F1 from also reaching a parent's help handler.
        hlpevent.Handled = True
        Call ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Call cGenB.ShowHelpTopic(fMain, "RpMN1099_Setup")
    End Sub

    ''' <summary>
    ''' Enables the drop boxes for columns 0 through count-1 with the Window colour, and disables
    ''' and greys every later box. With 3 columns, drp00 to drp02 accept drops and drp03 to drp35 do
    ''' not.
    ''' </summary>
    Private Sub SetDropBoxes()
        Dim lb_AllowDrop(0 To 35) As Boolean
        Dim lc_BackColor(0 To 35) As Color
        Dim li_Columns As Int32
        Dim li_Column As Int32

        li_Columns = Convert.ToInt32(nudColumns.Value) - 1

        For li_Column = 0 To 35
            If li_Column <= li_Columns Then
                lb_AllowDrop(li_Column) = True
                lc_BackColor(li_Column) = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
            Else
                lb_AllowDrop(li_Column) = False
                lc_BackColor(li_Column) = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)
            End If
        Next

        ' Each box is a separate named control, so a change to the 36-box limit must touch both
        ' the arrays and these lines.
        drp00.BackColor = lc_BackColor(0) : drp00.AllowDrop = lb_AllowDrop(0)
        drp01.BackColor = lc_BackColor(1) : drp01.AllowDrop = lb_AllowDrop(1)
        drp02.BackColor = lc_BackColor(2) : drp02.AllowDrop = lb_AllowDrop(2)
        drp03.BackColor = lc_BackColor(3) : drp03.AllowDrop = lb_AllowDrop(3)
        drp04.BackColor = lc_BackColor(4) : drp04.AllowDrop = lb_AllowDrop(4)
        drp05.BackColor = lc_BackColor(5) : drp05.AllowDrop = lb_AllowDrop(5)
        drp06.BackColor = lc_BackColor(6) : drp06.AllowDrop = lb_AllowDrop(6)
        drp07.BackColor = lc_BackColor(7) : drp07.AllowDrop = lb_AllowDrop(7)
        drp08.BackColor = lc_BackColor(8) : drp08.AllowDrop = lb_AllowDrop(8)
        drp09.BackColor = lc_BackColor(9) : drp09.AllowDrop = lb_AllowDrop(9)
        drp10.BackColor = lc_BackColor(10) : drp10.AllowDrop = lb_AllowDrop(10)
        drp11.BackColor = lc_BackColor(11) : drp11.AllowDrop = lb_AllowDrop(11)
        drp12.BackColor = lc_BackColor(12) : drp12.AllowDrop = lb_AllowDrop(12)
        drp13.BackColor = lc_BackColor(13) : drp13.AllowDrop = lb_AllowDrop(13)
        drp14.BackColor = lc_BackColor(14) : drp14.AllowDrop = lb_AllowDrop(14)
        drp15.BackColor = lc_BackColor(15) : drp15.AllowDrop = lb_AllowDrop(15)
        drp16.BackColor = lc_BackColor(16) : drp16.AllowDrop = lb_AllowDrop(16)
        drp17.BackColor = lc_BackColor(17) : drp17.AllowDrop = lb_AllowDrop(17)
        drp18.BackColor = lc_BackColor(18) : drp18.AllowDrop = lb_AllowDrop(18)
        drp19.BackColor = lc_BackColor(19) : drp19.AllowDrop = lb_AllowDrop(19)
        drp20.BackColor = lc_BackColor(20) : drp20.AllowDrop = lb_AllowDrop(20)
        drp21.BackColor = lc_BackColor(21) : drp21.AllowDrop = lb_AllowDrop(21)
        drp22.BackColor = lc_BackColor(22) : drp22.AllowDrop = lb_AllowDrop(22)
        drp23.BackColor = lc_BackColor(23) : drp23.AllowDrop = lb_AllowDrop(23)
        drp24.BackColor = lc_BackColor(24) : drp24.AllowDrop = lb_AllowDrop(24)
        drp25.BackColor = lc_BackColor(25) : drp25.AllowDrop = lb_AllowDrop(25)
        drp26.BackColor = lc_BackColor(26) : drp26.AllowDrop = lb_AllowDrop(26)
        drp27.BackColor = lc_BackColor(27) : drp27.AllowDrop = lb_AllowDrop(27)
        drp28.BackColor = lc_BackColor(28) : drp28.AllowDrop = lb_AllowDrop(28)
        drp29.BackColor = lc_BackColor(29) : drp29.AllowDrop = lb_AllowDrop(29)
        drp30.BackColor = lc_BackColor(30) : drp30.AllowDrop = lb_AllowDrop(30)
        drp31.BackColor = lc_BackColor(31) : drp31.AllowDrop = lb_AllowDrop(31)
        drp32.BackColor = lc_BackColor(32) : drp32.AllowDrop = lb_AllowDrop(32)
        drp33.BackColor = lc_BackColor(33) : drp33.AllowDrop = lb_AllowDrop(33)
        drp34.BackColor = lc_BackColor(34) : drp34.AllowDrop = lb_AllowDrop(34)
        drp35.BackColor = lc_BackColor(35) : drp35.AllowDrop = lb_AllowDrop(35)

        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Switches the layout first, so the panel position is settled before the boxes are recoloured.
    ''' </summary>
    Private Sub nudColumns_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged

        If nudColumns.Value <= 8 Then : Call ShiftFixed()
        Else : Call ShiftScroll()
        End If

        Call SetDropBoxes()
    End Sub

    ''' <summary>
    ''' Hides the scroll buttons and widens the outer panel; resetting pnlIn.Left to 0 brings back
    ''' any columns scrolled off in the scrolled layout.
    ''' </summary>
    Private Sub ShiftFixed()

        btnLeft.Visible = False
        rptLeft.Visible = False

        btnRight.Visible = False
        rptRight.Visible = False

        pnlOut.Left = 20
        pnlOut.Width = 676
        pnlOut.BorderStyle = BorderStyle.None

        pnlIn.Left = 0

        lblHeading.Left = 20

    End Sub

    ''' <summary>
    ''' Shows the scroll buttons in a narrower bordered viewport and keeps the last column in view
    ''' after the count changes.
    ''' </summary>
    Private Sub ShiftScroll()
        Dim li_Dest As Int32

        btnLeft.Visible = True
        rptLeft.Visible = True

        btnRight.Visible = True
        rptRight.Visible = True

        pnlOut.Left = 68
        pnlOut.Width = 594
        pnlOut.BorderStyle = BorderStyle.FixedSingle

        'move right up to the last column
        li_Dest = Convert.ToInt32(nudColumns.Value)
        ' 588 is seven 84-pixel columns. With 10 columns the target is -252, which puts column
        ' 10's right edge at 588, inside the 594-pixel viewport.
        li_Dest = -84 * li_Dest + 588
        ' Slides right only while the panel is left of the target, as after the count shrinks.
        ' From -420 with a target of -252, it stops after two slides.
        While pnlIn.Left < li_Dest
            Call SlideRight()
        End While

        lblHeading.Left = 68
    End Sub

    ''' <summary>
    ''' Scrolls the view back one column by sliding the panel right 84 pixels, then clamps at 0 so
    ''' it never passes the first column.
    ''' </summary>
    Private Sub rptLeft_Click() Handles rptLeft.Click
        Dim li_Dest As Int32

        'slide left by 1
        li_Dest = pnlIn.Left
        If li_Dest <> 0 Then Call SlideRight()

        'make sure the panel stopped at the proper location
        If pnlIn.Left > 0 Then pnlIn.Left = 0

    End Sub

    ''' <summary>
    ''' Moves the panel 84 pixels left. The loop's count of tiny steps paces the motion instead of a
    ''' timer.
    ''' </summary>
    Private Sub SlideLeft()
        Dim lf_i As Single
        Dim lf_Stop As Single

        'rather than scroll so quickly that the action stutters
        'and skips, we will force a smooth slide with a loop
        lf_Stop = pnlIn.Left - 84
        ' Each whole-pixel position is assigned about a thousand times, because CInt rounds a run
        ' of 0.001 steps to the same value. The end value may not land exactly on lf_Stop, so
        ' callers clamp afterwards.
        For lf_i = pnlIn.Left To lf_Stop Step -0.001
            pnlIn.Left = CInt(lf_i)
        Next
    End Sub

    ''' <summary>
    ''' Jumps straight to the last-column position from the same formula ShiftScroll uses.
    ''' </summary>
    Private Sub btnRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRight.Click
        Dim li_Dest As Int32

        'move right up to the last column
        li_Dest = Convert.ToInt32(nudColumns.Value)
        li_Dest = -84 * li_Dest + 588

        pnlIn.Left = li_Dest
    End Sub

    ''' <summary>
    ''' Scrolls forward one column with SlideLeft unless the panel is already at the last-column
    ''' position.
    ''' </summary>
    Private Sub rptRight_Click() Handles rptRight.Click
        Dim li_Dest As Int32

        'move right up to the last column
        li_Dest = Convert.ToInt32(nudColumns.Value)
        li_Dest = -84 * li_Dest + 588

        'slide right by 1
        If pnlIn.Left <> li_Dest Then Call SlideLeft()

        'make sure the panel stopped at the proper location
        If pnlIn.Left < li_Dest Then
            ' Clamps so the panel never goes past the last column.
            pnlIn.Left = li_Dest
        End If
    End Sub

    ''' <summary>
    ''' Jumps straight to the first column; 0 is the leftmost position every clamp uses.
    ''' </summary>
    Private Sub btnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        'move to the first column
        pnlIn.Left = 0
    End Sub

    ''' <summary>
    ''' Mirror of SlideLeft, moving the panel 84 pixels right by the same paced loop; ShiftScroll
    ''' and rptLeft_Click rely on the fixed 84-pixel step.
    ''' </summary>
    Private Sub SlideRight()
        Dim lf_i As Single
        Dim lf_Stop As Single

        'rather than scroll so quickly that the action stutters
        'and skips, we will force a smooth slide with a loop
        lf_Stop = pnlIn.Left + 84
        For lf_i = pnlIn.Left To lf_Stop Step 0.001
            pnlIn.Left = CInt(lf_i)
        Next
    End Sub
#End Region
End Class
