' Lists the report stack sets stored in the aStackSet table and lets the user add, modify, delete,
' reorder and run them. Fill reloads the list either by name or by the stored ListPosition,
' depending on chkSort, whose state is read from program settings on load and saved back on
' closing. The up and down buttons only rearrange the list in memory. Closing writes each item's
' index back as its ListPosition, which is what makes a manual order persist. Running a set opens
' each member company in turn, prints its stack, and then reopens the company that was current.
Imports RenbeTix.Support

Public Class frmRpStackSetSel
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub
    Private Sub frmRpStackSetSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The default "0" converts to False, so a first run shows the ListPosition order. The
        ' saved value is CStr of a Boolean ("True" or "False"), which CBool reads back.
        chkSort.Checked = CBool(go_Program.GetSetting("Reports:Stack Sets", "Sort Order", CStr(0)))
        Fill()
    End Sub
    ''' <summary>
    ''' Rebuilds the whole list from the database and sets the button states. It opens the shared
    ''' program connection and closes it in Finally, even if the query fails.
    ''' </summary>
    Private Sub Fill()
        Dim lCommand As New OleDb.OleDbCommand, lReader As OleDb.OleDbDataReader
        lCommand.Connection = go_Program.Connection
        lCommand.Connection.Open()
        Try
            If chkSort.Checked Then
                lCommand.CommandText = "SELECT * FROM aStackSet ORDER BY Name"
            Else
                lCommand.CommandText = "SELECT * FROM aStackSet ORDER BY ListPosition"
            End If
            lReader = lCommand.ExecuteReader
            ' Each cListItem is shown through its Display property, while its Id identifies the
            ' row for later actions.
            lst.DisplayMember = "Display"
            lst.Items.Clear()
            Do While lReader.Read
                lst.Items.Add(New cListItem(CStr(lReader.Item("Name")), CInt(lReader.Item("Id"))))
            Loop
            lReader.Close()
        Finally
            lCommand.Connection.Close()
        End Try
        ' Run, Modify and Delete cast SelectedItem, so they are enabled only when the list has at
        ' least one item and the first item is selected.
        If lst.Items.Count > 0 Then
            btnRun.Enabled = True
            btnModify.Enabled = True
            btnDelete.Enabled = True
            lst.SelectedIndex = 0
        Else
            btnRun.Enabled = False
            btnModify.Enabled = False
            btnDelete.Enabled = False
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        go_FormStack.Push(Me)
        ' An Id of 0 is passed for a new set. The list is reloaded only when the dialog returns
        ' OK.
        Dim lfrmRpStackSetMod As New frmRpStackSetMod(0)
        If lfrmRpStackSetMod.ShowDialog = Windows.Forms.DialogResult.OK Then
            Fill()
        End If
    End Sub

    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        Dim lId As Int32 = CType(lst.SelectedItem, cListItem).Id
        go_FormStack.Push(Me)
        Dim lfrmRpStackSetMod As New frmRpStackSetMod(lId)
        If lfrmRpStackSetMod.ShowDialog = Windows.Forms.DialogResult.OK Then
            Fill()
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim lId As Int32 = CType(lst.SelectedItem, cListItem).Id
        Dim lorp As New clsRpStackSet(lId)
        lorp.Delete()
        Fill()
    End Sub

    ''' <summary>
    ''' Moves the selected item one place up. For example, an item at index 2 is removed and
    ''' reinserted at index 1. At index 0 there is nowhere to go, so it beeps. With no selection it
    ''' does nothing.
    ''' </summary>
    Private Sub rptUp_Fire() Handles rptUp.Click
        Dim lIndex As Int32 = lst.SelectedIndex
        If lIndex < 0 Then Exit Sub
        Dim lItem As cListItem = CType(lst.Items(lst.SelectedIndex), cListItem)
        lIndex -= 1
        If lIndex >= 0 Then
            lst.Items.RemoveAt(lst.SelectedIndex)
            lst.Items.Insert(lIndex, lItem)
            lst.SelectedIndex = lIndex
        Else
            Beep()
        End If
    End Sub

    Private Sub rptDown_Fire() Handles rptDown.Click
        Dim lIndex As Int32 = lst.SelectedIndex
        If lIndex < 0 Then Exit Sub
        Dim lItem As cListItem = CType(lst.Items(lst.SelectedIndex), cListItem)
        lIndex += 1
        ' The item moves down only while the new index is still within range. With 5 items, an
        ' item at index 4 would need index 5, so it beeps.
        If lIndex <= (lst.Items.Count - 1) Then
            lst.Items.RemoveAt(lst.SelectedIndex)
            lst.Items.Insert(lIndex, lItem)
            lst.SelectedIndex = lIndex
        Else
            Beep()
        End If

    End Sub

    ''' <summary>
    ''' Saves the sort choice, then writes positions 0, 1, 2 and so on in the current list order.
    ''' When the list is sorted by name, the stored ListPosition order becomes alphabetical.
    ''' </summary>
    Private Sub frmRpStackSetSel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Cursor.Current = Cursors.WaitCursor
        go_Program.SaveSetting("Reports:Stack Sets", "Sort Order", CStr(chkSort.Checked))
        Dim lCommand As New OleDb.OleDbCommand
        lCommand.Connection = go_Program.Connection
        lCommand.Connection.Open()
        Try
            For lntIndex As Int32 = 0 To (lst.Items.Count - 1)
                lCommand.CommandText = "UPDATE aStackSet SET ListPosition = " & CStr(lntIndex) & " WHERE Id =" & CStr(CType(lst.Items(lntIndex), cListItem).Id)
                lCommand.ExecuteNonQuery()
            Next
        Finally
            lCommand.Connection.Close()
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub chkSort_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSort.CheckedChanged
        ' Manual moves are disabled while the list is sorted by name. Reloading here replaces the
        ' list from the database, so moves made since the form opened are dropped and the stored
        ' order is shown.
        rptUp.Enabled = Not chkSort.Checked
        rptDown.Enabled = Not chkSort.Checked
        Fill()
    End Sub

    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        Dim lCoid As Int32, lResult As cEnumB.OpenCoResults, lItem As clsRpStackSetItem, lStack As clsRpStack

        lCoid = go_Company.Id
        Dim lset As New clsRpStackSet(CType(lst.SelectedItem, cListItem).Id)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.StackSet, "**", 0, Nothing)
        go_RpController.DefaultDates = lset.Period
        go_RpController.Title = "Report Stack Set: " & lset.Name
        go_RpController.PrintAll = True
        go_RpController.PrintOnPaper()
        If go_RpController.IsOKtoPrint Then
            Dim lfrmRpDates As New frmRpDates
            If lfrmRpDates.ShowDialog = DialogResult.OK Then
                For Each lItem In lset.ItemAL
                    lResult = clsCMain.OpenCompany(cEnumB.OpenCoCaller.StackSet, lItem.IdCo, "")
                    ' Any other open result skips that item. Stacks with no items are also
                    ' skipped.
                    If (lResult = cEnumB.OpenCoResults.OpenedOK) Or (lResult = cEnumB.OpenCoResults.ReusingCurrent) Then
                        lStack = New clsRpStack(lItem.IdCoStack)
                        If lStack.ItemAL.Count <= 0 Then Continue For
                        clsRpSupport.StackRun_Final(lStack)
                    End If
                Next
                MessageBox.Show("Stack Set " & lset.Name & " Completed.", "Print Stack Set", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        clsCMain.OpenCompany(cEnumB.OpenCoCaller.StackSetReturn, lCoid, "")

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops default help processing, so only the topic from ShowHelp
        ' is shown.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "RpStackSet")
    End Sub

End Class
