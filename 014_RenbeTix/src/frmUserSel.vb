' Lists the active users from the aUser table and lets the operator add, modify or delete them
' through a second edit form. Fill rebuilds the list on every visibility change and enables Modify
' and Delete only when at least one user is listed. Add and Modify open frmUserMod as a child of
' the main MDI window and push this form onto the shared form stack, and closing this form pops
' that stack. Delete sets the user's status to Deleted, saves it and reloads the list.
Option Strict On
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Common

Public Class frmUserSel

    ''' <summary>
    ''' Shared default instance, set either by DefInstance or by the constructor when this form is
    ''' the assembly's entry-point type.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmUserSel
    Private Shared m_InitializingDefInstance As Boolean

    Public Sub New()
        MyBase.New()

        ' Only the first instance can become the default. The Catch ignores a failed reflection
        ' lookup, for example when the assembly has no entry point.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.MdiParent = modMain.fMain

    End Sub

    Public Shared Property DefInstance() As frmUserSel
        Get
            ' A disposed instance is replaced. The flag is raised around construction so the
            ' constructor registers the new form as the default.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmUserSel()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmUserSel)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmMainUserSel_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Pops one entry from the shared stack that Add and Modify push onto.
        modMain.go_FormStack.Pop()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim l_cUser As New cUser
        Dim l_frmUserMod As New frmUserMod
        l_frmUserMod.MdiParent = modMain.fMain
        l_frmUserMod.Display(l_cUser)
        ' Pushed after the edit form is shown, so this form stays on the stack as the one to come
        ' back to.
        modMain.go_FormStack.Push(CType(Me, Form))
    End Sub

    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        Dim l_cUser As cUser = CType(lst.SelectedItem, cUser)
        Dim l_frmUserMod As New frmUserMod
        l_frmUserMod.MdiParent = modMain.fMain
        l_frmUserMod.Display(l_cUser)
        modMain.go_FormStack.Push(CType(Me, Form))
    End Sub

    Private Sub Fill()
        Dim cmd As New System.Data.OleDb.OleDbCommand
        Dim da As New System.Data.OleDb.OleDbDataAdapter
        Dim maker As New System.Data.OleDb.OleDbCommandBuilder
        Dim ldt As New System.Data.DataTable
        Dim lr_row As DataRow
        Dim l_id As Integer
        Dim l_cUser As cUser

        Me.lst.Items.Clear()
        Me.lst.DisplayMember = "DisplayName"
        Try
            ' The shared connection is opened and closed here by hand. Each cUser built in the
            ' loop below is handed that same connection after it has been closed again.
            modMain.go_Program.Connection.Open()

            cmd.CommandText = "SELECT * FROM aUser"
            cmd.Connection = modMain.go_Program.Connection

            da.SelectCommand = cmd

            maker.DataAdapter = da

            da.Fill(ldt)

            modMain.go_Program.Connection.Close()

            ' Each Id loads its own cUser, so a table of 10 rows builds 10 objects, and only those
            ' with Active status are added to the list.
            For Each lr_row In ldt.Rows
                l_id = CInt(lr_row("Id"))
                l_cUser = New cUser(l_id, modMain.go_Program.Connection)
                If l_cUser.Status = cEnum.Status.Active Then
                    Me.lst.Items.Add(l_cUser)
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            ' Closes the connection if an exception was thrown before the explicit Close above.
            If modMain.go_Program.Connection.State = ConnectionState.Open Then
                modMain.go_Program.Connection.Close()
            End If
        End Try

        ' When the list is not empty, the first user is preselected, so Modify and Delete always
        ' have a selection to act on.
        If Me.lst.Items.Count > 0 Then
            lst.SelectedIndex = 0
            btnModify.Enabled = True
            btnDelete.Enabled = True
        Else
            btnModify.Enabled = False
            btnDelete.Enabled = False
        End If
    End Sub

    Private Sub frmUserSel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Call Fill()
    End Sub


    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim l_cUser As cUser
        Dim l_ds_msg As String
        l_cUser = CType(lst.SelectedItem, cUser)
        ' Only records whose type is User may be deleted, and any other type gets an error
        ' message.
        If l_cUser.RecordType <> cEnum.RecordType.User Then
            l_ds_msg = "This user cannot be deleted."
            MessageBox.Show(l_ds_msg, "Delete a User", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            l_ds_msg = CType(lst.SelectedItem, cUser).DisplayName & vbCrLf & vbCrLf
            l_ds_msg = l_ds_msg & "Do you really want to delete this user?"
            Select Case MessageBox.Show(l_ds_msg, "Delete a User", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                Case DialogResult.Yes
                    l_cUser = CType(lst.SelectedItem, cUser)
                    l_cUser.Status = cEnum.Status.Deleted
                    ' After the save, Fill reloads the list, so the now-Deleted user drops out of
                    ' it.
                    l_cUser.Save(modMain.go_Program.Connection)
                    Me.Fill()
                Case Else
            End Select
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
        Me.ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help handling, so only the SysUsers topic is
        ' shown.
        hlpevent.Handled = True
        Me.ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(modMain.fMain, "SysUsers")
    End Sub

End Class
