''' <summary>
''' Finds employees in the payroll selection's list: Find Next selects the next item, after the
''' one selected last, whose name, Social Security number (Key) or employee number (KeyAux)
''' contains the text typed (case ignored), and wraps to the top.
''' </summary>
Public Class frmPySelFind
    Inherits System.Windows.Forms.Form

    Private mo_List As System.Windows.Forms.ListBox

    Friend Sub New(ByVal ao_List As System.Windows.Forms.ListBox)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mo_List = ao_List
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Dim ls_Text As String = txtFind.Text.Trim.ToUpper
        Dim li_Start As Integer
        Dim li_Index As Integer
        Dim lo_Item As cListItem

        If ls_Text = "" Or mo_List.Items.Count = 0 Then Exit Sub

        If mo_List.SelectedIndices.Count > 0 Then
            li_Start = mo_List.SelectedIndices(mo_List.SelectedIndices.Count - 1) + 1
        End If

        For li_Count As Integer = 0 To mo_List.Items.Count - 1
            li_Index = (li_Start + li_Count) Mod mo_List.Items.Count
            lo_Item = TryCast(mo_List.Items(li_Index), cListItem)
            If lo_Item IsNot Nothing AndAlso _
               (("" & lo_Item.Display).ToUpper.Contains(ls_Text) Or _
                ("" & lo_Item.Key).ToUpper.Contains(ls_Text) Or _
                ("" & lo_Item.KeyAux).ToUpper.Contains(ls_Text)) Then
                mo_List.ClearSelected()
                mo_List.SelectedIndex = li_Index
                Exit Sub
            End If
        Next

        MessageBox.Show("""" & txtFind.Text.Trim & """ was not found.", "Find", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
