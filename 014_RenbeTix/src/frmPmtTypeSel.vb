''' <summary>
''' Picks the deposit or payment type of a new payment from the company's active deposit types.
''' OK makes the payment (with one line per line of the type) and opens it in frmPmtMod over the
''' payment selection, which is pushed on the form stack as btnModify does.
''' </summary>
Public Class frmPmtTypeSel
    Inherits System.Windows.Forms.Form

    Private mo_Owner As System.Windows.Forms.Form

    Friend Sub New(ByVal ao_Owner As System.Windows.Forms.Form)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mo_Owner = ao_Owner
    End Sub

    Private Sub frmPmtTypeSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Dr As OleDb.OleDbDataReader

        lst.DisplayMember = "Display"
        lo_Cmd = New OleDb.OleDbCommand("SELECT Id, Title FROM aCoDpo WHERE RecordType <> ? AND Status = ? ORDER BY ListPosition", go_Company.Connection)
        lo_Cmd.Parameters.AddWithValue("@RecordType", CInt(cEnum.PmtRecType.Location))
        lo_Cmd.Parameters.AddWithValue("@Status", CInt(cEnum.Status.Active))
        lo_Dr = lo_Cmd.ExecuteReader()
        While lo_Dr.Read()
            lst.Items.Add(New cListItem(CStr(lo_Dr("Title")), CInt(lo_Dr("Id"))))
        End While
        lo_Dr.Close()

        If lst.Items.Count > 0 Then lst.SelectedIndex = 0
        btnOK.Enabled = lst.Items.Count > 0
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, lst.DoubleClick
        Dim lo_Pmt As clsPmt
        Dim lfrm_Mod As frmPmtMod

        If lst.SelectedItem Is Nothing Then Exit Sub

        lo_Pmt = New clsPmt(CType(lst.SelectedItem, cListItem).Id)
        lfrm_Mod = New frmPmtMod(lo_Pmt)
        lfrm_Mod.Show()
        go_FormStack.Push(mo_Owner)

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
