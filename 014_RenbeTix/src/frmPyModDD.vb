' Shows one payroll record's direct deposit items, given at construction, and lets the user change
' their cleared flags or remove them all. Load fills the list view with one checkable row per item
' and writes the item's Index into the last column. OK uses that Index to copy each checkbox back
' onto the matching item in DDAL, while Cancel closes with no change.
Imports RenbeTix.Support

Public Class frmPyModDD

  Private mo_Py As clsPy

  Friend Sub New(ByVal ao_Py As clsPy)
    MyBase.New()
    InitializeComponent()
    mo_Py = ao_Py
  End Sub

  Private Sub frmPyModDD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim lo_dd As clsPyDD
    Dim lo_lsvItem As ListViewItem

    txtPayDate.Text = Format(mo_Py.PayDate, go_Company.DateFormat)
    txtEmployee.Text = clsEm.GetName(mo_Py.IdEm, go_Company.NameFormat)

    For Each lo_dd In mo_Py.DDAL
      lo_lsvItem = New ListViewItem
      lo_lsvItem.Checked = lo_dd.Cleared
      ' The first column only carries the checkbox, so the data columns start at SubItems(1) and
      ' Index ends up at SubItems(4), which btnOK_Click reads.
      lo_lsvItem.SubItems(0).Text = ""
      lo_lsvItem.SubItems.Add(lo_dd.BankACH)
      lo_lsvItem.SubItems.Add(lo_dd.Account)
      lo_lsvItem.SubItems.Add(Format(lo_dd.Amount, "0.00"))
      lo_lsvItem.SubItems.Add(lo_dd.Index)
      lsv.Items.Add(lo_lsvItem)
    Next

  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Dim lo_lsvItem As ListViewItem
    Dim ln_idx As Integer
    Dim lo_dd As clsPyDD

    For Each lo_lsvItem In lsv.Items
      ' Reads back the Index text written at load (for example "3" becomes 3). Every item whose
      ' Index matches gets this row's checkbox state.
      ln_idx = CInt(lo_lsvItem.SubItems(4).Text)

      For Each lo_dd In mo_Py.DDAL
        If lo_dd.Index = ln_idx Then
          lo_dd.Cleared = lo_lsvItem.Checked
        End If
      Next
    Next

    Close()

  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Close()
  End Sub

  Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
    Dim ln_result As Integer
    Dim lb_alreadyProcessed As Boolean
    Dim ls_msg As String
    ' When bit 1 of Switches is set, the prompt warns that the items were already processed, and
    ' that bit is cleared after removal.
    If cGen.BitCheck(mo_Py.Switches, 1) Then
      lb_alreadyProcessed = True
      ls_msg = "The direct deposit items in this payroll record have already been processed.  Are you sure you want to remove them?"
    Else
      lb_alreadyProcessed = False
      ls_msg = "Are you sure you want to remove the direct deposit items?"
    End If
    ln_result = MessageBox.Show(ls_msg, "Remove Direct Deposit Items", _
     MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    If ln_result = DialogResult.Yes Then
      mo_Py.DDAL.Clear()
      ' Zeroed with the list so the record's total matches its now empty items.
      mo_Py.DDAmount = 0
      If lb_alreadyProcessed Then
        mo_Py.Switches = cGen.BitReset(mo_Py.Switches, 1)
      End If
      Me.Close()
    End If
  End Sub

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub

  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    ' Marking the event handled stops it from reaching the parent controls, so only this form's
    ' topic opens.
    hlpevent.Handled = True
    ShowHelp()
  End Sub

  Private Sub ShowHelp()
    cGenB.ShowHelpTopic(fMain, "PyDD")
  End Sub
End Class
