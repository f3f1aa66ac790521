' Lets the user pick one check-layout block type from a list, with the dialog placed relative to
' the primary form. On load, the list is filled with display text, each paired with a block-type
' enum value, and the two handwritten types are offered only when a program feature is on. OK and
' Cancel set DialogResult before closing. The Help button and F1 both open the same help topic.
Imports System.Windows.Forms

Public Class frmCkEdit_BlockSel

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmBlockSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Set formlocation
        Me.Left = modEdit.fo_Core.fPrimary.Left + 300
        Me.Top = modEdit.fo_Core.fPrimary.Top + 100


        ' "Display" must match a property of cListItem; otherwise the list falls back to each
        ' item's ToString.
        lst.DisplayMember = "Display"
        lst.Items.Add(New cListItem("Standard Check Block", RenbeTix.Support.cEnumB.CkLayoutBlockType.StdCk))
        lst.Items.Add(New cListItem("Standard Stub Block", RenbeTix.Support.cEnumB.CkLayoutBlockType.StdStub))
        lst.Items.Add(New cListItem("Standard Message Block", RenbeTix.Support.cEnumB.CkLayoutBlockType.StdMsg))
        lst.Items.Add(New cListItem("Standard Setup Data Block", RenbeTix.Support.cEnumB.CkLayoutBlockType.StdSetupData))
        lst.Items.Add(New cListItem("Z-Fold Check Block", RenbeTix.Support.cEnumB.CkLayoutBlockType.ZfoldCk))
        lst.Items.Add(New cListItem("Z-Fold Stub Block", RenbeTix.Support.cEnumB.CkLayoutBlockType.ZfoldStub))
        lst.Items.Add(New cListItem("Z-Fold Address Block", RenbeTix.Support.cEnumB.CkLayoutBlockType.ZfoldAddr))
        ' The handwritten entries come last, so the seven standard entries keep the same indexes
        ' whether or not the feature is on.
        If modEdit.fo_Program.Feature(RenbeTix.Support.cEnumB.ProgramFeature.ToolAcro36) = True Then
            lst.Items.Add(New cListItem("Handwritten Check Block", RenbeTix.Support.cEnumB.CkLayoutBlockType.HandCk))
            lst.Items.Add(New cListItem("Handwritten Stub Block", RenbeTix.Support.cEnumB.CkLayoutBlockType.HandStub))
        End If
        ' The list always has at least seven entries, so preselecting index 0 means OK always
        ' leaves an item selected.
        lst.SelectedIndex = 0
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help handling, so only ShowHelp runs.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        RenbeTix.Support.cGenB.ShowHelpTopic(modEdit.fo_Core.fPrimary, "CkStyleMod_BlockNew")
    End Sub

End Class
