' Edits label-printing options for magnetic media submission and keeps them in a report controller
' that Load creates. Load fills the controls from that controller and from program settings. For
' the two UI report types, Load also counts the records in the submission file and stores the
' count as LinesPerRow. Save copies the controls back into the controller before each preview or
' print. Preview pushes the form onto the global form stack, and Closing pops it.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support

Public Class frmMMLabels
  Inherits System.Windows.Forms.Form

  ' Constructor
  Public Sub New()

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

  End Sub

#Region " Member Variables "
  ' Refers to label controller
  Private mo_LabelController As clsRpController
#End Region

#Region " Event Handlers "

  ' Closing
  Private Sub frmMMLabels_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    ' The pop happens on every close, whichever button led here.
    go_FormStack.Pop()
  End Sub

  Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
    ' Two-element array whose entries are never assigned before it is passed to Generate.
    Dim vl_FilterValues(1) As String
    ' Saving first makes Generate work from the values now on screen rather than those read at
    ' load time.
    Save()
    mo_LabelController.Generate(mo_LabelController, vl_FilterValues)
    mo_LabelController.Display()
    ' The form is pushed only after the preview is displayed.
    go_FormStack.Push(Me)
  End Sub

  Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
    Dim vl_FilterValues(1) As String
    Save()
    mo_LabelController.Generate(mo_LabelController, vl_FilterValues)
    mo_LabelController.PrintOnPaper()
  End Sub

  Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub

  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    ' Marking the event handled keeps it from passing to parent controls, so help opens once.
    hlpevent.Handled = True
    ShowHelp()
  End Sub

  Private Sub ShowHelp()
    Call cGenB.ShowHelpTopic(fMain, "MMLabels")
  End Sub

  Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
    ' The dialog receives the same controller instance this form holds.
    Dim vl_SPStart As New frmSpLabelsSetStart(mo_LabelController)
    vl_SPStart.ShowDialog()
    ' LinesPerRow is read before the controller is replaced, because the fresh instance built next
    ' would not carry it over.
    Dim vl_LinesPerRow As Integer = mo_LabelController.LinesPerRow
    mo_LabelController = New clsRpController(cEnumR.RpIdentifier.rpLabels, "**", 0, Nothing)
    mo_LabelController.LinesPerRow = vl_LinesPerRow
    vl_SPStart = Nothing
  End Sub

#End Region

