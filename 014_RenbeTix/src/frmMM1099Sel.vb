''' <summary>
''' Lets the user choose which active companies take part in 1099 magnetic media processing, then
''' opens the processing form with that choice. On load, the saved "Company Option" setting picks a
''' radio button: the current company alone, or several companies from a checklist. FillList then
''' builds the checklist, showing only companies the user has the magnetic media permission for and
''' checking each one from its stored include flag. OK first writes the option to the settings and
''' the include flags to aCompany, and only then opens the processing form. SetButtons runs after
''' every change and enables OK for the single-company choice, or when at least one box is checked.
''' </summary>
Public Class frmMM1099Sel
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Gates FillList, and is set True in Load only after the radio button shows the saved option.
    ''' </summary>
    Dim mb_FlagFill As Boolean


    Private Sub frmMM1099Sel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Pairs with the Push the opening form (the 1099 form list) makes before it shows this
        ' form, so every close shows that form again, whether or not OK was pressed.
        go_FormStack.Pop()
    End Sub

    Private Sub frmMM1099Sel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mb_FlagFill = False
        txtCoName.Text = go_Company.Name
        ' A stored 1, or no stored value since the default is 1, selects the current company
        ' alone. Any other value selects the checklist.
        If CInt(go_Program.GetSetting("Magnetic Media", "Company Option", 1)) = 1 Then
            rdoOne.Checked = True
        Else
            rdoMany.Checked = True
        End If

        mb_FlagFill = True
        FillList()
    End Sub

    Private Sub FillList()
        'Purpose: Fill checklist with appropriate companies.

        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_DA As OleDb.OleDbDataAdapter
        Dim lo_DR As DataRow
        Dim lo_DT As DataTable
        Dim lo_Permissions As Common.cPermissions
        Dim lb_Included As Boolean

        If Not mb_FlagFill Then Exit Sub
        lst.Items.Clear()

        ' get list of companies
        go_Program.Connection.Open()
        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Program.Connection
        ' Only active companies are read, in ListPosition order, so the checklist follows that
        ' order.
        lo_Cmd.CommandText = "SELECT Id, Name, MMInclude FROM aCompany WHERE Status = " & Support.cEnumB.ActiveStatus.Active & " ORDER BY ListPosition"
        lo_DA = New OleDb.OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        lo_DT = New DataTable
        lo_DA.Fill(lo_DT)
        ' The shared connection is closed before the loop because Save opens it again itself.
        If go_Program.Connection.State = ConnectionState.Open Then go_Program.Connection.Close()

        lst.DisplayMember = "Display"
        For Each lo_DR In lo_DT.Rows         ' loop through companies
            ' One permission check is made per company. Companies that fail it are never added, so
            ' Save leaves their include flag as it is.
            lo_Permissions = New Common.cPermissions(go_Program.Connection, CInt(lo_DR("Id")), go_User.Id)
            If lo_Permissions.Checked(Support.cEnumB.UserPermission.W1099_Process_Magnetic_Media) Then       ' check permissions
                If CBool(lo_DR("MMInclude")) Then ' check include flag
                    lb_Included = True
                Else
                    lb_Included = False
                End If
                ' The box starts checked exactly when MMInclude is true. For example, a company
                ' stored with MMInclude = 0 appears unchecked.
                lst.Items.Add(New cListItem(CStr(lo_DR("Name")), CInt(lo_DR("Id"))), lb_Included)
            End If
        Next

        ' Sets OK for the freshly filled list, which may have nothing checked.
        SetButtons()
    End Sub

    ''' <summary>
    ''' Handles both radio buttons, so whichever one becomes checked, only the control for that
    ''' choice stays enabled.
    ''' </summary>
    Private Sub rdoOne_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoOne.CheckedChanged, rdoMany.CheckedChanged
        If rdoOne.Checked Then
            txtCoName.Enabled = True
            lst.Enabled = False
        Else
            lst.Enabled = True
            txtCoName.Enabled = False
        End If
        SetButtons()
    End Sub

    Private Sub SetButtons()
        If rdoOne.Checked Then
            btnOK.Enabled = True
        ElseIf lst.CheckedItems.Count > 0 Then
            btnOK.Enabled = True
        Else
            btnOK.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Handles MouseUp despite its name, so the checked count is read again after each mouse click
    ''' in the list.
    ''' </summary>
    Private Sub lst_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lst.MouseUp
        SetButtons()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lo_Form As frmMM1099Process

        ' Saving first stores the option and the include flags before the processing form is
        ' created.
        Save()
        If rdoOne.Checked Then
            lo_Form = New frmMM1099Process(Support.cEnumB.MMCoOption.Include_Only_Current_Company)
        Else
            lo_Form = New frmMM1099Process(Support.cEnumB.MMCoOption.Include_Multiple_Companies)

        End If
        lo_Form.MdiParent = fMain
        lo_Form.Show()
        ' Pushed only after the processing form is shown. The Closing handler pops it.
        go_FormStack.Push(Me)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A single command is reused, with its one Id parameter changed for each update. With one
    ''' company chosen, only the current company is set to 1 and the other flags stay untouched.
    ''' Otherwise every listed company is rewritten: for three items with the second unchecked,
    ''' their ids get 1, 0 and 1.
    ''' </summary>
    Private Sub Save()
        Dim lo_Update As OleDb.OleDbCommand
        Dim ln_Loop As Int32

        lo_Update = New OleDb.OleDbCommand
        lo_Update.Connection = go_Program.Connection
        lo_Update.Parameters.Add("Id", OleDb.OleDbType.Integer)
        If rdoOne.Checked Then
            go_Program.SaveSetting("Magnetic Media", "Company Option", Support.cEnumB.MMCoOption.Include_Only_Current_Company)
            go_Program.Connection.Open()
            lo_Update.CommandText = "UPDATE aCompany SET MMInclude = 1 WHERE Id = ?"
            lo_Update.Parameters(0).Value = go_Company.Id
            lo_Update.ExecuteNonQuery()
        Else
            go_Program.SaveSetting("Magnetic Media", "Company Option", Support.cEnumB.MMCoOption.Include_Multiple_Companies)
            go_Program.Connection.Open()
            For ln_Loop = 0 To lst.Items.Count - 1
                If lst.GetItemCheckState(ln_Loop) = CheckState.Checked Then
                    lo_Update.CommandText = "UPDATE aCompany SET MMInclude = 1 WHERE Id = ?"
                Else
                    lo_Update.CommandText = "UPDATE aCompany SET MMInclude = 0 WHERE Id = ?"
                End If
                lo_Update.Parameters(0).Value = CType(lst.Items(ln_Loop), cListItem).Id
                lo_Update.ExecuteNonQuery()
            Next
        End If
        ' Closes the connection opened in whichever branch ran.
        If go_Program.Connection.State = ConnectionState.Open Then go_Program.Connection.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default F1 handling, so only this help topic opens.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Support.cGenB.ShowHelpTopic(fMain, "MM1099Processing")
    End Sub

    Private Sub lnkClear_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkClear.LinkClicked
        Dim ln_Loop As Int32

        For ln_Loop = 0 To lst.Items.Count - 1
            lst.SetItemChecked(ln_Loop, False)
        Next
        ' The boxes are changed by code here, so no MouseUp fires and OK must be updated by this
        ' call.
        SetButtons()
    End Sub

    Private Sub lnkCheck_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCheck.LinkClicked
        Dim ln_Loop As Int32

        For ln_Loop = 0 To lst.Items.Count - 1
            lst.SetItemChecked(ln_Loop, True)
        Next
        ' As with Clear, the checks are set by code, so OK is refreshed here.
        SetButtons()
    End Sub

End Class
