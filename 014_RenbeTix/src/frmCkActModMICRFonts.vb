' Lets the user choose four fonts (company name, company address, bank address and labels) for the
' check account object handed to the constructor. Display copies the object's fonts into pending
' fields and shows each in its own text box, drawn in that font with a text description. Each font
' button opens a FontDialog seeded with its pending font and replaces the pending font only when a
' different one comes back. OK writes all four pending fonts back to the object and closes with
' DialogResult OK, while Cancel closes without touching the object. The Help button and the form's
' help request both open the same help topic.
Imports RenbeTix.Support

Public Partial Class frmCkActModMICRFonts
    Inherits System.Windows.Forms.Form

#Region " Windows Form Code "


    ''' <summary>
    ''' Display reads mo_CkAct and writes to the designer's text boxes, so both the assignment and
    ''' InitializeComponent must come before it.
    ''' </summary>
    Friend Sub New(ByVal ao_CkAct As Check.cCkAct)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mo_CkAct = ao_CkAct
        Display()

    End Sub

#End Region

    Private mo_CkAct As Check.cCkAct

    Private mo_CoNmFont As Font        '  Company Name font

    Private mo_CoAdFont As Font        '  Company Address font

    Private mo_BkAdFont As Font        '  Bank Name & Address font

    Private mo_LblsFont As Font        '  Labels font

    Private Sub Display()

        ' Places the form 200 pixels right of and below fMain's corner; with fMain at (100, 50)
        ' the form lands at (300, 250).
        Left = fMain.Left + 200
        Top = fMain.Top + 200

        '  Company Name font
        mo_CoNmFont = mo_CkAct.CoNmFont
        txtCoNm.Font = mo_CoNmFont
        txtCoNm.Text = cGenB.FontDescription(mo_CoNmFont, False)

        '  Company Address font
        mo_CoAdFont = mo_CkAct.CoAdFont
        txtCoAd.Font = mo_CoAdFont
        txtCoAd.Text = cGenB.FontDescription(mo_CoAdFont, False)

        '  Bank Address font
        mo_BkAdFont = mo_CkAct.BkAdFont
        txtBkAd.Font = mo_BkAdFont
        txtBkAd.Text = cGenB.FontDescription(mo_BkAdFont, False)

        '  Labels font
        mo_LblsFont = mo_CkAct.LblsFont
        txtLbls.Font = mo_LblsFont
        txtLbls.Text = cGenB.FontDescription(mo_LblsFont, False)

    End Sub

    Private Sub btnCoNm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCoNm.Click

        Dim lo_FontDialog As New System.Windows.Forms.FontDialog

        '  Invoke the Font dialog

        lo_FontDialog.ShowEffects = False
        lo_FontDialog.Font = mo_CoNmFont

        lo_FontDialog.ShowDialog()


        ' Font.Equals compares the font's attributes, so choosing the same face, size and style as
        ' before leaves the pending font and text box as they are.
        If Not lo_FontDialog.Font.Equals(mo_CoNmFont) Then

            ' This only changes the pending field; mo_CkAct keeps its old font until OK is
            ' pressed.
            mo_CoNmFont = lo_FontDialog.Font
            txtCoNm.Font = mo_CoNmFont
            txtCoNm.Text = cGenB.FontDescription(mo_CoNmFont, False)
        End If

    End Sub

    Private Sub btnCoAd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCoAd.Click

        Dim lo_FontDialog As New System.Windows.Forms.FontDialog

        '  Invoke the Font dialog

        lo_FontDialog.ShowEffects = False
        ' Seeding the dialog makes it open on the pending choice, which may already differ from
        ' the object's font after an earlier pick.
        lo_FontDialog.Font = mo_CoAdFont

        ' If the user cancels, Font keeps the value set above, so it equals the pending font and
        ' nothing changes.
        lo_FontDialog.ShowDialog()

        If Not lo_FontDialog.Font.Equals(mo_CoAdFont) Then

            mo_CoAdFont = lo_FontDialog.Font
            txtCoAd.Font = mo_CoAdFont
            txtCoAd.Text = cGenB.FontDescription(mo_CoAdFont, False)
        End If

    End Sub

    Private Sub btnBkAd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBkAd.Click

        Dim lo_FontDialog As New System.Windows.Forms.FontDialog

        '  Invoke the Font dialog

        lo_FontDialog.ShowEffects = False
        lo_FontDialog.Font = mo_BkAdFont

        lo_FontDialog.ShowDialog()

        If Not lo_FontDialog.Font.Equals(mo_BkAdFont) Then

            mo_BkAdFont = lo_FontDialog.Font
            txtBkAd.Font = mo_BkAdFont
            txtBkAd.Text = cGenB.FontDescription(mo_BkAdFont, False)
        End If

    End Sub

    Private Sub btnLbls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLbls.Click

        Dim lo_FontDialog As New System.Windows.Forms.FontDialog

        '  Invoke the Font dialog
        lo_FontDialog.ShowEffects = False
        lo_FontDialog.Font = mo_LblsFont

        lo_FontDialog.ShowDialog()

        If Not lo_FontDialog.Font.Equals(mo_LblsFont) Then

            mo_LblsFont = lo_FontDialog.Font
            txtLbls.Font = mo_LblsFont
            txtLbls.Text = cGenB.FontDescription(mo_LblsFont, False)

        End If

    End Sub

    ''' <summary>
    ''' Nothing reaches mo_CkAct before this point, so every pick made in the dialog is lost if the
    ''' form closes any other way.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        mo_CkAct.CoNmFont = mo_CoNmFont
        mo_CkAct.CoAdFont = mo_CoAdFont
        mo_CkAct.BkAdFont = mo_BkAdFont
        mo_CkAct.LblsFont = mo_LblsFont

        ' The caller can read DialogResult to tell whether the object's fonts were changed.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled stops the help request from going on to the parent control, so
        ' only this topic opens.
        hlpevent.Handled = True

        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        cGenB.ShowHelpTopic(fMain, "CkActModMICRFonts")

    End Sub

End Class
