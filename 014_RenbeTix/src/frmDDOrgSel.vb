' Lists active originators (Status = 1) from aDDOriginator by name and lets the user add, edit or
' delete one. Add and Modify open frmDDOrgMod modally with a clsDDOrg object and then reload the
' list through FillList. Delete reloads only when it reports success. The shared
' go_Program.Connection is opened and closed around each query, and closing the form pops
' go_FormStack.
Imports System.Data.OleDb
Imports System.ComponentModel
Imports RenbeTix.Support

#Region "frmDDOrgSel"
Public Class frmDDOrgSel
    ''' <summary>
    ''' Id that FillList selects when a row with that Id is loaded.
    ''' </summary>
    Private mi_IdSelected As Integer

    Private Sub FillList()
        ' Closing the connection in Finally releases it even if the query or reader throws.
        go_Program.Connection.Open()
        Try

        ' get recordset 
        Dim ls_SQL As String = "SELECT Id, OriginatorName FROM aDDOriginator " _
            & "WHERE Status = 1 " _
            & "ORDER BY OriginatorName"

        Dim loCmd As New OleDbCommand(ls_SQL, go_Program.Connection)
        Using loRead As OleDbDataReader = loCmd.ExecuteReader
        lst.Items.Clear()
        ' Each item is shown by its Display property.
        lst.DisplayMember = "Display"
        Dim loLI As cListItem
        Dim li_ListIndex As Integer
        Do Until loRead.Read = False

            loLI = New cListItem(CStr(loRead.Item("OriginatorName")), CInt(loRead.Item("Id")))
            li_ListIndex = lst.Items.Add(loLI)
            ' Add returns the zero-based index of the new row, so if the third row's Id matches,
            ' SelectedIndex becomes 2.
            If loLI.Id = mi_IdSelected Then lst.SelectedIndex = li_ListIndex

        Loop
        End Using

        Finally
            go_Program.Connection.Close()
        End Try

        ' With no matching row, the first row is selected. Modify and Delete are enabled only
        ' while the list has rows.
        If lst.Items.Count > 0 Then

            If lst.SelectedItems.Count = 0 Then lst.SelectedIndex = 0
            btnModify.Enabled = True
            btnDelete.Enabled = True

        Else
            btnModify.Enabled = False
            btnDelete.Enabled = False

        End If

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        ' create a new originator
        Dim loOrg As New clsDDOrg

        ' create form
        Dim lfrm As New frmDDOrgMod(loOrg, Me.Location)
        lfrm.ShowDialog()
        lfrm.Dispose()

        ' Reloads the list so the new originator appears after the dialog closes.
        FillList()

    End Sub

    Private Sub frmDDOrgSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillList()
    End Sub

    Private Sub btnModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModify.Click, lst.DoubleClick
        Cursor.Current = Cursors.WaitCursor

        If lst.SelectedIndex <> -1 Then

            Dim loLI As cListItem = CType(lst.SelectedItem, cListItem)
            Dim loDDOrg As New clsDDOrg(go_Program.Connection, loLI.Id)
            Dim lfrm As New frmDDOrgMod(loDDOrg, Me.Location)
            lfrm.ShowDialog()
            lfrm.Dispose()

            FillList()

        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lst.SelectedIndex <> -1 Then
            Dim loLI As cListItem = CType(lst.SelectedItem, cListItem)
            Dim loDDOrg As New clsDDOrg(go_Program.Connection, loLI.Id)

            ' The list is reloaded only when Delete returns True, and otherwise left as it is.
            If loDDOrg.Delete(go_Program.Connection) = True Then
                FillList()
            End If


        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmDDOrgSel_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        go_FormStack.Pop()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the request handled keeps it from being passed on after the topic opens.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "DDOriginator")
    End Sub

End Class
#End Region