#Region " Control Functions "

  Private Sub frmMMLabels_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    mo_LabelController = New clsRpController(cEnumR.RpIdentifier.rpLabels, "**", 0, Nothing)

    'Fill form's controls with data from the database
    If mo_LabelController.MiscIntA = 0 Then
      ' MiscIntA 0 selects individual labels and any other value selects multiple labels. MiscIntD
      ' loads whichever count box matches that choice.
      rdoIndividual.Checked = True
      nudIndividual.Value = mo_LabelController.MiscIntD
    Else
      rdoMulti.Checked = True
      nudMulti.Value = mo_LabelController.MiscIntD
    End If
    ' The default is "1" when no inventory number has been saved yet.
    txtInventory.Text = go_Program.GetSetting("Mag Media Submitter", "Inventory Number", "1")

    nudUpDown.Value = mo_LabelController.UpDown
    nudLeftRight.Value = mo_LabelController.LeftRight

    ' Only these two identifiers set LinesPerRow here. Any other report keeps the value the
    ' constructor gave it.
    Select Case go_RpController.Identifier
      Case cEnumR.RpIdentifier.rpUIAZ
        ' Get UI file name and path.
        Dim vl_FilePath As String = go_Program.GetSetting("Mag Media Submitter", "Disk Drive", "A:\")
        ' The file name is appended with no separator, so the defaults give "A:\W2REPORT".
        vl_FilePath += go_Program.GetSetting("Mag Media Submitter", "AZ UI File Name", "W2REPORT")

        Dim vl_LineCount As Integer
        ' If the file cannot be opened, the user is warned and no records are counted.
        Try
          ' Count number of records in the file.
          vl_LineCount = 0
          Dim vl_StreamReader As New System.IO.StreamReader(vl_FilePath)
          ' Every line counts, including the header. A header plus three records gives 4, and
          ' LinesPerRow becomes 3.
          While vl_StreamReader.Peek >= 0
            vl_StreamReader.ReadLine()
            vl_LineCount += 1
          End While
          vl_StreamReader.Close()
        Catch vl_Exception As Exception
          MessageBox.Show(vl_Exception.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
          ' No file means no header line and no records.
          vl_LineCount = 1
        End Try

        ' The first line is the Column Header.
        mo_LabelController.LinesPerRow = vl_LineCount - 1

      Case cEnumR.RpIdentifier.rpUIIL
        ' Get UI file name and path.

			'* Get disk drive from Preferences.
        Dim vl_FilePath As String = go_Program.GetSetting("Mag Media Submitter", "Disk Drive", "A:\")

			'* Get standard file name and append to disk drive.
        Dim vl_Dummy As String = clsCoState.GetAccountUI("IL").Trim.Replace("-", "")
        ' Dashes are removed and the result is cut to seven characters. For example, "12-34567-8"
        ' becomes "1234567".
        If vl_Dummy.Length > 7 Then
          vl_Dummy = vl_Dummy.Substring(0, 7)
        End If
        ' The name is "L", the account digits, a dot, the last two digits of the year, then one
        ' more than cGen.Quarter returns for DateEnd.
        vl_Dummy = "L" + vl_Dummy + "." + go_RpController.DateEnd.Year.ToString.Substring(2, 2) + CStr(cGen.Quarter(go_RpController.DateEnd) + 1)
        vl_FilePath += go_Program.GetSetting("Mag Media Submitter", "IL UI File Name", vl_Dummy)

        Dim vl_LineCount As Integer
        Try

          ' Count number of records in the file.
          vl_LineCount = 0
          Dim vl_StreamReader As New System.IO.StreamReader(vl_FilePath)
          ' The file is read in fixed 276-character chunks with no line breaks. A short final
          ' chunk still counts as a record.
          Dim vl_CharsInALine(276) As Char
          While vl_StreamReader.Peek >= 0
            ' This repeats the outer case, so each pass of the loop reads one chunk.
            Select Case go_RpController.Identifier
              Case cEnumR.RpIdentifier.rpUIIL
                vl_StreamReader.Read(vl_CharsInALine, 0, 276)
                vl_LineCount += 1
            End Select
          End While
          vl_StreamReader.Close()
        Catch vl_Exception As Exception
          MessageBox.Show(vl_Exception.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
          ' Unlike the AZ case, a failure here gives zero records directly, since there is no
          ' header line to subtract.
          vl_LineCount = 0
        End Try

        mo_LabelController.LinesPerRow = vl_LineCount

    End Select

  End Sub

  ''' <summary>
  ''' The radio choice is written as MiscIntA 0 or 1, matching how Load reads it back.
  ''' </summary>
  Private Sub Save()

    'Save form by storing data in labelController
    'Then call LabelController to save database
    If rdoIndividual.Checked Then
      mo_LabelController.MiscIntA = 0
      mo_LabelController.MiscIntD = CInt(nudIndividual.Value)
    Else
      mo_LabelController.MiscIntA = 1
      mo_LabelController.MiscIntD = CInt(nudMulti.Value)
    End If

    ' The inventory text is stored as typed, without any check that it is a number.
    go_Program.SaveSetting("Mag Media Submitter", "Inventory Number", txtInventory.Text)

    mo_LabelController.UpDown = CInt(nudUpDown.Value)
    mo_LabelController.LeftRight = CInt(nudLeftRight.Value)
    mo_LabelController.Save()

  End Sub

#End Region

#Region " Control Handlers "
  Private Sub rdoIndividual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoIndividual.CheckedChanged
    ' Each radio button enables only its own label and count box.
    lblIndividual.Enabled = rdoIndividual.Checked
    nudIndividual.Enabled = rdoIndividual.Checked
  End Sub

  Private Sub rdoMulti_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoMulti.CheckedChanged
    lblMulti.Enabled = rdoMulti.Checked
    nudMulti.Enabled = rdoMulti.Checked
  End Sub

#End Region

End Class
