''' <summary>
''' Lets the user choose the 1099 type for Form 1096 and starts the report. On load it selects the
''' radio button matching the saved "Type Selection" setting. OK saves the choice and then creates,
''' generates and displays the report controller. Closing the form pops the form stack that OK
''' pushes onto.
''' </summary>
Public Class frmRpTX_Form1096_Sel
    Inherits System.Windows.Forms.Form

    Private Sub frmRpTX_Form1096_Sel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sType As String

        ' If the saved code is not one of the four known codes, no radio button is preselected.
        sType = go_Company.GetSetting("Report:Form 1096", "Type Selection", "MISC")
        If sType = "MISC" Then
            Me.rdoMISC.Checked = True
        ElseIf sType = "DIV" Then
            Me.rdoDIV.Checked = True
        ElseIf sType = "INT" Then
            Me.rdoINT.Checked = True
        ElseIf sType = "R" Then
            Me.rdoR.Checked = True
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmRpTX_Form1096_Sel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Popped on every close, which balances the Push done when OK starts the report.
        go_FormStack.Pop()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim sType As String

        ' Any state other than MISC, DIV or INT saves "R", including when no button is checked.
        If Me.rdoMISC.Checked Then
            sType = "MISC"
        ElseIf Me.rdoDIV.Checked Then
            sType = "DIV"
        ElseIf Me.rdoINT.Checked Then
            sType = "INT"
        Else
            sType = "R"
        End If

        ' The setting is saved before Generate, because clsRpTX_Form1096.Generate reads this
        ' setting to choose the form type.
        go_Company.SaveSetting("Report:Form 1096", "Type Selection", sType)

        go_RpController = New clsRpController(Support.cEnumR.RpIdentifier.RpTX_Form1096, "**", 0, Nothing)
        go_FormStack.Push(Me)
        go_RpController.Generate()
        go_RpController.Display()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        Support.cGenB.ShowHelpTopic(fMain, "RpTX1099_Form1096")
    End Sub

End Class
