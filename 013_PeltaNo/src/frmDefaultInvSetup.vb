' The form lists default invoice items joined to their master billing items. The user can reorder
' them with up and down buttons, delete them, open the add, modify, options and header forms, and
' overwrite every listed item's configuration with its master item's. Fill_DftList rebuilds the
' ListView from the database and stores each item's Id in the third subitem, which the delete,
' modify, save and master-copy routines read back. Moving a row sets mb_frmDirty. OK writes the
' shown order to ListPosition, and closing while dirty asks whether to write it. When the options
' object reports master-only use, Load copies master settings and refills the list, and Modify
' stays disabled.
Option Strict On
Option Explicit On 

Imports System.Data
Imports System.Data.OleDb
Imports RenbeTix.Support.cGenB
Imports RenbeTix.ProgramB.clsProgramB
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnum
Imports RenbeTix.ProgramB

Public Class frmDefaultInvSetup

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        MdiParent = fMain

    End Sub

#Region " Declarations and Object Creations "

    Private mi_IdSelected As Integer

    ''' <summary>
    ''' Set True only by a successful up or down move and by cancelling the close prompt; cleared by
    ''' Load, by OK and by the close prompt.
    ''' </summary>
    Private mb_frmDirty As Boolean = False
    ''' <summary>
    ''' Built when the form is constructed, on the shared program connection; its UseMasterOnly flag
    ''' is read by Load and by Fill_DftList.
    ''' </summary>
    Private mo_DefOptSerBur As clsDefOptSerBur = New clsDefOptSerBur(go_Program.Connection)

#End Region

#Region " Form Event Procedures "

    Private Sub frmDefaultInvSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Fill the Default List
        Fill_DftList()

        ' The first fill is required because MasterConfiguration finds item Ids by walking the
        ' ListView rows; the second fill shows the values it just saved.
        If mo_DefOptSerBur.UseMasterOnly Then
            MasterConfiguration()

            Fill_DftList()

            btnUseMaster.Enabled = False
        End If

        '///// Initialize Form set that item not dirty
        mb_frmDirty = False

    End Sub

    Private Sub frmDefaultInvSetup_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        '///// If the sort order was changed, ask whether to save it.
        Dim ls_Msg As String
        Dim lo_Button As MsgBoxResult
        Dim li_I As Integer
        Dim lo_Cmd As OleDbCommand
        Dim lo_Itm As ListViewItem


        If mb_frmDirty Then
            ls_Msg = "Would you like to save changes to the sort order?"
            lo_Button = MsgBox(ls_Msg, MsgBoxStyle.YesNoCancel, "Save")

            '///// Reset Dirty 
            mb_frmDirty = False

            ' Cancel restores the dirty flag and stops the close, so the unsaved order stays on
            ' screen and the prompt appears again on the next close.
            If lo_Button = MsgBoxResult.Yes Then
                '///// Save and Close
                Call go_Program.Connection.Open()
                lo_Cmd = New OleDbCommand
                lo_Cmd.Connection = go_Program.Connection

                ' Each row's zero-based index becomes its ListPosition, so three rows are written
                ' as 0, 1 and 2 in the order shown; the Id comes from subitem 2.
                For li_I = 0 To (LvDef.Items.Count - 1)
                    lo_Itm = LvDef.Items(li_I)
                    lo_Cmd.CommandText = "UPDATE aDefInvItmSetup SET ListPosition = ? WHERE Id = ?"
                    lo_Cmd.Parameters.Clear()
                    lo_Cmd.Parameters.AddWithValue("@ListPosition", li_I)
                    lo_Cmd.Parameters.AddWithValue("@Id", CInt(lo_Itm.SubItems(2).Text))
                    lo_Cmd.ExecuteNonQuery()
                Next

                Call go_Program.Connection.Close()
                Me.Close()

            ElseIf lo_Button = MsgBoxResult.No Then 'No- No save and Close
                Me.Close()

            Else 'Cancel- Don't save 
                mb_frmDirty = True
                e.Cancel = True
            End If
        End If
    End Sub
#End Region

