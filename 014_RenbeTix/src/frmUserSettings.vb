' Shows the current user's preferences in a child window of fMain and writes them back. Load
' copies the check box flags and the stored printer from go_User into the controls, and choosing a
' printer refills the paper source list for that printer. Save checks that a printer and a paper
' source are chosen, copies every value back to go_User and saves it through
' go_Program.Connection. The OK button and the printer link both close the form only after Save
' succeeds. The error provider marks a combo that failed the check until its selection changes.
Imports RenbeTix.Support

Public Class frmUserSettings
    Inherits System.Windows.Forms.Form

    Private WithEvents erp As New System.Windows.Forms.ErrorProvider

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        ' The form becomes the default instance if DefInstance is creating it, or if this type
        ' declares the program's entry point; any exception from that check is swallowed, leaving
        ' the default unset.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Makes the form open inside the fMain window rather than as a separate top-level window.
        Me.MdiParent = fMain

    End Sub

#End Region

#Region "Upgrade Support "
    Private Shared m_vb6FormDefInstance As frmUserSettings
    Private Shared m_InitializingDefInstance As Boolean

    Public Shared Property DefInstance() As frmUserSettings
        Get
            ' A new form is built when the old one has been disposed, so DefInstance still works
            ' after the form has been closed.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmUserSettings()
                m_InitializingDefInstance = False
            End If
            Return m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmUserSettings)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

    Private Sub frmUserSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Running As Integer
        Dim Enabled As Boolean

        ' The printer controls can be edited only when the program-level Printer Option setting is
        ' "User", which is also the default when it is missing. When they are disabled they are
        ' still filled, and Save still requires a selection.
        If go_Program.GetSetting("Program", "Printer Option", "User") = "User" Then
            Enabled = True
        Else
            Enabled = False
        End If
        lblPrinter.Enabled = Enabled
        cboPrinter.Enabled = Enabled
        lblPaperSource.Enabled = Enabled
        cboPaperSource.Enabled = Enabled

        ' The printer list must be filled before the stored printer is matched below.
        For Running = 0 To System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1
            cboPrinter.Items.Add(System.Drawing.Printing.PrinterSettings.InstalledPrinters(Running).ToString)
        Next

        lblNameData.Text = go_User.DisplayName

        Dim intPasswordOption As cEnumB.PasswordOption
        ' The Authorization setting defaults to "0"; a non-numeric stored value makes CInt throw.
        ' The name panel is shown only for UserPassword.
        intPasswordOption = CType(CInt(go_Program.GetSetting("Program", "Authorization", "0")), cEnumB.PasswordOption)

        If intPasswordOption = cEnumB.PasswordOption.UserPassword Then
            Me.pnlName.Visible = True
        Else
            Me.pnlName.Visible = False
        End If

        chkUseENTER.Checked = go_User.Setting_TabOnEnter
        chkUseSound.Checked = go_User.Setting_UseSound
        chkAutoCapitals.Checked = go_User.Setting_AutoCapitals
        chkShowPrinterDialog.Checked = go_User.Setting_ShowPrinterDialog
        chkAutoTelephone.Checked = go_User.Setting_AutoTelephone
        chkUseAntiAlias.Checked = go_User.Setting_UseAntiAlias
        chkDirectExport.Checked = go_User.Setting_DirectExport

        Dim strPrinterName As String
        strPrinterName = go_User.PrinterName.Trim()

        ' A blank stored printer falls back to the system default printer that a new
        ' PrinterSettings reports.
        If strPrinterName = "" Then
            Dim ps As New System.Drawing.Printing.PrinterSettings()
            strPrinterName = ps.PrinterName
        End If

        ' Setting SelectedIndex raises cboPrinter_SelectedIndexChanged, which loads the paper
        ' sources for the matched printer. If nothing matches, no printer is selected, the paper
        ' source list stays empty and Save refuses.
        For Running = 0 To Me.cboPrinter.Items.Count - 1
            If CType(Me.cboPrinter.Items(Running), String) = strPrinterName Then
                Me.cboPrinter.SelectedIndex = Running
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the paper source list for the printer currently selected, then selects the user's
    ''' stored source.
    ''' </summary>
    Private Sub FillPaperSource()
        Dim Running As Integer

        Dim ps As New System.Drawing.Printing.PrinterSettings()
        ps.PrinterName = CType(Me.cboPrinter.SelectedItem, String)

        Me.cboPaperSource.Items.Clear()
        Me.cboPaperSource.DisplayMember = "Display"

        Dim objPaperSource As System.Drawing.Printing.PaperSource

        For Each objPaperSource In ps.PaperSources
            ' Each item keeps the source name as Display and the numeric PaperSourceKind as Id.
            Me.cboPaperSource.Items.Add(New cListItem(objPaperSource.SourceName, CInt(objPaperSource.Kind)))
        Next

        For Running = 0 To Me.cboPaperSource.Items.Count - 1
            ' Both Id and name must match, because two trays can share a Kind; for example, two
            ' Custom trays differ only in their names.
            If (CType(Me.cboPaperSource.Items(Running), cListItem).Id = go_User.PaperSource) _
            AndAlso (CType(Me.cboPaperSource.Items(Running), cListItem).Display = go_User.PaperSourceName) Then
                Me.cboPaperSource.SelectedIndex = Running
                Exit For
            End If
        Next

        ' If the stored source is not found on this printer, the first source is selected, so Save
        ' is not blocked.
        If (Me.cboPaperSource.Items.Count > 0) AndAlso (Me.cboPaperSource.SelectedIndex = -1) Then
            Me.cboPaperSource.SelectedIndex = 0
        End If
    End Sub

    Private Sub btnPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPassword.Click
        ' The form stays on go_FormStack while the modal password dialog is open, and is popped
        ' after the dialog is disposed.
        go_FormStack.Push(Me)

        Dim Frm As New frmMainPasswordNew(cEnumB.PasswordType.Modify)
        Frm.ShowDialog()
        Frm.Dispose()

        go_FormStack.Pop()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Save() Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns False and leaves go_User unchanged when a check fails. The printer is checked first,
    ''' so only one warning appears at a time.
    ''' </summary>
    Private Function Save() As Boolean
        Dim blnOK As Boolean

        If Me.cboPrinter.SelectedIndex = -1 Then
            Me.erp.SetError(Me.cboPrinter, "No Printer Selected")
            MessageBox.Show("Please select a printer.", "Select Printer", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            blnOK = False
        ElseIf Me.cboPaperSource.SelectedIndex = -1 Then
            Me.erp.SetError(Me.cboPaperSource, "No Paper Source Selected")
            MessageBox.Show("Please select a paper source", "Select Paper Source", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            blnOK = False
        Else
            go_User.Setting_TabOnEnter = chkUseENTER.Checked
            go_User.Setting_UseSound = chkUseSound.Checked
            go_User.Setting_AutoCapitals = chkAutoCapitals.Checked
            go_User.Setting_ShowPrinterDialog = chkShowPrinterDialog.Checked
            go_User.Setting_AutoTelephone = chkAutoTelephone.Checked
            go_User.Setting_UseAntiAlias = chkUseAntiAlias.Checked
            go_User.Setting_DirectExport = chkDirectExport.Checked

            ' The combo's Text is the selected printer name, trimmed the same way Load trims the
            ' stored name.
            go_User.PrinterName = Me.cboPrinter.Text.Trim()
            go_User.PaperSource = CType(Me.cboPaperSource.SelectedItem, cListItem).Id
            go_User.PaperSourceName = CType(Me.cboPaperSource.SelectedItem, cListItem).Display

            ' The save runs only after every field has been assigned.
            go_User.Save(go_Program.Connection)

            blnOK = True
        End If

        Return blnOK
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Me.ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps the default F1 help from running as well.
        hlpevent.Handled = True
        Me.ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "SysUserSettings")
    End Sub

    Private Sub lnkPrinter_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPrinter.LinkClicked
        If Me.Save() Then
            ' The printer option form is opened only after a successful save, so the user's
            ' choices are not lost.
            Me.Close()
            frmMainPrinterOption.DefInstance.Show()
        End If
    End Sub

    Private Sub cboPrinter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPrinter.SelectedIndexChanged
        ' The error mark is cleared first, then the paper sources are reloaded for the new
        ' printer.
        Me.erp.SetError(Me.cboPrinter, "")
        Me.FillPaperSource()
    End Sub

    Private Sub cboPaperSource_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPaperSource.SelectedIndexChanged
        Me.erp.SetError(Me.cboPaperSource, "")
    End Sub
End Class
