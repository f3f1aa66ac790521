' Lets the user maintain the open company's invoice item list. It shows the rows of
' aCoInvItemSetup in a list view, where they can be reordered, deleted or opened for editing, and
' it can replace them with the program's default items or reapply master item settings.
' Fill_CoInvList is the hub: it rebuilds the list from the database and sets which buttons are
' enabled, and the actions here that change stored items call it afterwards. The list view is also
' working state, because MasterConfiguration and the ListPosition save read each row's hidden
' third column as the item Id, so the list must be filled before either runs. Reordering stays in
' the list until OK, or a Yes when closing, writes each row's index back as its ListPosition.
Option Strict Off
Option Explicit On 
Imports RenbeTix.Controls
Imports RenbeTix.Support

Public Class frmCoInvSetup

#Region "Form Level Variables"
    Private mi_IdSelected As Integer
    Private mi_RtnForm As cEnumB.InvFrmRtn
    ''' <summary>
    ''' Company invoice options, loaded on the company connection when the form is created.
    ''' UseMasterOnly is read from it throughout, and Fill_UseDefaultCoopt overwrites its fields in
    ''' memory and saves it.
    ''' </summary>
    Private mo_CoInOptions As New clsCoInOptions(go_Company.Connection)
    ''' <summary>
    ''' Set only by moving rows up or down. When True, closing the form asks whether to write the
    ''' new order.
    ''' </summary>
    Private mb_frmDirty As Boolean = False
    Private mb_AlwaysDefault As Boolean = False
    ''' <summary>
    ''' Program-wide default flags read on the program connection. AlwaysDefOpt picks which options
    ''' form opens, and AlwaysDefItm locks the item list against editing.
    ''' </summary>
    Private mo_DefOptSerBur As New clsDefOptSerBur(go_Program.Connection)
    ''' <summary>
    ''' Set by MasterConfiguration when a row uses a keyword and so has no master item to copy from.
    ''' It is read and cleared only in btnUseMaster_Click, so a value set by the run in Load or Use
    ''' Default List carries over to the next Use Master click.
    ''' </summary>
    Private mb_ItemNotInMaster As Boolean = False
#End Region

