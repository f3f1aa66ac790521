' Edits the body font of the layout object passed to the constructor and shows which printer name
' is in effect. A font chosen in the dialog is written to that object at once, only OK calls its
' Save, and every close pops the form stack.
Imports RenbeTix.Support

Public Class frmRxLayoutMod_Mini
    Inherits System.Windows.Forms.Form

    Private WithEvents erp As New ErrorProvider

    Const mc_Clear As String = ""
    Dim mo_Layout As cRxLayout


    Public Sub New(ByVal ao_Layout As cRxLayout)
        MyBase.New()
        InitializeComponent()
        mo_Layout = ao_Layout
    End Sub

    Private Sub frmRxLayoutMod_Mini_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Fill()
    End Sub

    Private Sub Fill()
        txtBodyFont.Font = mo_Layout.BodyFont
        txtBodyFont.Text = cGenB.FontDescription(mo_Layout.BodyFont, True)

        ' A missing setting defaults to "User", so the user's printer is shown; any other stored
        ' value shows the persisted printer name.
        If gu_Core.Pg.GetSetting("Program", "Printer Option", "User") = "User" Then
            txtPrinter.Text = gu_Core.User.PrinterName
        Else
            txtPrinter.Text = gu_Core.Pg.Persisted.PrinterName
        End If
    End Sub

    Private Sub frmRxLayoutMod_Mini_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs on every close path (OK, Cancel or the window's close box), so the stack is popped
        ' once per closing.
        gu_Core.FormStack.Pop()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        mo_Layout.Save()
        Me.Close()

    End Sub

    Private Sub btnBodyFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBodyFont.Click

        Dim lo_FontDialog As New FontDialog

        ' Clears any earlier "Invalid Font" mark before a new choice.
        erp.SetError(btnBodyFont, mc_Clear)

        lo_FontDialog.ShowEffects = False
        lo_FontDialog.Font = mo_Layout.BodyFont


        If lo_FontDialog.ShowDialog(Me) = DialogResult.OK Then

            ' Names longer than 40 characters after trimming are rejected, and the layout keeps
            ' its current font.
            If lo_FontDialog.Font.Name.Trim.Length > 40 Then
                erp.SetError(btnBodyFont, "Invalid Font")
                MessageBox.Show("The selected font is not suitable.  Please select a different font.", "Invalid Font", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else

                mo_Layout.BodyFont = lo_FontDialog.Font
                txtBodyFont.Font = lo_FontDialog.Font

                txtBodyFont.Text = cGenB.FontDescription(lo_FontDialog.Font, False)

            End If

        End If


    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes without calling Save, and Closing still pops the form stack.
        Me.Close()
    End Sub
End Class
