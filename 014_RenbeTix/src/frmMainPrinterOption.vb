' Lets the user choose whether printing follows the per-user settings or a printer and paper tray
' fixed for this installation, and stores that choice. Load reads the saved mode, lists the
' installed printers and selects the persisted printer or the system default. Selecting a printer
' refills the paper-tray list through FillPaperSource, which reselects the persisted tray. Save
' writes the mode, printer and tray to go_Program. OK and the user-settings link save before
' closing, while Cancel closes without saving.
Imports RenbeTix.Support
Imports System.Drawing.Printing

Public Class frmMainPrinterOption
    Inherits System.Windows.Forms.Form

#Region "Upgrade Support "
    Private Shared m_vb6FormDefInstance As frmMainPrinterOption
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Creates a fresh form when none exists or the last one was disposed, so callers never get a
    ''' closed form. The initializing flag is true only while the constructor runs.
    ''' </summary>
    Public Shared Property DefInstance() As frmMainPrinterOption
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMainPrinterOption()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmMainPrinterOption)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

    Private Sub frmMainPrinterOption_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' A missing setting defaults to "User". Any other value, including the "Computer" that
        ' Save writes, selects the installation option.
        If go_Program.GetSetting("Program", "Printer Option", "User") = "User" Then
            rdoUser.Checked = True
        Else
            rdoInstallation.Checked = True
        End If
        cboPrinter.Items.Clear()
        For idx As Integer = 0 To PrinterSettings.InstalledPrinters.Count - 1
            cboPrinter.Items.Add(PrinterSettings.InstalledPrinters(idx).ToString)
        Next
        Dim sPrinterName As String = go_Program.Persisted.PrinterName.Trim
        ' With nothing persisted, a new PrinterSettings supplies the system default printer's
        ' name.
        If sPrinterName = "" Then
            Dim ps As New PrinterSettings
            sPrinterName = ps.PrinterName
        End If
        For i As Integer = 0 To cboPrinter.Items.Count - 1
            If CType(cboPrinter.Items(i), String) = sPrinterName Then
                ' Setting the index raises SelectedIndexChanged, which fills the paper sources. If
                ' no name matches, the tray list stays empty.
                cboPrinter.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    Private Sub FillPaperSource()
        Dim ps As New PrinterSettings
        ps.PrinterName = CType(cboPrinter.SelectedItem, String)
        Dim i As Integer
        cboPaperSource.Items.Clear()
        cboPaperSource.DisplayMember = "Display"
        For Each ps_i As PaperSource In ps.PaperSources
            ' Each tray keeps its name as Display and its Kind as Id. Both must match the
            ' persisted values below, since the Kind alone may not tell trays apart.
            cboPaperSource.Items.Add(New cListItem(ps_i.SourceName, CInt(ps_i.Kind)))
        Next
        For i = 0 To cboPaperSource.Items.Count - 1
            With CType(cboPaperSource.Items(i), cListItem)
                If .Id = go_Program.Persisted.PaperSource _
                AndAlso .Display = go_Program.Persisted.PaperSourceName Then
                    cboPaperSource.SelectedIndex = i
                    Exit For
                End If
            End With
        Next
        ' Falls back to the first tray when the persisted one is not offered by this printer.
        If cboPaperSource.Items.Count > 0 AndAlso cboPaperSource.SelectedIndex = -1 Then
            cboPaperSource.SelectedIndex = 0
        End If
    End Sub

    Private Sub cboPrinter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPrinter.SelectedIndexChanged
        FillPaperSource()
    End Sub

    Private Sub rdoUser_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rdoUser.CheckedChanged
        ' The printer and tray controls are usable only under the installation option. Switching
        ' between the two options changes rdoUser either way, so this handler covers both
        ' directions.
        lblPrinter.Enabled = rdoInstallation.Checked
        cboPrinter.Enabled = rdoInstallation.Checked
        lblPaperSource.Enabled = rdoInstallation.Checked
        cboPaperSource.Enabled = rdoInstallation.Checked
    End Sub

    Private Sub lnkUser_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkUser.LinkClicked
        ' Saves first so the user-settings form opens after this choice is stored.
        Save()
        Me.Close()
        frmUserSettings.DefInstance.Show()
    End Sub

	Private Sub Save()
		Dim smode As String
		If rdoUser.Checked Then
			smode = "User"
		Else
			smode = "Computer"
		End If
		go_Program.SaveSetting("Program", "Printer Option", smode)
		' Stores the combo text as is, even if empty. The tray values are left unchanged when no
		' tray is selected.
		go_Program.Persisted.PrinterName = cboPrinter.Text
		If cboPaperSource.SelectedItem IsNot Nothing Then
			go_Program.Persisted.PaperSource = CType(cboPaperSource.SelectedItem, cListItem).Id
			go_Program.Persisted.PaperSourceName = CType(cboPaperSource.SelectedItem, cListItem).Display
		End If
	End Sub

	Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
		Save()
		Me.Close()
	End Sub

	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
		Me.Close()
	End Sub

	Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub

	Private Sub ShowHelp()
		cGenB.ShowHelpTopic(fMain, "SysPrinterOptions")
	End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled suppresses the default help handling, so only the topic below
        ' is shown.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

End Class