#Region "Open and Close"
    ''' <summary>
    ''' The form becomes a child of the main MDI window as soon as it is built, and the return kind
    ''' passed in is kept in mi_RtnForm.
    ''' </summary>
    Friend Sub New(ByVal ao_rtnfrm As cEnumB.InvFrmRtn)
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = fMain
        mi_RtnForm = ao_rtnfrm
    End Sub
    Private Sub frm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Only a reordering makes the form dirty. Deletes and default or master replacements are
        ' written to the database when they happen.
        If mb_frmDirty Then
            Dim lb_ans As MsgBoxResult
            lb_ans = MsgBox("Would you like to save changes to the sort order?", MsgBoxStyle.YesNoCancel, "Save")
            ' The flag is cleared before Me.Close so that the nested Closing raised by that
            ' call does not ask again. On Cancel the form stays open with the flag set
            ' again.
            mb_frmDirty = False
            If lb_ans = MsgBoxResult.Yes Then
                Dim lo_ComCmd As New OleDb.OleDbCommand
                Dim li_Ndx As Integer
                Dim lo_LvItem As ListViewItem
                lo_ComCmd.Connection = go_Company.Connection
                ' Each row's current index becomes its ListPosition, so rows are numbered 0 to
                ' Count-1 in display order. The Id comes from the hidden third column.
                For li_Ndx = 0 To LvCo.Items.Count - 1
                    lo_LvItem = LvCo.Items(li_Ndx)
                    lo_ComCmd.CommandText = "UPDATE aCoInvItemSetup SET ListPosition = ? WHERE Id = ?"
                    lo_ComCmd.Parameters.Clear()
                    lo_ComCmd.Parameters.AddWithValue("@ListPosition", li_Ndx)
                    lo_ComCmd.Parameters.AddWithValue("@Id", CInt(lo_LvItem.SubItems.Item(2).Text))
                    lo_ComCmd.ExecuteNonQuery()
                Next
                Me.Close()
            ElseIf lb_ans = MsgBoxResult.No Then
                Me.Close()
            Else : mb_frmDirty = True : e.Cancel = True
            End If
        End If
    End Sub
    Private Sub frmCoInvSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The caption names the company only when it is open. Fill_CoInvList may replace it with a
        ' caption that says defaults are in use.
        If go_Company.IsOpen Then Me.Text = go_Company.Name & " Invoice Setup"
        Fill_CoInvList()
        ' MasterConfiguration walks the rows of the list view, so the list is filled first and
        ' then filled again to show the values that master settings wrote.
        If mo_CoInOptions.UseMasterOnly Then MasterConfiguration() : Fill_CoInvList()
        ' Loading must not count as a change, so the flag is reset after the fills.
        mb_frmDirty = False
    End Sub
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lo_ComnCmd As New OleDb.OleDbCommand
        Dim lo_LvItem As ListViewItem
        Dim li_Ndx As Integer
        lo_ComnCmd.Connection = go_Company.Connection
        ' This is the same write as a Yes answer on closing. For example, after the fourth row is
        ' moved up once, that item is saved with ListPosition 2 and the item it passed is saved
        ' with 3.
        For li_Ndx = 0 To LvCo.Items.Count - 1
            lo_LvItem = LvCo.Items(li_Ndx)
            lo_ComnCmd.CommandText = "UPDATE aCoInvItemSetup SET ListPosition = ? WHERE Id = ?"
            lo_ComnCmd.Parameters.Clear()
            lo_ComnCmd.Parameters.AddWithValue("@ListPosition", li_Ndx)
            lo_ComnCmd.Parameters.AddWithValue("@Id", CInt(lo_LvItem.SubItems.Item(2).Text))
            lo_ComnCmd.ExecuteNonQuery()
        Next
        ' Clearing the flag before Close keeps the Closing handler from asking to save the order
        ' that was just written.
        mb_frmDirty = False
        Me.Close()
    End Sub
    Private Sub frmCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Discards any reordering. With the flag cleared, Closing does not prompt, and the stored
        ' ListPosition values stay as they were.
        mb_frmDirty = False
        Me.Close()
    End Sub
    Private Sub btnModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModify.Click, LvCo.DoubleClick
        Cursor.Current = Cursors.WaitCursor
        ' A double-click also lands here, so checking the button's state keeps a double-click from
        ' opening an editor while Modify is disabled.
        If btnModify.Enabled Then
            If LvCo.SelectedItems.Count = 0 Then Exit Sub
            Dim lo_CoInvItm As clsCoInvItm
            Dim li_InvItId As Integer
            Dim lo_frmCoItmMod As frmCoItmMod
            ' Only the first selected row is used, and its hidden third column holds the item Id.
            li_InvItId = CInt(LvCo.SelectedItems.Item(0).SubItems.Item(2).Text)
            lo_CoInvItm = New clsCoInvItm(go_Company.Connection, li_InvItId)
            ' The editor opens only if ClearAllForms returns True. This form is pushed onto the
            ' shared stack before the editor is shown.
            If clsCMain.ClearAllForms() Then
                lo_frmCoItmMod = New frmCoItmMod(lo_CoInvItm)
                go_FormStack.Push(Me)
                lo_frmCoItmMod.Show()
            End If
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "InvCoInvSetup")
    End Sub
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If LvCo.SelectedItems.Count = 0 Then Exit Sub
        Dim li_InvItId As Integer
        Dim lo_CoInvItm As clsCoInvItm
        Dim ls_msg, ls_Caption As String
        li_InvItId = CInt(LvCo.SelectedItems.Item(0).SubItems.Item(2).Text)
        lo_CoInvItm = New clsCoInvItm(go_Company.Connection, li_InvItId)
        ls_msg = "You have selected """ & lo_CoInvItm.Title & """" & " to be deleted." & ControlChars.CrLf & ControlChars.CrLf
        ls_msg = ls_msg & "Are you sure you want to permanently delete this item?"
        ls_Caption = "Delete Company Invoice Item"
        If MessageBox.Show(ls_msg, ls_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' The list is refilled only when Delete reports success, so a failed delete leaves the
            ' rows as shown.
            If lo_CoInvItm.Delete(go_Company.Connection) Then Fill_CoInvList()
        End If
    End Sub
    Private Sub btnOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOptions.Click
        If clsCMain.ClearAllForms() Then
            ' When program-wide default options are always in use, the options button opens the
            ' form for those defaults instead of the company options form. Either way the return
            ' kind is CoInvSetup.
            If mo_DefOptSerBur.AlwaysDefOpt Then
                Dim lo_frmCoOptUseDef As New frmCoOptUseDef(cEnumB.InvFrmRtn.CoInvSetup)
                go_FormStack.Push(Me)
                lo_frmCoOptUseDef.Show()
            Else
                Dim lo_frmCoInvOpt As New frmCoInvOpt(cEnumB.InvFrmRtn.CoInvSetup)
                go_FormStack.Push(Me)
                lo_frmCoInvOpt.Show()
            End If
        End If
    End Sub
#End Region

#Region "Back End Processing"
    Private Sub btnUseDef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUseDef.Click
        Dim ls_msg, ls_Caption As String
        ls_msg = ls_msg & "Are you sure you want to permanently remove the items in the current list and replace "
        ls_msg = ls_msg & "them with the items from the Default Invoice Setup List"
        ls_Caption = "Replace Company Invoice Items"
        ' On Yes, the company items are replaced by default items and the list is refilled before
        ' MasterConfiguration can run, because it reads the new rows from the list view.
        If MessageBox.Show(ls_msg, ls_Caption, System.Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Fill_UseDefault()
            Fill_CoInvList()
            ' Master settings are applied after the defaults only when the company is not locked
            ' to default items and its options say UseMasterOnly. In that case master values win
            ' over the copied defaults.
            If Not mo_DefOptSerBur.AlwaysDefItm Then
                If mo_CoInOptions.UseMasterOnly Then
                    MasterConfiguration()
                    Fill_CoInvList()
                    ls_msg = "The master configuration has overridden the default configuration."
                    ls_Caption = "Use Master Configuration"
                    MessageBox.Show(ls_msg, ls_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
    End Sub
    Private Sub Fill_CoInvList()
        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_DtAdp As OleDb.OleDbDataAdapter
        Dim lo_DtTbl As DataTable
        Dim lo_DtRw As DataRow
        Dim lo_CoInvItm As clsCoInvItm
        Dim lo_LvItem As ListViewItem
        Dim li_OptCnt As Integer
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT * FROM aCoInvOpt"
        lo_DtAdp = New OleDb.OleDbDataAdapter
        lo_DtAdp.SelectCommand = lo_Cmd
        Dim lo_DtCmdBldr As New OleDb.OleDbCommandBuilder(lo_DtAdp)
        lo_DtTbl = New DataTable
        lo_DtAdp.Fill(lo_DtTbl)
        ' Rows(0) needs aCoInvOpt to hold at least one row, and only that first row's CoStatus is
        ' checked.
        lo_DtRw = lo_DtTbl.Rows(0)
        ' When the options carry the DelLock status, both the items and the options are reset from
        ' the program defaults before the list is built.
        If CInt(lo_DtRw.Item("CoStatus")) = cEnum.Status.DelLock Then
            Fill_UseDefault()
            Fill_UseDefaultCoopt()
        End If
        LvCo.Items.Clear()
        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT * FROM aCoInvItemSetup ORDER BY ListPosition"
        lo_DtAdp = New OleDb.OleDbDataAdapter
        lo_DtAdp.SelectCommand = lo_Cmd
        lo_DtTbl = New DataTable
        lo_DtAdp.Fill(lo_DtTbl)
        li_OptCnt = 0
        For Each lo_DtRw In lo_DtTbl.Rows
            ' Each row loads its full item by Id instead of reading the columns of the fetched
            ' row.
            lo_CoInvItm = New clsCoInvItm(go_Company.Connection, CInt(lo_DtRw.Item("Id")))
            lo_LvItem = New ListViewItem
            ' The title markers drive later logic. Braces mark keyword items in dark green, square
            ' brackets mark items whose master status is not Active, and LvCo_SelectedIndexChanged
            ' tests the first character of this text.
            If lo_CoInvItm.UseKeyWord Then
                lo_LvItem.SubItems.Item(0).Text = "{" & lo_CoInvItm.Title & "}"
                lo_LvItem.SubItems.Item(0).ForeColor = Color.DarkGreen
            End If
            If Not lo_CoInvItm.UseKeyWord Then
                If lo_CoInvItm.MastStatus = cEnum.Status.Active Then
                    lo_LvItem.SubItems.Item(0).Text = lo_CoInvItm.Title
                Else : lo_LvItem.SubItems.Item(0).Text = "[" & lo_CoInvItm.Title & "]"
                End If
            End If
            ' The Rate/Amount column depends on Calc. Period, title, blank and previous-balance kinds
            ' show a blank, amount kinds show Amount as "0.00", and rates show 2 to 6 decimals, for example
            ' 0.125 as "0.125" and 3 as "3.00".
            Select Case lo_CoInvItm.Calc
                Case cEnumB.InvCalc.Service, cEnumB.InvCalc.Burial, cEnumB.InvCalc.MortFor, _
                        cEnumB.InvCalc.MortFee, cEnumB.InvCalc.StoneFee, cEnumB.InvCalc.Material, cEnumB.InvCalc.FriendService
                    lo_LvItem.SubItems.Add("")
                Case cEnumB.InvCalc.FixedAmount, cEnumB.InvCalc.Grave, cEnumB.InvCalc.Addendum, cEnumB.InvCalc.Memorial
                    lo_LvItem.SubItems.Add(Format(lo_CoInvItm.Amount, "0.00"))
                Case cEnumB.InvCalc.Cremation
                    If lo_CoInvItm.UseFixedAmt Then
                        lo_LvItem.SubItems.Add(Format(lo_CoInvItm.Amount, "0.00"))
                    Else
                        lo_LvItem.SubItems.Add(Format(CDec(lo_CoInvItm.Rate), "0.00####"))
                    End If
                Case Else : lo_LvItem.SubItems.Add(Format(CDec(lo_CoInvItm.Rate), "0.00####"))
            End Select
            ' The Id goes into the third column, index 2, which the order save, modify, delete and
            ' master code read back to find the item.
            lo_LvItem.SubItems.Add(CStr(lo_CoInvItm.Id))
            LvCo.Items.Add(lo_LvItem)
        Next
        ' The first row is selected before the button block below, so a non-empty list enables
        ' Modify, Delete and the move buttons unless a later rule turns them off.
        If LvCo.Items.Count > 0 Then LvCo.Items.Item(0).Selected = True
        If mo_DefOptSerBur.AlwaysDefOpt Then
            btnOptions.Text = "Add'l Options"
            If go_Company.IsOpen Then Me.Text = go_Company.Name & " Invoice Setup (default options in use)"
        End If
        ' Locking to default items disables every editing control. Otherwise the controls follow
        ' whether a row is selected.
        If mo_DefOptSerBur.AlwaysDefItm Then
            btnAdd.Enabled = False
            btnModify.Enabled = False
            btnDelete.Enabled = False
            rptDown.Enabled = False
            rptUp.Enabled = False
            btnUseMaster.Enabled = False
            If go_Company.IsOpen Then Me.Text = go_Company.Name & " Invoice Setup (will use default items)"
        Else
            If LvCo.Items.Count > 0 And LvCo.SelectedItems.Count > 0 Then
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
        End If
        ' With 20 or more rows, the title column width drops from 223 to 205.
        If LvCo.Items.Count > 19 Then LvHItm.Width = 205 Else LvHItm.Width = 223
        ' This runs last, so UseMasterOnly turns off Modify and Use Master even when the selection
        ' test above enabled them. Selecting a marked row can turn Modify back on.
        If mo_CoInOptions.UseMasterOnly Then btnModify.Enabled = False : btnUseMaster.Enabled = False
    End Sub
    Private Sub Fill_UseDefault()
        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_DtRdr As OleDb.OleDbDataReader
        Dim lo_InvItm As clsCoInvItm
        Dim ls_Sql As String
        'Delete Current Items in List
        ls_Sql = "DELETE FROM aCoInvItemSetup "
        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
        lo_Cmd.ExecuteNonQuery()
        'Copy Default Items From aDefInvItmSetup
        go_Program.Connection.Open()
        ls_Sql = "SELECT * FROM aDefInvItmSetup ORDER BY ListPosition"
        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Program.Connection)
        lo_DtRdr = lo_Cmd.ExecuteReader
        Do While lo_DtRdr.Read
            ' Each default row becomes a new company item. No Id is set, and ListPosition comes
            ' from the default row, so the default ordering carries over.
            lo_InvItm = New clsCoInvItm
            lo_InvItm.IdMaster = CInt(lo_DtRdr.Item("IdMaster"))
            lo_InvItm.KeyWord = CStr(lo_DtRdr.Item("KeyWord"))
            lo_InvItm.ListPosition = CInt(lo_DtRdr.Item("ListPosition"))
            lo_InvItm.Calc = CType(CInt(lo_DtRdr.Item("Calc")), cEnumB.InvCalc)
            lo_InvItm.Rate = CDbl(lo_DtRdr.Item("Rate"))
            lo_InvItm.Amount = CDec(lo_DtRdr.Item("Amount"))
            lo_InvItm.FixedCount = CDec(lo_DtRdr.Item("FixedCount"))
            lo_InvItm.UseFixedAmt = CBool(lo_DtRdr.Item("UseFixedAmt"))
            lo_InvItm.PrintZero = CBool(lo_DtRdr.Item("PrintZero"))
            lo_InvItm.PrintCount = CBool(lo_DtRdr.Item("PrintCount"))
            lo_InvItm.PrintRate = CBool(lo_DtRdr.Item("PrintRate"))
            lo_InvItm.ApplyNeg = CBool(lo_DtRdr.Item("ApplyNeg"))
            lo_InvItm.EditTitle = CBool(lo_DtRdr.Item("EditTitle"))
            lo_InvItm.Save(go_Company.Connection)
        Loop
        go_Program.Connection.Close()
    End Sub
    ''' <summary>
    ''' The program-wide lists the company's items come from: the master billing items and the default
    ''' invoice setup (its items and options), which Use Master Setup and Use Default List read.
    ''' </summary>
    Private Sub btnMaster_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMaster.Click
        If clsCMain.ClearAllForms() Then
            Dim lo_frmMastBillItmSetup As New frmMastBillItmSetup()
            go_FormStack.Push(Me)
            lo_frmMastBillItmSetup.Show()
        End If
    End Sub
    Private Sub btnDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        If clsCMain.ClearAllForms() Then
            Dim lo_frmDefaultInvSetup As New frmDefaultInvSetup()
            go_FormStack.Push(Me)
            lo_frmDefaultInvSetup.Show()
        End If
    End Sub
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If clsCMain.ClearAllForms() Then
            Dim lo_frmCoItmAdd As New frmCoItmAdd()
            go_FormStack.Push(Me)
            lo_frmCoItmAdd.Show()
        End If
    End Sub
    ''' <summary>
    ''' Moves the selected row one place up in the list only; the database changes when the order is
    ''' saved. For example, a row at index 2 is removed, reinserted at 1 and reselected. On the top
    ''' row the target index becomes -1, and the user hears a beep instead.
    ''' </summary>
    Private Sub rptUp_Click() Handles rptUp.Click
        If LvCo.SelectedItems.Count = 0 Then Exit Sub
        Dim li_Nxt As Integer = LvCo.SelectedItems.Item(0).Index
        If li_Nxt < 0 Then Exit Sub
        Dim lo_ItmNdx As ListViewItem = LvCo.SelectedItems.Item(0)
        li_Nxt -= 1
        If li_Nxt >= 0 Then
            LvCo.Items.RemoveAt(LvCo.SelectedItems.Item(0).Index)
            LvCo.Items.Insert(li_Nxt, lo_ItmNdx)
            LvCo.Items.Item(li_Nxt).Selected = True
            mb_frmDirty = True
        Else : Beep()
        End If
    End Sub
    ''' <summary>
    ''' Mirrors rptUp_Click by moving the row to index+1. On the last row, index+1 equals Count, so
    ''' it beeps instead.
    ''' </summary>
    Private Sub rptDown_Click() Handles rptDown.Click
        If LvCo.SelectedItems.Count = 0 Then Exit Sub
        Dim li_Nxt As Integer = LvCo.SelectedItems.Item(0).Index
        If li_Nxt < 0 Then Exit Sub
        Dim lo_ItmNdx As ListViewItem = LvCo.SelectedItems.Item(0)
        li_Nxt += 1
        If li_Nxt <= LvCo.Items.Count - 1 Then
            LvCo.Items.RemoveAt(LvCo.SelectedItems.Item(0).Index)
            LvCo.Items.Insert(li_Nxt, lo_ItmNdx)
            LvCo.Items.Item(li_Nxt).Selected = True
            mb_frmDirty = True
        Else : Beep()
        End If
    End Sub
    ''' <summary>
    ''' Copies the program's default invoice options onto this company's options object and saves it
    ''' on the company connection. CoStatus is set to None instead of being copied. The same object
    ''' is overwritten for each row, so when aInvOpt has several rows, the last one is what remains
    ''' in memory.
    ''' </summary>
    Private Sub Fill_UseDefaultCoopt()
        go_Program.Connection.Open()
        Dim lo_ComCmd As OleDb.OleDbCommand
        Dim lo_DtRdr As OleDb.OleDbDataReader
        Dim ls_Sql As String
        ls_Sql = "SELECT * FROM aInvOpt"
        lo_ComCmd = New OleDb.OleDbCommand(ls_Sql, go_Program.Connection)
        lo_DtRdr = lo_ComCmd.ExecuteReader
        Do While lo_DtRdr.Read
            mo_CoInOptions.CoStatus = cEnum.Status.None
            mo_CoInOptions.IncludeMemo = CBool(lo_DtRdr.Item("IncludeMemo"))
            mo_CoInOptions.InvMemo = CStr(lo_DtRdr.Item("InvMemo"))
            mo_CoInOptions.IncludeTerms = CBool(lo_DtRdr.Item("IncludeTerms"))
            mo_CoInOptions.InvTerms = CStr(lo_DtRdr.Item("InvTerms"))
            mo_CoInOptions.EMail1 = CStr(lo_DtRdr.Item("EmailAddress1"))
            mo_CoInOptions.EMail2 = CStr(lo_DtRdr.Item("EmailAddress2"))
            mo_CoInOptions.IncCoEmail = CBool(lo_DtRdr.Item("IncCoEmail"))
            mo_CoInOptions.ESubMsg = CStr(lo_DtRdr.Item("ESubMsg"))
            mo_CoInOptions.ClientName = CStr(lo_DtRdr.Item("ClientName"))
            mo_CoInOptions.ClientNo = CStr(lo_DtRdr.Item("ClientNumber"))
            mo_CoInOptions.Street1 = CStr(lo_DtRdr.Item("CltStreet1"))
            mo_CoInOptions.Street2 = CStr(lo_DtRdr.Item("CltStreet2"))
            mo_CoInOptions.City = CStr(lo_DtRdr.Item("CltCity"))
            mo_CoInOptions.State = CStr(lo_DtRdr.Item("CltState"))
            mo_CoInOptions.Postal = CStr(lo_DtRdr.Item("CltPostalCode"))
            mo_CoInOptions.DPDNote = CStr(lo_DtRdr.Item("DPDNote"))
            ' The in-memory UseMasterOnly changes here too, so the checks that follow a reset in
            ' Load and btnUseDef_Click see the default value.
            mo_CoInOptions.UseMasterOnly = CBool(lo_DtRdr.Item("UseMasterOnly"))
            mo_CoInOptions.DPDSymbol = CStr(lo_DtRdr.Item("DPDSymbol"))
            mo_CoInOptions.TrnNoteDate = CDate(lo_DtRdr.Item("TrnNoteDate"))
            mo_CoInOptions.CoNum = CStr(lo_DtRdr.Item("CompanyNumber"))
            mo_CoInOptions.SurSymbol = CStr(lo_DtRdr.Item("SurSymbol"))
            mo_CoInOptions.IncludeCoNum = CBool(lo_DtRdr.Item("PrintCoNum"))
            mo_CoInOptions.AlterInfo = CBool(lo_DtRdr.Item("PrintAlterInfo"))
            mo_CoInOptions.BasicInfo = CBool(lo_DtRdr.Item("PrintBasic"))
            mo_CoInOptions.UseLSuffix = CBool(lo_DtRdr.Item("UseLSuffix"))
            mo_CoInOptions.UseEHFile = CBool(lo_DtRdr.Item("UseEHFile"))
            mo_CoInOptions.EHFile = CStr(lo_DtRdr.Item("EHFile"))
            mo_CoInOptions.UseSerBur = CBool(lo_DtRdr.Item("UseSerBur"))
            mo_CoInOptions.UseDPD = CBool(lo_DtRdr.Item("UseDPD"))
            mo_CoInOptions.ROInvDate = CBool(lo_DtRdr.Item("ROInvDate"))
            mo_CoInOptions.ROInvGrid = CBool(lo_DtRdr.Item("ROInvGrid"))
            mo_CoInOptions.ROInvNum = CBool(lo_DtRdr.Item("ROInvNum"))
            mo_CoInOptions.ROModInv = CBool(lo_DtRdr.Item("ROModInv"))
            mo_CoInOptions.OntheFly = CBool(lo_DtRdr.Item("OntheFly"))
            mo_CoInOptions.ROPreQty = CBool(lo_DtRdr.Item("ROPreQty"))
            mo_CoInOptions.RFCount = CBool(lo_DtRdr.Item("RFCount"))
            mo_CoInOptions.ROTermsMemo = CBool(lo_DtRdr.Item("ROTermsMemo"))
            mo_CoInOptions.InvSort = CInt(lo_DtRdr.Item("InvSort"))
            mo_CoInOptions.GlbNumUse = CInt(lo_DtRdr.Item("GlbNumUse"))
            mo_CoInOptions.ESubject = CInt(lo_DtRdr.Item("ESubject"))
            mo_CoInOptions.Save(go_Company.Connection)
        Loop
        lo_DtRdr.Close()
        go_Program.Connection.Close()
    End Sub
    ''' <summary>
    ''' This matters only under UseMasterOnly. Modify is enabled for rows whose text starts with {
    ''' or [ and disabled for the other rows.
    ''' </summary>
    Private Sub LvCo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvCo.SelectedIndexChanged
        If LvCo.SelectedItems.Count = 0 Then Exit Sub
        If mo_CoInOptions.UseMasterOnly Then
            Dim ls As String
            ls = LvCo.SelectedItems.Item(0).SubItems.Item(0).Text
            ls = ls.Substring(0, 1)
            If ls = "{" Then btnModify.Enabled = True Else btnModify.Enabled = False
            If ls = "[" Then btnModify.Enabled = True
        End If
    End Sub
    Private Sub btnUseMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUseMaster.Click
        Dim ls_msg, ls_Caption As String
        ls_msg = "Are you sure you want to replace all of the items' configuration "
        ls_msg = ls_msg & "with the same items' configuration in the Master Billing Items Setup List?"
        ls_Caption = "Replace With Master Configuration"
        If MessageBox.Show(ls_msg, ls_Caption, System.Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            MasterConfiguration()
        End If
        ' The list is refilled even when the user answers No, so the bracket notice below can
        ' still appear from a flag set earlier.
        Fill_CoInvList()
        If mb_ItemNotInMaster Then
            ls_Caption = "Items Not Active"
            ls_msg = "Items in the list surrounded by brackets "
            ls_msg = ls_msg & "will need to be modify individually."
            MessageBox.Show(ls_msg, ls_Caption, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        mb_ItemNotInMaster = False
    End Sub
    ''' <summary>
    ''' Reapplies master item settings to the non-keyword rows shown in the list view, not to a
    ''' fresh query, so the list must be current when this runs. Each item is reloaded by Id,
    ''' matched to its master item through IdMaster on the program connection, updated by
    ''' UseMasterConf and saved. Keyword rows are skipped and only set mb_ItemNotInMaster.
    ''' </summary>
    Private Sub MasterConfiguration()
        Dim li_OptCnt As Integer
        Dim lo_LvItem As System.Windows.Forms.ListViewItem
        Dim lo_CoInvItm As clsCoInvItm
        Dim lo_MasInvItm As clsMasInvItm
        Dim lo_CoCnnx As System.Data.OleDb.OleDbConnection = go_Company.Connection
        For li_OptCnt = 0 To LvCo.Items.Count - 1
            lo_LvItem = LvCo.Items(li_OptCnt)
            lo_CoInvItm = New clsCoInvItm(lo_CoCnnx, CInt(lo_LvItem.SubItems(2).Text))
            If lo_CoInvItm.UseKeyWord Then
                mb_ItemNotInMaster = True
            Else
                lo_MasInvItm = New clsMasInvItm(go_Program.Connection, lo_CoInvItm.IdMaster)
                lo_CoInvItm.UseMasterConf(lo_MasInvItm)
                lo_CoInvItm.Save(lo_CoCnnx)
            End If
        Next
    End Sub
#End Region
End Class
