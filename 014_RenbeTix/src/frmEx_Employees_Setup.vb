' A setup dialog for the export object passed to its constructor, editing two of its settings: the
' output file path and whether to skip entries without an identifying number. The constructor
' keeps the object and sets the caption from its Identifier. Load fills the controls from the
' object's saved settings, with default file names beside the executable. OK writes both values
' back and closes, while Close discards them. Help from the button or the form's help request goes
' to the export object.
Imports System.IO.Path
Imports System.Windows.Forms.Application
Imports RenbeTix.Support

Public Class frmEx_Employees_Setup
  Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

  Private mo_ex As clsEx

  Friend Sub New(ByVal ao_Ex As clsEx)
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    '  Save pointer to object.
    mo_ex = ao_Ex

    '  Set form text according to type of export.
    Select Case mo_ex.Identifier
      ' Any other Identifier leaves the designer's caption.
      Case cEnumB.ExIdentifier.Et_Employee : Text = " Export Employee Data Setup"
      Case cEnumB.ExIdentifier.Et_Recipient : Text = " Export Recipient Data Setup"
    End Select

  End Sub

#End Region

  Private Sub frmEx_Employees_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    '  Populate the fields.
    Select Case mo_ex.Identifier

      Case cEnumB.ExIdentifier.Et_Employee
        '  Set parameters.
        txtFile.Text = mo_ex.GetSetting("File Spec", GetDirectoryName(ExecutablePath) + "\Employees.xml")
        chkSkipNoSSAN.Text = "Skip any employee without a social security number."
        chkSkipNoSSAN.Checked = mo_ex.GetSetting("Skip No SSAN", "1")

      Case cEnumB.ExIdentifier.Et_Recipient
        txtFile.Text = mo_ex.GetSetting("File Spec", GetDirectoryName(ExecutablePath) + "\Recipients.xml")
        chkSkipNoSSAN.Text = "Skip any recipient without either a social security number or federal EIN."
        chkSkipNoSSAN.Checked = mo_ex.GetSetting("Skip No SSAN", "1")

    End Select

  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    '  Save Values.
    mo_ex.SaveSetting("File Spec", txtFile.Text)
    ' Saved under the same key that Load reads, so the next opening restores this check state.
    mo_ex.SaveSetting("Skip No SSAN", chkSkipNoSSAN.Checked)

    '  Quit.
    Close()

  End Sub

  Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
    '  Quit.
    Close()
  End Sub

  Private Sub btnFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileBrowse.Click
    '  File Dialog
    With New SaveFileDialog
      .Title = "Export File"
      Try
        ' If the typed path can't be parsed, GetDirectoryName throws and the dialog starts in the
        ' executable's folder instead.
        .InitialDirectory = GetDirectoryName(txtFile.Text)
      Catch
        .InitialDirectory = GetDirectoryName(ExecutablePath)
      End Try
      .Filter = "XML Files (*.xml)|*.xml|All Files (*.*)|*.*"
      .FilterIndex = CInt(False)
      .FileName = txtFile.Text
      .DefaultExt = "xml"
      .AddExtension = False
      .ShowDialog()

      ' The dialog result isn't checked, but FileName was preset to the current text, so
      ' cancelling leaves the path unchanged.
      txtFile.Text = .FileName
    End With

  End Sub

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub

  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    ' Marking it handled stops the request from being passed on.
    hlpevent.Handled = True

    ShowHelp()
  End Sub

  Private Sub ShowHelp()
    mo_ex.ShowHelp()
  End Sub

End Class
