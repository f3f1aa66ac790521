' Offers one Leave Summary Report per active, non-hidden leave type and starts that report or its
' layout or setup for the selected type. Each action builds a new shared go_RpController from the
' selected item, pushes this form onto go_FormStack and then opens the child dialog or runs the
' report. Closing pops one entry from that stack.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports WinForms = System.Windows.Forms

Imports RenbeTix.FileIO
Imports RenbeTix.Support
Imports RenbeTix.Database


Partial Public Class frmRpLV_SummarySel

  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call

  End Sub

  Private Sub frmRpLV_SummarySel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

    ' Removes one entry from the shared form stack when this form closes.
    go_FormStack.Pop()

  End Sub
  Private Sub frmRpLV_SummarySel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Dim lc_Cmd As OleDbCommand
    Dim lrd_Data As OleDbDataReader
    Dim ls_Title As String

    lc_Cmd = New OleDbCommand
    lc_Cmd.Connection = go_Company.Connection

    ' Leave types come back in ListPosition order, and hidden permanent records are excluded so
    ' they cannot be chosen.
    lc_Cmd.CommandText = "SELECT Id, Title FROM aCoLv WHERE Status = " & _
        CStr(cEnumDb.StatusValue.Active) & _
        " AND RecordType <> " & CStr(cEnumDb.LvRecordType.PermanentHidden) & _
        " ORDER BY ListPosition"

    lrd_Data = lc_Cmd.ExecuteReader
    lst.DisplayMember = "Display"
    lst.Items.Clear()

    Do While lrd_Data.Read
      ' The list shows "Leave Summary Report - " followed by the leave title, and each item also
      ' stores the row's Id.
      ls_Title = "Leave Summary Report - " & CStr(lrd_Data("Title"))
      lst.Items.Add(New cListItem(ls_Title, False, cEnumR.RpIdentifier.LV_Summary, _
          CInt(lrd_Data("Id"))))
    Loop
    lrd_Data.Close()

    ' Selects the first entry so OK, Layout and Setup have a selected item to read. They cast
    ' SelectedItem without checking it, so they are disabled when the list is empty.
    If lst.Items.Count > 0 Then
      lst.SelectedIndex = 0
    Else
      btnOK.Enabled = False
      btnLayout.Enabled = False
      btnSetup.Enabled = False
    End If

  End Sub
  Private Sub btnLayout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLayout.Click

    Dim lo_Child As frmRpLayout
    Dim li_Val As Integer

    li_Val = CType(lst.SelectedItem, cListItem).IdAux

    ' Replaces the shared controller, so the layout form works on the leave type selected here.
    go_RpController = New clsRpController(cEnumR.RpIdentifier.LV_Summary, "**", _
        li_Val, Nothing)
    lo_Child = New frmRpLayout(go_RpController, True)

    ' Pushed before the modal dialog opens, so the stack shows this form beneath the child while
    ' it is open.
    go_FormStack.Push(Me)

    lo_Child.ShowDialog()

  End Sub
  Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

    Me.Close()

  End Sub
  Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

    Dim li_Val As Integer

    li_Val = CType(lst.SelectedItem, cListItem).IdAux

    go_RpController = New clsRpController(cEnumR.RpIdentifier.LV_Summary, "**", li_Val, Nothing)

    go_FormStack.Push(Me)

    ' Runs the report through the shared controller just created for the selected leave type.
    go_RpController.Process()

  End Sub
  Private Sub btnSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetup.Click

    Dim lo_Child As frmRpLV_Summary_Setup
    Dim li_Val As Integer

    li_Val = CType(lst.SelectedItem, cListItem).IdAux

    go_RpController = New clsRpController(cEnumR.RpIdentifier.LV_Summary, "**", _
        li_Val, Nothing)
    lo_Child = New frmRpLV_Summary_Setup

    go_FormStack.Push(Me)

    lo_Child.ShowDialog()

  End Sub
  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
             Handles btnHelp.Click
    ShowHelp()
  End Sub
  Private Sub FormHelpRequested(ByVal sender As Object, _
                                ByVal hlpevent As HelpEventArgs) _
                                Handles MyBase.HelpRequested

    ' Marking the event handled stops the default help handling, so only this form's topic opens.
    hlpevent.Handled = True
    ShowHelp()
  End Sub
  Private Sub ShowHelp()
    cGenB.ShowHelpTopic(fMain, "RpLV_Summary")
  End Sub

End Class
