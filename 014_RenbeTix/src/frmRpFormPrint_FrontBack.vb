Public Class frmRpFormPrint_FrontBack

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' RpFormOption.PreAddressed pairs with rdoFillin (front) and Backs with rdoPreaddressed
        ' (back), matching the load mapping.
        If rdoWorksheet.Checked = True Then
            ' Plain paper used.
            go_RpController.FormOption = Support.cEnumB.RpFormOption.PlainPaper
            ' Offsets are left unchanged for plain paper, so earlier values survive a switch back.
            go_RpController.PagePause = False
        ElseIf rdoFillin.Checked = True Then
            ' Pre-printed form used, fill-in the data on the front of the form.
            go_RpController.FormOption = Support.cEnumB.RpFormOption.PreAddressed
            go_RpController.LeftRight = Convert.ToInt32(nupLeftRight.Value)
            go_RpController.UpDown = Convert.ToInt32(nupUpDown.Value)
            go_RpController.PagePause = chkPause.Checked
        Else
            ' Pre-printed form used, fill-in the data on the back of the form.
            go_RpController.FormOption = Support.cEnumB.RpFormOption.Backs
            go_RpController.LeftRight = Convert.ToInt32(nupLeftRight.Value)
            go_RpController.UpDown = Convert.ToInt32(nupUpDown.Value)
            go_RpController.PagePause = chkPause.Checked
        End If
        ' Save
        go_RpController.Save()
        ' Dialog result
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checking a radio button here raises CheckedChanged, which sets the enabled state of the
    ''' offset and pause controls; the designer starts them disabled. The offsets must lie within
    ''' -100 to 100, the designer's range.
    ''' </summary>
    Private Sub frmRpFormPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = " " & go_RpController.Title
        ' Form type.
        If go_RpController.FormOption = Support.cEnumB.RpFormOption.PlainPaper Then
            rdoWorksheet.Checked = True
        ElseIf go_RpController.FormOption = Support.cEnumB.RpFormOption.PreAddressed Then
            ' Pre-printed form used, fill-in the data on the front of the form.
            rdoFillin.Checked = True
        Else
            ' Pre-printed form used, fill-in the data on the back of the form.
            rdoPreaddressed.Checked = True
        End If
        ' Left/Right offset.
        nupLeftRight.Value = go_RpController.LeftRight
        ' Up/Down offset.
        nupUpDown.Value = go_RpController.UpDown
        ' Pause.
        chkPause.Checked = go_RpController.PagePause
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Runs for both the unchecked and the newly checked button, but reads only rdoWorksheet, so
    ''' both calls agree.
    ''' </summary>
    Private Sub rdoFillin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoWorksheet.CheckedChanged, rdoFillin.CheckedChanged, rdoPreaddressed.CheckedChanged
        If rdoWorksheet.Checked = True Then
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
    End Sub

End Class
