' Lets the user lay out the header columns of an export file by dragging items from two list boxes
' onto a row of drop boxes. LoadHeader reads a saved column count and one "a:b" pair per column
' from mo_Ex settings, or falls back to eight built-in pairs, hands each pair to GetHeaderItem,
' and then repaints through FillDropBoxes. Any drag, whether from a list or from a drop box,
' carries a fresh clsRpItem with a new mi_MaxIndex and Pending status. A drop stamps that item
' with the target's line and column, marks it Used, appends it to mo_RpItemAL and repaints.
' mo_RpItemAL, mi_MaxIndex and mb_FileisFixed are shared by all of these handlers.
Imports RenbeTix.Controls
Imports RenbeTix.Support

Partial Public Class frmExFileFormat_Expand
    Inherits System.Windows.Forms.Form

    '===================================================================

    ' holds definitions of RpItems needed when header row is 0.

    ' ==============================================
    '  methods relating to working with columns of
    '  Category S, A or W.
    ' ==============================================
    Private Sub LoadHeader()

        ' Starts from an empty item list, so items from an earlier load are not painted again by
        ' FillDropBoxes at the end.
        mo_RpItemAL.Clear()
        Dim myPackCounter As Decimal
        ' The FileFormatD category reads the "Py" setting keys and every other category reads the
        ' "Pa" keys; with nothing saved, the counter defaults to -1 and fixed width to "0", which
        ' converts to False.
        If me_Category = cEnumB.ExCategory.FileFormatD Then
            myPackCounter = mo_Ex.GetSetting("Header CounterPy", "-1")
            mb_FileisFixed = mo_Ex.GetSetting("Use Fixed Width FilePy", "0")
        Else
            myPackCounter = mo_Ex.GetSetting("Header CounterPa", "-1")
            mb_FileisFixed = mo_Ex.GetSetting("Use Fixed Width FilePa", "0")
        End If

        ' Same rule as cboDelimiter_SelectedIndexChanged: lblFixed shows only when delimiter index
        ' 4 is selected and the saved file is fixed width.
        If cboDelimiter.SelectedIndex = 4 And mb_FileisFixed Then
            lblFixed.Visible = True
        Else
            lblFixed.Visible = False
        End If
        ' The saved counter is the last zero-based column index. A saved 4 gives 5 columns and
        ' mi_Counter 4, while -1 gives 8 columns and mi_Counter 7, matching the eight entries
        ' UseDefaultHeader adds.
        If myPackCounter = -1 Then ' show default when header counter is -1, yet file is not a blank file
            nudColumns.Value = 8 ' also, make sure defaults are made visible.
            mi_Counter = 7
        Else
            nudColumns.Value = myPackCounter + 1
            mi_Counter = CInt(nudColumns.Value) - 1
        End If
        ' One slot per column, 0 through mi_Counter.
        Dim ai_Index(mi_Counter) As cEnumB.ppExpandExport
        Dim as_Array() As String
        ' The ShiftFixed and SetDropBoxes steps run only when exactly two columns result, before
        ' any column item is loaded.
        If nudColumns.Value = 2 Then
            ShiftFixed()
            SetDropBoxes()
        End If

        ' Restarts the drag counter; each drag start increments it before use, so the first
        ' dragged item gets Index 101.
        mi_MaxIndex = 100

        If myPackCounter = -1 Then
            UseDefaultHeader()
            For i As Integer = 0 To mi_Counter
                Dim as_Val As String = mo_UseDefaultHeaderAL.Item(i)
                ' A pair must split into exactly two parts, or it is replaced by "0:0". For
                ' "202:0" in column 0, GetHeaderItem receives 202, 0 and 0. A non-numeric part
                ' would make CInt throw.
                as_Array = as_Val.Split(":")
                If as_Array.Length <> 2 Then
                    as_Array = "0:0".Split(":")
                End If
                ai_Index(i) = CInt(as_Array(0))
                GetHeaderItem(ai_Index(i), CInt(as_Array(1)), i)
            Next

        Else
            For i As Integer = 0 To mi_Counter
                ' Each column has its own key, ms_Key followed by the column number, so column 3
                ' reads ms_Key & "3"; a missing key yields "0:0".
                Dim as_Val As String = mo_Ex.GetSetting(ms_Key & i, "0:0")
                as_Array = as_Val.Split(":")
                If as_Array.Length <> 2 Then
                    as_Array = "0:0".Split(":")
                End If
                ai_Index(i) = CInt(as_Array(0))
                GetHeaderItem(ai_Index(i), CInt(as_Array(1)), i)
            Next
        End If

        ' Runs once, after every column has been handed to GetHeaderItem.
        FillDropBoxes()

    End Sub

    ''' <summary>
    ''' Rebuilds the eight default pairs in column order, each with a second part of 0; clearing
    ''' first keeps the list at exactly eight entries on repeated loads.
    ''' </summary>
    Private Sub UseDefaultHeader()
        mo_UseDefaultHeaderAL.clear
        mo_UseDefaultHeaderAL.Add(CStr(202) & ":0")
        mo_UseDefaultHeaderAL.Add(CStr(10) & ":0")
        mo_UseDefaultHeaderAL.Add(CStr(1) & ":0")
        mo_UseDefaultHeaderAL.Add(CStr(6) & ":0")
        mo_UseDefaultHeaderAL.Add(CStr(7) & ":0")
        mo_UseDefaultHeaderAL.Add(CStr(2) & ":0")
        mo_UseDefaultHeaderAL.Add(CStr(11) & ":0")
        mo_UseDefaultHeaderAL.Add(CStr(100) & ":0")

    End Sub
    ''' <summary>
    ''' Drags a new clsRpItem built from the clicked row rather than the row's own object, so the
    ''' drop's changes to line, column and status never touch the list entry. Only Abbreviation,
    ''' Family and IdItem are copied.
    ''' </summary>
    Private Sub lst_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstEm.MouseDown, lstPayroll.MouseDown
        '===========================================
        ' ListBox/ListView to list Control MouseDown handler.
        ' NOTE: sender is recast as object to gain access
        ' to selected index.
        '===========================================
        Dim li_Index As Integer
        Dim lo_Box As ListBox
        lo_Box = CType(sender, ListBox)
        With lo_Box
            ' IndexFromPoint returns -1 when the click is not on an item, and then no drag starts.
            li_Index = .IndexFromPoint(New System.Drawing.Point(e.X, e.Y))
            If li_Index >= 0 Then
                .SetSelected(li_Index, True)
                ' Gives every dragged item its own Index; DropBox_DragDrop and DragBox_MouseDown
                ' find items in mo_RpItemAL by this value.
                mi_MaxIndex += 1
                Dim lo_Return As DataObject
                Dim lo_RpItem As clsRpItem
                Dim lo_OldRpItem As clsRpItem
                lo_OldRpItem = .Items(li_Index)
                lo_RpItem = New clsRpItem
                With lo_RpItem
                    .Abbreviation = lo_OldRpItem.Abbreviation
                    .Family = lo_OldRpItem.Family
                    .IdItem = lo_OldRpItem.IdItem
                    .Index = mi_MaxIndex
                    .Status = cEnum.Status.Pending
                    lo_Return = New DataObject(RpItemFormat.Name, lo_RpItem)
                    ' DoDragDrop does not return until the drag ends, so any DragDrop handler runs
                    ' before this method finishes.
                    lo_Box.DoDragDrop(lo_Return, DragDropEffects.Copy)
                End With
            End If
        End With
    End Sub
    ''' <summary>
    ''' The target box's current item, found by Index, goes back to Pending so it stops being
    ''' painted. The dropped item takes the box's line and column, becomes Used and is appended. The
    ''' replaced item stays in the list with Pending status.
    ''' </summary>
    Private Sub DropBox_DragDrop(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.DragEventArgs) _
            Handles drp00.DragDrop, drp01.DragDrop, _
              drp02.DragDrop, drp03.DragDrop, drp04.DragDrop, _
                drp05.DragDrop, drp06.DragDrop, drp07.DragDrop, _
                  drp08.DragDrop, drp09.DragDrop, drp10.DragDrop, _
                    drp11.DragDrop, drp12.DragDrop, drp13.DragDrop, _
                      drp14.DragDrop, drp15.DragDrop, drp16.DragDrop, drp17.DragDrop, _
                        drp18.DragDrop, drp19.DragDrop, drp20.DragDrop, drp21.DragDrop, drp22.DragDrop, _
                          drp23.DragDrop, drp24.DragDrop, drp25.DragDrop, drp26.DragDrop, drp27.DragDrop, _
                             drp28.DragDrop, drp29.DragDrop, drp30.DragDrop, drp31.DragDrop, drp32.DragDrop, drp33.DragDrop, drp34.DragDrop, drp35.DragDrop
        Dim lo_RpItem As New clsRpItem
        Dim lo_DropBox As DropBox
        lo_DropBox = CType(sender, DropBox)
        For Each lo_RpItem In mo_RpItemAL
            If lo_RpItem.Index = lo_DropBox.RpItem.Index Then
                lo_RpItem.Status = cEnum.Status.Pending
                Exit For
            End If
        Next
        lo_RpItem = CType(e.Data.GetData(RpItemFormat.Name), clsRpItem)
        lo_RpItem.LinNumber = lo_DropBox.LinNumber
        lo_RpItem.ColNumber = lo_DropBox.ColNumber
        lo_RpItem.Status = cEnum.Status.Used
        mo_RpItemAL.Add(lo_RpItem)
        FillDropBoxes()

    End Sub
    ''' <summary>
    ''' Accepts only data in RpItemFormat.Name, so drops of anything else are refused.
    ''' </summary>
    Private Sub DragBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
            Handles drp00.DragEnter, drp01.DragEnter, _
              drp02.DragEnter, drp03.DragEnter, drp04.DragEnter, _
                drp05.DragEnter, drp06.DragEnter, drp07.DragEnter, _
                  drp08.DragEnter, drp09.DragEnter, drp10.DragEnter, _
                    drp11.DragEnter, drp12.DragEnter, drp13.DragEnter, _
                      drp14.DragEnter, drp15.DragEnter, drp16.DragEnter, drp17.DragEnter, _
                        drp18.DragEnter, drp19.DragEnter, drp20.DragEnter, drp21.DragEnter, drp22.DragEnter, _
                          drp23.DragEnter, drp24.DragEnter, drp25.DragEnter, drp26.DragEnter, drp27.DragEnter, _
                             drp28.DragEnter, drp29.DragEnter, drp30.DragEnter, drp31.DragEnter, drp32.DragEnter, drp33.DragEnter, drp34.DragEnter, drp35.DragEnter
        If e.Data.GetDataPresent(RpItemFormat.Name) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Moves an item out of a drop box by dragging a copy that includes Title and carries a new
    ''' Index. The original is set to Pending and the box is cleared before the drag starts. A
    ''' release outside any drop box adds nothing, so the column ends up empty; a release back on
    ''' the same box adds the copy again.
    ''' </summary>
    Private Sub DragBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
     Handles drp00.MouseDown, drp01.MouseDown, _
              drp02.MouseDown, drp03.MouseDown, drp04.MouseDown, _
                drp05.MouseDown, drp06.MouseDown, drp07.MouseDown, _
                  drp08.MouseDown, drp09.MouseDown, drp10.MouseDown, _
                    drp11.MouseDown, drp12.MouseDown, drp13.MouseDown, _
                      drp14.MouseDown, drp15.MouseDown, drp16.MouseDown, drp17.MouseDown, _
                        drp18.MouseDown, drp19.MouseDown, drp20.MouseDown, drp21.MouseDown, drp22.MouseDown, _
                          drp23.MouseDown, drp24.MouseDown, drp25.MouseDown, drp26.MouseDown, drp27.MouseDown, _
                             drp28.MouseDown, drp29.MouseDown, drp30.MouseDown, drp31.MouseDown, drp32.MouseDown, drp33.MouseDown, drp34.MouseDown, drp35.MouseDown

        Dim lo_DropBox As DropBox
        Dim lo_RpItem As clsRpItem
        lo_DropBox = CType(sender, DropBox)
        mi_MaxIndex += 1
        Dim lo_Return As DataObject
        Dim lo_Temp As clsRpItem = New clsRpItem
        lo_Temp.Family = lo_DropBox.RpItem.Family
        lo_Temp.IdItem = lo_DropBox.RpItem.IdItem
        lo_Temp.Title = lo_DropBox.RpItem.Title
        lo_Temp.Abbreviation = lo_DropBox.RpItem.Abbreviation
        lo_Temp.Index = mi_MaxIndex
        lo_Temp.Status = cEnum.Status.Pending
        For Each lo_RpItem In mo_RpItemAL
            If lo_RpItem.Index = lo_DropBox.RpItem.Index Then
                lo_RpItem.Status = cEnum.Status.Pending
                Exit For
            End If
        Next
        lo_DropBox.RpItem = New clsRpItem
        lo_Return = New DataObject(RpItemFormat.Name, lo_Temp)
        lo_DropBox.DoDragDrop(lo_Return, DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' First blanks every DropBox on pnlIn, then gives each Used item to the box with the same
    ''' ColNumber, ignoring LinNumber. When two Used items share a column, the one later in
    ''' mo_RpItemAL wins; with column-3 items at positions 2 and 5, the box shows the item at
    ''' position 5.
    ''' </summary>
    Private Sub FillDropBoxes()

        Dim lo_Control As Control
        Dim lo_RpItem As clsRpItem
        For Each lo_Control In pnlIn.Controls
            If TypeOf lo_Control Is DropBox Then
                CType(lo_Control, DropBox).RpItem = New clsRpItem
            End If
        Next

        For Each lo_RpItem In mo_RpItemAL
            If lo_RpItem.Status = cEnum.Status.Used Then
                For Each lo_Control In pnlIn.Controls
                    If TypeOf lo_Control Is DropBox Then
                        If CType(lo_Control, DropBox).ColNumber = lo_RpItem.ColNumber Then
                            CType(lo_Control, DropBox).RpItem = lo_RpItem
                        End If
                    End If
                Next
            End If
        Next

    End Sub

    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles nudColumns.KeyPress, lstPayroll.KeyPress, lstEm.KeyPress, cboGroup.KeyPress
        ' Enter moves focus as Tab would, but only when the user's TabOnEnter setting is on;
        ' marking it handled stops the control from acting on Enter itself.
        If (Convert.ToInt32(e.KeyChar) = Keys.Enter) And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

    End Sub

    Private Sub cboDelimiter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDelimiter.SelectedIndexChanged
        ' Index 5 shows txtDelimiter. Index 4 enables btnFixed and shows lblFixed only for a
        ' fixed-width file; any other index disables btnFixed and hides lblFixed.
        If cboDelimiter.SelectedIndex = 5 Then
            txtDelimiter.Visible = True
        Else
            txtDelimiter.Visible = False
        End If
        If cboDelimiter.SelectedIndex = 4 Then
            btnFixed.Enabled = True
            If mb_FileisFixed = True Then
                lblFixed.Visible = True
            End If
        Else
            btnFixed.Enabled = False
            lblFixed.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Appends 15 name-format choices, each a cListItem holding its display text and its enum value
    ''' as an integer, and shows each one's Display member. The combo is not cleared first, so a
    ''' second call duplicates every entry.
    ''' </summary>
    Private Sub FillNameCombo(ByVal ao_Cbo As ComboBox)
        With ao_Cbo
            .DisplayMember = "Display"
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.Title), _
                CInt(cEnum.FormatName.Title)))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.Abbreviation), _
                CInt(cEnum.FormatName.Abbreviation)))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.FirstInitial), _
                CInt(cEnum.FormatName.FirstInitial)))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.First), _
                CInt(cEnum.FormatName.First)))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.Last), _
                CInt(cEnum.FormatName.Last)))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.SSN), _
                CInt(cEnum.FormatName.SSN)))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.IdEmployee), _
                CInt(cEnum.FormatName.IdEmployee)))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.C1), _
                CInt(cEnum.FormatName.C1)))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.C2), _
                CInt(cEnum.FormatName.C2)))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.C3), _
                CInt(cEnum.FormatName.C3)))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.C4), _
                CInt(cEnum.FormatName.C4)))
            ' The only choice whose text is a literal rather than a FormatNameAsString result.
            .Items.Add(New cListItem("Last First M.", CInt(cEnum.FormatName.LastFirstM)))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.Status), _
                CInt(cEnum.FormatName.Status)))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.HourHrs), _
                CInt(cEnum.FormatName.HourHrs)))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.SickHrs), _
                CInt(cEnum.FormatName.SickHrs)))
        End With

    End Sub

End Class
