Public Class frmRpCON_CoSel

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Lists the active companies, in ListPosition order, that the user may report on, leaving out
    ''' the primary company.
    ''' </summary>
    Private Sub frmRpCON_CoSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Fills the list described on the form.
        'This list is of the companies user is allowed to generate the report that contains the 'consolidated' command button.

        Dim cmd As OleDb.OleDbCommand
        Dim da As OleDb.OleDbDataAdapter
        Dim dt As DataTable
        Dim dr As DataRow
        Dim permission As RenbeTix.Common.cPermissions
        Dim id As Integer
        Dim blnCan As Boolean


        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Me.Text = go_RpController.Title & " (Consolidated)"

        'Primary
        txtPrimary.Text = go_Company.Name

        'Lst
        go_Program.Connection.Open()
        cmd = New OleDb.OleDbCommand
        cmd.Connection = go_Program.Connection
        cmd.CommandText = "SELECT * FROM aCompany WHERE Status = " & RenbeTix.Support.cEnumB.Stat.Active & " ORDER BY ListPosition"
        da = New OleDb.OleDbDataAdapter
        da.SelectCommand = cmd
        dt = New DataTable
        da.Fill(dt)
        go_Program.Connection.Close()

        lst.DisplayMember = "Display"
        lst.Items.Clear()
        For Each dr In dt.Rows()
            'Get id for current row and add to collection
            id = dr.Item("Id")

            'Only add id if we can report on it
            permission = New RenbeTix.Common.cPermissions(go_Program.Connection, id, go_User.Id)
            ' These report types need ChangeSecureTaxTables on each company. All others need
            ' CanReport.
            Select Case go_RpController.Identifier
                Case RenbeTix.Support.cEnumR.RpIdentifier.rpPR_941e, RenbeTix.Support.cEnumR.RpIdentifier.rpPR_940e, RenbeTix.Support.cEnumR.RpIdentifier.rpPR_Quarterly, RenbeTix.Support.cEnumR.RpIdentifier.rpCON_941, RenbeTix.Support.cEnumR.RpIdentifier.rpCON_Quarterly
                    blnCan = permission.Checked(RenbeTix.Support.cEnumB.UserPermission.ChangeSecureTaxTables)

                Case Else
                    blnCan = permission.Checked(RenbeTix.Support.cEnumB.UserPermission.CanReport)
            End Select

            ' The primary is left out because btnOK always puts it first in IdCo. Listing it here
            ' would let it be summed twice.
            If blnCan And Not id = go_Company.Id Then
                'Not the primary company, add to list
                lst.Items.Add(New cListItem(CStr(dr.Item("Name")), CStr(dr.Item("FileSpec")), id))
            End If
        Next

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Cancel leaves go_RpController.IdCo as it was.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lnk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnk.Click
        'Select all if user single clicks 'Select All'
        Dim i As Integer

        For i = 0 To lst.Items.Count - 1
            lst.SetItemChecked(i, True)
        Next

    End Sub

    ''' <summary>
    ''' Builds IdCo with the primary at index 0 and the checked ids after it in list order. With two
    ''' checked, IdCo is {primary, id1, id2}, and its upper bound of 2 drives the report loops. With
    ''' none checked, only the primary is reported.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'Populates fMain.go_ReportControler.IDCo with the correct list of companies.

        Dim i As Integer
        Dim xu As Integer
        Dim SelectedIds(0) As Integer

        'Add primary company
        xu = 0
        SelectedIds(0) = go_Company.Id

        For i = 0 To lst.Items.Count - 1

            If lst.GetItemChecked(i) Then
                xu += 1
                'add to list
                ReDim Preserve SelectedIds(xu)
                SelectedIds(xu) = CType(lst.Items(i), cListItem).Id
            End If

        Next

        go_RpController.IdCo = SelectedIds

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Me.ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops F1 from also reaching the parent form's help.
        hlpevent.Handled = True
        Me.ShowHelp()
    End Sub

    Private Sub ShowHelp()
        RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "RpCON_CoSel")
    End Sub


End Class
