''' <summary>
''' Lists the saved check styles in a list box and lets the user add, modify, delete, export and
''' import them. Fill rebuilds the list and restores the selection from fi_IdSelected. Fill runs on
''' load, whenever the form becomes visible again, after a confirmed delete and after an import is
''' saved. Modify writes fi_IdSelected before it opens the layout editor, so Fill can select the
''' same style when this form reappears. Only user-type styles can be modified or deleted, while
''' built-in ones produce an explanatory message. Export writes the style as XML with its Id set to
''' 0, and import reads such a file, zeroes every nested Id, resolves a name clash with the user and
''' then saves.
''' </summary>
Public Class frmCkEdit_StyleSel

    Private Sub frmCkEdit_StyleSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Fill()
    End Sub

    ''' <summary>
    ''' An item whose Flag is False is always listed; a flagged item is listed only when the
    ''' UseDefTx feature is on.
    ''' </summary>
    Private Sub Fill()
        Dim i As Integer
        Dim oListitem As cListItem
        Dim al As New ArrayList

        al = RenbeTix.Support.cGenB.StyleNames(fo_Program.Connection, False)

        lst.Items.Clear()
        lst.DisplayMember = "Display"
        For Each oListitem In al
            If oListitem.Flag = False Or fo_Program.Feature(RenbeTix.Support.cEnumB.ProgramFeature.UseDefTx) Then
                lst.Items.Add(oListitem)
            End If
        Next

        ' The item whose Id equals fi_IdSelected is reselected. For example, with ids 3, 7, 9 and
        ' fi_IdSelected = 7, index 1 is selected. If no item matches (for instance, style 7 was
        ' just deleted), index 0 is selected and fi_IdSelected is reset to 0, not to the id of
        ' item 0.
        If lst.Items.Count > 0 Then
            For i = 0 To lst.Items.Count - 1
                If DirectCast(lst.Items.Item(i), cListItem).Id = fi_IdSelected Then
                    lst.SelectedIndex = i
                    Exit For
                End If
            Next
            If lst.SelectedIndex = -1 Then
                lst.SelectedIndex = 0
                fi_IdSelected = 0
            End If

            ' The Modify and Delete handlers cast lst.SelectedItem, so both buttons are enabled
            ' only when the list has at least one item.
            btnModify.Enabled = True
            btnDelete.Enabled = True
        Else
            btnModify.Enabled = False
            btnDelete.Enabled = False
        End If


    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        ' This form is pushed onto the shared form stack before the modal new-style dialog opens.
        fo_Core.FormStack.Push(Me)

        Dim frm As New frmCkEdit_StyleNew
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click

        ' The full style is loaded by the Id of the selected list item.
        Dim oCkStyle As New cCkStyle(fo_Program.Connection, DirectCast(lst.SelectedItem, cListItem).Id)
        Dim frm As frmCkEdit_BlockLayout

        ' The id is recorded so that Fill reselects this style when the form becomes visible
        ' again.
        fi_IdSelected = oCkStyle.Id
        ' A user style opens in the block layout editor without blocking, and then this form is
        ' pushed onto the form stack. Any other record type only gets the explanation.
        If oCkStyle.RecordType = RenbeTix.Support.cEnum.RecordType.User Then
            frm = New frmCkEdit_BlockLayout(oCkStyle)
            frm.Show()
            fo_Core.FormStack.Push(Me)
        Else
            Dim str As String = _
                    "You cannot modify any of the pre-defined" & _
                    " check styles." & vbCrLf & vbCrLf

            str &= _
                    "You can, however, create a new check style based on one of " & _
                    "the pre-defined styles and then modify your new style.  To " & _
                    "creat a new check style click the Add button."

            MessageBox.Show(str, "Pre-Defined Check Style", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim iStyleId As Integer
        Dim oCkStyle As cCkStyle
        Dim str As String

        ' Deletion is allowed only for a user-type style, and only after a Yes answer.
        iStyleId = DirectCast(lst.SelectedItem, cListItem).Id
        oCkStyle = New cCkStyle(fo_Program.Connection, iStyleId)
        If oCkStyle.RecordType = RenbeTix.Support.cEnum.RecordType.User Then
            str = "Are you sure you want to delete check style: '" & _
                            oCkStyle.Title & "'?"
            If MessageBox.Show(str, "Delete Check Style", MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                oCkStyle.Delete(fo_Program.Connection)
                ' After a delete, Fill falls back to the first item if the deleted style was the
                ' remembered selection.
                Fill()
            End If
        Else
            str = "Check style: '" & oCkStyle.Title & "' cannot be deleted."
            MessageBox.Show(str, "Delete Check Style", MessageBoxButtons.OK, _
                               MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub frmCkEdit_StyleSel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' VisibleChanged also fires when the form is hidden, so the list is refreshed only when
        ' the form is being shown.
        If DirectCast(sender, Form).Visible = True Then
            Fill()
        End If
    End Sub


    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps the default help handling from also running, so the
        ' topic opens once.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        RenbeTix.Support.cGenB.ShowHelpTopic(fo_Core.fPrimary, "CkEditor")
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim oCkStyle As New cCkStyle(fo_Program.Connection, DirectCast(lst.SelectedItem, cListItem).Id)
        Dim oXmlSerializer As System.Xml.Serialization.XmlSerializer
        Dim fs As System.IO.FileStream
        Dim f As New SaveFileDialog

        f.DefaultExt = "xml"
        ' The style title becomes the suggested file name, for example "Standard" gives
        ' "Standard.xml".
        f.FileName = oCkStyle.Title & ".xml"
        f.Filter = "XML Files (*.xml)|*.xml|All Files (*.*)|*.*"
        f.FilterIndex = 0

        If f.ShowDialog = DialogResult.OK Then
            Dim filename As String = f.FileName

            Try
                ' FileMode.Create replaces any existing file of that name.
                fs = New IO.FileStream(filename, IO.FileMode.Create)
                oXmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(cCkStyle))
                ' The Id is cleared only on this in-memory copy, so the exported XML carries 0
                ' instead of the database key. The stored record is not changed.
                oCkStyle.Id = 0
                oXmlSerializer.Serialize(fs, oCkStyle)
                fs.Close()
                MessageBox.Show("Export of " & oCkStyle.Title & " complete.", _
                    "Export Check Style", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Catch ex As Exception
                MessageBox.Show( _
                                "Unable to export the check style", "Export Check Style", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                ' Whether the export succeeds or fails, the file is closed and the shared
                ' connection is closed if it was left open.
                If Not IsNothing(fs) Then
                    fs.Close()
                End If
                If (fo_Program.Connection.State = ConnectionState.Open) Then
                    fo_Program.Connection.Close()
                End If

            End Try
        End If
        f = Nothing
        fs = Nothing
        oCkStyle = Nothing
        oXmlSerializer = Nothing
    End Sub

#Region " Import Style "


    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim oImportStyle As cCkStyle
        Dim oXmlSerializer As System.Xml.Serialization.XmlSerializer
        Dim fs As System.IO.FileStream
        Dim f As New OpenFileDialog, oBlock As cCkBlock
        Dim oElement As cCkElement

        f.Filter = "XML Files (*.xml)|*.xml|All Files (*.*)|*.*"
        f.FilterIndex = 0

        If f.ShowDialog = DialogResult.OK Then
            Dim filename As String = f.FileName
            Dim oExistStyle As cCkStyle
            Dim bNameAlreadyExists As Boolean
            Dim al As ArrayList

            Try
                fs = New IO.FileStream(filename, IO.FileMode.Open)
                oXmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(cCkStyle))
                Dim oSettings As New System.Xml.XmlReaderSettings
                ' Prohibiting DTDs and clearing the resolver stops the reader from processing a
                ' DTD or fetching external resources named in the file.
                oSettings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
                oSettings.XmlResolver = Nothing
                oImportStyle = oXmlSerializer.Deserialize(System.Xml.XmlReader.Create(fs, oSettings))
                fs.Close()

                ' Every block and element Id is reset to 0, matching the 0 that export writes for
                ' the style's own Id.
                For Each oBlock In oImportStyle.BlockAL
                    oBlock.Id = 0
                    For Each oElement In oBlock.ElementAL
                        oElement.Id = 0
                    Next
                Next

                Dim oItem As cListItem
                bNameAlreadyExists = False
                ' The imported title is compared with the existing style names by upper-casing and
                ' trimming both. For example, " payroll" matches "PAYROLL". Only the first match
                ' is used.
                al = RenbeTix.Support.cGenB.StyleNames(fo_Program.Connection, True)
                oExistStyle = New cCkStyle
                For Each oItem In al
                    If oItem.Display.ToUpper.Trim = oImportStyle.Title.ToUpper.Trim Then
                        bNameAlreadyExists = True
                        oExistStyle = New cCkStyle(fo_Program.Connection, oItem.Id)
                        Exit For
                    End If
                Next

                If bNameAlreadyExists Then
                    ' A built-in style can't be replaced, so only a rename is offered. If the
                    ' dialog is cancelled, bNameAlreadyExists stays True and nothing is saved.
                    If oExistStyle.RecordType = RenbeTix.Support.cEnum.RecordType.BuiltIn Then
                        ' This is a pre-defined Style and cannot be overwritten
                        Dim fr As New frmCkEdit_ImportNoOverwrite
                        fr.lblProblem.Text = "A check style with the name of the style you imported, " & _
                                oImportStyle.Title & ", is already in the list. You cannot modify or overwrite this style."
                        If fr.ShowDialog = DialogResult.OK Then
                            ' The new name taken from the dialog is not compared with the existing
                            ' names again before saving.
                            oImportStyle.Title = fr.txtName.Text
                            bNameAlreadyExists = False  ' No need to overwrite
                        End If
                        fr.Dispose()

                    Else
                        Dim fr As New frmCkEdit_ImportOverwrite
                        fr.lblProblem.Text = "A check style with the name of the style you imported, " & _
                                oImportStyle.Title & ", is already in the list."
                        If fr.ShowDialog = DialogResult.OK Then
                            ' Overwrite deletes the existing user style and then saves the import
                            ' in its place. Otherwise the import is renamed. Cancelling leaves the
                            ' flag set, so nothing is saved.
                            If fr.rdoOverwrite.Checked = True Then
                                oExistStyle.Delete(fo_Program.Connection)
                                bNameAlreadyExists = False    ' No need to overwrite anymore
                            Else
                                oImportStyle.Title = fr.txtName.Text
                                bNameAlreadyExists = False  ' No need to overwrite
                            End If
                        End If
                        fr.Dispose()
                    End If
                End If
                ' The import is saved only when there was no clash or the clash was resolved by
                ' rename or overwrite.
                If Not bNameAlreadyExists Then
                    oImportStyle.Save(fo_Program.Connection)
                    Fill()
                End If


            Catch ex As Exception
                ' Any failure while reading, deserializing, deleting or saving ends with this
                ' single warning.
                MessageBox.Show( _
                                "Unable to import the check style", "Import Check Style", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                ' As in export, the file and the shared connection are closed however the import
                ' ends.
                If Not IsNothing(fs) Then
                    fs.Close()
                End If
                If fo_Program.Connection.State = ConnectionState.Open Then
                    fo_Program.Connection.Close()
                End If
            End Try
        End If
    End Sub


#End Region

End Class
