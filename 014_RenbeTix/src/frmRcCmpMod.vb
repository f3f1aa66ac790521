' Dialog for viewing or editing one recipient's compensation record: its calculation type, its
' rate or amount, and the tax bits in its Flags string. It can also copy chosen parts of the
' record to every other recipient's record for the same company compensation. The constructor
' stores the record and the tax list, and Load fills the controls from them. Save validates the
' text, writes the edits back into mo_RcCmp, and, when rdoAll is checked, loads and saves each
' matching aRcCmp row.
Imports RenbeTix.Support

Public Class frmRcCmpMod
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When False, Load disables every editing control and btnOK, so the form is view-only and Save
    ''' cannot be reached through OK.
    ''' </summary>
    Private mb_CanModify As Boolean
    Private mo_RcCmp As clsRcCmp
    ''' <summary>
    ''' Holds clsRcTax items; each item's IdCoTax is used as a bit position in mo_RcCmp.Flags.
    ''' </summary>
    Private mo_RcTaxAL As ArrayList

    Friend Sub New(ByVal as_RcName As String, ByVal ao_RcCmp As clsRcCmp, ByVal ao_RcTaxAL As ArrayList, ByVal ab_CanModify As Boolean)
        MyBase.New()

        ' Initialize form components.
        InitializeComponent()

        ' Set passed-in values.
        mb_CanModify = ab_CanModify
        mo_RcCmp = ao_RcCmp
        mo_RcTaxAL = ao_RcTaxAL
        txtRecipient.Text = as_RcName
    End Sub

    Private Sub frmRcCmpMod_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set form position.
        Top = modMain.fMain.Top + 150
        Left = modMain.fMain.Left + 150

        ' Set initial form size.
        Size = New Size(452, 208)

        ' Load compensation calculations to combo box.
        With cboCalculation
            .DisplayMember = "Display"
            .ValueMember = "Id"
            ' These Ids are compared with mo_RcCmp.Calculation and cast to cEnum.CmpCalculation,
            ' so each one must match the enum value for its label.
            .Items.Add(New cListItem("Hourly Rate", 1))
            .Items.Add(New cListItem("Piece Rate", 2))
            .Items.Add(New cListItem("Variable Amount", 3))
            .Items.Add(New cListItem("Fixed Amount", 4))
            .Items.Add(New cListItem("Percentage of Sales", 5))
        End With

        ' Load details to controls.
        txtTitle.Text = mo_RcCmp.Title

        ' Set control enabled properties.
        lblRecipient.Enabled = mb_CanModify
        txtRecipient.Enabled = mb_CanModify
        lblTitle.Enabled = mb_CanModify
        txtTitle.Enabled = mb_CanModify
        lblCalculation.Enabled = mb_CanModify
        cboCalculation.Enabled = mb_CanModify
        lblRate.Enabled = mb_CanModify
        txtRate.Enabled = mb_CanModify
        grp.Enabled = mb_CanModify
        btnOK.Enabled = mb_CanModify

        Dim l_i As Integer

        ' Set combo box to selected item.
        For l_i = 0 To cboCalculation.Items.Count - 1
            ' Setting SelectedIndex raises cboCalculation_SelectedIndexChanged, which sets the
            ' rate label. If no Id matches, the index stays at -1 and the label keeps its designer
            ' text.
            If CType(cboCalculation.Items(l_i), cListItem).Id = mo_RcCmp.Calculation Then
                cboCalculation.SelectedIndex = l_i
                Exit For
            End If
        Next

        ' Load compensation rate/amount to text box.
        Select Case CType(mo_RcCmp.Calculation, cEnum.CmpCalculation)
            Case cEnum.CmpCalculation.HourlyRate, _
                 cEnum.CmpCalculation.PieceRate, _
                 cEnum.CmpCalculation.PercentageOfSales
                ' Rate-type calculations show up to six decimals, so 1.5 becomes "1.50" and
                ' 0.1234567 becomes "0.123457". The other types show Basis with two decimals.
                txtRate.Text = Format(mo_RcCmp.Rate, "0.00####")
            Case Else
                txtRate.Text = Format(mo_RcCmp.Basis, "0.00")
        End Select

        ' Load taxes and fill list box.
        With lst
            Dim lo_RcTax As clsRcTax

            ' Setup for list entries.
            .DisplayMember = "Display"

            ' Fill list.
            For Each lo_RcTax In mo_RcTaxAL
                ' Each tax's check state mirrors its bit in Flags, and Save later writes the check
                ' states back to those same bit positions.
                If cGen.BitCheck(mo_RcCmp.Flags, lo_RcTax.IdCoTax) = True Then
                    .Items.Add(New cListItem(lo_RcTax.Title, lo_RcTax.IdCoTax), True)
                Else
                    .Items.Add(New cListItem(lo_RcTax.Title, lo_RcTax.IdCoTax), False)
                End If
            Next
        End With
    End Sub

    Private Sub cboCalculation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCalculation.SelectedIndexChanged
        ' Rate, piece and percentage calculations are entered as a rate; variable and fixed
        ' calculations are entered as an amount.
        If CType(cboCalculation.SelectedItem, cListItem).Id = cEnum.CmpCalculation.HourlyRate Or _
           CType(cboCalculation.SelectedItem, cListItem).Id = cEnum.CmpCalculation.PieceRate Or _
           CType(cboCalculation.SelectedItem, cListItem).Id = cEnum.CmpCalculation.PercentageOfSales Then
            lblRate.Text = "Rate:"
        Else
            lblRate.Text = "Amount:"
        End If

    End Sub

    Private Sub rdo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles rdoAll.CheckedChanged

        ' The three copy options are usable only while rdoAll is checked, and Save reads them only
        ' in that case.
        chkAllCalculation.Enabled = rdoAll.Checked
        chkAllRate.Enabled = rdoAll.Checked
        chkAllConfiguration.Enabled = rdoAll.Checked

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Save returns False only when the rate text is not numeric, and then the dialog stays
        ' open.
        If Save() = True Then
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub chkAdvanced_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdvanced.CheckedChanged

        ' Expanding the form reveals the copy options in grp and the tax list; collapsing it
        ' restores the starting size used in Load.
        If chkAdvanced.Checked = True Then
            ' Advanced >>
            grp.Visible = True
            lblListBox.Visible = True
            lst.Visible = True
            chkAdvanced.Text = "Advanced <<"

            ' Set form size.
            Size = New Size(592, 380)
        Else
            ' Advanced <<
            grp.Visible = False
            lblListBox.Visible = False
            lst.Visible = False
            chkAdvanced.Text = "Advanced >>"

            ' Set form size.
            Size = New Size(452, 208)
        End If

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Show help topic.
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Handles F1 so that the form's own topic is shown instead of the default help.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Prevent default help screen from being displayed.
        hlpevent.Handled = True

        ' Show topic for active form.
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Show form-specific help topic.
        cGenB.ShowHelpTopic(modMain.fMain, "RcCmpMod")
    End Sub

    Private Function Save() As Boolean

        ' *** Part 1 ***
        If Not IsNumeric(txtRate.Text) Then
            ' The wording follows the current label, so "Amount:" yields "Please enter a numeric
            ' amount."
            MessageBox.Show("Please enter a numeric " & lblRate.Text.TrimEnd(":"c).ToLower() & ".", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtRate.Focus()
            Return False
        End If
        ' With no calculation selected (a stored one not in the list), the stored one is kept.
        If cboCalculation.SelectedItem IsNot Nothing Then
            mo_RcCmp.Calculation = CType(CType(cboCalculation.SelectedItem, cListItem).Id, cEnum.CmpCalculation)
        End If
        Select Case CType(mo_RcCmp.Calculation, cEnum.CmpCalculation)
            Case cEnum.CmpCalculation.HourlyRate, _
                 cEnum.CmpCalculation.PieceRate, _
                 cEnum.CmpCalculation.PercentageOfSales
                ' Only one of Rate or Basis is updated, depending on the calculation type; the
                ' other keeps its stored value.
                mo_RcCmp.Rate = CDec(txtRate.Text)
            Case Else
                mo_RcCmp.Basis = CDec(txtRate.Text)
        End Select

        ' *** Part 2 ***
        Dim ls_Flags As String = mo_RcCmp.Flags
        Dim l_i As Integer
        Dim l_j As Integer

        For l_i = 0 To lst.Items.Count - 1
            l_j = CType(lst.Items(l_i), cListItem).Id
            If lst.GetItemCheckState(l_i) = CheckState.Checked Then ls_Flags = cGen.BitSet(ls_Flags, l_j) Else ls_Flags = cGen.BitReset(ls_Flags, l_j)
        Next
        mo_RcCmp.Flags = ls_Flags

        ' When rdoAll is unchecked, only the in-memory mo_RcCmp has changed; this method does not
        ' call Save on mo_RcCmp itself.
        If rdoAll.Checked = True Then

            ' Start waiting cursor.
            Cursor.Current = Cursors.WaitCursor

            ' Create command object.
            Dim lo_Cmd As New OleDb.OleDbCommand
            lo_Cmd.Connection = go_Company.Connection

            ' Build SELECT.
            lo_Cmd.CommandText = "SELECT Id FROM aRcCmp " & _
                       "WHERE IdCoCmp = " & mo_RcCmp.IdCoCmp & _
                       " AND IdRc <> " & mo_RcCmp.IdRc

            ' Create data adapter.
            Dim lo_Ada As New OleDb.OleDbDataAdapter
            ' Selects every row with the same IdCoCmp except the rows for this recipient, whose
            ' IdRc is excluded.
            lo_Ada.SelectCommand = lo_Cmd
            Dim lo_Tbl As New DataTable
            lo_Ada.Fill(lo_Tbl)

            ' Add/update each record.
            Dim lo_Row As DataRow
            Dim lo_RcCmp As clsRcCmp
            For Each lo_Row In lo_Tbl.Rows
                ' Each row is loaded by its Id, and only the checked parts are copied onto it.
                ' Rate and Basis are copied together whatever the calculation type.
                lo_RcCmp = New clsRcCmp(CInt(lo_Row.Item("Id")))
                If chkAllCalculation.Checked = True Then
                    lo_RcCmp.Calculation = mo_RcCmp.Calculation
                End If
                If chkAllRate.Checked = True Then
                    lo_RcCmp.Rate = mo_RcCmp.Rate
                    lo_RcCmp.Basis = mo_RcCmp.Basis
                End If
                If chkAllConfiguration.Checked = True Then
                    lo_RcCmp.Flags = mo_RcCmp.Flags
                End If
                ' Each record is saved separately, so an exception partway through leaves the
                ' earlier rows already saved.
                lo_RcCmp.Save()
            Next
        End If

        ' Restore default cursor.
        Cursor.Current = Cursors.Default

        ' Set return value.
        Return True

    End Function
End Class
