Public Class frmCkSelStyle

#Region " Costruttore ed esecuzione "

    ''' <summary>
    ''' The account object is changed in place, and only on OK; Cancel leaves it untouched.
    ''' </summary>
    Friend Sub New(ByVal ao_CkAct As RenbeTix.Check.cCkAct)

        'Chiamata richiesta da Progettazione Windows Form
        Me.InitializeComponent()

        Me.mo_CkAct = ao_CkAct

    End Sub

#End Region

#Region " Methods & Events "

    Private Sub frmCkSelStyle_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim li_CkStyle As cListItem
        Dim lcol_CkStyle As New ArrayList

        Me.txtAccount.Text = Me.mo_CkAct.Title

        lcol_CkStyle = Support.cGenB.StyleNames(go_Program.Connection, True)

        Me.lst.DisplayMember = "Display"
        For Each li_CkStyle In lcol_CkStyle
            Me.lst.Items.Add(li_CkStyle)
        Next

        ' With no styles available, the dialog can only be cancelled.
        If lst.Items.Count > 0 Then
            Me.btnOK.Enabled = True
            Me.lst.SelectedIndex = 0
        Else
            Me.btnOK.Enabled = False
        End If

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim ls_Printer As String

        ' Load selects the first item whenever the list is non-empty, and OK is disabled
        ' otherwise, so SelectedItem should hold a cListItem here.
        Me.mo_CkAct.IdCkStyle = CType(lst.SelectedItem, cListItem).Id

        ' Se è già impostata una stampante  questo codice è irrilevante.
        ' In caso di creazione di un nuovo profilo di stampante senza impostazione della stampante come predefinita
        ' il programma ha restituito una eccezione di violazione, per ovviare al problema si reimposta sempre un
        ' nuovo profilo di stampante (se non c'è già una stampante impostata) con il codice che segue.
        ls_Printer = Me.mo_CkAct.PrintSetup.PrinterName
        If ls_Printer = "" Then
            ls_Printer = New System.Drawing.Printing.PrinterSettings().PrinterName
        End If
        Me.mo_CkAct.PrintSetup.PrinterName = ls_Printer

        ' Save runs after both the style and the printer name are set, so one save stores both.
        Me.mo_CkAct.Save()

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        Me.ShowHelp()

    End Sub
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled stops the default help handling from also running.
        hlpevent.Handled = True
        Me.ShowHelp()

    End Sub
    Private Sub ShowHelp()

        Support.cGenB.ShowHelpTopic(fMain, "CkAct_Styles")

    End Sub

#End Region

#Region " Private "

    Private mo_CkAct As Check.cCkAct

#End Region

End Class
