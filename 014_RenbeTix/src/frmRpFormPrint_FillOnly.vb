' A dialog for choosing how a form report is printed: as a worksheet, as a fill-in form, or as the
' third preaddressed option, with print offsets, a page pause and a continuation flag. On load it
' copies the current settings from the shared go_RpController into the controls. On OK it writes
' them back, calls Save and closes with DialogResult.OK. Cancel closes without writing anything.
' The radio buttons control which of the other inputs can be edited.
#Region "Imports"

Imports RenbeTix.Support

#End Region

Public Class frmRpFormPrint_FillOnly

#Region "Form Event Handlers"

    ''' <summary>
    ''' Each radio button maps to one FormOption value. The worksheet choice writes no offsets, so
    ''' LeftRight and UpDown keep their earlier values, and PagePause is forced to False.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If rdoWorksheet.Checked Then
            go_RpController.FormOption = cEnumB.RpFormOption.Form_slash
            go_RpController.PagePause = False
        ElseIf rdoFillin.Checked Then
            go_RpController.FormOption = cEnumB.RpFormOption.Form_n
            go_RpController.LeftRight = nupLeftRight.Value
            go_RpController.UpDown = nupUpDown.Value
            go_RpController.PagePause = chkPause.Checked
            ' Fill-in always stores continuation as True, whatever chkCont shows; chkCont is
            ' disabled in this mode anyway.
            go_RpController.FormOptionCont = True
        Else
            go_RpController.FormOption = cEnumB.RpFormOption.Form_nc
            go_RpController.LeftRight = nupLeftRight.Value
            go_RpController.UpDown = nupUpDown.Value
            go_RpController.PagePause = chkPause.Checked
            go_RpController.FormOptionCont = chkCont.Checked
        End If
        ' The settings are saved before the dialog closes, so the caller sees persisted values
        ' once OK is returned.
        go_RpController.Save()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmRpFormPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = " " & go_RpController.Title

        ' Any FormOption other than the worksheet and fill-in values selects the preaddressed
        ' button.
        If go_RpController.FormOption = cEnumB.RpFormOption.Form_slash Then
            rdoWorksheet.Checked = True
        ElseIf go_RpController.FormOption = cEnumB.RpFormOption.Form_n Then
            rdoFillin.Checked = True
        Else
            rdoPreaddressed.Checked = True
        End If

        ' NumericUpDown throws if the stored value lies outside the control's Minimum and Maximum.
        nupLeftRight.Value = go_RpController.LeftRight
        nupUpDown.Value = go_RpController.UpDown
        chkPause.Checked = go_RpController.PagePause
        chkCont.Checked = go_RpController.FormOptionCont

        ' 2007/08/25 ADD S
        Select Case go_RpController.Identifier
            ' For these report identifiers the pause and continuation boxes are hidden. OK still
            ' saves their Checked state, which is the value loaded above.
            Case cEnumR.RpIdentifier.F1136_Renosanteiryuchi_Hokensikaku_Kyotaku_sonota, _
                 cEnumR.RpIdentifier.F1235_Iryokiki, _
                 cEnumR.RpIdentifier.F1261_Recipt, _
                 cEnumR.RpIdentifier.F1385_Yakuzaiyousseisyoshiki, _
                 cEnumR.RpIdentifier.F1395_Itakukakuteisinsatokkenyuuin, _
                 cEnumR.RpIdentifier.F1397_Genkasyoukyakuitaihogokosoku
                chkPause.Visible = False
                chkCont.Visible = False
        End Select
        ' 2007/08/25 ADD E

        Me.Refresh()
    End Sub

    Private Sub rdoFillin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPreaddressed.CheckedChanged, rdoFillin.CheckedChanged, rdoWorksheet.CheckedChanged

        If rdoWorksheet.Checked Then
            lblUpDown.Enabled = False
            nupUpDown.Enabled = False
            lblLeftRight.Enabled = False
            nupLeftRight.Enabled = False
            chkPause.Enabled = False
        Else
            lblUpDown.Enabled = True
            nupUpDown.Enabled = True
            lblLeftRight.Enabled = True
            nupLeftRight.Enabled = True
            chkPause.Enabled = True
        End If

        ' Continuation can be edited only in preaddressed mode, matching the single branch of
        ' btnOK_Click that reads chkCont.
        chkCont.Enabled = rdoPreaddressed.Checked
    End Sub

#End Region

#Region "HelpRequested Event Handlers"
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help processing, so only ShowHelp runs.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

#End Region

#Region "Show Help"

    Private Sub ShowHelp()
        Select Case go_RpController.Identifier
        End Select
    End Sub

#End Region

End Class
