' Lets the user build the company's ordered list of invoice items by copying items from the master
' list LvMst into the company list LvCo, removing company items and moving them up or down. Load
' fills both list views, from the program and company databases, and mirrors the company rows into
' the shared LstItmAL of clsCoInvItm objects. The third column of every row holds the key that
' ties the row to its object. Adding, removing and reordering only change the lists and set
' mb_frmDirty; nothing reaches the database until OK, or Yes at the closing prompt, which saves or
' deletes the items and then writes each row's position as ListPosition. The OK, Cancel and
' closing-prompt exits open a new frmCoInvSetup when clsCMain.ClearAllForms returns true.
Option Explicit On 

Imports RenbeTix.Support

Public Class frmCoItmAdd
    Inherits Form

    ''' <summary>
    ''' Makes each instance an MDI child of modMain.fMain as soon as it is built.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Added to handle MDI child forms
        Me.MdiParent = modMain.fMain
    End Sub

    Private mi_IdSelected As Integer
    ''' <summary>
    ''' This is shared by every instance. Fill_CoInvItm clears and refills it, and it is also cleared
    ''' on the two save paths.
    ''' </summary>
    Private Shared LstItmAL As New ArrayList
    ''' <summary>
    ''' Source of temporary keys for added rows: it starts at -1 and drops by one per add, so the
    ''' first two adds get -1 and -2. Being Shared and never reset, it keeps counting down across
    ''' instances, so an add never reuses a key from earlier in the run and never matches a positive
    ''' database Id.
    ''' </summary>
    Private Shared NegCount As Integer = -1
    ''' <summary>
    ''' Set by add, remove and move, and read by frm_Closing to decide whether to prompt. OK, Cancel
    ''' and the Yes/No answers clear it before calling Close.
    ''' </summary>
    Private mb_frmDirty As Boolean = False
    Private Sub frm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If mb_frmDirty Then
            Dim rtn As MsgBoxResult = MsgBox("Would you like to save changes to the sort order?", MsgBoxStyle.YesNoCancel, "Save")
            ' Cleared before any Close call below, because Me.Close raises Closing again and would
            ' otherwise prompt a second time; the Cancel branch sets it back.
            mb_frmDirty = False
            ' Yes runs the same sequence as btnOK_Click: save or delete the items, remove deleted
            ' ones when the list is empty, then write the row positions.
            If rtn = MsgBoxResult.Yes Then
                Dim Index As Integer
                For Index = 0 To LvCo.Items.Count - 1
                    Dim expitm As clsCoInvItm
                    For Each expitm In LstItmAL
                        ' Same three branches as in btnOK_Click.
                        If CInt(LvCo.Items(Index).SubItems(2).Text) = expitm.Id And CInt(expitm.Id) > 0 And expitm.DelIndex = 1 Then
                            expitm.Save(go_Company.Connection)
                        ElseIf expitm.Id = 0 And expitm.DelIndex = 1 Then
                            expitm.Save(go_Company.Connection)
                        ElseIf CInt(expitm.Id) > 0 And expitm.DelIndex = 5 Then
                            expitm.Delete(go_Company.Connection)
                        End If
                    Next
                Next

                DeleteRemovedItems()

                Dim lcmd As New OleDb.OleDbCommand
                lcmd.Connection = go_Company.Connection

                ' Positions are written only after the save loop, so the UPDATE uses whatever Id
                ' each item holds after Save.
                For Index = 0 To LvCo.Items.Count - 1
                    Dim conitm As clsCoInvItm
                    For Each conitm In LstItmAL
                        If conitm.DelIndex = 1 And CInt(LvCo.Items(Index).SubItems(2).Text) = conitm.IdIndex Then
                            Dim itm As ListViewItem
                            itm = LvCo.Items(Index)
                            lcmd.CommandText = "UPDATE aCoInvItemSetup SET ListPosition = ? WHERE Id = ?"
                            lcmd.Parameters.Clear()
                            lcmd.Parameters.AddWithValue("ListPosition", Index)
                            lcmd.Parameters.AddWithValue("Id", conitm.Id)
                            lcmd.ExecuteNonQuery()
                        End If
                    Next
                Next

                ' Emptied so that a later instance does not start with these objects;
                ' Fill_CoInvItm also clears it on load.
                LstItmAL.Clear()
                Me.Close()
                ' Returns to the setup form only when clsCMain.ClearAllForms returns true; this
                ' form is pushed on go_FormStack before the new form shows.
                If clsCMain.ClearAllForms() Then
                    Dim u As New frmCoInvSetup(cEnumB.InvFrmRtn.FrmPrev)
                    go_FormStack.Push(Me)
                    u.Show()
                End If
            ElseIf rtn = MsgBoxResult.No Then
                Me.Close()
                If clsCMain.ClearAllForms() Then
                    Dim v As New frmCoInvSetup(cEnumB.InvFrmRtn.FrmPrev)
                    go_FormStack.Push(Me)
                    v.Show()
                End If
            Else
                ' Cancel keeps the form open with its changes still pending.
                mb_frmDirty = True
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmCoItmAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Fill_FromMasList()
        Fill_CoInvItm()
    End Sub

    ''' <summary>
    ''' Fills LvMst with active master items in ListPosition order. Each row holds the title, a
    ''' value column and the master Id, which btnAddR_Click reads back to build a company item.
    ''' </summary>
    Private Sub Fill_FromMasList()
        '---Populate the Master Invoice Items--'
        go_Program.Connection.Open()
        Dim cmmd As New OleDb.OleDbCommand
        cmmd.Connection = go_Program.Connection
        cmmd.CommandText = "SELECT * FROM aMasterBillItem WHERE Status = " & cEnum.Status.Active & " ORDER BY ListPosition"

        Dim da As New OleDb.OleDbDataAdapter

        da.SelectCommand = cmmd
        Dim DT As New DataTable
        da.Fill(DT)
        go_Program.Connection.Close()

        LvMst.Items.Clear()
        Dim Index As Integer = 0
        Dim dr As DataRow
        For Each dr In DT.Rows
            Dim mastitm As New clsMasInvItm(go_Program.Connection, CInt(dr("Id")))
            Dim itm As New ListViewItem
            itm.SubItems(0).Text = mastitm.Title
            ' The value column depends on Calc. Formula kinds show a blank. Amount kinds show
            ' Amount as 0.00. RateRanges shows Amount or Rate, chosen by UseFixedAmt. All others
            ' show Rate with two to six decimals, so 0.125 shows as 0.125 and 2 shows as 2.00.
            Select Case mastitm.Calc
                Case cEnumB.InvCalc.EndBalRatePercent, cEnumB.InvCalc.BeginBalRatePercent, cEnumB.InvCalc.BegBalPercRecRate, _
                cEnumB.InvCalc.StdRateLessBegBal, cEnumB.InvCalc.BeginBalGrowthRatePercent, cEnumB.InvCalc.FormulaMinRateAmt, cEnumB.InvCalc.CreditMinus
                    itm.SubItems.Add("")
                Case cEnumB.InvCalc.AmtFIFOParlimitSplit, cEnumB.InvCalc.AmtPlusParlimitSplit, cEnumB.InvCalc.LessAmtLess, _
                cEnumB.InvCalc.PlusAmtPlus
                    itm.SubItems.Add(Format(CDec(mastitm.Amount), "0.00"))
                Case cEnumB.InvCalc.RateRanges
                    If CBool(mastitm.UseFixedAmt) Then
                        itm.SubItems.Add(Format(CDec(mastitm.Amount), "0.00"))
                    Else
                        itm.SubItems.Add(Format(CDec(mastitm.Rate), "0.00####"))
                    End If
                Case Else
                    'case rate; perc
                    itm.SubItems.Add(Format(CDec(mastitm.Rate), "0.00####"))
            End Select

            itm.SubItems.Add(CStr(mastitm.Id))


            LvMst.Items.Add(itm)
            ' Selects the first row again on each pass, so after loading, the top master item is
            ' selected.
            LvMst.Items(0).Selected = True
        Next

        ' The title column narrows from 222 to 205 once there are more than 19 rows.
        If LvMst.Items.Count > 19 Then
            clhMItemW.Width = 205
        Else
            clhMItemW.Width = 222
        End If
    End Sub

    ''' <summary>
    ''' Reloads LvCo from aCoInvItemSetup in ListPosition order and rebuilds LstItmAL with one
    ''' clsCoInvItm per row, in the same order. The third column gets each row's database Id.
    ''' </summary>
    Private Sub Fill_CoInvItm()
        LvCo.Items.Clear()
        LstItmAL.Clear()
        Dim cmmd As New OleDb.OleDbCommand
        cmmd.Connection = go_Company.Connection

        cmmd.CommandText = "SELECT * FROM aCoInvItemSetup ORDER BY ListPosition"

        Dim oda As New OleDb.OleDbDataAdapter

        oda.SelectCommand = cmmd
        Dim DT As New DataTable

        oda.Fill(DT)

        Dim Index As Integer = 0
        Dim dr As DataRow

        For Each dr In DT.Rows

            Dim coitm As New clsCoInvItm(go_Company.Connection, CInt(dr("Id")))

            Dim itm As New ListViewItem
            ' Keyword items show in braces and dark green. Other items show plain when their
            ' master is active, and in brackets otherwise.
            If coitm.UseKeyWord Then
                itm.SubItems(0).Text = "{" & coitm.Title & "}"
                itm.SubItems(0).ForeColor = Color.DarkGreen
            End If
            If Not coitm.UseKeyWord Then
                If coitm.MastStatus = cEnum.Status.Active Then
                    itm.SubItems(0).Text = coitm.Title
                Else
                    itm.SubItems(0).Text = "[" & coitm.Title & "]"
                End If
            End If

            ' Same value-column rules as in Fill_FromMasList.
            Select Case coitm.Calc
                Case cEnumB.InvCalc.EndBalRatePercent, cEnumB.InvCalc.BeginBalRatePercent, cEnumB.InvCalc.FormulaMinRateAmt, cEnumB.InvCalc.BegBalPercRecRate, _
                cEnumB.InvCalc.StdRateLessBegBal, cEnumB.InvCalc.BeginBalGrowthRatePercent, cEnumB.InvCalc.CreditMinus
                    itm.SubItems.Add("")
                Case cEnumB.InvCalc.AmtFIFOParlimitSplit, cEnumB.InvCalc.AmtPlusParlimitSplit, cEnumB.InvCalc.LessAmtLess, _
                cEnumB.InvCalc.PlusAmtPlus
                    itm.SubItems.Add(Format(CDec(coitm.Amount), "0.00"))
                Case cEnumB.InvCalc.RateRanges
                    If CBool(coitm.UseFixedAmt) Then
                        itm.SubItems.Add(Format(CDec(coitm.Amount), "0.00"))
                    Else
                        itm.SubItems.Add(Format(CDec(coitm.Rate), "0.00####"))
                    End If
                Case Else
                    'case rate; perc
                    itm.SubItems.Add(Format(CDec(coitm.Rate), "0.00####"))
            End Select
            itm.SubItems.Add(CStr(coitm.Id))

            LvCo.Items.Add(itm)
            LstItmAL.Add(coitm)  'add company item to Item List (arraylist)
        Next

        If LvCo.Items.Count > 19 Then
            LvHItm.Width = 205
        Else
            LvHItm.Width = 222
        End If
    End Sub

    'NOTE: This Arraylist (LstItmAL) is used with BOTH the transfer of items
    'from the left listview (master items) AND the Listview of company items
    'to the Arraylist of company items (LstItmAL) (class clsCoInvItm).
    'The IdIndex of a new item is set with a negative number to keep track of the sort order of this
    '"New" item until it is actually saved.
    '
    'NOTE: The DelIndex is set to {DelIndex = '5'} in the clsCoInvItm item class 
    'so that when the items are listed in the "save" routine it will be actually
    'removed from the item list or arrylist and deleted from the database
    Private Sub btnAddR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddR.Click
        Cursor.Current = Cursors.WaitCursor

        ' Clearing the company selection first keeps only one list selected.
        If LvCo.SelectedItems.Count Then
            LvCo.SelectedItems.Item(0).Selected = False
        End If

        If LvMst.SelectedItems.Count = 0 Then Exit Sub

        Dim mastitm As clsMasInvItm
        Dim coitm As clsCoInvItm
        Dim itm As ListViewItem
        Dim MstId As Integer = CInt(LvMst.SelectedItems(0).SubItems(2).Text)
        mastitm = New clsMasInvItm(go_Program.Connection, MstId)
        ' The company item is built from the master item in memory only; the save paths write it
        ' later, where its Id of 0 marks it as new.
        coitm = New clsCoInvItm(mastitm)

        itm = New ListViewItem
        itm.SubItems(0).Text = coitm.Title & " (New)"  'appends the string(New) to the title

        ' Same value-column rules as in Fill_FromMasList.
        Select Case coitm.Calc
            Case cEnumB.InvCalc.EndBalRatePercent, cEnumB.InvCalc.BeginBalRatePercent, cEnumB.InvCalc.BegBalPercRecRate, _
            cEnumB.InvCalc.StdRateLessBegBal, cEnumB.InvCalc.BeginBalGrowthRatePercent, cEnumB.InvCalc.FormulaMinRateAmt, cEnumB.InvCalc.CreditMinus
                itm.SubItems.Add("")
            Case cEnumB.InvCalc.AmtFIFOParlimitSplit, cEnumB.InvCalc.AmtPlusParlimitSplit, cEnumB.InvCalc.LessAmtLess, _
            cEnumB.InvCalc.PlusAmtPlus
                itm.SubItems.Add(Format(CDec(coitm.Amount), "0.00"))
            Case cEnumB.InvCalc.RateRanges
                If CBool(coitm.UseFixedAmt) Then
                    itm.SubItems.Add(Format(CDec(coitm.Amount), "0.00"))
                Else
                    itm.SubItems.Add(Format(CDec(coitm.Rate), "0.00####"))
                End If
            Case Else
                'case rate; perc
                itm.SubItems.Add(Format(CDec(coitm.Rate), "0.00####"))
        End Select

        'add the newly created item id {NegCount} (which is a negative number) to keep
        'track of this item(placed temporarily used within the LvCo.Listview list)
        coitm.IdIndex = NegCount
        ' The negative key goes into both the third column and IdIndex, so the position pass and
        ' btnDeleteL_Click can find this item before it has a database Id.
        itm.SubItems.Add(CStr(NegCount))
        LvCo.Items.Add(itm)
        LstItmAL.Add(coitm) 'add company item to Item List (arraylist)
        NegCount -= 1
        ' No Else is needed, since adding a row never brings the count back down to 19 or below.
        If LvCo.Items.Count > 19 Then
            LvHItm.Width = 205
        End If
        Dim NewItm As Integer = LvCo.Items.Count - 1
        mb_frmDirty = True
    End Sub

    ''' <summary>
    ''' Marks the selected company item with DelIndex 5, then drops unsaved adds from LstItmAL and
    ''' removes the row from the view.
    ''' </summary>
    Private Sub btnDeleteL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteL.Click
        Dim cmpintmlst As New ArrayList
        Dim index As Integer
        Dim intmAL As clsCoInvItm
        Dim CoId As Integer
        Dim Msg, caption As String
        If LvMst.SelectedItems.Count Then
            LvMst.SelectedItems.Item(0).Selected = False
        End If
        'check to see if an item is selected in the Co Inv items list
        If LvCo.SelectedItems.Count = 0 Then Exit Sub
        '---  Check is item selected in LvCo was a newly added item (just selected not saved to database)---'
        Msg += "The item you have selected to be removed from the list is not a newly added item. "
        Msg += "Are you sure you want this item removed from the list?"
        caption = "Remove Original Item"
        For Each intmAL In LstItmAL
            ' A positive key means a row loaded from the database, which asks for confirmation,
            ' and No leaves everything unchanged. A negative key is an unsaved add, which is
            ' marked without asking.
            CoId = CInt(LvCo.SelectedItems(0).SubItems(2).Text)
            If CoId = intmAL.IdIndex Then
                If CoId > 0 Then
                    If MessageBox.Show(Msg, caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        intmAL.DelIndex = 5
                    Else : Exit Sub
                    End If
                End If
                ' Mark 5 keeps a saved item in LstItmAL so that the save paths delete it from the
                ' database.
                intmAL.DelIndex = 5
            End If
        Next
        '* This is to remove newly added items prior to Saving 
        cmpintmlst.InsertRange(0, LstItmAL.GetRange(0, LstItmAL.Count))
        index = 0
        For Each intmAL In cmpintmlst
            If intmAL.DelIndex = 5 And intmAL.Id = 0 Then
                LstItmAL.RemoveAt(index)
            End If
            index += 1
        Next
        ' The row leaves the view only after the list work, because the loop above reads the
        ' selected row's key.
        LvCo.SelectedItems.Item(0).Remove()

        cmpintmlst.Clear()


        If LvCo.Items.Count > 19 Then
            LvHItm.Width = 205
        Else
            LvHItm.Width = 222
        End If
        mb_frmDirty = True


        '------------ END --- Remove newly added ITEM from LIST---'
    End Sub
    ''' <summary>
    ''' Writes the pending changes, then closes and returns to the setup form. mb_frmDirty is
    ''' cleared first, so the Close below does not prompt.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        mb_frmDirty = False
        Dim Index As Integer
        For Index = 0 To LvCo.Items.Count - 1
            Dim expitm As clsCoInvItm
            For Each expitm In LstItmAL
                ' Loaded rows are matched through the third column and Id. A kept item (DelIndex
                ' 1) whose Id is positive is saved when its row is scanned. An item with Id 0, an
                ' add, is saved whatever row is being scanned. An item marked 5 with a positive Id
                ' is deleted.
                If CInt(LvCo.Items(Index).SubItems(2).Text) = expitm.Id And CInt(expitm.Id) > 0 And expitm.DelIndex = 1 Then
                    expitm.Save(go_Company.Connection)
                ElseIf expitm.Id = 0 And expitm.DelIndex = 1 Then
                    expitm.Save(go_Company.Connection)
                ElseIf CInt(expitm.Id) > 0 And expitm.DelIndex = 5 Then
                    expitm.Delete(go_Company.Connection)
                End If
            Next
        Next

        DeleteRemovedItems()

        Dim lcmd As New OleDb.OleDbCommand
        lcmd.Connection = go_Company.Connection

        ' Each row's index becomes the ListPosition of its item, so the top row gets 0. Rows are
        ' matched through IdIndex, so added rows with negative keys still find their item.
        For Index = 0 To LvCo.Items.Count - 1
            Dim conitm As clsCoInvItm
            For Each conitm In LstItmAL
                If conitm.DelIndex = 1 And CInt(LvCo.Items(Index).SubItems(2).Text) = conitm.IdIndex Then
                    Dim itm As ListViewItem
                    itm = LvCo.Items(Index)
                    lcmd.CommandText = "UPDATE aCoInvItemSetup SET ListPosition = ? WHERE Id = ?"
                    lcmd.Parameters.Clear()
                    lcmd.Parameters.AddWithValue("ListPosition", Index)
                    lcmd.Parameters.AddWithValue("Id", conitm.Id)
                    lcmd.ExecuteNonQuery()
                End If
            Next
        Next

        LstItmAL.Clear()
        Me.Close()
        ' Same return path as on the closing prompt.
        If clsCMain.ClearAllForms() Then
            Dim u As New frmCoInvSetup(cEnumB.InvFrmRtn.FrmPrev)
            go_FormStack.Push(Me)
            u.Show()
        End If
    End Sub

    ' With every row removed, the save loops of OK and of the close prompt's Yes run no pass, so
    ' the removed items already in the database are deleted here.
    Private Sub DeleteRemovedItems()
        If LvCo.Items.Count = 0 Then
            Dim delitm As clsCoInvItm
            For Each delitm In LstItmAL
                If CInt(delitm.Id) > 0 And delitm.DelIndex = 5 Then
                    delitm.Delete(go_Company.Connection)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Discards the pending changes: nothing is written, and the flag is cleared so Closing does
    ''' not prompt. LstItmAL keeps its objects until the next Fill_CoInvItm clears it.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mb_frmDirty = False
        Me.Close()
        If clsCMain.ClearAllForms() Then
            Dim u As New frmCoInvSetup(cEnumB.InvFrmRtn.FrmPrev)
            go_FormStack.Push(Me)
            u.Show()
        End If
    End Sub

    ''' <summary>
    ''' This handler and the next keep at most one list selected, so add and remove act on the list
    ''' the user chose last.
    ''' </summary>
    Private Sub LvCo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvCo.SelectedIndexChanged
        If LvCo.SelectedItems.Count Then
            If LvMst.SelectedItems.Count Then
                LvMst.SelectedItems(0).Selected = False
            End If
        End If
    End Sub

    Private Sub LvMst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvMst.SelectedIndexChanged
        If LvMst.SelectedItems.Count Then
            If LvCo.SelectedItems.Count Then
                LvCo.SelectedItems(0).Selected = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moves the selected row up by removing it and reinserting the same ListViewItem one place
    ''' higher, then selecting it again, so index 2 becomes 1. At the top it beeps. Only the view
    ''' order changes; the save paths turn it into ListPosition.
    ''' </summary>
    Private Sub rptUp_Click() Handles rptUp.Click
        If LvCo.SelectedItems.Count = 0 Then Exit Sub
        Dim Index As Integer = LvCo.SelectedItems(0).Index
        If Index < 0 Then Exit Sub
        Dim itm As ListViewItem = LvCo.SelectedItems(0)
        Index -= 1
        If Index >= 0 Then
            LvCo.Items.RemoveAt(LvCo.SelectedItems(0).Index)
            LvCo.Items.Insert(Index, itm)
            LvCo.Items(Index).Selected = True
            mb_frmDirty = True
        Else : Beep()
        End If

    End Sub

    ''' <summary>
    ''' Mirror of rptUp_Click: with five rows, index 3 moves to 4, and the last row beeps.
    ''' </summary>
    Private Sub rptDown_Click() Handles rptDown.Click
        If LvCo.SelectedItems.Count = 0 Then Exit Sub
        Dim Index As Integer = LvCo.SelectedItems(0).Index
        If Index < 0 Then Exit Sub
        Dim itm As ListViewItem = LvCo.SelectedItems(0)
        Index += 1
        If Index <= LvCo.Items.Count - 1 Then
            LvCo.Items.RemoveAt(LvCo.SelectedItems(0).Index)
            LvCo.Items.Insert(Index, itm)
            LvCo.Items(Index).Selected = True
            mb_frmDirty = True
        Else : Beep()
        End If
    End Sub

    'Added for Help Button
#Region " HELP Code "

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Handled is set so the request is not passed on to a parent control.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()

        ' Opens this form's help topic with the main window as the owner.
        cGenB.ShowHelpTopic(fMain, "InvAddMasItmToList")
    End Sub

#End Region

End Class
