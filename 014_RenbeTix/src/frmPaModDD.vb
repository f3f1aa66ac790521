' Shows the direct-deposit entries of the pay record given to the constructor as checkable list
' rows and, on OK, copies each row's check state back to the matching entry's Cleared flag. Each
' row carries its entry's Index in the last column so rows can be matched back; Cancel closes
' without changing anything.
Option Strict Off
Option Explicit On
Public Class frmPaModDD

	Private mo_Pa As clsPa

	Friend Sub New(ByVal ao_Pa As clsPa)

		MyBase.New()

		'This call is REQUIRED by the Win Form Designer.
		InitializeComponent()

		mo_Pa = ao_Pa

	End Sub

	Private Sub frmPyModDD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Dim lo_Item As System.Windows.Forms.ListViewItem
        Dim lo_DD As clsPaDD

        txtPayDate.Text = Format(mo_Pa.PayDate, go_Company.DateFormat)
        txtRecipient.Text = clsRc.GetName(mo_Pa.IdRc, go_Company.NameFormat)
        For Each lo_DD In mo_Pa.DDAL
            lo_Item = New System.Windows.Forms.ListViewItem
            lo_Item.Checked = lo_DD.Cleared
            lo_Item.SubItems(0).Text = ""
            lo_Item.SubItems.Add(lo_DD.BankACH)
            lo_Item.SubItems.Add(lo_DD.Account)
            lo_Item.SubItems.Add(Format(lo_DD.Amount, "0.00"))
            ' Stored as text in sub-item 4, which btnOK_Click parses back with CInt to find the
            ' entry.
            lo_Item.SubItems.Add(lo_DD.Index)
            lsv.Items.Add(lo_Item)
        Next lo_DD

    End Sub

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim lo_Item As System.Windows.Forms.ListViewItem
        Dim li_Index As Integer
        Dim lo_DD As clsPaDD

        For Each lo_Item In lsv.Items
            li_Index = CInt(lo_Item.SubItems(4).Text)
            ' Every entry sharing the row's Index takes its check state; a row matching no entry
            ' changes nothing.
            For Each lo_DD In mo_Pa.DDAL
                If lo_DD.Index = li_Index Then
                    lo_DD.Cleared = lo_Item.Checked
                End If
            Next lo_DD
        Next lo_Item

        Me.Close()

    End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub
End Class
