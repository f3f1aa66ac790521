' A Windows form where the user picks an import file, a pay date and a seven-day period, and hands
' them to a clsIm object that does the import. Load creates that clsIm instance, and every button
' handler uses it, so the handlers depend on Load having run. The file path is read from the "File
' Spec" setting on Load and written back on Closing, so the last choice carries over between
' sessions. A shared default instance is created lazily through DefInstance.
Option Strict Off
Option Explicit On

Public Class frmIm_Form1099
    Inherits System.Windows.Forms.Form
	
    Private mo_Im As clsIm

    Private Shared m_vb6FormDefInstance As frmIm_Form1099
    ''' <summary>
    ''' Set only while DefInstance is constructing the form, so the constructor knows to register
    ''' itself as the default instance.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    Public Sub New()
        MyBase.New()
        ' A new form becomes the default only if none exists and either DefInstance is building it
        ' or the form is the program's entry type; a failed entry-point lookup is ignored.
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
        InitializeComponent()
        MdiParent = fMain
    End Sub

    Public Shared Property DefInstance() As frmIm_Form1099
        Get
            ' A closed form is disposed and cannot be shown again, so a fresh instance replaces
            ' it.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmIm_Form1099()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmIm_Form1099)
            m_vb6FormDefInstance = Value
        End Set
    End Property

	Private Sub frmIm_Form1099_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		
		mo_Im = New clsIm(Support.cEnumB.ImIdentifier.Form1099)
		
		txtFile.Text = mo_Im.GetSetting("File Spec", System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Form1099.xml")

		Dim l_dt As Date = DateSerial(go_Program.Year, Today.Month, Today.day)

		' Limits the pay date to the program year, which can differ from the current year.
		dtpPayDate.MinDate = DateSerial(CInt(go_Program.Year), 1, 1)
		dtpPayDate.MaxDate = DateSerial(CInt(go_Program.Year), 12, 31)

		' Uses today's month and day in the program year. DateSerial rolls invalid days forward,
		' so a 29th of February in a non-leap program year becomes the 1st of March.
		l_dt = DateSerial(CInt(go_Program.Year), Month(Today), Microsoft.VisualBasic.DateAndTime.Day(Today))
		dtpPayDate.Value = l_dt

		' The period spans seven days inclusive and ends on the pay date.
		dtpBeginning.Value = l_dt.AddDays(-6)
		dtpEnding.Value = l_dt

    End Sub

	Private Sub btnFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileBrowse.Click
		
		Dim ofd_Dialog As OpenFileDialog
		
		Dim lc_Dir As String
		Dim lc_File As String
		
		' GetDirectoryName throws on a path with invalid characters, so a bad stored path falls
		' back to the executable's folder and payroll.dat.
		Try 
			lc_Dir = IO.Path.GetDirectoryName(txtFile.Text)
			lc_File = IO.Path.GetFileName(txtFile.Text)
		Catch

            lc_Dir = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
            lc_File = "payroll.dat"
		End Try
		
		Try 
			
			ofd_Dialog = New OpenFileDialog
			
			With ofd_Dialog
				.Title = "Import File"
				.InitialDirectory = lc_Dir
                .Filter = "Import Data Files (*.xml)|*.xml|All Files (*.*)|*.*"
				.FilterIndex = 0
				.FileName = lc_File
				.DefaultExt = "xml"
				If .ShowDialog() = DialogResult.OK Then
					txtFile.Text = .FileName
				End If
			End With
			
		Catch
		Finally
			ofd_Dialog = Nothing
		End Try
		
	End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click

        Dim lo_Proc As Process
        lo_Proc = New Process
        lo_Proc.StartInfo.FileName = "Notepad"
        lo_Proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        ' Any quotes are stripped and the path is re-wrapped in quotes, so a path with spaces
        ' reaches Notepad as a single argument.
        lo_Proc.StartInfo.Arguments = """" & Replace(txtFile.Text, """", "") & """"
        lo_Proc.Start()
        lo_Proc.Dispose()

    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImport.Click
        mo_Im.PaImport(txtFile.Text, dtpPayDate.Value, dtpBeginning.Value, dtpEnding.Value)
        go_FormStack.Push(Me)
        mo_Im.ShowLog()
    End Sub

    Private Sub btnOptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOptions.Click
        Dim lo_Opt As frmIm_Form1099_Options
        lo_Opt = New frmIm_Form1099_Options(mo_Im)
        lo_Opt.ShowDialog()
        lo_Opt.Dispose()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled suppresses the default help handling, so only clsIm's help is
        ' shown.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        mo_Im.ShowHelp()
    End Sub

    Private Sub frmIm_Payroll_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        mo_Im.SaveSetting("File Spec", txtFile.Text)
    End Sub

End Class
