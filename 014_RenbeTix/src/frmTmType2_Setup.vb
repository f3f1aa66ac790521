' Lets the user lay out timesheet report columns by dragging income items from two list boxes onto
' a row of drop boxes, then saves that layout. On load the form builds a global report controller
' for the timesheet. It fills an hourly/piece/sales list and an amount list from active income
' rows, and shows the controller's active items in the drop boxes. Dragging from a list creates a
' copy marked Deleted that becomes Active only when dropped, while dragging from a drop box moves
' the existing item. All edits go to the controller's RpItemAL in memory and are written only by
' Save in the OK handler, which also stores the column count and the days-displayed setting.
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Controls

Public Class frmTmType2_Setup

    ''' <summary>
    ''' The mode picks the layout: D modes hide the days group and make the form 368 pixels tall,
    ''' and G modes show it at 436. A mode in neither list keeps the designer's visibility and
    ''' height.
    ''' </summary>
    Public Sub New(ByVal ae_Mode As TGeneral.ppTmMode)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        me_Mode = ae_Mode
        Select Case ae_Mode
            Case TGeneral.ppTmMode.DHourly_Mode, TGeneral.ppTmMode.DPiece_Mode, TGeneral.ppTmMode.DSales_Mode, TGeneral.ppTmMode.DOther_Mode
                grpDays.Visible = False
                Me.Height = 368
            Case TGeneral.ppTmMode.GHourly_Mode, TGeneral.ppTmMode.GPiece_Mode, TGeneral.ppTmMode.GSales_Mode, TGeneral.ppTmMode.GOther_Mode
                grpDays.Visible = True
                Me.Height = 436
        End Select

    End Sub

    ''' <summary>
    ''' Kept so ShowHelp can pick the help topic that matches the mode passed to the constructor.
    ''' </summary>
    Private me_Mode As TGeneral.ppTmMode
    ''' <summary>
    ''' Counter for the Index of items created by dragging from the lists. Load sets it to 100 and
    ''' each list drag increments it before use, so the first new item gets 101, the next 102, and
    ''' so on.
    ''' </summary>
    Private mi_MaxIndex As Integer

    ''' <summary>
    ''' The format's Name is the key used both to pack the dragged clsRpItem and to test and unpack
    ''' it in the drop handlers, so drags carrying other data are refused.
    ''' </summary>
    Private RpItemFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' No Save is called, so layout changes made in this session are not written; they remain
        ' only in the in-memory go_RpController.RpItemAL.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmTmType2_Setup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ol_Cmd As OleDbCommand
        Dim ol_Reader As OleDbDataReader
        Dim lo_RpItem As clsRpItem

        Cursor.Current = Cursors.WaitCursor
        ' Replaces the global controller each time the form loads; every handler below reads and
        ' changes its RpItemAL.
        go_RpController = New clsRpController(Support.cEnumR.RpIdentifier.Timesheet, "**", 0, Nothing)
        With go_RpController
            .FillRpItems(True)
            ' ColumnsPerPage is kept one less than the count shown, so a stored 4 shows 5 columns;
            ' OK writes back Value - 1.
            nudColumns.Value = .ColumnsPerPage + 1

            'Fill Incomes List Boxes
            ol_Cmd = New OleDbCommand
            ol_Cmd.Connection = go_Company.Connection
            ' Calculation codes 1, 2, 6 and 7 feed the hourly list, and codes 3, 4 and 5 feed the
            ' amount list below; both lists follow ListPosition.
            ol_Cmd.CommandText = "SELECT Id, Title, Abbreviation, " _
                & "Calculation FROM aCoInc WHERE Status = 1" _
                & " AND (Calculation = 1" _
                & " OR Calculation = 2" _
                & " OR Calculation = 6" _
                & " OR Calculation = 7" & ")" _
                & " ORDER BY ListPosition"
            ol_Reader = ol_Cmd.ExecuteReader
            lstHourly.Items.Clear()
            lstHourly.DisplayMember = "Title"
            Do While ol_Reader.Read()
                lo_RpItem = New clsRpItem
                lo_RpItem.Title = CStr(ol_Reader.Item("Title"))
                ' The query limits Calculation to 1, 2, 6 and 7, so one case always matches, and
                ' codes 1 and 7 both become hourly items. The CR/LF puts the unit word on a second
                ' line under the abbreviation.
                Select Case CInt(ol_Reader("Calculation"))
                    Case 1, 7
                        lo_RpItem.Abbreviation = CStr(ol_Reader.Item("Abbreviation")) & Chr(13) & Chr(10) & "Hours"
                        lo_RpItem.Family = Support.cEnumB.RpItemFamily.Incomes_Hourly
                    Case 2
                        lo_RpItem.Abbreviation = CStr(ol_Reader.Item("Abbreviation")) & Chr(13) & Chr(10) & "Pieces"
                        lo_RpItem.Family = Support.cEnumB.RpItemFamily.Incomes_Piecework
                    Case 6
                        lo_RpItem.Abbreviation = CStr(ol_Reader.Item("Abbreviation")) & Chr(13) & Chr(10) & "Sales"
                        lo_RpItem.Family = Support.cEnumB.RpItemFamily.Incomes_Sales
                End Select
                lo_RpItem.IdItem = CShort(ol_Reader.Item("Id"))
                lstHourly.Items.Add(lo_RpItem)
            Loop
            ' The reader must be closed before the same command and connection run the second
            ' query.
            ol_Reader.Close()

            ol_Cmd.CommandText = "SELECT Id, Title, Abbreviation, " _
                & "Calculation FROM aCoInc WHERE Status = 1" _
                & " AND (Calculation = 5" _
                & " OR Calculation = 4" _
                & " OR Calculation = 3" & ")" _
                & " ORDER BY ListPosition"
            ol_Reader = ol_Cmd.ExecuteReader
            lstAmount.Items.Clear()
            lstAmount.DisplayMember = "Title"
            Do While ol_Reader.Read()
                lo_RpItem = New clsRpItem
                lo_RpItem.Title = CStr(ol_Reader.Item("Title"))
                lo_RpItem.Abbreviation = CStr(ol_Reader.Item("Abbreviation")) & Chr(13) & Chr(10) & "Amount"
                lo_RpItem.Family = Support.cEnumB.RpItemFamily.Incomes_Amount
                lo_RpItem.IdItem = CShort(ol_Reader.Item("Id"))
                lstAmount.Items.Add(lo_RpItem)
            Loop
            ol_Reader.Close()

            .FillRpItems(True)
            Me.mi_MaxIndex = 100

            Me.FillDropBoxes()
            ' The days-displayed setting is read as a string with "5" passed as the default value,
            ' and OK writes the same key back.
            Me.nud.Value = CInt(go_Company.GetSetting("Timesheet", "Type-2 Days Displayed", "5"))
        End With
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub SetDropBoxes()
        Dim llm_DropBoxEnabled(2, 11) As Boolean
        Dim llm_DropBoxColor(2, 11) As Color
        Dim li_LMax As Int32
        Dim li_CMax As Int32
        Dim li_Lin As Int32
        Dim li_Col As Int32

        li_CMax = System.Convert.ToInt32(nudColumns.Value) - 1

        For li_Lin = 0 To 2
            For li_Col = 0 To 11
                If li_Lin <= li_LMax And li_Col <= li_CMax Then
                    llm_DropBoxEnabled(li_Lin, li_Col) = True
                    llm_DropBoxColor(li_Lin, li_Col) = Color.FromKnownColor(KnownColor.Window)
                Else
                    llm_DropBoxEnabled(li_Lin, li_Col) = False
                    llm_DropBoxColor(li_Lin, li_Col) = Color.FromKnownColor(KnownColor.Control)
                End If
            Next
        Next

        Me.drp0.BackColor = llm_DropBoxColor(0, 0)
        Me.drp0.AllowDrop = llm_DropBoxEnabled(0, 0)
        Me.drp1.BackColor = llm_DropBoxColor(0, 1)
        Me.drp1.AllowDrop = llm_DropBoxEnabled(0, 1)
        Me.drp2.BackColor = llm_DropBoxColor(0, 2)
        Me.drp2.AllowDrop = llm_DropBoxEnabled(0, 2)
        Me.drp3.BackColor = llm_DropBoxColor(0, 3)
        Me.drp3.AllowDrop = llm_DropBoxEnabled(0, 3)
        Me.drp4.BackColor = llm_DropBoxColor(0, 4)
        Me.drp4.AllowDrop = llm_DropBoxEnabled(0, 4)
        Me.drp5.BackColor = llm_DropBoxColor(0, 5)
        Me.drp5.AllowDrop = llm_DropBoxEnabled(0, 5)
        Me.drp6.BackColor = llm_DropBoxColor(0, 6)
        Me.drp6.AllowDrop = llm_DropBoxEnabled(0, 6)
        Me.drp7.BackColor = llm_DropBoxColor(0, 7)
        Me.drp7.AllowDrop = llm_DropBoxEnabled(0, 7)
    End Sub

    ''' <summary>
    ''' Runs on nudColumns changes, so the drop boxes follow the column count at once; items already
    ''' placed beyond the limit stay until OK checks them.
    ''' </summary>
    Private Sub nudLines_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged
        Me.SetDropBoxes()
    End Sub

    ''' <summary>
    ''' First blanks every DropBox that is a direct child of the form with an empty clsRpItem. It
    ''' then gives each box the active item whose ColNumber equals its own; LinNumber is not
    ''' compared. If two active items share a column, the one later in RpItemAL is shown. Deleted
    ''' items are skipped, which is how a removal shows on screen.
    ''' </summary>
    Private Sub FillDropBoxes()
        Dim ltl_Dropbox As Control
        Dim lo_RpItem As clsRpItem

        For Each ltl_Dropbox In Me.Controls
            If TypeOf ltl_Dropbox Is DropBox Then
                CType(ltl_Dropbox, DropBox).RpItem = New clsRpItem
            End If
        Next

        For Each lo_RpItem In go_RpController.RpItemAL
            If lo_RpItem.Status = cEnum.Status.Active Then
                For Each ltl_Dropbox In Me.Controls
                    If TypeOf ltl_Dropbox Is DropBox Then
                        If CType(ltl_Dropbox, DropBox).ColNumber = lo_RpItem.ColNumber Then
                            CType(ltl_Dropbox, DropBox).RpItem = lo_RpItem
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub lst_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles lstAmount.MouseDown, lstHourly.MouseDown
        Dim lo_ListBox As ListBox
        Dim li_Idx As Int32
        Dim lo_RpItem As clsRpItem
        Dim lo_RpItemOrg As clsRpItem
        Dim lo_DataObject As DataObject

        lo_ListBox = CType(sender, ListBox)
        li_Idx = lo_ListBox.IndexFromPoint(New Point(e.X, e.Y))
        ' IndexFromPoint gives a negative index when the click is not on an item, and then no drag
        ' starts.
        If li_Idx >= 0 Then
            lo_ListBox.SetSelected(li_Idx, True)
            Me.mi_MaxIndex += 1
            lo_RpItemOrg = CType(lo_ListBox.Items(li_Idx), clsRpItem)

            ' A new object is built instead of dragging the list entry, so the list keeps its
            ' entry and each drop adds a separate item; Title is not copied.
            lo_RpItem = New clsRpItem
            lo_RpItem.Abbreviation = lo_RpItemOrg.Abbreviation
            lo_RpItem.Family = lo_RpItemOrg.Family
            lo_RpItem.IdItem = lo_RpItemOrg.IdItem
            lo_RpItem.RpIdentifier = go_RpController.Identifier

            lo_RpItem.Index = Me.mi_MaxIndex
            ' The copy stays Deleted until a drop makes it Active; if the drag is cancelled it is
            ' never added to RpItemAL.
            lo_RpItem.Status = cEnum.Status.Deleted

            lo_DataObject = New DataObject(Me.RpItemFormat.Name, lo_RpItem)
            ' DoDragDrop does not return until the drag ends.
            lo_ListBox.DoDragDrop(lo_DataObject, DragDropEffects.Copy)
        End If
    End Sub

    Private Sub DragBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp1.DragEnter, drp2.DragEnter, drp3.DragEnter, drp4.DragEnter, drp5.DragEnter, drp6.DragEnter, drp7.DragEnter, drp0.DragEnter
        If e.Data.GetDataPresent(Me.RpItemFormat.Name) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' The RpItemAL entry whose Index equals the target box's current item is marked Deleted first,
    ''' and then the dropped item takes the box's line and column and becomes Active. Because of
    ''' this order, an item dropped back onto its own box is first marked Deleted by the loop and
    ''' then set Active again.
    ''' </summary>
    Private Sub DropBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp1.DragDrop, drp2.DragDrop, drp3.DragDrop, drp4.DragDrop, drp5.DragDrop, drp6.DragDrop, drp7.DragDrop, drp0.DragDrop
        Dim lo_DropBox As DropBox
        Dim lo_RpItemOrg As New clsRpItem
        Dim lo_RpItem As clsRpItem

        lo_DropBox = CType(sender, DropBox)
        For Each lo_RpItemOrg In go_RpController.RpItemAL
            If lo_RpItemOrg.Index = lo_DropBox.RpItem.Index Then
                lo_RpItemOrg.Status = cEnum.Status.Deleted
                Exit For
            End If
        Next
        lo_RpItem = CType(e.Data.GetData(Me.RpItemFormat.Name), clsRpItem)
        lo_RpItem.LinNumber = lo_DropBox.LinNumber
        lo_RpItem.ColNumber = lo_DropBox.ColNumber
        lo_RpItem.Status = cEnum.Status.Active
        lo_RpItem.RpIdentifier = go_RpController.Identifier
        ' An item dragged from another drop box is already in RpItemAL and is only moved; a copy
        ' dragged from a list is added here.
        If Not go_RpController.RpItemAL.Contains(lo_RpItem) Then
            go_RpController.RpItemAL.Add(lo_RpItem)
        End If
        Me.FillDropBoxes()
    End Sub

    ''' <summary>
    ''' The item in this box is marked Deleted and the box is blanked before the drag. Dropping on
    ''' another box reactivates it there, while dropping anywhere else leaves it Deleted and so
    ''' removes it from the layout.
    ''' </summary>
    Private Sub DragBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drp1.MouseDown, drp2.MouseDown, drp3.MouseDown, drp4.MouseDown, drp5.MouseDown, drp6.MouseDown, drp7.MouseDown, drp0.MouseDown
        Dim lo_DropBox As DropBox
        Dim lo_RpItem As clsRpItem
        Dim lo_DataObject As DataObject
        Dim lo_Found As clsRpItem = Nothing

        lo_DropBox = CType(sender, DropBox)
        For Each lo_RpItem In go_RpController.RpItemAL
            If lo_RpItem.Index = lo_DropBox.RpItem.Index Then
                lo_RpItem.Status = cEnum.Status.Deleted
                lo_Found = lo_RpItem
                Exit For
            End If
        Next
        ' A box whose Index matches no item in RpItemAL has nothing to drag.
        If lo_Found Is Nothing Then Exit Sub
        lo_DropBox.RpItem = New clsRpItem
        lo_DataObject = New DataObject(Me.RpItemFormat.Name, lo_Found)
        lo_DropBox.DoDragDrop(lo_DataObject, DragDropEffects.Copy)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lo_RpItem As clsRpItem
        Dim lb_Invalid As Boolean = False

        For Each lo_RpItem In go_RpController.RpItemAL
            ' Valid columns run from 0 to nudColumns - 1; with 4 columns, an active item at
            ' ColNumber 5 fails this check.
            If lo_RpItem.Status = cEnum.Status.Active And lo_RpItem.ColNumber > System.Convert.ToInt32(nudColumns.Value) - 1 Then
                lb_Invalid = True
                Exit For
            End If
        Next
        If lb_Invalid Then
            Dim ls_Message As String
            ls_Message = "Some items are located outside the column limit.  " & _
            "These items must either be deleted or moved to locations inside the limits." & _
            "  Do you want to delete these items?"
            If MessageBox.Show(ls_Message, "Invalid Item Location", MessageBoxButtons.YesNo, _
            MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                ' Answering No returns without closing, so the user can move the items instead.
                Exit Sub
            End If
            ' Every item beyond the limit is marked Deleted, whatever its current status.
            For Each lo_RpItem In go_RpController.RpItemAL
                If lo_RpItem.ColNumber > System.Convert.ToInt32(nudColumns.Value) - 1 Then
                    lo_RpItem.Status = cEnum.Status.Deleted
                End If
            Next
        End If

        With go_RpController
            ' The count is converted back to its stored form (count - 1) before Save, and
            ' FillRpItems then reloads the controller's items.
            .ColumnsPerPage = System.Convert.ToInt32(nudColumns.Value) - 1
            .Save()
            .FillRpItems(True)
        End With
        go_Company.SaveSetting("Timesheet", "Type-2 Days Displayed", CStr(Me.nud.Value))
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Dim lo_RpItem As clsRpItem

        ' Items are only marked Deleted here; nothing is written unless OK's Save runs.
        For Each lo_RpItem In go_RpController.RpItemAL
            lo_RpItem.Status = cEnum.Status.Deleted
        Next
        Me.FillDropBoxes()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Me.ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Setting Handled stops the event from going further once the form's own topic is shown.
        hlpevent.Handled = True
        Me.ShowHelp()
    End Sub

    ''' <summary>
    ''' The topic follows the D or G group of the mode; a mode in neither group shows no help.
    ''' </summary>
    Private Sub ShowHelp()
        Select Case Me.me_Mode
            Case TGeneral.ppTmMode.DHourly_Mode, TGeneral.ppTmMode.DPiece_Mode, TGeneral.ppTmMode.DSales_Mode, TGeneral.ppTmMode.DOther_Mode
                Support.cGenB.ShowHelpTopic(modMain.fMain, "Tm_ModeD")
            Case TGeneral.ppTmMode.GHourly_Mode, TGeneral.ppTmMode.GPiece_Mode, TGeneral.ppTmMode.GSales_Mode, TGeneral.ppTmMode.GOther_Mode
                Support.cGenB.ShowHelpTopic(modMain.fMain, "Tm_ModeG")
        End Select
    End Sub
End Class
