''' <summary>
''' Form that lets the user pick an XML timesheet file, open it in Notepad, and import it through a
''' clsIm object built on load for the Timesheet identifier. On load it reads the file path and the
''' skip-on-existing-data choice from that object's settings. It writes them back before each import
''' and whenever the form closes. mo_Im is only set in the Load handler, so import, help and save
''' all rely on Load having run first. A shared default instance is rebuilt by DefInstance when it
''' is missing or disposed, and every instance opens as an MDI child of modMain.fMain.
''' </summary>
Public Class frmIm_Timesheet

#Region "Private Methods"
    Private mo_Im As clsIm
#End Region

    Private Shared m_vb6FormDefInstance As frmIm_Timesheet
    Private Shared m_InitializingDefInstance As Boolean

    Public Sub New()
        MyBase.New()
        ' An instance becomes the default only while DefInstance is building it or when this
        ' form's type declares the entry point; any exception in that check is swallowed and
        ' leaves no default.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.MdiParent = modMain.fMain
    End Sub

    Public Shared Property DefInstance() As frmIm_Timesheet
        Get
            ' A disposed form cannot be shown again, so a closed default is replaced by a fresh
            ' one, with the flag set so the constructor registers it.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmIm_Timesheet
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmIm_Timesheet)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub frmIm_Timesheet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Get and show settings
        mo_Im = New clsIm(RenbeTix.Support.cEnumB.ImIdentifier.Timesheet)
        Me.txtFile.Text = mo_Im.GetSetting("File Spec", System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) + "\Timesheet.xml")
        ' Save stores CStr(Checked) as "True" or "False", and CBool reads either form back, as
        ' well as the default "1", which becomes True.
        Me.chkSkip.Checked = CBool(mo_Im.GetSetting("Skip on Existing Data", "1"))
    End Sub

    Private Sub btnFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileBrowse.Click
        Dim loOpen As OpenFileDialog
        Dim lcPath As String
        Dim lcFile As String
        Try
            ' If the text cannot be parsed as a path, the dialog falls back to the executable's
            ' folder and "timesheet.dat".
            lcPath = System.IO.Path.GetDirectoryName(Me.txtFile.text)
            lcFile = System.IO.Path.GetFileName(Me.txtFile.text)
        Catch
            lcPath = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
            lcFile = "timesheet.dat"
        End Try
        Try
            loOpen = New OpenFileDialog
            With loOpen
                .Title = "Import File"
                .InitialDirectory = lcPath
                .Filter = "Import Data Files (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 0
                .FileName = lcFile
                .DefaultExt = "xml"
                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then Me.txtFile.Text = .FileName
            End With
        Catch
        Finally
            loOpen = Nothing
        End Try
    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Dim loP As New System.Diagnostics.Process
        With loP
            .StartInfo.FileName = "Notepad"
            .StartInfo.WindowStyle = ProcessWindowStyle.Normal
            .StartInfo.Arguments = Me.txtFile.Text
            .Start()
        End With
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' Saving first stores the chosen file and skip setting before the import runs.
        Me.Save()
        mo_Im.TmImport(Me.txtFile.Text)
        go_FormStack.Push(Me)
        mo_Im.ShowLog()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Me.ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help processing, so F1 shows only this
        ' form's help.
        hlpevent.Handled = True
        Me.ShowHelp()
    End Sub
    Private Sub ShowHelp()
        mo_Im.ShowHelp()
    End Sub

    Private Sub frmIm_Payroll_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Every close path, including the Close button, stores the current settings here.
        Me.Save()
    End Sub

    Private Sub Save()
        mo_Im.SaveSetting("File Spec", Me.txtFile.Text)
        mo_Im.SaveSetting("Skip on Existing Data", CStr(Me.chkSkip.Checked))
    End Sub

End Class
