' Lists the remote users registered under the current company and opens an editor dialog to add or
' modify one. Fill queries the remote service by the company's stored remote GUID and loads one
' list row per user, and both button handlers call it again once the dialog closes. The form
' shares gu_Core.FormStack: Add pushes this form before opening the editor, and closing the form
' pops the stack.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support
Imports RenbeTix.UI
Imports RenbeTix.VELRIVIK


Partial Public Class frmRmUserSel

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Properties "

    Private mb_UpdateFlag As Boolean
    Private mi_IdSelected As Integer

#End Region


    Private Sub frmRmUserSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtCoName.Text = gu_Core.Co.Name
        Fill()

    End Sub


    Private Sub Fill()

        Dim lsi As ListViewItem
        Dim du As DataRow
        Dim ds As DataSet
        Dim dt As DataTable

        mb_UpdateFlag = False

        Try
            ' The GUID comes from the "Identification" / "Remote GUID" setting; New Guid throws on
            ' an empty or malformed value, which the Catch below reports.
            ds = cRm.Service.UserList_GetByCoGUID(New Guid(gu_Core.Co.GetSetting("Identification", "Remote GUID", "")))
            dt = ds.Tables(0)
            lsv.Items.Clear()
            For Each du In dt.Rows
                lsi = New ListViewItem()
                ' The Id must stay in the first column because btnModify_Click reads it back from
                ' SubItems(0) with CInt.
                lsi.SubItems(0).Text = CStr(du("Id"))
                lsi.SubItems.Add(CStr(du("IdParent")))
                lsi.SubItems.Add(cGen.FormatName(cEnum.FormatName.FirstLast, CStr(du("FirstName")), "", CStr(du("LastName")), "", ""))
                lsi.SubItems.Add(CStr(du("Organization")))
                lsv.Items.Add(lsi)
            Next
            ' Selecting the first row gives Modify a target straight after loading, and an empty
            ' list disables Modify and Delete.
            If lsv.Items.Count > 0 Then
                lsv.Items.Item(0).Selected = True
                btnModify.Enabled = True
                btnDelete.Enabled = True
            Else
                btnModify.Enabled = False
                btnDelete.Enabled = False
            End If
        Catch ex As Exception
            ' Any failure, from the GUID or the service, shows the full exception text and can
            ' leave the list cleared or partly filled.
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    Private Sub frmRmUserSel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        gu_Core.FormStack.Pop()
    End Sub

    Private Sub btnModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModify.Click

        Dim li_Id As Integer
        Dim frmRmUserMod As frmRmUserMod
        Dim lu As cUser

        ' Without a selection there is no Id to fetch, so nothing opens.
        If lsv.SelectedItems.Count = 0 Then Exit Sub
        li_Id = CInt(lsv.SelectedItems.Item(0).SubItems(0).Text)
        lu = cRm.Service.User_GetById(li_Id)
        frmRmUserMod = New frmRmUserMod(lu)
        frmRmUserMod.ShowDialog()
        frmRmUserMod.Dispose()
        ' Refilling shows the dialog's changes and selects the first row again.
        Fill()

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Close()

    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        Dim lu As New cUser()
        Dim frmRmUserMod As frmRmUserMod

        ' A new user starts as an active client with AddCompanies permission, parented to the
        ' current remote user, with a temporary password.
        lu.Permissions = VELRIVIK.UserPermissionType.AddCompanies
        lu.Status = VELRIVIK.Status.Active
        lu.UserType = VELRIVIK.UserType.Client
        lu.IdParent = cRm.CurrentUser.Id
        lu.CustomerNo = cRm.CurrentUser.CustomerNo
        lu.CoGUID = New Guid(gu_Core.Co.GetSetting("Identification", "Remote GUID", ""))
        lu.UserName = ""
        lu.Password = cRm.TemporaryPassword()
        lu.Prefix = ""
        lu.FirstName = ""
        lu.LastName = ""
        lu.Organization = ""
        lu.Telephone = ""
        lu.Email = ""
        ' Only the Add path pushes onto the shared stack.
        gu_Core.FormStack.Push(Me)
        frmRmUserMod = New frmRmUserMod(lu)
        frmRmUserMod.ShowDialog()
        frmRmUserMod.Dispose()
        Fill()

    End Sub

End Class
