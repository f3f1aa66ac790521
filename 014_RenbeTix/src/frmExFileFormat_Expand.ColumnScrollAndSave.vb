' Runs a file-format setup form that maps report items into up to 36 column drop boxes and saves
' the result as settings. The column spinner decides how many boxes accept drops, and whether the
' inner panel sits fixed or scrolls sideways in 84-pixel slides. OK first validates fixed-width
' positions when the fixed-width label is visible. It then calls SaveHeader to write the column
' mapping, and saves the remaining choices under keys ending in Py or Pa, picked by me_Category.
' Items in mo_RpItemAL are shared state throughout: only those with New_or_Edit status are
' validated or saved. SaveHeader's declined flag stops the save before anything else is written.
Imports RenbeTix.Controls
Imports RenbeTix.Support

Partial Public Class frmExFileFormat_Expand
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Member Data Fields "

    ''' <summary>
    ''' Set by SaveHeader when the user refuses to delete out-of-range items, and reset at the start
    ''' of each SaveHeader call. btnOK_Click reads it right after the call to keep the form open
    ''' with nothing further saved.
    ''' </summary>
    Private mb_HeaderDeclined As Boolean

#End Region

#Region " Methods "

    ''' <summary>
    ''' Lets Enter act like Tab on the listed input controls when the user's Setting_TabOnEnter
    ''' option is on.
    ''' </summary>
    Private Sub UsrSetKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles _
      txtDelimiter.KeyPress, _
      cboDelimiter.KeyPress, _
      chkQuotes.KeyPress, _
      lstEm.KeyPress, _
      lstPayroll.KeyPress, _
      cboFullName.KeyPress, _
      cboPayDate.KeyPress, _
      cboAdj.KeyPress, _
      cmbNoJobs.KeyPress, _
      txtNoJobs.KeyPress

        If (Convert.ToInt32(e.KeyChar) = 13) And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            ' Marking the key handled stops the Enter character from also reaching the control.
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Enables drp00 through drp35 up to the current column count and greys out the rest, so items
    ''' can only be dropped into live columns.
    ''' </summary>
    Private Sub SetDropBoxes()
        Dim i As Integer
        Dim lb_Allow(35) As Boolean
        Dim lo_Color(35) As System.Drawing.Color
        Dim NoCols As Integer

        ' The last enabled index: 10 columns gives 9, so drp00..drp09 take drops and drp10..drp35
        ' do not. A count of 0 gives -1, which disables every box.
        NoCols = Convert.ToInt32(nudColumns.Value) - 1

        For i = 0 To 35
            If i <= NoCols Then
                lb_Allow(i) = True
                lo_Color(i) = System.Drawing.Color.FromKnownColor(KnownColor.Window)
            Else
                lb_Allow(i) = False
                lo_Color(i) = System.Drawing.Color.FromKnownColor(KnownColor.Control)
            End If
        Next i
        ' Each box has its own field, so the computed colour and drop flag are copied one by one.
        drp00.BackColor = lo_Color(0)
        drp00.AllowDrop = lb_Allow(0)

        drp01.BackColor = lo_Color(1)
        drp01.AllowDrop = lb_Allow(1)

        drp02.BackColor = lo_Color(2)
        drp02.AllowDrop = lb_Allow(2)

        drp03.BackColor = lo_Color(3)
        drp03.AllowDrop = lb_Allow(3)

        drp04.BackColor = lo_Color(4)
        drp04.AllowDrop = lb_Allow(4)

        drp05.BackColor = lo_Color(5)
        drp05.AllowDrop = lb_Allow(5)

        drp06.BackColor = lo_Color(6)
        drp06.AllowDrop = lb_Allow(6)

        drp07.BackColor = lo_Color(7)
        drp07.AllowDrop = lb_Allow(7)

        drp08.BackColor = lo_Color(8)
        drp08.AllowDrop = lb_Allow(8)

        drp09.BackColor = lo_Color(9)
        drp09.AllowDrop = lb_Allow(9)

        drp10.BackColor = lo_Color(10)
        drp10.AllowDrop = lb_Allow(10)

        drp11.BackColor = lo_Color(11)
        drp11.AllowDrop = lb_Allow(11)

        drp12.BackColor = lo_Color(12)
        drp12.AllowDrop = lb_Allow(12)

        drp13.BackColor = lo_Color(13)
        drp13.AllowDrop = lb_Allow(13)

        drp14.BackColor = lo_Color(14)
        drp14.AllowDrop = lb_Allow(14)

        drp15.BackColor = lo_Color(15)
        drp15.AllowDrop = lb_Allow(15)

        drp16.BackColor = lo_Color(16)
        drp16.AllowDrop = lb_Allow(16)

        drp17.BackColor = lo_Color(17)
        drp17.AllowDrop = lb_Allow(17)

        drp18.BackColor = lo_Color(18)
        drp18.AllowDrop = lb_Allow(18)

        drp19.BackColor = lo_Color(19)
        drp19.AllowDrop = lb_Allow(19)

        drp20.BackColor = lo_Color(20)
        drp20.AllowDrop = lb_Allow(20)

        drp21.BackColor = lo_Color(21)
        drp21.AllowDrop = lb_Allow(21)

        drp22.BackColor = lo_Color(22)
        drp22.AllowDrop = lb_Allow(22)

        drp23.BackColor = lo_Color(23)
        drp23.AllowDrop = lb_Allow(23)

        drp24.BackColor = lo_Color(24)
        drp24.AllowDrop = lb_Allow(24)

        drp25.BackColor = lo_Color(25)
        drp25.AllowDrop = lb_Allow(25)

        drp26.BackColor = lo_Color(26)
        drp26.AllowDrop = lb_Allow(26)

        drp27.BackColor = lo_Color(27)
        drp27.AllowDrop = lb_Allow(27)

        drp28.BackColor = lo_Color(28)
        drp28.AllowDrop = lb_Allow(28)

        drp29.BackColor = lo_Color(29)
        drp29.AllowDrop = lb_Allow(29)

        drp30.BackColor = lo_Color(30)
        drp30.AllowDrop = lb_Allow(30)

        drp31.BackColor = lo_Color(31)
        drp31.AllowDrop = lb_Allow(31)

        drp32.BackColor = lo_Color(32)
        drp32.AllowDrop = lb_Allow(32)

        drp33.BackColor = lo_Color(33)
        drp33.AllowDrop = lb_Allow(33)

        drp34.BackColor = lo_Color(34)
        drp34.AllowDrop = lb_Allow(34)

        drp35.BackColor = lo_Color(35)
        drp35.AllowDrop = lb_Allow(35)
        ' Repaints at once so the greyed or enabled boxes show without waiting for the next paint.
        Refresh()
    End Sub

    ''' <summary>
    ''' Up to 8 columns fit in the fixed layout. More columns switch to the scrolling layout, and
    ''' the drop boxes are always re-enabled to match the new count.
    ''' </summary>
    Private Sub nudColumns_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles nudColumns.ValueChanged
        If nudColumns.Value <= 8 Then
            ShiftFixed()
        Else
            ShiftScroll()
        End If
        SetDropBoxes()

    End Sub

    ''' <summary>
    ''' Hides the scroll arrows, widens the outer panel and moves the inner panel back to 0, since
    ''' every column fits without scrolling.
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
    ''' Shows the arrows and narrows the outer panel to make room for them. It then pulls the inner
    ''' panel back if it is scrolled past the new limit.
    ''' </summary>
    Private Sub ShiftScroll()
        btnLeft.Visible = True
        rptLeft.Visible = True
        btnRight.Visible = True
        rptRight.Visible = True

        pnlOut.Left = 68
        pnlOut.Width = 594
        pnlOut.BorderStyle = BorderStyle.FixedSingle

        Dim li_MaxLeft As Integer
        li_MaxLeft = Convert.ToInt32(nudColumns.Value)
        ' Leftmost allowed inner-panel offset, with 588 being seven 84-pixel steps. For 10
        ' columns: -84*10+588 = -252.
        li_MaxLeft = (-84 * li_MaxLeft) + 588

        ' Handles a drop in the count while scrolled far left. At Left -420, going to 9 columns
        ' gives a limit of -168, so the panel slides -420, -336, -252, -168 and stops.
        Do While (pnlIn.Left < li_MaxLeft)
            SlideRight()
        Loop

        lblHeading.Left = 68
    End Sub

    ''' <summary>
    ''' Slides one step toward the first column, then clamps at 0 so a partial step never leaves a
    ''' gap at the left edge. For example, from -40 the slide overshoots to about 44, which is reset
    ''' to 0.
    ''' </summary>
    Private Sub rptLeft_Click() Handles rptLeft.Click
        Dim currentPos As Integer = pnlIn.Left
        If currentPos <> 0 Then
            SlideRight()
        End If
        If pnlIn.Left > 0 Then
            pnlIn.Left = 0
        End If
    End Sub

    ''' <summary>
    ''' Moves the inner panel about 84 pixels left through every intermediate position, which gives
    ''' a visible slide. The loop bounds are fixed from the starting Left.
    ''' </summary>
    Private Sub SlideLeft()
        Dim i As Single
        ' The Single counter is converted to Integer on each pass, so Left changes by whole pixels
        ' along the way.
        For i = pnlIn.Left To pnlIn.Left - 84 Step -0.001
            pnlIn.Left = CType(i, Integer)
        Next

    End Sub

    ''' <summary>
    ''' Jumps straight to the limit offset, where the last columns are in view.
    ''' </summary>
    Private Sub btnRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight.Click
        Dim li_MaxLeft As Integer
        li_MaxLeft = Convert.ToInt32(nudColumns.Value)
        li_MaxLeft = (-84 * li_MaxLeft) + 588
        pnlIn.Left = li_MaxLeft
    End Sub

    ''' <summary>
    ''' Slides one step toward the last column, then clamps at the limit so the panel cannot scroll
    ''' past it.
    ''' </summary>
    Private Sub rptRight_Click() Handles rptRight.Click
        Dim li_MaxLeft As Integer
        li_MaxLeft = Convert.ToInt32(nudColumns.Value)
        li_MaxLeft = (-84 * li_MaxLeft) + 588

        If pnlIn.Left <> li_MaxLeft Then
            SlideLeft()
        End If
        If pnlIn.Left < li_MaxLeft Then
            pnlIn.Left = li_MaxLeft
        End If
    End Sub

    ''' <summary>
    ''' Jumps straight back to the first column.
    ''' </summary>
    Private Sub btnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        pnlIn.Left = 0
    End Sub

    ''' <summary>
    ''' Mirror of SlideLeft: moves the inner panel about 84 pixels right through each intermediate
    ''' position.
    ''' </summary>
    Private Sub SlideRight()
        Dim i As Single
        For i = pnlIn.Left To pnlIn.Left + 84 Step 0.001
            Me.pnlIn.Left = CType(i, Integer)
        Next
    End Sub

    ''' <summary>
    ''' Validation stops at the first problem and shows a message, leaving the form open and nothing
    ''' saved.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'Check for Fixed Width Position problems.
        If lblFixed.Visible = True Then
            Dim lo_RpItem As clsRpItem
            Dim errTitle As String
            Dim errMsg As String
            Dim li_PosCompare As Integer = 0
            Dim li_ColNum As Integer = 0
            Dim li_TotFixedPositions As Integer = 0
            Dim lo_Control As Control

            ' The maximum record length comes from the category's setting, defaulting to "1". Any
            ' other category leaves it at 0.
            Select Case me_Category
                Case cEnumB.ExCategory.Payroll
                    li_TotFixedPositions = mo_Ex.GetSetting("Max Record LengthPy", "1")

                Case cEnumB.ExCategory.Payables
                    li_TotFixedPositions = mo_Ex.GetSetting("Max Record LengthPa", "1")
            End Select

            ' Expects the live items to come in column order 0, 1, 2... and counts them in
            ' li_ColNum. An item on column 2 right after column 0 fails the column check because 1
            ' was expected. Items with no matching drop box are skipped.
            For Each lo_RpItem In mo_RpItemAL
                If lo_RpItem.Status = cEnum.Status.New_or_Edit Then
                    'Find corresponding control
                    For Each lo_Control In Me.pnlIn.Controls
                        If TypeOf lo_Control Is DropBox Then
                            If CType(lo_Control, DropBox).ColNumber = lo_RpItem.ColNumber Then
                                ' Fails when a column was skipped or items are out of column
                                ' order.
                                If li_ColNum <> lo_RpItem.ColNumber Then
                                    errTitle = "New Field Heading"
                                    errMsg = "When adding a new field heading or leaving a field blank, the field heading must have "
                                    errMsg &= "a fixed width position. Every position must be in ascending order." & vbCrLf & vbCrLf
                                    errMsg &= "Click the Fixed Width Setup button and verify the field positions are correct."
                                    MessageBox.Show(errMsg, errTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If
                                'If first position is not one maybe because column is blank
                                If li_PosCompare > lo_RpItem.Id Then
                                    errTitle = "Value Out of Range"
                                    errMsg = "Every fixed width position must be filled in and positions must be in ascending order. " & vbCrLf & vbCrLf
                                    errMsg &= "Click the Fixed Width Setup button and correct the field positions."
                                    MessageBox.Show(errMsg, errTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    Exit Sub
                                End If
                                ' Example: with a maximum of 80, an item at position 85 fails
                                ' here, and the message shows its column one-based.
                                If lo_RpItem.Id > li_TotFixedPositions Then
                                    errTitle = "Value Out of Range"
                                    errMsg = "Column " & lo_RpItem.ColNumber + 1 & "'s field position is greater than the maxium record length." & vbCrLf & vbCrLf
                                    errMsg &= "Click the Fixed Width Setup button and correct the field positions."
                                    MessageBox.Show(errMsg, errTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    Exit Sub
                                End If
                                ' The first column must hold position 0, which the message shows
                                ' to the user as position one.
                                If (lo_RpItem.ColNumber = 0) AndAlso (lo_RpItem.Id <> 0) Then
                                    errTitle = "Invalid Position"
                                    errMsg = "Column 1 must start with a field position of one." & vbCrLf & vbCrLf
                                    errMsg &= "Click the Fixed Width Setup button and correct the field positions."
                                    MessageBox.Show(errMsg, errTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    Exit Sub
                                End If
                                ' Remembers this position so the next item's position cannot be
                                ' smaller. Equal positions still pass: only a strictly smaller
                                ' value fails. Columns 0, 1, 2 at positions 0, 10, 25 within a
                                ' maximum of 80 pass every check.
                                li_PosCompare = lo_RpItem.Id
                                li_ColNum = li_ColNum + 1
                            End If
                        End If
                    Next
                End If
            Next
        End If

        ' SaveHeader must run before the other settings so a refusal can cancel the whole save.
        SaveHeader()
        If mb_HeaderDeclined Then
            Exit Sub
        End If

        ' A category that is neither Payroll nor Payables saves nothing here but still closes with
        ' OK.
        Select Case me_Category
            Case cEnumB.ExCategory.Payroll
                mo_Ex.SaveSetting("Export No Jobs AsPy", CType(cmbNoJobs.SelectedItem, cListItem).Id)
                mo_Ex.SaveSetting("Export No Jobs TextPy", txtNoJobs.Text.Trim)
                mo_Ex.SaveSetting("Sort ItemsPy", CType(cboGroup.SelectedItem, cListItem).Id)
                mo_Ex.SaveSetting("Name FormatPy", CType(cboFullName.SelectedItem, cListItem).Id)
                ' The date format is stored as the list position, unlike the other lists, which
                ' store the selected item's Id.
                mo_Ex.SaveSetting("Date FormatPy", cboPayDate.SelectedIndex)
                mo_Ex.SaveSetting("DelimiterPy", CType(cboDelimiter.SelectedItem, cListItem).Id)
                mo_Ex.SaveSetting("Include AdjustmentsPy", CType(cboAdj.SelectedItem, cListItem).Id)
                mo_Ex.SaveSetting("OtherDelPy", txtDelimiter.Text)
                mo_Ex.SaveSetting("QuotesPy", chkQuotes.Checked)

            Case cEnumB.ExCategory.Payables
                mo_Ex.SaveSetting("Export No Jobs AsPa", CType(cmbNoJobs.SelectedItem, cListItem).Id)
                mo_Ex.SaveSetting("Export No Jobs TextPa", txtNoJobs.Text.Trim)
                ' Stored as the last column index, e.g. 10 columns saves 9. SaveHeader has already
                ' written the same value.
                mo_Ex.SaveSetting("Header CounterPa", Convert.ToInt32(nudColumns.Value) - 1)
                mo_Ex.SaveSetting("Sort ItemsPa", CType(cboGroup.SelectedItem, cListItem).Id)
                mo_Ex.SaveSetting("Name FormatPa", CType(cboFullName.SelectedItem, cListItem).Id)
                mo_Ex.SaveSetting("Date FormatPa", cboPayDate.SelectedIndex)
                mo_Ex.SaveSetting("DelimiterPa", CType(cboDelimiter.SelectedItem, cListItem).Id)
                mo_Ex.SaveSetting("Include AdjustmentsPa", CType(cboAdj.SelectedItem, cListItem).Id)
                mo_Ex.SaveSetting("OtherDelPa", txtDelimiter.Text)
                mo_Ex.SaveSetting("QuotesPa", chkQuotes.Checked)

        End Select
        ' Closing with OK tells the caller the settings were written.
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Writes each live item's column mapping under ms_Key plus the column index. It also sets the
    ''' header counter and two include flags from which items are used.
    ''' </summary>
    Private Sub SaveHeader()
        Dim lo_Control As Control
        Dim lb_7Used As Boolean = False
        Dim lb_8Used As Boolean = False
        Dim lb_DelItems As Boolean = False
        Dim lo_RpItem As clsRpItem
        ' Cleared first so an earlier refusal does not carry over.
        mb_HeaderDeclined = False

        ' Only checks whether any item lies beyond the last column. Deletion waits for the user's
        ' answer.
        For Each lo_RpItem In mo_RpItemAL
            If lo_RpItem.ColNumber > Convert.ToInt32(nudColumns.Value) - 1 Then
                lb_DelItems = True
                Exit For
            End If
        Next

        If lb_DelItems = True Then
            Dim errmsg As String
            errmsg = "Some report items are located outside the column limit.  " & _
                     "These items must either be deleted or moved to locations inside the limits.  " & _
                     "Do you want to delete these items?"

            If MessageBox.Show(errmsg, "Invalid Item Location", MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                mb_HeaderDeclined = True
                Exit Sub
            Else
                ' Out-of-range items stay in the list but are marked Deleted, so the write loop
                ' below skips them.
                For Each lo_RpItem In mo_RpItemAL
                    If lo_RpItem.ColNumber > Convert.ToInt32(nudColumns.Value) - 1 Then
                        lo_RpItem.Status = cEnum.Status.Deleted
                    End If
                Next
            End If
        End If

        ' Every key from ms_Key & 0 to ms_Key & mi_Counter is reset to "0" first, so a column
        ' whose item was removed does not keep its old value.
        For i As Integer = 0 To mi_Counter
            mo_Ex.SaveSetting(ms_Key & i, "0")
        Next i

        ' Only New_or_Edit items that have a drop box on their column are written.
        For Each lo_RpItem In mo_RpItemAL
            If lo_RpItem.Status = cEnum.Status.New_or_Edit Then

                For Each lo_Control In Me.pnlIn.Controls
                    If TypeOf lo_Control Is DropBox Then
                        If CType(lo_Control, DropBox).ColNumber = lo_RpItem.ColNumber Then
                            ' Stored as "IdItem:Id". For example, an item with IdItem 11 and Id 40
                            ' on column 3 writes "11:40" under ms_Key & "3".
                            mo_Ex.SaveSetting(ms_Key & CStr(lo_RpItem.ColNumber), CStr(lo_RpItem.IdItem) & ":" & CStr(lo_RpItem.Id))
                            ' IdItem 11 turns on the check-number flag, and IdItem 252 or 253
                            ' turns on the record-marker flag. Each flag is written as "1" or "0"
                            ' below.
                            If CStr(lo_RpItem.IdItem).Trim = CStr(11).Trim Then
                                lb_7Used = True
                            End If
                            If CStr(lo_RpItem.IdItem).Trim = CStr(252).Trim OrElse CStr(lo_RpItem.IdItem).Trim = CStr(253).Trim Then
                                lb_8Used = True
                            End If
                        End If

                    End If
                Next

            End If
        Next

        ' The header counter is stored as the last column index, e.g. 9 for 10 columns.
        Select Case me_Category
            Case cEnumB.ExCategory.Payroll
                mo_Ex.SaveSetting("Header CounterPy", Convert.ToInt32(nudColumns.Value) - 1)
                If lb_7Used Then
                    mo_Ex.SaveSetting("Include Check NumbersPy", "1")
                Else
                    mo_Ex.SaveSetting("Include Check NumbersPy", "0")
                End If
                If lb_8Used Then
                    mo_Ex.SaveSetting("Include Record MarkerPy", "1")
                Else
                    mo_Ex.SaveSetting("Include Record MarkerPy", "0")
                End If
            ' Any category other than Payroll writes the Pa keys.
            Case Else
                mo_Ex.SaveSetting("Header CounterPa", Convert.ToInt32(nudColumns.Value) - 1)
                If lb_7Used Then
                    mo_Ex.SaveSetting("Include Check NumbersPa", "1")
                Else
                    mo_Ex.SaveSetting("Include Check NumbersPa", "0")
                End If
                If lb_8Used Then
                    mo_Ex.SaveSetting("Include Record MarkerPa", "1")
                Else
                    mo_Ex.SaveSetting("Include Record MarkerPa", "0")
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Marks every item Deleted and calls FillDropBoxes. Nothing is saved until OK is pressed.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Dim lo_RpItem As clsRpItem
        For Each lo_RpItem In mo_RpItemAL
            lo_RpItem.Status = cEnum.Status.Deleted
        Next
        FillDropBoxes()
    End Sub

    ''' <summary>
    ''' Closes with Cancel, and no setting is written from this form.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the event handled stops the default help from also running on F1.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Payroll opens one help topic, and every other category opens the second topic.
    ''' </summary>
    Private Sub ShowHelp()
        Select Case me_Category
            Case cEnumB.ExCategory.Payroll
                cGenB.ShowHelpTopic(fMain, "ExExpandEm_Setup_FileFormat")
            Case Else
                cGenB.ShowHelpTopic(fMain, "ExExpandRc_Setup_FileFormat")
        End Select
    End Sub
#End Region


End Class
