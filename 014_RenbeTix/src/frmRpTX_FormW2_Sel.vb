' Lets the user pick Forms W-2 from a list and set one up, preview or print them. On load the list
' box is filled from clsRpTX_FormW2.GetList and its first entry is selected, which enables the
' action buttons. Preview and Print copy each selected item whose PermissionOK is set into the
' shared go_RpController, starting from index 0. If any item was copied, they open the report form
' and push this form onto go_FormStack, which the Closing handler pops. The magnetic media button
' is shown only when the electronic payroll feature is on.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnumR

Partial Public Class frmRpTX_FormW2_Sel

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.MdiParent = fMain

    End Sub

    Private Sub frmRpTX_FormW2_Sel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The list box carries the report identifier in its Tag, and the same list box is later
        ' handed to clsSpSelect in lnk_LinkClicked.
        lst.Tag = RpIdentifier.TxFormW2
        btnMagMedia.Visible = go_Program.Feature(ProgramFeature.ElecPayroll)
        Fill()
    End Sub

    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        Dim Data As clsRpTX_FormW2.W2Type
        Dim SetupDialog As frmRpTx_FormW2_Setup
        Dim ListItem As New clsRpTX_FormW2.W2ListType
        Dim msg As String

        ' With several items selected, SelectedItem is only the first of them. The button is
        ' disabled when nothing is selected, so ListItem is set here.
        ListItem = CType(lst.SelectedItem, clsRpTX_FormW2.W2ListType)

        ' Permission is checked against the employee's group before any W-2 data is loaded.
        If clsCMain.IsPermissionGranted(go_Permissions, clsEm.GetGroup(ListItem.IdEm), UserPermission.W2) Then
            Data = clsRpTX_FormW2.GetData(ListItem)
            SetupDialog = New frmRpTx_FormW2_Setup(Data.IdEm, Data.IsHard0, Data.IsHard1, Data.IsHard2, Data.IsHard3)
            SetupDialog.ShowDialog()

        Else
            msg = "Sorry, but you do not have permission to view this employee's setup.  " & _
                "Check with your system administrator."
            MessageBox.Show(msg, "No permission", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click, lst.DoubleClick
        Dim PreviewReportForm As frmRpTX_FormW2_Preview
        Dim ListItem As clsRpTX_FormW2.W2ListType

        go_RpController.ItemIndex = 0
        ' Clearing first keeps items from an earlier preview or print out of this run.
        go_RpController.Items.Clear()

        For Each ListItem In lst.SelectedItems
            ' Items without permission are dropped silently. If every selected item is dropped,
            ' the No Data message below is shown instead.
            If ListItem.PermissionOK Then
                go_RpController.Items.Add(ListItem)
            End If
        Next

        If (go_RpController.Items.Count > 0) Then
            go_RpController.ItemIndex = 0
            PreviewReportForm = New frmRpTX_FormW2_Preview
            PreviewReportForm.Show()
            ' Each preview or print that opens a report pushes this form once, while the Closing
            ' handler pops once.
            go_FormStack.Push(Me)
        Else
            MessageBox.Show("No Forms W-2 Selected", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim PrintReportForm As frmRpTX_FormW2_Print
        Dim ListItem As clsRpTX_FormW2.W2ListType

        go_RpController.ItemIndex = 0
        go_RpController.Items.Clear()

        For Each ListItem In lst.SelectedItems
            If ListItem.PermissionOK Then
                go_RpController.Items.Add(ListItem)
            End If
        Next

        If (go_RpController.Items.Count > 0) Then
            go_RpController.ItemIndex = 0
            ' Only the print path sets PrintAll, and preview leaves it as it was.
            go_RpController.PrintAll = True
            PrintReportForm = New frmRpTX_FormW2_Print(0)
            PrintReportForm.Show()
            go_FormStack.Push(Me)
        Else
            MessageBox.Show("No Forms W-2 Selected", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmRpTX_FormW2_Sel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        go_FormStack.Pop()
    End Sub

    Private Sub Fill()
        Dim X As Integer
        Dim ListItem As clsRpTX_FormW2.W2ListType
        Dim Controller As New clsRpTX_FormW2.W2ControllerType
        Dim ArrList As ArrayList

        Controller.Identifier = RpIdentifier.TxFormW2

        ArrList = clsRpTX_FormW2.GetList(Controller)
        ' The list shows each item's Display member.
        lst.DisplayMember = "Display"
        For X = 0 To ArrList.Count - 1
            ListItem = CType(ArrList.Item(X), clsRpTX_FormW2.W2ListType)
            lst.Items.Add(ListItem)
        Next
        If lst.Items.Count > 0 Then
            ' Selecting an entry raises SelectedIndexChanged, which enables the buttons and
            ' updates the count label. An empty list leaves them as designed.
            lst.SelectedIndex = 0
        End If

    End Sub

    Private Sub lnk_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk.LinkClicked
        Dim pnt As New System.Drawing.Point
        Dim Sel As clsSpSelect

        ' The picker is placed 300 right of and 100 below the main window's corner, so a main
        ' window at (50, 20) gives (350, 120).
        pnt.X = fMain.Left + 300
        pnt.Y = fMain.Top + 100
        Sel = New clsSpSelect(lnk, lst, pnt, ProgramMode.RpSelect)
    End Sub

    Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
        If lst.SelectedItems.Count > 0 Then
            btnSetup.Enabled = True
            btnPreview.Enabled = True
            btnPrint.Enabled = True
        Else
            btnSetup.Enabled = False
            btnPreview.Enabled = False
            btnPrint.Enabled = False
        End If
        ' For example, three picks from twelve entries reads "Selected: 3 of 12".
        lblSelected.Text = "Selected: " & lst.SelectedItems.Count & " of " & lst.Items.Count
    End Sub


    Private Sub btnMagMedia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMagMedia.Click
        Dim Form As frmMMSel

        ' This form is pushed before the magnetic media selector opens.
        go_FormStack.Push(Me)
        Form = New frmMMSel
        Form.MdiParent = fMain
        Form.Show()
    End Sub

#Region " Help... "

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help handling, so both help paths open the
        ' same "RpTX_FormW2" topic.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "RpTX_FormW2")
    End Sub

#End Region

End Class
