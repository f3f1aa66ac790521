' Lets the user view, add, edit, delete and reorder the active master bill items in
' aMasterBillItem, and choose whether they are listed alphabetically. Load reads the alphabetical
' flag from aInvOpt, then Fill_MasterList queries the items and builds the ListView. Each item's
' Id is kept as text in sub-item 2, which the delete, modify and save code read back. Up and down
' moves only rearrange the ListView and set mb_frmDirty. The order reaches the database when OK,
' or Yes at the close prompt, writes each row's index as ListPosition. Every database step opens
' the shared go_Program.Connection and closes it in a Finally block.
Option Strict On
Option Explicit On 

Imports System.Math
Imports System.ComponentModel
Imports System.Data.OleDb

Public Class frmMastBillItmSetup

    Private mi_IdSelected As Integer
    ''' <summary>
    ''' Set by up/down moves and the sort checkbox, cleared after load, a successful OK or Cancel,
    ''' and tested by the Closing handler to decide whether to offer a save.
    ''' </summary>
    Private mb_frmDirty As Boolean = False 'used when user wants to do a lot of movement without having to save every time

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Makes this form a child window of the main MDI form.
        Me.MdiParent = modMain.fMain
    End Sub

    Private Sub frm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If mb_frmDirty Then
            Dim result As DialogResult = MessageBox.Show("Would you like to save changes to the sort order?", "Save", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            ' The flag is cleared before the answer is acted on, so closing from inside this
            ' handler does not ask again; Cancel and a failed save restore it.
            mb_frmDirty = False
            If result = DialogResult.Yes Then
                Try
                    go_Program.Connection.Open()
                    Dim cmdUpdate As OleDbCommand = New OleDbCommand
                    cmdUpdate.Connection = go_Program.Connection
                    Dim c As Integer
                    Dim LvItem As ListViewItem
                    For c = 0 To LvMst.Items.Count - 1
                        LvItem = CType(LvMst.Items(c), ListViewItem)
                        ' Only the list order is saved here, with each row's index as
                        ' ListPosition; the alphabetical option is written only by OK.
                        cmdUpdate.CommandText = "UPDATE aMasterBillItem SET ListPosition = " & CStr(c) & " WHERE Id = ?"
                        cmdUpdate.Parameters.Clear()
                        cmdUpdate.Parameters.AddWithValue("@Id", CInt(LvItem.SubItems(2).Text))
                        cmdUpdate.ExecuteNonQuery()
                    Next
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    mb_frmDirty = True
                    ' Keeps the form open after a failed save, with the flag restored so the next
                    ' close asks again.
                    e.Cancel = True
                    Exit Sub
                Finally
                    If go_Program.Connection.State = ConnectionState.Open Then
                        go_Program.Connection.Close()
                    End If
                End Try
                Me.Close()
            ElseIf result = DialogResult.No Then
                Me.Close()
            Else
                'the user selected cancel - do not close
                mb_frmDirty = True
                e.Cancel = True
            End If

        Else
            'Do nothing
        End If

    End Sub

    Private Sub frmMastBillItmSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cn As OleDbConnection = go_Program.Connection
        Try
            cn.Open()
            Dim cmdSel As OleDbCommand = New OleDbCommand
            cmdSel.Connection = cn
            ' ExecuteScalar returns the first row's MastBillSortABC, and CBool treats any nonzero
            ' value as checked; the CheckedChanged this raises does nothing because the list is
            ' still empty.
            cmdSel.CommandText = "SELECT MastBillSortABC FROM aInvOpt"
            chkAlpha.Checked = CBool(cmdSel.ExecuteScalar)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
        Fill_MasterList()
        ' Ensures the freshly loaded form starts with no unsaved changes.
        mb_frmDirty = False
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Try
            go_Program.Connection.Open()
            Dim cmdUpdate As OleDbCommand = New OleDbCommand
            cmdUpdate.Connection = go_Program.Connection
            Dim c As Integer
            Dim LvItem As ListViewItem
            'first the list positions
            For c = 0 To LvMst.Items.Count - 1
                LvItem = CType(LvMst.Items(c), ListViewItem)
                ' Rows are numbered from zero in displayed order, so the third row gets
                ' ListPosition 2, the value the non-alphabetical query sorts by.
                cmdUpdate.CommandText = "UPDATE aMasterBillItem SET ListPosition = " & CStr(c) & " WHERE Id = ?"
                cmdUpdate.Parameters.Clear()
                cmdUpdate.Parameters.AddWithValue("@Id", CInt(LvItem.SubItems(2).Text))
                cmdUpdate.ExecuteNonQuery()
            Next
            'now the invopt bit
            cmdUpdate = New OleDbCommand
            cmdUpdate.Connection = go_Program.Connection
            Dim i_val As Integer
            ' Stored as 1 or 0 in every row of aInvOpt, since the update has no WHERE clause.
            If chkAlpha.Checked Then
                i_val = 1
            Else
                i_val = 0
            End If
            cmdUpdate.CommandText = "UPDATE aInvOpt SET MastBillSortABC = " & CStr(i_val)
            cmdUpdate.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' On failure the form stays open and the dirty flag is unchanged, so the user can
            ' retry or be asked again on close.
            Exit Sub
        Finally
            If go_Program.Connection.State = ConnectionState.Open Then
                go_Program.Connection.Close()
            End If
        End Try
        ' Cleared before closing so the Closing handler does not offer to save again.
        mb_frmDirty = False
        Me.Close()
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        Dim frm As frmMastItmAdd
        Dim o_MasInvItm As New clsMasInvItm
        ' The add form opens only when clsCMain.ClearAllForms returns True, with this form pushed
        ' on go_FormStack first.
        If clsCMain.ClearAllForms() Then
            frm = New frmMastItmAdd(o_MasInvItm)
            go_FormStack.Push(Me)
            frm.Show()
        End If
        ' Show does not wait for the add form, so this refill runs right after it opens and
        ' reloads the order from the database.
        Fill_MasterList()
    End Sub

    Private Sub Fill_MasterList()
        Dim dt As DataTable = Nothing
        Try
            go_Program.Connection.Open()

            Dim cmdSel As OleDbCommand = New OleDbCommand
            cmdSel.Connection = go_Program.Connection
            ' Alphabetical mode sorts by title and ignores ListPosition; only rows with Active
            ' status appear, so deleted items drop out.
            If chkAlpha.Checked Then
                cmdSel.CommandText = "SELECT * FROM aMasterBillItem WHERE Status = " & CStr(RenbeTix.Support.cEnum.Status.Active) & " ORDER BY TITLE"
            Else
                cmdSel.CommandText = "SELECT * FROM aMasterBillItem WHERE Status = " & CStr(RenbeTix.Support.cEnum.Status.Active) & " ORDER BY ListPosition"
            End If
            Dim ad As OleDbDataAdapter = New OleDbDataAdapter
            ad.SelectCommand = cmdSel
            dt = New DataTable
            ad.Fill(dt)
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' Exiting here leaves the ListView as it was, since the table was never filled.
            Exit Sub
        Finally
            If go_Program.Connection.State = ConnectionState.Open Then
                go_Program.Connection.Close()
            End If
        End Try


        Dim o_MasInvItm As clsMasInvItm
        Dim LvItem As ListViewItem
        LvMst.Items.Clear()
        Dim c As Integer = 0

        For Each dr As DataRow In dt.Rows
            ' Each row is reloaded through clsMasInvItm by its Id, so the list shows that object's
            ' Title, Calc, Amount and Rate.
            o_MasInvItm = New clsMasInvItm(go_Program.Connection, CInt(dr("Id")))
            LvItem = New ListViewItem
            LvItem.SubItems(0).Text = o_MasInvItm.Title
            ' Column 1 depends on the calculation type: blank for the first group, the Amount to
            ' two decimals for the second group and for equipment with UseFixedAmt, otherwise the
            ' Rate.
            Select Case o_MasInvItm.Calc
                Case RenbeTix.Support.cEnumB.InvCalc.Contingency, _
                RenbeTix.Support.cEnumB.InvCalc.NoCharge, _
                RenbeTix.Support.cEnumB.InvCalc.Personnel, _
                RenbeTix.Support.cEnumB.InvCalc.PhotoCopyBW, _
                RenbeTix.Support.cEnumB.InvCalc.PhotoCopyColor, _
                RenbeTix.Support.cEnumB.InvCalc.ShadeCondition, _
                RenbeTix.Support.cEnumB.InvCalc.PhotoCopyRemarks

                    LvItem.SubItems.Add("")
                Case RenbeTix.Support.cEnumB.InvCalc.Conference, _
                RenbeTix.Support.cEnumB.InvCalc.Expert, _
                RenbeTix.Support.cEnumB.InvCalc.FeeAmount, _
                RenbeTix.Support.cEnumB.InvCalc.TravelAmount

                    LvItem.SubItems.Add(Format(o_MasInvItm.Amount, "0.00"))
                Case RenbeTix.Support.cEnumB.InvCalc.Eqp
                    If o_MasInvItm.UseFixedAmt Then
                        LvItem.SubItems.Add(Format(o_MasInvItm.Amount, "0.00"))
                    Else
                        ' The format keeps two to six decimals, so a rate of 0.125 shows as 0.125
                        ' and 3 shows as 3.00.
                        LvItem.SubItems.Add(Format(CDec(o_MasInvItm.Rate), "0.00####"))
                    End If
                Case Else
                    LvItem.SubItems.Add(Format(CDec(o_MasInvItm.Rate), "0.00####"))
            End Select


            ' Sub-item 2 holds the Id that delete, modify and the position saves parse back with
            ' CInt.
            LvItem.SubItems.Add(CStr(o_MasInvItm.Id))

            LvMst.Items.Add(LvItem)
            ' Runs on every pass, so the first row ends up selected whenever any row was added.
            LvMst.Items.Item(0).Selected = True
        Next

        If LvMst.Items.Count > 0 And LvMst.SelectedItems.Count > 0 Then
            btnModify.Enabled = True
            btnDelete.Enabled = True
            ' Moving rows is disabled in alphabetical mode because that view is ordered by title,
            ' not position.
            If Not chkAlpha.Checked Then
                rptUp.Enabled = True
                rptDown.Enabled = True
            Else
                rptUp.Enabled = False
                rptDown.Enabled = False
            End If
        Else
            rptUp.Enabled = False
            rptDown.Enabled = False
            btnModify.Enabled = False
            btnDelete.Enabled = False
        End If

        ' Twenty or more rows give the item column width 205 instead of 222.
        If LvMst.Items.Count > 19 Then
            LvHItm.Width = 205
        Else
            LvHItm.Width = 222
        End If

    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If LvMst.SelectedItems.Count = 0 Then
            Exit Sub
        Else
            Dim i_Id As Integer = CInt(LvMst.SelectedItems(0).SubItems(2).Text)
            Dim o_MasInvItm As New clsMasInvItm(go_Program.Connection, i_Id)
            Dim strQuestion As String = "You have selected " & Chr(34) & o_MasInvItm.Title & Chr(34) & " to be deleted." & vbCrLf & vbCrLf
            strQuestion &= "Are you sure you want to permanently delete this item?"
            Dim strTitle As String = "Delete Master Invoice Item"
            Select Case MessageBox.Show(strQuestion, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                Case DialogResult.Yes
                    ' The item is marked Deleted and saved rather than removed; the refill then
                    ' hides it because only Active items are listed.
                    o_MasInvItm.Status = RenbeTix.Support.cEnum.Status.Deleted
                    o_MasInvItm.Save(go_Program.Connection)
                    Fill_MasterList()
                    Exit Sub
                Case Else
                    Exit Sub
            End Select
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops it from being passed on to the parent form.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        RenbeTix.Support.cGenB.ShowHelpTopic(modMain.fMain, "InvMastSetup")
    End Sub


    ''' <summary>
    ''' Handles both the Modify button and a double-click on the list, opening the edit form on the
    ''' selected item's Id.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnModify.Click, LvMst.DoubleClick
        Cursor.Current = Cursors.WaitCursor
        If LvMst.SelectedItems.Count = 0 Then Exit Sub
        Dim i_Id As Integer = CInt(LvMst.SelectedItems(0).SubItems(2).Text)
        Dim o_MasInvItm As New clsMasInvItm(go_Program.Connection, i_Id)
        Dim frm As frmMastItmAdd
        If clsCMain.ClearAllForms() Then
            frm = New frmMastItmAdd(o_MasInvItm)
            go_FormStack.Push(Me)
            frm.Show()
        End If
        ' As after adding, the list is reloaded right after the edit form is shown.
        Fill_MasterList()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub rptUp_Click() Handles rptUp.Click
        If LvMst.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Dim i_Pos As Integer = LvMst.SelectedItems(0).Index
        If i_Pos < 0 Then
            Exit Sub
        End If
        Dim LvItm As ListViewItem = LvMst.SelectedItems(0)
        ' For example, the row at index 3 is removed, reinserted at 2 and reselected; at index 0
        ' the target is -1, so it beeps instead.
        i_Pos -= 1
        If i_Pos >= 0 Then
            LvMst.Items.RemoveAt(LvMst.SelectedItems(0).Index)
            LvMst.Items.Insert(i_Pos, LvItm)
            LvMst.Items(i_Pos).Selected = True
            ' Marks the order as unsaved so closing offers to save it.
            mb_frmDirty = True
            Exit Sub
        Else
            Beep()
        End If
    End Sub

    Private Sub rptDown_Click() Handles rptDown.Click
        If LvMst.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Dim i_Pos As Integer = LvMst.SelectedItems(0).Index
        If i_Pos < 0 Then
            Exit Sub
        End If
        Dim LvItm As ListViewItem = LvMst.SelectedItems(0)
        i_Pos += 1
        ' The last row, at index Count - 1, cannot move further and beeps; any other row moves one
        ' place down.
        If i_Pos <= LvMst.Items.Count - 1 Then
            LvMst.Items.RemoveAt(LvMst.SelectedItems(0).Index)
            LvMst.Items.Insert(i_Pos, LvItm)
            LvMst.Items(i_Pos).Selected = True
            mb_frmDirty = True
            Exit Sub
        Else
            Beep()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Clearing the flag discards any unsaved reordering without the close prompt.
        mb_frmDirty = False
        Me.Close()
    End Sub

    Private Sub chkAlpha_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAlpha.CheckedChanged
        'refresh the listview and set dirty flag
        If LvMst.SelectedItems.Count = 0 Then
            ' With nothing selected, including an empty list, the toggle neither refills the list
            ' nor marks the form dirty.
            Exit Sub
        End If
        Fill_MasterList()
        ' Marks the change as unsaved, though only OK stores the checkbox value.
        mb_frmDirty = True
    End Sub

End Class
