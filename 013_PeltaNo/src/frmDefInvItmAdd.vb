' Lets the user build the default invoice item list: the left list shows active master bill items,
' the right list shows the stored default items, and rows can be copied across, removed and
' reordered before being written back. On load, Fill_FromMasList and Fill_DefInvItm fill both
' lists, and Fill_DefInvItm also puts one clsDefInvItm per row into the shared LstItmAL.
' btnAddR_Click appends new items keyed by decreasing negative numbers held in column 2. Deleting
' only marks items with DelIndex 5; Save later deletes marked stored items, saves the rest and
' writes each row's position into ListPosition. The Save, Cancel and closing-prompt paths clear
' mb_frmDirty before Close, then ask clsCMain.ClearAllForms before showing the next setup form.
Option Strict On
Option Explicit On 

Imports System.ComponentModel
Imports RenbeTix.Support
Imports System.Data.OleDb

Partial Public Class frmDefInvItmAdd

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared by every instance of this form. It holds the loaded default items plus any added
    ''' ones, and Fill_DefInvItm and Save clear it.
    ''' </summary>
    Private Shared LstItmAL As New ArrayList
    ''' <summary>
    ''' Key for the next added item, written to its IdIndex and column 2 and then decremented, so
    ''' new rows get -1, -2, -3 and never match a positive database Id. Being Shared and never reset
    ''' here, it keeps falling across instances of the form.
    ''' </summary>
    Private Shared NegCount As Integer = -1
    Private mi_IdSelected As Integer
    ''' <summary>
    ''' Set by add, delete and the up and down moves, and read by frm_Closing to decide whether to
    ''' offer saving.
    ''' </summary>
    Private mb_frmDirty As Boolean = False

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Opens as a child window of fMain.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.MdiParent = fMain
    End Sub

#End Region

    Private Sub frm_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        Dim ls_Message As String
        Dim l_Result As DialogResult

        ' mb_frmDirty is cleared before Save or Close runs, because both close the form and raise
        ' this handler again; left set, the prompt would show a second time.
        If Me.mb_frmDirty = True Then
            ls_Message = "Would you like to save changes?"
            l_Result = MessageBox.Show(ls_Message, "Save", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
            Me.mb_frmDirty = False
            If l_Result = DialogResult.Yes Then
                Me.Save()
            ElseIf l_Result = DialogResult.No Then
                Me.Close()
                If clsCMain.ClearAllForms() Then
                    Dim fDefaultInv As New frmDefaultInvSetup
                    go_FormStack.Push(Me)
                    fDefaultInv.Show()
                End If
            Else
                ' Cancel restores the flag so a later close still prompts, and e.Cancel keeps the
                ' form open.
                Me.mb_frmDirty = True
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmDefItmAdd_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Fill_FromMasList()
        Me.Fill_DefInvItm()
    End Sub

    ''' <summary>
    ''' Fills LvMst with every active master bill item in ListPosition order; column 0 is the title,
    ''' column 1 the value text and column 2 the master Id that btnAddR_Click reads back.
    ''' </summary>
    Private Sub Fill_FromMasList()
        go_Program.Connection.Open()
        Dim lcommand As New OleDbCommand
        lcommand.Connection = go_Program.Connection
        ' The status filter is built from the enum's number, so only rows whose Status equals
        ' cEnum.Status.Active are listed.
        lcommand.CommandText = "SELECT * FROM aMasterBillItem WHERE Status = " & CStr(cEnum.Status.Active) & " ORDER BY ListPosition"

        Dim lAdapter As New OleDbDataAdapter
        lAdapter.SelectCommand = lcommand

        Dim ldt_Mas As New DataTable
        lAdapter.Fill(ldt_Mas)

        ' The rows are already in the DataTable, so the connection is closed before each
        ' clsMasInvItm is built from its Id.
        go_Program.Connection.Close()

        Me.LvMst.Items.Clear()
        Dim li_Index As Integer = 0

        For Each ldr As DataRow In ldt_Mas.Rows
            Dim tmastInvItm As New clsMasInvItm(go_Program.Connection, CInt(ldr("Id")))
            Dim ltitle As ListViewItem = New ListViewItem
            ltitle.SubItems(0).Text = tmastInvItm.Title
            ' Layout kinds show no value, amount kinds show Amount with two decimals, TaxBase
            ' shows Amount or Rate by UseFixedAmt, and any other kind shows Rate. For example an
            ' Amount of 12.5 shows "12.50", while a Rate of 0.075 shows "0.075" and a Rate of 5
            ' shows "5.00".
            Select Case tmastInvItm.Calc
                Case cEnumB.InvCalc.NotUsed, _
                    cEnumB.InvCalc.HeaderYR, _
                    cEnumB.InvCalc.CalcHeader, _
                    cEnumB.InvCalc.Remarks, _
                    cEnumB.InvCalc.HeaderText, _
                    cEnumB.InvCalc.BlankLine, _
                    cEnumB.InvCalc.StaffList
                    ltitle.SubItems.Add("")
                Case cEnumB.InvCalc.Amount, _
                    cEnumB.InvCalc.IncludeList, _
                    cEnumB.InvCalc.TaxableAmount, _
                    cEnumB.InvCalc.NotTaxableAmount
                    ltitle.SubItems.Add(Format(tmastInvItm.Amount, "0.00"))
                Case cEnumB.InvCalc.TaxBase
                    If tmastInvItm.UseFixedAmt Then
                        ltitle.SubItems.Add(Format(tmastInvItm.Amount, "0.00"))
                    Else
                        ltitle.SubItems.Add(Format(CDec(tmastInvItm.Rate), "0.00####"))
                    End If
                Case Else
                    ltitle.SubItems.Add(Format(CDec(tmastInvItm.Rate), "0.00####"))
            End Select

            ltitle.SubItems.Add(CStr(tmastInvItm.Id)) '2
            Me.LvMst.Items.Add(ltitle)
            ' Re-selects the first row on every pass, so after loading the top master item is the
            ' selection.
            Me.LvMst.Items.Item(0).Selected = True
        Next
        ' Once there are more than 19 rows the column is made 17 pixels narrower.
        If Me.LvMst.Items.Count > 19 Then
            clhMItemW.Width = 205
        Else
            clhMItemW.Width = 222
        End If

    End Sub

    ''' <summary>
    ''' Reloads LvDef and LstItmAL together from aDefInvItmSetup joined to its master item, in setup
    ''' ListPosition order, so row n of the list and item n of LstItmAL start out as the same entry.
    ''' </summary>
    Private Sub Fill_DefInvItm()
        Me.LvDef.Items.Clear()
        LstItmAL.Clear()
        go_Program.Connection.Open()
        Dim lcommand As New OleDbCommand

        lcommand.Connection = go_Program.Connection
        lcommand.CommandText = "SELECT aDefInvItmSetup.Id, TITLE, aDefInvItmSetup.CALC, aDefInvItmSetup.Rate, aDefInvItmSetup.Amount" & _
                " FROM aMasterBillItem,aDefInvItmSetup" & _
                " WHERE  aDefInvItmSetup.IdMaster = aMasterBillItem.ID ORDER BY aDefInvItmSetup.ListPosition"

        Dim lAdapter As New OleDbDataAdapter
        lAdapter.SelectCommand = lcommand

        Dim ldt_Mas As New DataTable
        lAdapter.Fill(ldt_Mas)

        go_Program.Connection.Close()

        Dim li_Index As Integer = 0
        For Each ldr As DataRow In ldt_Mas.Rows
            Dim tdefInvItm As New clsDefInvItm(go_Program.Connection, CInt(ldr("Id")))
            Dim ltitle As ListViewItem = New ListViewItem
            ' Items whose master entry is no longer active stay listed but are shown in square
            ' brackets.
            If tdefInvItm.MastStatus = cEnum.Status.Active Then
                ltitle.SubItems(0).Text = tdefInvItm.Title
            Else
                ltitle.SubItems(0).Text = "[" & tdefInvItm.Title & "]"
            End If
            Select Case tdefInvItm.Calc
                Case cEnumB.InvCalc.NotUsed, _
                    cEnumB.InvCalc.HeaderYR, _
                    cEnumB.InvCalc.CalcHeader, _
                    cEnumB.InvCalc.Remarks, _
                    cEnumB.InvCalc.HeaderText, _
                    cEnumB.InvCalc.BlankLine, _
                    cEnumB.InvCalc.StaffList
                    ltitle.SubItems.Add("")
                Case cEnumB.InvCalc.Amount, _
                    cEnumB.InvCalc.IncludeList, _
                    cEnumB.InvCalc.TaxableAmount, _
                    cEnumB.InvCalc.NotTaxableAmount
                    ltitle.SubItems.Add(Format(tdefInvItm.Amount, "0.00"))
                Case cEnumB.InvCalc.TaxBase
                    If tdefInvItm.UseFixedAmt Then
                        ltitle.SubItems.Add(Format(tdefInvItm.Amount, "0.00"))
                    Else
                        ltitle.SubItems.Add(Format(CDec(tdefInvItm.Rate), "0.00####"))
                    End If
                Case Else
                    ltitle.SubItems.Add(Format(CDec(tdefInvItm.Rate), "0.00####"))
            End Select

            ' Column 2 holds the stored Id here; btnDeleteL_Click compares this text with IdIndex
            ' and Save compares it with both Id and IdIndex.
            ltitle.SubItems.Add(CStr(tdefInvItm.Id)) '2
            Me.LvDef.Items.Add(ltitle)

            LstItmAL.Add(tdefInvItm)
        Next
        If Me.LvDef.Items.Count > 19 Then
            Me.LvHItm.Width = 205
        Else
            Me.LvHItm.Width = 222
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected master item into a new clsDefInvItm and appends it to the end of LvDef
    ''' and LstItmAL; nothing is written to the database until Save.
    ''' </summary>
    Private Sub btnAddR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddR.Click
        Cursor.Current = Cursors.WaitCursor
        ' Clearing the right-hand selection keeps only one list selected at a time, as the
        ' SelectedIndexChanged handlers do.
        If Me.LvDef.SelectedItems.Count <> 0 Then
            Me.LvDef.SelectedItems.Item(0).Selected = False
        End If
        If Me.LvMst.SelectedItems.Count = 0 Then Return

        Dim liId As Integer = CInt(Me.LvMst.SelectedItems.Item(0).SubItems(2).Text)

        Dim ltitle As ListViewItem
        Dim lmastInvItm As clsMasInvItm = New clsMasInvItm(go_Program.Connection, liId)
        Dim ldefInvItm As New clsDefInvItm(lmastInvItm)

        ltitle = New ListViewItem
        ' The " (New)" suffix only marks the row on screen; the item's own Title is unchanged.
        ltitle.SubItems(0).Text = ldefInvItm.Title & " (New)"
        Select Case ldefInvItm.Calc
            Case cEnumB.InvCalc.NotUsed, _
                cEnumB.InvCalc.HeaderYR, _
                cEnumB.InvCalc.CalcHeader, _
                cEnumB.InvCalc.Remarks, _
                cEnumB.InvCalc.HeaderText, _
                cEnumB.InvCalc.BlankLine, _
                cEnumB.InvCalc.StaffList
                ltitle.SubItems.Add("")
            Case cEnumB.InvCalc.Amount, _
                cEnumB.InvCalc.IncludeList, _
                cEnumB.InvCalc.TaxableAmount, _
                cEnumB.InvCalc.NotTaxableAmount
                ltitle.SubItems.Add(Format(ldefInvItm.Amount, "0.00"))
            Case cEnumB.InvCalc.TaxBase
                If ldefInvItm.UseFixedAmt Then
                    ltitle.SubItems.Add(Format(ldefInvItm.Amount, "0.00"))
                Else
                    ltitle.SubItems.Add(Format(CDec(ldefInvItm.Rate), "0.00####"))
                End If
            Case Else
                ltitle.SubItems.Add(Format(CDec(ldefInvItm.Rate), "0.00####"))
        End Select
        ' The same negative key goes into IdIndex and column 2, which is how delete and Save find
        ' this item from its row.
        ldefInvItm.IdIndex = NegCount
        ltitle.SubItems.Add(CStr(NegCount)) '2
        Me.LvDef.Items.Add(ltitle)

        LstItmAL.Add(ldefInvItm)

        NegCount -= 1

        Dim li_Index As Integer = (Me.LvDef.Items.Count - 1)

        If Me.LvDef.Items.Count > 19 Then
            Me.LvHItm.Width = 205
        Else
            Me.LvHItm.Width = 222
        End If
        Me.mb_frmDirty = True
    End Sub

    ''' <summary>
    ''' Marks the item behind the selected LvDef row with DelIndex 5 and removes the row; a
    ''' never-saved item (Id 0) is also dropped from LstItmAL, while a stored item stays there so
    ''' Save can delete it.
    ''' </summary>
    Private Sub btnDeleteL_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteL.Click
        Dim lArrPass As New ArrayList
        Dim li_Index As Integer
        Dim lmessage As String
        Dim lcaption As String

        If Me.LvMst.SelectedItems.Count <> 0 Then
            Me.LvMst.SelectedItems.Item(0).Selected = False
        End If
        If Me.LvDef.SelectedItems.Count = 0 Then Return

        Dim liIdIndex As Integer
        For Each ldefinvItmDR As clsDefInvItm In LstItmAL
            ' The selected row's column 2 key is compared with each item's IdIndex to find the
            ' item behind the row.
            liIdIndex = CInt(Me.LvDef.SelectedItems.Item(0).SubItems(2).Text)
            If liIdIndex = ldefinvItmDR.IdIndex Then
                ' A positive key belongs to a stored item, so the user must confirm; answering No
                ' returns before anything is marked or removed.
                If liIdIndex > 0 Then
                    lmessage = "The item you have selected to be removed from the list is not a newly added item. "
                    lmessage &= "Are you sure you want this item removed from the list?"
                    lcaption = "Remove Original Item"

                    If MessageBox.Show(lmessage, lcaption, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                        ldefinvItmDR.DelIndex = 5
                    Else
                        Return
                    End If
                End If
                ldefinvItmDR.DelIndex = 5
            End If
        Next
        ' Loops over a copy so LstItmAL can be shrunk while being walked; li_Index counts
        ' positions in the copy.
        lArrPass.InsertRange(0, LstItmAL.GetRange(0, LstItmAL.Count))
        li_Index = 0
        For Each ldefinvItmDR As clsDefInvItm In lArrPass
            If ldefinvItmDR.DelIndex = 5 And ldefinvItmDR.Id = 0 Then
                LstItmAL.RemoveAt(li_Index)
            End If
            li_Index += 1
        Next
        ' The row is removed whether or not an item matched in LstItmAL.
        Me.LvDef.SelectedItems.Item(0).Remove()
        lArrPass.Clear()

        If Me.LvDef.Items.Count > 19 Then
            Me.LvHItm.Width = 205
        Else
            Me.LvHItm.Width = 222
        End If
        Me.mb_frmDirty = True
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Me.Save()
    End Sub

    ''' <summary>
    ''' Drops all changes without a prompt and opens frmCoInvSetup with cEnumB.InvFrmRtn.Def rather
    ''' than frmDefaultInvSetup.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.mb_frmDirty = False
        Me.Close()
        If clsCMain.ClearAllForms() Then
            Dim fCoInvSetup As New frmCoInvSetup(cEnumB.InvFrmRtn.Def)
            go_FormStack.Push(Me)
            fCoInvSetup.Show()
        End If

    End Sub

    ''' <summary>
    ''' Selecting in either list clears the other list's selection, so the add and delete buttons
    ''' each act on only their own list.
    ''' </summary>
    Private Sub LvDef_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LvDef.SelectedIndexChanged
        If Me.LvDef.SelectedItems.Count <> 0 Then
            If Me.LvMst.SelectedItems.Count <> 0 Then
                Me.LvMst.SelectedItems.Item(0).Selected = False
            End If
        End If
    End Sub

    Private Sub LvMst_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LvMst.SelectedIndexChanged
        If Me.LvMst.SelectedItems.Count <> 0 Then
            If Me.LvDef.SelectedItems.Count <> 0 Then
                Me.LvDef.SelectedItems.Item(0).Selected = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected row up by one by removing it and inserting the same ListViewItem one
    ''' place higher, then re-selects it. For example a row at index 3 moves to index 2; at index 0
    ''' the target is -1, so it beeps instead.
    ''' </summary>
    Private Sub rptUp_Click() Handles rptUp.Click
        If Me.LvDef.SelectedItems.Count = 0 Then Exit Sub
        Dim li_index As Integer = Me.LvDef.SelectedItems.Item(0).Index

        If li_index < 0 Then Exit Sub
        Dim litem As ListViewItem = Me.LvDef.SelectedItems.Item(0)
        li_index -= 1
        If li_index >= 0 Then
            Me.LvDef.Items.RemoveAt(Me.LvDef.SelectedItems.Item(0).Index)
            Me.LvDef.Items.Insert(li_index, litem)
            Me.LvDef.Items.Item(li_index).Selected = True
            Me.mb_frmDirty = True
        Else
            Beep()
            Exit Sub
        End If
    End Sub

    Private Sub rptDown_Click() Handles rptDown.Click
        If Me.LvDef.SelectedItems.Count = 0 Then Exit Sub
        Dim li_index As Integer = Me.LvDef.SelectedItems.Item(0).Index

        If li_index < 0 Then Exit Sub

        Dim litem As ListViewItem = Me.LvDef.SelectedItems.Item(0)
        li_index += 1
        ' The last valid index is Count - 1, so the bottom row cannot move down and beeps.
        If li_index <= Me.LvDef.Items.Count - 1 Then
            Me.LvDef.Items.RemoveAt(Me.LvDef.SelectedItems.Item(0).Index)
            Me.LvDef.Items.Insert(li_index, litem)
            Me.LvDef.Items.Item(li_index).Selected = True
            Me.mb_frmDirty = True
        Else
            Beep()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Writes the edited list in three passes: delete stored items marked 5, save the items whose
    ''' DelIndex is 1, then set ListPosition from each row's place in LvDef.
    ''' </summary>
    Private Sub Save()
        Dim liCnt As Integer
        ' Existing items marked with DelIndex 5 are deleted.
        For Each ldefinvItmDR As clsDefInvItm In LstItmAL
            If ldefinvItmDR.Id > 0 And ldefinvItmDR.DelIndex = 5 Then
                ldefinvItmDR.Delete(go_Program.Connection)
            End If
        Next
        ' Each row is checked against every item in LstItmAL; stored items are matched by Id, so
        ' only those still shown in LvDef are saved.
        For liCnt = 0 To (Me.LvDef.Items.Count - 1)
            For Each ldefinvItmDR As clsDefInvItm In LstItmAL
                ' Existing items still shown are saved, and new items are saved.
                If CInt(Me.LvDef.Items.Item(liCnt).SubItems.Item(2).Text) = ldefinvItmDR.Id And ldefinvItmDR.Id > 0 And ldefinvItmDR.DelIndex = 1 Then
                    ldefinvItmDR.Save(go_Program.Connection)
                ElseIf ldefinvItmDR.Id = 0 And ldefinvItmDR.DelIndex = 1 Then
                    ldefinvItmDR.Save(go_Program.Connection)
                End If
            Next
        Next
        go_Program.Connection.Open()
        Dim lCommand As New OleDbCommand
        lCommand.Connection = go_Program.Connection
        ' Positions are 0-based row indexes, so the top row gets ListPosition 0, and rows are
        ' matched to items by IdIndex.
        For liCnt = 0 To (Me.LvDef.Items.Count - 1)
            For Each ldefinvItmDR As clsDefInvItm In LstItmAL
                If ldefinvItmDR.DelIndex = 1 And CInt(Me.LvDef.Items.Item(liCnt).SubItems.Item(2).Text) = ldefinvItmDR.IdIndex Then
                    Dim itm As ListViewItem = Me.LvDef.Items.Item(liCnt)
                    lCommand.CommandText = "UPDATE aDefInvItmSetup SET ListPosition = " & CStr(liCnt) & _
                        " WHERE Id =" & CStr(ldefinvItmDR.Id)
                    lCommand.ExecuteNonQuery()
                End If
            Next
        Next
        go_Program.Connection.Close()

        ' Emptying the shared list and clearing the flag before Close means frm_Closing does not
        ' prompt again.
        LstItmAL.Clear()
        Me.mb_frmDirty = False
        Me.Close()
        If clsCMain.ClearAllForms() Then
            Dim ldefaultInvSetup As New frmDefaultInvSetup
            go_FormStack.Push(Me)
            ldefaultInvSetup.Show()
        End If
    End Sub



#Region "Help"
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the request handled stops it being passed on after the form's own help topic is
    ''' shown.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Both the Help button and the form's help request open the same topic through fMain.
    ''' </summary>
    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "InvAddMasItmToList")
    End Sub
#End Region

End Class
