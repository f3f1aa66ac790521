Option Strict On
Option Explicit On

Imports RenbeTix.Support

''' <summary>
''' Adds or modifies a company tax or deduction (aCoDed). The record comes from the caller:
''' a new clsCoDed of the tax or deduction kind, or one read by Id. After OK, Id holds the saved
''' record's Id.
''' </summary>
Public Class frmCoDedMod

#Region " Windows Form Designer generated code "

  Public Sub New(ByVal ao_CoDed As clsCoDed)
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call
    mo_CoDed = ao_CoDed
    mi_Id = mo_CoDed.Id
    ' Display appends the list items, so it must run only once per form.
    Display()
  End Sub

#End Region

#Region " form variables "

  Private mi_Id As Integer
  Private mb_CanModify As Boolean
  Private mb_DirtyForm As Boolean
  Private mo_CoDed As clsCoDed

#End Region

#Region " Form events "

  Public Function Display() As Integer
    Dim ls_Kind As String

    Me.Size = New Size(448, 288)
    If mo_CoDed.TaxDed = cEnum.TaxDed.Tax Then
      ls_Kind = "Tax"
    Else
      ls_Kind = "Deduction"
    End If
    ' An Id of 0 means a new record.
    If mo_CoDed.Id = 0 Then
      Text = " Add a New " & ls_Kind
    Else
      Text = " Modify a " & ls_Kind
    End If

    ' The calculations 1 to 17 that have a name; the formulas (federal, state, EIC) are listed
    ' for taxes only.
    With cboCalculation
      .DisplayMember = "Display"
      For li_Calc As Integer = 1 To 17
        Select Case CType(li_Calc, cEnum.DedCalculation)
          Case cEnum.DedCalculation.Federal, cEnum.DedCalculation.State, cEnum.DedCalculation.EIC_Single, _
               cEnum.DedCalculation.EIC_Married, cEnum.DedCalculation.EIC_Dual
            If mo_CoDed.TaxDed <> cEnum.TaxDed.Tax Then Continue For
        End Select
        If cGenB.DedCalculationAsString(li_Calc) <> "Unknown" Then
          .Items.Add(New cListItem(cGenB.DedCalculationAsString(li_Calc), li_Calc))
        End If
      Next
    End With

    With cboPayer
      .DisplayMember = "Display"
      .Items.Add(New cListItem("Employee", CInt(cEnum.DedPayer.Employee)))
      .Items.Add(New cListItem("Company", CInt(cEnum.DedPayer.Company)))
    End With

    txtTitle.Text = mo_CoDed.Title
    txtAbbreviation.Text = mo_CoDed.Abbreviation

    SelectById(cboCalculation, CInt(mo_CoDed.Calculation))
    SelectById(cboPayer, CInt(mo_CoDed.Payer))

    txtRate.Text = Format(mo_CoDed.Rate0, "0.00####")
    txtWagebase.Text = Format(mo_CoDed.Wagebase, "0.00")
    txtW2Code.Text = mo_CoDed.W2Code
    FillDepositCombo()

    txtId.Text = CStr(mo_CoDed.Id)
    txtStatus.Text = CStr(CInt(mo_CoDed.Status))
    txtAnchor.Text = CStr(CInt(mo_CoDed.Anchor))
    txtRecType.Text = CStr(CInt(mo_CoDed.RecordType))
    grpTech.Visible = go_Program.TechSupport

    ' Filling the controls above fires TextChanged and SelectedIndexChanged, which set the dirty
    ' flag, so it is cleared only after everything is loaded.
    mb_DirtyForm = False

    ' Without write permission, the edit controls and OK are disabled and the form is view only.
    mb_CanModify = go_Permissions.Checked(cEnumB.UserPermission.W)
    txtTitle.Enabled = mb_CanModify
    txtAbbreviation.Enabled = mb_CanModify
    cboCalculation.Enabled = mb_CanModify
    cboPayer.Enabled = mb_CanModify
    txtRate.Enabled = mb_CanModify
    txtWagebase.Enabled = mb_CanModify
    txtW2Code.Enabled = mb_CanModify
    cboDeposit.Enabled = mb_CanModify
    txtStatus.Enabled = mb_CanModify
    txtAnchor.Enabled = mb_CanModify
    txtRecType.Enabled = mb_CanModify
    btnOK.Enabled = mb_CanModify

    ' StartPosition is Manual in the designer, so this offset from the main window is used.
    Me.Location = New Point(fMain.Left + 100, fMain.Top + 100)

    Return Nothing
  End Function

  Private Sub frmCoDedMod_Closing(ByVal sender As Object, _
      ByVal e As System.ComponentModel.CancelEventArgs) _
      Handles MyBase.Closing
    Dim li_DirtyForm As Windows.Forms.DialogResult

    'DirtyForm = true means there are unsaved changes
    If mb_DirtyForm Then
      li_DirtyForm = MessageBox.Show("Do you want to save the changes?", "Tax and Deduction Setup", _
                                     MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
      If li_DirtyForm = Windows.Forms.DialogResult.Yes Then
        If Save() Then
          Me.DialogResult = Windows.Forms.DialogResult.OK
          e.Cancel = False
        Else
          e.Cancel = True
        End If
      ElseIf li_DirtyForm = Windows.Forms.DialogResult.No Then
        e.Cancel = False
      Else
        e.Cancel = True
      End If
    End If
  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles btnOK.Click
    If Save() Then
      Me.DialogResult = Windows.Forms.DialogResult.OK
      Me.Close()
    End If
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub myChanged(ByVal sender As Object, ByVal e As EventArgs) _
      Handles txtTitle.TextChanged, txtAbbreviation.TextChanged, txtRate.TextChanged, txtWagebase.TextChanged, _
      txtW2Code.TextChanged, txtStatus.TextChanged, txtAnchor.TextChanged, txtRecType.TextChanged, _
      cboCalculation.SelectedIndexChanged, cboPayer.SelectedIndexChanged, cboDeposit.SelectedIndexChanged
    mb_DirtyForm = True
  End Sub

  Private Sub txtTitle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating
    If go_User.Setting_AutoCapitals Then
      txtTitle.Text = cGenB.ProperNoun(txtTitle.Text)
    End If
  End Sub

  Private Sub myKeyPress(ByVal sender As Object, _
                         ByVal e As System.Windows.Forms.KeyPressEventArgs) _
      Handles txtTitle.KeyPress, txtAbbreviation.KeyPress, txtRate.KeyPress, txtWagebase.KeyPress, txtW2Code.KeyPress, _
      cboCalculation.KeyPress, cboPayer.KeyPress, cboDeposit.KeyPress
    ' Character 13 is Enter. When the user setting is on, it moves to the next control.
    If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
      SendKeys.Send("{TAB}")
      e.Handled = True
    End If
  End Sub

  Private Sub myGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles txtTitle.GotFocus, txtAbbreviation.GotFocus, txtRate.GotFocus, txtWagebase.GotFocus, txtW2Code.GotFocus
    CType(sender, System.Windows.Forms.TextBox).SelectAll()
  End Sub

  Private Function Save() As Boolean
    Dim ls_Title As String

    ls_Title = txtTitle.Text.Trim
    If ls_Title = "" Then
      MessageBox.Show("The title cannot be blank.", "Missing Data", _
                      MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      txtTitle.Focus()
      Return False
    End If
    If cboCalculation.SelectedItem Is Nothing Then
      MessageBox.Show("Select a calculation.", "Missing Data", _
                      MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      cboCalculation.Focus()
      Return False
    End If
    If Not IsNumeric(txtRate.Text) OrElse Not IsNumeric(txtWagebase.Text) Then
      MessageBox.Show("The rate and the wage base must be numbers.", "Invalid Data", _
                      MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      txtRate.Focus()
      Return False
    End If

    mo_CoDed.Title = txtTitle.Text
    ' A blank abbreviation defaults to the first 3 characters of the trimmed title.
    If txtAbbreviation.Text.Trim = "" Then
      If ls_Title.Length <= 3 Then
        mo_CoDed.Abbreviation = ls_Title
      Else
        mo_CoDed.Abbreviation = ls_Title.Substring(0, 3)
      End If
    Else
      mo_CoDed.Abbreviation = txtAbbreviation.Text
    End If
    mo_CoDed.Calculation = CType(CType(cboCalculation.SelectedItem, cListItem).Id, cEnum.DedCalculation)
    If Not cboPayer.SelectedItem Is Nothing Then
      mo_CoDed.Payer = CType(CType(cboPayer.SelectedItem, cListItem).Id, cEnum.DedPayer)
    End If
    mo_CoDed.Rate0 = CDec(txtRate.Text)
    mo_CoDed.Wagebase = CDec(txtWagebase.Text)
    mo_CoDed.W2Code = txtW2Code.Text.Trim
    If Not cboDeposit.SelectedItem Is Nothing Then
      mo_CoDed.IdCoDpoLine = CType(cboDeposit.SelectedItem, cListItem).Id
    End If
    If IsNumeric(txtStatus.Text) Then mo_CoDed.Status = CType(CInt(txtStatus.Text), cEnum.Status)
    If IsNumeric(txtAnchor.Text) Then mo_CoDed.Anchor = CType(CInt(txtAnchor.Text), cEnum.DedAnchor)
    If IsNumeric(txtRecType.Text) Then mo_CoDed.RecordType = CType(CInt(txtRecType.Text), cEnum.RecordType)
    mo_CoDed.Save()

    ' The Id is read again after the save, so a new record reports the Id it was given.
    mi_Id = mo_CoDed.Id
    ' Cleared before returning so that the Close from btnOK does not raise the save prompt.
    mb_DirtyForm = False
    Return True
  End Function

  ''' <summary>
  ''' Lists the payment lines a tax or deduction can be paid under, as frmCoTaxMod lists them:
  ''' the &lt;None&gt; line and the active lines of this kind's payment types (Setup > Company >
  ''' Deposit Type List) for the program's mode, and selects the one the record carries.
  ''' </summary>
  Private Sub FillDepositCombo()
    Dim lo_Cmd As New System.Data.OleDb.OleDbCommand( _
        "SELECT aCoDpoLine.Id, aCoDpoLine.Title " _
      & "FROM aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id = aCoDpoLine.IdCoDpo " _
      & "WHERE aCoDpoLine.Status = ? AND (aCoDpo.ProgramMode = ? OR aCoDpo.ProgramMode = ?) " _
      & "AND (aCoDpoLine.Anchor = ? OR aCoDpo.TaxDed = ?) " _
      & "ORDER BY aCoDpo.ListPosition, aCoDpoLine.ListPosition", go_Company.Connection)
    lo_Cmd.Parameters.AddWithValue("@Status", CInt(cEnum.Status.Active))
    lo_Cmd.Parameters.AddWithValue("@Mode", CInt(go_Program.ProgramMode))
    lo_Cmd.Parameters.AddWithValue("@Any", CInt(cEnum.ProgramMode.Any))
    lo_Cmd.Parameters.AddWithValue("@Anchor", CInt(cEnum.DpoLineAnchor.NoAnchor))
    lo_Cmd.Parameters.AddWithValue("@TaxDed", CInt(mo_CoDed.TaxDed))
    cboDeposit.DisplayMember = "Display"
    cboDeposit.Items.Clear()
    Using lo_Reader As System.Data.OleDb.OleDbDataReader = lo_Cmd.ExecuteReader()
      Do While lo_Reader.Read()
        cboDeposit.Items.Add(New cListItem(CStr(lo_Reader.Item("Title")), CInt(lo_Reader.Item("Id"))))
      Loop
    End Using
    SelectById(cboDeposit, mo_CoDed.IdCoDpoLine)
  End Sub

  ''' <summary>
  ''' Selects the list item whose Id is ai_Id. If the stored value matches none of the listed
  ''' items, no selection is made.
  ''' </summary>
  Private Shared Sub SelectById(ByVal ao_Combo As ComboBox, ByVal ai_Id As Integer)
    For i As Integer = 0 To ao_Combo.Items.Count - 1
      If CType(ao_Combo.Items(i), cListItem).Id = ai_Id Then
        ao_Combo.SelectedIndex = i
        Exit For
      End If
    Next
  End Sub

  Public ReadOnly Property Id() As Integer
    Get
      Return mi_Id
    End Get
  End Property

  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles btnHelp.Click
    ShowHelp()
  End Sub

  Private Sub FormHelpRequested(ByVal sender As Object, _
                                ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
                                Handles MyBase.HelpRequested
    hlpevent.Handled = True
    ShowHelp()
  End Sub

  Private Sub ShowHelp()
    cGenB.ShowHelpTopic(fMain, "CoDedMod")
  End Sub

#End Region

End Class
