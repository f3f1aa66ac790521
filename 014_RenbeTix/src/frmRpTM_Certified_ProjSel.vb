' Lists the projects from aProject in ListPosition order and lets the user add, edit, delete or
' pick one. Fill reloads the list after each change and enables OK, Modify and Delete only when
' rows exist. Add and Modify open the setup form modally and then refill the list. OK opens the
' lead-in form as an MDI child of fMain and pushes this form onto go_FormStack, and the Closing
' handler pops that stack. The Help button and F1 show the same help topic.
Imports System.Data.OleDb

Partial Public Class frmRpTM_Certified_ProjSel

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub frmRpTM_Certified_ProjSel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Removes the top entry of go_FormStack each time this form closes.
        go_FormStack.Pop()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub Fill()

        Dim oCmd As OleDbCommand
        Dim oReader As OleDbDataReader

        oCmd = New OleDbCommand
        oCmd.Connection = go_Company.Connection
        oCmd.CommandText = "SELECT Id, Title FROM aProject ORDER BY ListPosition"
        oReader = oCmd.ExecuteReader()

        lst.Items.Clear()
        ' The ListBox shows each item's member named Display instead of its ToString text.
        lst.DisplayMember = "Display"
        Do While oReader.Read
            ' Each row becomes a cListItem that carries both the title and the Id, so the button
            ' handlers can read the Id back from SelectedItem.
            lst.Items.Add(New cListItem(CStr(oReader("Title")), CInt(oReader("Id"))))
        Loop
        oReader.Close()
        If lst.Items.Count > 0 Then
            btnOK.Enabled = True
            btnModify.Enabled = True
            btnDelete.Enabled = True
            ' Selecting the first row means SelectedItem is set whenever the buttons are enabled.
            ' With three projects, the first one is selected.
            lst.SelectedIndex = 0
        Else
            btnOK.Enabled = False
            btnModify.Enabled = False
            btnDelete.Enabled = False
        End If

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim oObj As clsCertifiedProject
        oObj = New clsCertifiedProject
        Dim pnl As RenbeTix.frmRpTM_Certified_ProjSetup
        pnl = New RenbeTix.frmRpTM_Certified_ProjSetup(oObj)
        pnl.ShowDialog()
        Fill()
    End Sub

    Private Sub frmRpTM_Certified_ProjSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Fill()
    End Sub

    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click

        Dim oObj As clsCertifiedProject
        Dim pnl As RenbeTix.frmRpTM_Certified_ProjSetup

        If lst.Items.Count > 0 Then
            ' The Items.Count check guards the cast. The project is loaded again by its Id rather
            ' than taken from the list entry.
            oObj = New clsCertifiedProject(CType(lst.SelectedItem, cListItem).Id)
            pnl = New RenbeTix.frmRpTM_Certified_ProjSetup(oObj)
            pnl.ShowDialog()
            Fill()
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim oObj As clsCertifiedProject
        Dim pnl As RenbeTix.frmRpTM_Certified_Leadin

        If lst.Items.Count > 0 Then
            oObj = New clsCertifiedProject(CType(lst.SelectedItem, cListItem).Id)
            pnl = New RenbeTix.frmRpTM_Certified_Leadin(oObj)
            ' Show is modeless, so this handler returns at once. The form is pushed onto the stack
            ' after the lead-in form is visible.
            pnl.MdiParent = fMain
            pnl.Show()

            go_FormStack.Push(Me)

        End If

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lst.Items.Count > 0 Then
            Dim iID As Integer
            iID = CType(lst.SelectedItem, cListItem).Id
            Dim oObj As clsCertifiedProject
            oObj = New clsCertifiedProject(iID)
            ' The prompt uses the title from the freshly loaded object. The delete and the refill
            ' happen only when the user answers Yes.
            If MessageBox.Show("Are you sure you want to delete " & oObj.Title & "?", "Delete Project", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                oObj.Delete()
                Fill()
            End If
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
    Handles Me.HelpRequested
        ' Marking the event as handled stops the default help processing, so only ShowHelp runs.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "RpTM_Certified")
    End Sub

End Class
