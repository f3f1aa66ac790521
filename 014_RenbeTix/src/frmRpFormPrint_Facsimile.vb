' Edits the print-form settings held in the shared go_RpController. On load, the controller's form
' option, offsets, pause flag and continuous flag are copied into the controls. The radio-button
' handler then enables only the inputs that apply to the chosen option. OK writes the values back,
' calls Save and closes with an OK result, while Cancel closes without writing anything.
Option Strict Off
Option Explicit On
Public Class frmRpFormPrint_Facsimile
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' * Save form value to cRpController object.
        If Me.rdoWorksheet.Checked = True Then
            ' Worksheet writes no offsets and no continuous flag, so the controller keeps whatever
            ' LeftRight, UpDown and FormOptionCont it already had; only PagePause is forced off.
            go_RpController.FormOption = Support.cEnumB.RpFormOption.Worksheet
            go_RpController.PagePause = False
        ElseIf Me.rdoFacsimile.Checked = True Then
            go_RpController.FormOption = Support.cEnumB.RpFormOption.Facsimile
            go_RpController.LeftRight = CInt(Me.nupLeftRight.Value)
            go_RpController.UpDown = CInt(Me.nupUpDown.Value)
            go_RpController.PagePause = Me.chkPause.Checked
            ' Facsimile and fill-in always store continuous as True and ignore chkCont, which the
            ' handler disables for them.
            go_RpController.FormOptionCont = True
        ElseIf Me.rdoFillin.Checked = True Then
            go_RpController.FormOption = Support.cEnumB.RpFormOption.FillinFORMS
            go_RpController.LeftRight = CInt(Me.nupLeftRight.Value)
            go_RpController.UpDown = CInt(Me.nupUpDown.Value)
            go_RpController.PagePause = Me.chkPause.Checked
            go_RpController.FormOptionCont = True
        Else
            ' The Else branch is the preaddressed option, and it is the only one that stores the
            ' chkCont value.
            go_RpController.FormOption = Support.cEnumB.RpFormOption.PreaddressedFORMS
            go_RpController.LeftRight = CInt(Me.nupLeftRight.Value)
            go_RpController.UpDown = CInt(Me.nupUpDown.Value)
            go_RpController.PagePause = Me.chkPause.Checked
            go_RpController.FormOptionCont = Me.chkCont.Checked
        End If
        ' Save runs only after every field for the chosen option has been set.
        go_RpController.Save()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmRpFormPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' * Load form value from cRpController object.
        Me.Text = go_RpController.Title
        If go_RpController.FormOption = Support.cEnumB.RpFormOption.Worksheet Then
            Me.rdoWorksheet.Checked = True
        ElseIf go_RpController.FormOption = Support.cEnumB.RpFormOption.Facsimile Then
            Me.rdoFacsimile.Checked = True
        ElseIf go_RpController.FormOption = Support.cEnumB.RpFormOption.FillinFORMS Then
            Me.rdoFillin.Checked = True
        Else
            ' Any other FormOption value, including one outside the first three, selects
            ' preaddressed.
            Me.rdoPreaddressed.Checked = True
        End If

        ' Setting a radio button above raises CheckedChanged, so the enabled states are already
        ' correct. A stored offset outside the control's Minimum..Maximum range makes this
        ' assignment throw.
        Me.nupLeftRight.Value = go_RpController.LeftRight
        Me.nupUpDown.Value = go_RpController.UpDown
        Me.chkPause.Checked = go_RpController.PagePause
        Me.chkCont.Checked = go_RpController.FormOptionCont
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' All four buttons share this handler; for example, choosing worksheet disables both offsets
    ''' and the pause option, while chkCont is enabled only for preaddressed.
    ''' </summary>
    Private Sub rdoFillin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFillin.CheckedChanged, rdoFacsimile.CheckedChanged, rdoPreaddressed.CheckedChanged, rdoWorksheet.CheckedChanged
        If Me.rdoWorksheet.Checked = True Then
            Me.lblUpDown.Enabled = False
            Me.nupUpDown.Enabled = False
            Me.lblLeftRight.Enabled = False
            Me.nupLeftRight.Enabled = False
            Me.chkPause.Enabled = False
        Else
            Me.lblUpDown.Enabled = True
            Me.nupUpDown.Enabled = True
            Me.lblLeftRight.Enabled = True
            Me.nupLeftRight.Enabled = True
            Me.chkPause.Enabled = True
        End If
        Me.chkCont.Enabled = Me.rdoPreaddressed.Checked
    End Sub
End Class
