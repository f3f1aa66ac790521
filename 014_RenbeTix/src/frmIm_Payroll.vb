' Lets the user pick a payroll XML file and a pay date and period, then passes them to a clsIm
' import object that runs the import and shows its log. The Load handler creates that object, and
' the Options, Import, Help and Closing handlers all use it. The file path is read from the
' object's settings on load and written back on closing. A shared default instance lets code reach
' the form through the class itself.
Option Explicit On 

Imports System.ComponentModel
Imports System.IO
Imports N06_Forms
Imports N06_Sp

Public Class frmIm_Payroll

    ''' <summary>
    ''' Stays Nothing until Load runs, so any handler that uses it needs the form to have been
    ''' loaded first.
    ''' </summary>
    Private mo_Im As clsIm

    Public Sub New()
        MyBase.New()

        ' Only the first instance becomes the default, and only when DefInstance is building it or
        ' the form is the entry point's declaring type. Later instances never replace it here.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' A failure in the reflection lookup is swallowed, which leaves the default unset.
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

        'Add any initialization after the InitializeComponent() call.
        Me.MdiParent = fMain
    End Sub

    'VB6 Upgrade Hack; These allow control references to resolve to the default instances
    Private Shared m_vb6FormDefInstance As frmIm_Payroll
    Private Shared m_InitializingDefInstance As Boolean
#Region "VB6 Upgrade Hack"
    Public Shared Property DefInstance() As frmIm_Payroll
        Get
            ' A closed form is disposed and cannot be shown again, so a fresh one is built. The
            ' flag makes the constructor store itself as the default.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmIm_Payroll()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmIm_Payroll)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

    Private Sub frmIm_Payroll_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Create Import Object
        mo_Im = New clsIm(Support.cEnumB.ImIdentifier.Payroll)

        'Restore last used import file
        txtFile.Text = mo_Im.GetSetting("File Spec", Path.GetDirectoryName(Application.ExecutablePath) & "\Payroll.xml")

        ' DateSerial rolls over invalid days, so 29 February with a non-leap payroll year becomes
        ' 1 March.
        Dim ldt_Default As Date

        '(pay date) defaults to todays date with the year changed to PR year
        ldt_Default = DateSerial(CInt(go_Program.Year), Today.Month, Today.Day)

        ' The limits are set before Value because a value outside MinDate and MaxDate would throw.
        dtpPayDate.MinDate = DateSerial(CInt(go_Program.Year), 1, 1)
        dtpPayDate.MaxDate = DateSerial(CInt(go_Program.Year), 12, 31)

        ldt_Default = DateSerial(CInt(go_Program.Year), Month(Today), DateAndTime.Day(Today))
        dtpPayDate.Value = ldt_Default
        ' The period is seven days ending on the pay date, so a pay date of 15 March gives 9 March
        ' through 15 March.
        dtpBeginning.Value = ldt_Default.AddDays(-6)
        dtpEnding.Value = ldt_Default

    End Sub

    Private Sub btnFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileBrowse.Click

        Dim odg As OpenFileDialog
        Dim ls_FilePath As String
        Dim ls_FileName As String

        ' An invalid path in the text box makes these calls throw, so the dialog falls back to the
        ' program folder and payroll.xml.
        Try
            ls_FilePath = System.IO.Path.GetDirectoryName(txtFile.Text)
            ls_FileName = System.IO.Path.GetFileName(txtFile.Text)
        Catch
            ls_FilePath = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
            ls_FileName = "payroll.xml"
        End Try

        Try
            'instantiate "open file" control
            odg = New OpenFileDialog

            'configure
            odg.Title = "Import File"
            odg.InitialDirectory = ls_FilePath
            odg.Filter = "Import Data Files (*.xml)|*.xml|All Files (*.*)|*.*"
            odg.FilterIndex = 0
            odg.FileName = ls_FileName
            odg.DefaultExt = "xml"

            'exec
            If odg.ShowDialog() = DialogResult.OK Then
                'get full path name
                txtFile.Text = odg.FileName
            End If

        Catch
        Finally
            odg = Nothing
        End Try

    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click

        Dim lo_New As New Process

        'View selected output file in a notepad window
        With lo_New
            .StartInfo.FileName = "Notepad"
            .StartInfo.WindowStyle = ProcessWindowStyle.Normal
            ' The path is quoted so that a path with spaces stays a single argument to Notepad.
            .StartInfo.Arguments = """" & txtFile.Text & """"
            .Start()
        End With

    End Sub

    ''' <summary>
    ''' The import runs first, then the form is pushed onto the stack, and only then is the log
    ''' shown.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click

        'Execute the imports
        mo_Im.PyImport(txtFile.Text, dtpPayDate.Value, dtpBeginning.Value, dtpEnding.Value)

        'Remember using stack
        go_FormStack.Push(Me)

        'Show the print log screen
        mo_Im.ShowLog()

    End Sub

    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.Click

        ' The dialog gets this form's import object, so its changes apply to later imports.
        Dim lo_Options As frmIm_Payroll_Options = New frmIm_Payroll_Options(mo_Im)
        lo_Options.ShowDialog()
        ' ShowDialog does not dispose the form when it closes, so it is disposed here.
        lo_Options.Dispose()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops any further help processing for the form.
        hlpevent.Handled = True
        Call ShowHelp()
    End Sub

    Private Sub ShowHelp()
        mo_Im.ShowHelp()
    End Sub

    ''' <summary>
    ''' Saving here lets the next Load restore the same file path.
    ''' </summary>
    Private Sub frmIm_Payroll_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        'Remember the import file
        mo_Im.SaveSetting("File Spec", txtFile.Text)

    End Sub

End Class
