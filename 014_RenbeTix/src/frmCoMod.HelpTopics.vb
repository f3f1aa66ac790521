' Opens the help topic that matches whichever page of the form's tab control is selected, handing
' modMain.fMain and a fixed topic key to cGenB.ShowHelpTopic.
Partial Public Class frmCoMod
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Maps the selected tab's Name to a topic key through an If/ElseIf chain; a tab whose name
    ''' matches no branch, such as a newly added page, silently shows no help, so each new tab needs
    ''' its own branch here.
    ''' </summary>
    Private Sub ShowHelp()

        Dim sTabPage As String

        ' SelectedTab is Nothing when the tab control has no pages, so reading Name would then
        ' throw.
        sTabPage = tbs.SelectedTab.Name

        If sTabPage = "tabAddress" Then
            Call RenbeTix.Support.cGenB.ShowHelpTopic(modMain.fMain, "CoMod_Address")


        ElseIf sTabPage = "tabContact" Then
            Call RenbeTix.Support.cGenB.ShowHelpTopic(modMain.fMain, "CoMod_Contact")


        ElseIf sTabPage = "tabSettings" Then
            Call RenbeTix.Support.cGenB.ShowHelpTopic(modMain.fMain, "CoMod_Settings")


        ElseIf sTabPage = "tabFederal" Then
            Call RenbeTix.Support.cGenB.ShowHelpTopic(modMain.fMain, "CoMod_Federal")


        ElseIf sTabPage = "tabState" Then
            Call RenbeTix.Support.cGenB.ShowHelpTopic(modMain.fMain, "CoMod_State")


        ElseIf sTabPage = "tabDirectDeposit" Then
            ' Keys are not always built from the tab name: "tabDirectDeposit" maps to the
            ' shortened "CoMod_DD".
            Call RenbeTix.Support.cGenB.ShowHelpTopic(modMain.fMain, "CoMod_DD")


        ElseIf sTabPage = "tabJobs" Then
            ' Likewise "tabJobs" maps to "CoMod_Dp", so renaming a tab or a help topic means
            ' editing this table by hand.
            Call RenbeTix.Support.cGenB.ShowHelpTopic(modMain.fMain, "CoMod_Dp")


        ElseIf sTabPage = "tabRetire" Then
            Call RenbeTix.Support.cGenB.ShowHelpTopic(modMain.fMain, "CoMod_Retire")


        ElseIf sTabPage = "tabSignatory" Then
            Call RenbeTix.Support.cGenB.ShowHelpTopic(modMain.fMain, "CoMod_Sign")


        ElseIf sTabPage = "tab3rdParty" Then
            Call RenbeTix.Support.cGenB.ShowHelpTopic(modMain.fMain, "CoMod_3rdParty")


        ElseIf sTabPage = "tabPreparer" Then
            Call RenbeTix.Support.cGenB.ShowHelpTopic(modMain.fMain, "CoMod_Preparer")


        ElseIf sTabPage = "tabNotes" Then
            Call RenbeTix.Support.cGenB.ShowHelpTopic(modMain.fMain, "CoMod_Notes")

        End If

    End Sub

End Class