#Region " Button Click Event Procedures "

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lvDef.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Dim li_IdSel As Integer
        Dim li_Response As DialogResult
        Dim ls_Msg As String
        Dim ls_Button As String
        Dim lo_DefBill As clsDefInvItm

        ' Only the first selected row is used; its Id text was written into subitem 2 by
        ' Fill_DftList.
        li_IdSel = CInt(lvDef.SelectedItems(0).SubItems(2).Text)
        lo_DefBill = New clsDefInvItm(go_Program.Connection, li_IdSel)

        ls_Msg = "You have selected " & Chr(34) & lo_DefBill.Title & Chr(34) & " to be deleted." & vbCrLf & vbCrLf
        ls_Msg = ls_Msg & "Are you sure you want to permanently delete this item?"
        ls_Button = "Delete Default Invoice Item"

        li_Response = MessageBox.Show(ls_Msg, ls_Button, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If li_Response = DialogResult.Yes Then
            '///// Delete the selected Invoice Item.
            If lo_DefBill.Delete(go_Program.Connection) Then
                ' The list is refilled only when Delete returns True; otherwise the view is left
                ' unchanged.
                Fill_DftList()
            End If
        End If

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' The child form opens only when clsCMain.ClearAllForms returns True, and this form is
        ' pushed onto go_FormStack before the child is shown.
        If clsCMain.ClearAllForms() Then
            Dim frmDefAdd As New frmDefInvItmAdd()
            go_FormStack.Push(Me)
            frmDefAdd.Show()
        End If
    End Sub

    ''' <summary>
    ''' Handles both the button and a double-click on the list. The Enabled test keeps a
    ''' double-click from opening the editor when Fill_DftList has disabled Modify, for an empty
    ''' list or in master-only mode.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click, LvDef.DoubleClick
        Cursor.Current = Cursors.WaitCursor

        If btnModify.Enabled Then 'Check if Modify Button is Enabled

            If LvDef.SelectedItems.Count = 0 Then
                Exit Sub
            End If

            Dim li_IdSel As Integer
            Dim lo_DefInvItem As clsDefInvItm
            Dim frmDefItmMod As frmDefItmMod

            li_IdSel = CInt(LvDef.SelectedItems(0).SubItems(2).Text)
            lo_DefInvItem = New clsDefInvItm(go_Program.Connection, li_IdSel)

            If clsCMain.ClearAllForms() Then
                frmDefItmMod = New frmDefItmMod(lo_DefInvItem)
                go_FormStack.Push(Me)
                frmDefItmMod.Show()
            End If

            ' Show does not wait for the modify form to close, so this refill reads the database
            ' before any edits made there.
            Fill_DftList()
        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.Click
        If clsCMain.ClearAllForms() Then
            Dim frmDefInvSetup As New frmDefaultInvOpt()
            go_FormStack.Push(Me)
            frmDefInvSetup.Show()
        End If
    End Sub

#End Region

#Region " Subroutine and Functions "

    ''' <summary>
    ''' The connection is open only around the adapter fill. Each returned row is then reloaded as a
    ''' clsDefInvItm by Id, giving column 0 the title, column 1 a Calc-dependent value and column 2
    ''' the Id.
    ''' </summary>
    Private Sub Fill_DftList()
        Call go_Program.Connection.Open()
        Dim lo_Command As New OleDbCommand
        lo_Command.Connection = go_Program.Connection


        ' The WHERE clause joins each setup row to its master row, so setup rows with no matching
        ' master Id are not listed and MasterConfiguration never touches them; rows come back in
        ' ListPosition order.
        lo_Command.CommandText = "SELECT aDefInvItmSetup.Id, TITLE, aDefInvItmSetup.CALC, aDefInvItmSetup.Rate, aDefInvItmSetup.Amount FROM aMasterBillItem,aDefInvItmSetup WHERE  " & _
                                 "aDefInvItmSetup.IdMaster = aMasterBillItem.ID " & _
                                 "ORDER BY aDefInvItmSetup.ListPosition"


        Dim lo_DataA As New OleDbDataAdapter
        lo_DataA.SelectCommand = lo_Command
        Dim lo_Table As New DataTable
        lo_DataA.Fill(lo_Table)
        Call go_Program.Connection.Close()
        Dim li_Count As Integer
        Dim lo_Itm As ListViewItem
        Dim lo_Row As DataRow
        Dim lo_DefInv As clsDefInvItm


        '///// Clear the Listview
        LvDef.Items.Clear()

        li_Count = 0

        For Each lo_Row In lo_Table.Rows

            '///// Create new instance of class
            lo_DefInv = New clsDefInvItm(go_Program.Connection, CInt(lo_Row.Item("Id")))

            '///// Add the Select title to the ListView 
            lo_Itm = New ListViewItem

            ' A title whose master status is not Active is shown in square brackets, so a title X
            ' appears as [X].
            If lo_DefInv.MastStatus = Status.Active Then
                '/////Active 
                lo_Itm.SubItems(0).Text = lo_DefInv.Title

            Else
                '/////Inactive
                lo_Itm.SubItems(0).Text = "[" & lo_DefInv.Title & "]"
            End If

            ' Calc picks the second column: blank for the first group, Amount with two decimals
            ' for the second, and Rate otherwise. ClSqFt shows Amount when UseFixedAmt is set.
            ' Rate uses "0.00####", so 1.5 shows as 1.50 and 0.1234567 as 0.123457.
            Select Case lo_DefInv.Calc
                Case InvCalc.ClProp, InvCalc.ClTerr, InvCalc.FixAmt, InvCalc.GenDep, InvCalc.login, InvCalc.Memo, InvCalc.Only1item
                    lo_Itm.SubItems.Add("")

                Case InvCalc.MOTAX, InvCalc.CtyTAX, InvCalc.GovtTax, InvCalc.UnitLog
                    lo_Itm.SubItems.Add(Format(lo_DefInv.Amount, "0.00"))

                Case InvCalc.ClSqFt
                    ' Fixed quantity items show Amount only when a fixed amount is set; otherwise
                    ' they show Rate.
                    If lo_DefInv.UseFixedAmt Then ' Fixed Amount
                        lo_Itm.SubItems.Add(Format(lo_DefInv.Amount, "0.00"))
                    Else
                        lo_Itm.SubItems.Add(Format(CDec(lo_DefInv.Rate), "0.00####"))

                    End If
                Case Else
                    lo_Itm.SubItems.Add(Format(CDec(lo_DefInv.Rate), "0.00####"))

            End Select

            ' The Id is kept as text in subitem 2, the index every other routine in the form
            ' reads.
            lo_Itm.SubItems.Add( _
               CStr(lo_DefInv.Id))
            LvDef.Items.Add(lo_Itm)

            ' Selecting row 0 on every pass leaves the first row selected after the loop whenever
            ' any row was added.
            LvDef.Items(0).Selected = True

        Next

        ' Moving, modifying and deleting are enabled only when there is a row and a selection,
        ' which after the loop means the list is not empty.
        If LvDef.Items.Count > 0 And LvDef.SelectedItems.Count > 0 Then
            btnModify.Enabled = True
            btnDelete.Enabled = True
            rptUp.Enabled = True
            rptDown.Enabled = True
        Else
            rptUp.Enabled = False
            rptDown.Enabled = False
            btnModify.Enabled = False
            btnDelete.Enabled = False
        End If

        '///// Handles for the Width of Column since nor vertical scroll bar existing
        '///// Once we hit the 20 item it will create the vertical scroll bar.
        If LvDef.Items.Count > 19 Then
            ' At 20 or more rows the column narrows from 222 to 205 to leave room for the vertical
            ' scroll bar.
            LvHItm.Width = 205
        Else
            LvHItm.Width = 222
        End If

        ' This runs after the enable block, so master-only mode keeps Modify disabled even with
        ' rows present.
        If mo_DefOptSerBur.UseMasterOnly Then
            btnModify.Enabled = False
        End If

    End Sub


#End Region

#Region " Help Routines "

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled stops the help request from being passed on after the form's
        ' own topic is shown.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ShowHelpTopic(fMain, "InvDefInvSetup")
    End Sub

    ''' <summary>
    ''' Writes the same ListPosition updates as the close prompt, then clears the dirty flag so the
    ''' Closing handler raised by Me.Close does not ask again.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim li_I As Integer
        Dim lo_Cmd As OleDbCommand
        Dim lo_Itm As ListViewItem
        Call go_Program.Connection.Open()
        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = go_Program.Connection

        For li_I = 0 To (LvDef.Items.Count - 1)
            lo_Itm = LvDef.Items(li_I)
            lo_Cmd.CommandText = "UPDATE aDefInvItmSetup SET ListPosition = ? WHERE Id = ?"
            lo_Cmd.Parameters.Clear()
            lo_Cmd.Parameters.AddWithValue("@ListPosition", li_I)
            lo_Cmd.Parameters.AddWithValue("@Id", CInt(lo_Itm.SubItems(2).Text))
            lo_Cmd.ExecuteNonQuery()
        Next

        Call go_Program.Connection.Close()

        mb_frmDirty = False

        Me.Close()

    End Sub

    ''' <summary>
    ''' Moves the selected row up one place by removing it and reinserting the same ListViewItem one
    ''' index lower, then reselects it so repeated clicks keep moving it. A row at index 3 ends at
    ''' 2; a row at index 0 only beeps.
    ''' </summary>
    Private Sub rptUp_Click() Handles rptUp.Click
        If LvDef.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Dim li_I As Integer
        Dim lo_Itm As ListViewItem

        li_I = LvDef.SelectedItems(0).Index
        If li_I < 0 Then Exit Sub

        lo_Itm = LvDef.SelectedItems(0)

        li_I = li_I - 1

        If li_I >= 0 Then
            LvDef.Items.RemoveAt(LvDef.SelectedItems(0).Index)
            LvDef.Items.Insert(li_I, lo_Itm)
            LvDef.Items(li_I).Selected = True
            mb_frmDirty = True

        Else
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the up move. With five rows, a row at index 2 is removed, leaving four, and
    ''' inserted at 3. A row at index 4 gives 5, which is past the last index 4, so it only beeps.
    ''' </summary>
    Private Sub rptDown_Click() Handles rptDown.Click
        If LvDef.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Dim li_I As Integer
        Dim lo_Itm As ListViewItem

        li_I = lvdef.SelectedItems(0).Index
        If li_I < 0 Then Exit Sub

        lo_Itm = lvdef.SelectedItems(0)

        li_I = li_I + 1


        If li_I <= lvdef.Items.Count - 1 Then
            lvdef.Items.RemoveAt(lvdef.SelectedItems(0).Index)
            lvdef.Items.Insert(li_I, lo_Itm)
            lvdef.Items(li_I).Selected = True
            mb_frmDirty = True

        Else
            Beep()
        End If

    End Sub

    Private Sub btnHeaders_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHeaders.Click
        Dim lo_InvHead As New frmDefInvHeader
        ' Shown modally, so the dialog is disposed only after the user closes it.
        lo_InvHead.ShowDialog()
        lo_InvHead.Dispose()
    End Sub

#End Region

    Private Sub btnUseMaster_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUseMaster.Click

        Dim ls_Msg As String
        Dim li_Response As DialogResult
        Dim ls_Button As String

        ls_Msg = "Are you sure you want to replace all of the items' configuration "
        ls_Msg = ls_Msg & "with the same items' configuration in the Master Billing Items Setup List?"
        ls_Button = "Replace With Master Configuration"

        li_Response = MessageBox.Show(ls_Msg, ls_Button, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        ' Nothing changes unless the user confirms; after the copy, the list is refilled to show
        ' the master values.
        If li_Response = DialogResult.Yes Then

            '///// Loop thru all the invoice item and modify
            '///// their configuration to the configuration
            '///// when hitting the master setup list

            MasterConfiguration()

            '///// Fill up the list box
            Fill_DftList()

        End If

    End Sub

    ''' <summary>
    ''' For each row in current ListView order, loads the default item by its Id and its master item
    ''' by IdMaster, copies the master configuration with UseMasterConf and saves. The list must
    ''' already be filled, because only displayed rows are processed.
    ''' </summary>
    Private Sub MasterConfiguration()
        Dim lo_Conn As OleDbConnection
        Dim li_I As Integer
        Dim lo_Itm As ListViewItem
        Dim lo_DefInvItmMod As clsDefInvItm
        Dim lo_MasInvItm As clsMasInvItm

        lo_Conn = go_Program.Connection

        '///// Loop thru all the invoice item and modify
        '///// their configuration to the configuration
        '///// when hitting the master setup list
        For li_I = 0 To (LvDef.Items.Count - 1)
            lo_Itm = LvDef.Items(CInt(li_I))
            lo_DefInvItmMod = New clsDefInvItm(lo_Conn, CInt(lo_Itm.SubItems(2).Text))
            lo_MasInvItm = New clsMasInvItm(lo_Conn, lo_DefInvItmMod.IdMaster)
            lo_DefInvItmMod.UseMasterConf(lo_MasInvItm)
            lo_DefInvItmMod.Save(lo_Conn)
        Next
    End Sub
End Class
