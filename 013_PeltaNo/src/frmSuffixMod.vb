' Edits one clsSuffixCo item in a dialog with a single text box. The constructor takes the item
' and fills the form through Display. OK copies the text into the item and saves it over
' go_Company.Connection, while Cancel and closing with unsaved edits rely on mb_frmDirty to decide
' whether to prompt. Only SuffixItem comes from the form; ListPosition is saved as the item
' already holds it.
Option Strict On
Option Explicit On

Imports RenbeTix.Support

Public Class frmSuffixMod
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    Private mo_SuffixCo As clsSuffixCo
    ''' <summary>
    ''' Set by any text edit and cleared before every Close made in code, so frm_Closing prompts
    ''' only for unsaved user changes.
    ''' </summary>
    Private mb_frmDirty As Boolean = False

    Public Sub New(ByVal ao_SuffixCo As clsSuffixCo)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mo_SuffixCo = ao_SuffixCo

        Display()
    End Sub

    'Add handler for Closing Event
    Private Sub frm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim lResult As DialogResult
        Dim lfrm_Suffix As frmSuffix
        If mb_frmDirty = True Then
            lResult = MessageBox.Show("Would you like to save changes?", "Save", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            ' Cleared before the Close calls below so the re-entered Closing event doesn't prompt
            ' a second time; the Cancel branch restores it.
            mb_frmDirty = False
            Select Case lResult
                Case Windows.Forms.DialogResult.Yes
                    mo_SuffixCo.SuffixItem = txtSuffix.Text
                    mo_SuffixCo.Save(go_Company.Connection)
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK

                    Me.Close()
                Case Windows.Forms.DialogResult.No
                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                    Me.Close()
                    ' On No, this form is pushed onto go_FormStack and a new frmSuffix is shown
                    ' only when clsCMain.ClearAllForms returns True.
                    If clsCMain.ClearAllForms() = True Then
                        lfrm_Suffix = New frmSuffix
                        go_FormStack.Push(Me)
                        lfrm_Suffix.Show()
                    End If
                Case Else 'Cancel
                    e.Cancel = True
                    mb_frmDirty = True
            End Select
        End If
    End Sub
#End Region

    Private Sub Display()
        mb_frmDirty = False
        If mo_SuffixCo.Id = 0 Then
            Me.Text = " Add a New Suffix Item"
        Else
            Me.Text = " Modify a Suffix Item"
        End If

        txtSuffix.Text = mo_SuffixCo.SuffixItem
        ' Assigning txtSuffix.Text above raises TextChanged, which sets the flag, so it is cleared
        ' again after filling.
        mb_frmDirty = False
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'Save values into mo_SuffixCo
        mo_SuffixCo.SuffixItem = txtSuffix.Text
        'Save item to data.
        mo_SuffixCo.Save(go_Company.Connection)
        mb_frmDirty = False

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cleared first so closing skips the save prompt; afterwards a new frmSuffix is shown
        ' non-modally.
        mb_frmDirty = False
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
        Dim lfrm_Suffix As New frmSuffix
        lfrm_Suffix.Show()
    End Sub

  
    Private Sub frmSuffixMod_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub txtSuffix_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSuffix.TextChanged
        mb_frmDirty = True
    End Sub
End Class
