' Edits one leave-type object in a dialog. The constructor stores the object and its Id, then
' Display fills the two calculation combo boxes, copies the object's fields into the controls and
' enables editing only under the write permission. Change handlers mark the form dirty. OK, or
' answering Yes on closing, runs Save, which validates the inputs, copies them back, calls the
' object's own Save and rereads its Id. Callers read the Id property after the dialog closes.
Option Strict On
Option Explicit On 

Imports RenbeTix.Support
Imports RenbeTix.cEnum
Imports RenbeTix.AllCorp

Public Class frmCoLvMod

#Region " Windows Form Designer generated code "

  ''' <summary>
  ''' Display runs here, so the form is filled before it is shown; ao_CoLv must not be Nothing,
  ''' since its Id is read at once.
  ''' </summary>
  Public Sub New(ByVal ao_CoLv As clsCoLv)
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call
    mo_CoLv = ao_CoLv
    mi_Id = mo_CoLv.Id
    Display()
  End Sub

#End Region

#Region " form variables "

  ''' <summary>
  ''' Starts as the object's Id and is reread after each successful Save; the Id property returns
  ''' it.
  ''' </summary>
  Private mi_Id As Integer
  Private mb_CanModify As Boolean
  ''' <summary>
  ''' Set by the change handlers and cleared by Display and Save; only when it is True does Closing
  ''' ask to save.
  ''' </summary>
  Private mb_DirtyForm As Boolean
  Private mo_CoLv As clsCoLv

#End Region

#Region " Form events "

  Public Function Display() As Integer
    ' The 200-pixel height hides the advanced rows until btnAdvanced is checked.
    Me.Size = New Size(448, 200)
    ' An Id of 0 marks a record not yet saved.
    If mo_CoLv.Id = 0 Then
      Text = " Add a New Leave Type"
    Else
      Text = " Modify a Leave Type"
    End If

    ' Items are appended without clearing, so this code relies on Display running once, from the
    ' constructor.
    With cboAccrue
      .DisplayMember = "Display"
      .Items.Add(New cListItem(cGenB.LvEarnCalculationAsString(cEnum.LvEarnCalculation.Elapsed), _
                               CInt(cEnum.LvEarnCalculation.Elapsed)))
      .Items.Add(New cListItem(cGenB.LvEarnCalculationAsString(cEnum.LvEarnCalculation.Hours), _
                               CInt(cEnum.LvEarnCalculation.Hours)))
      .Items.Add(New cListItem(cGenB.LvEarnCalculationAsString(cEnum.LvEarnCalculation.PayPeriod), _
                               CInt(cEnum.LvEarnCalculation.PayPeriod)))
      .Items.Add(New cListItem(cGenB.LvEarnCalculationAsString(cEnum.LvEarnCalculation.Tasks), _
                               CInt(cEnum.LvEarnCalculation.Tasks)))
      .Items.Add(New cListItem(cGenB.LvEarnCalculationAsString(cEnum.LvEarnCalculation.Shifts), _
                               CInt(cEnum.LvEarnCalculation.Shifts)))
    End With

    With cboUse
      .DisplayMember = "Display"
      .Items.Add(New cListItem(cGenB.LvUseCalculationAsString(cEnum.LvUseCalculation.Classic), _
                               CInt(cEnum.LvUseCalculation.Classic)))
      .Items.Add(New cListItem(cGenB.LvUseCalculationAsString(cEnum.LvUseCalculation.Short), _
                               CInt(cEnum.LvUseCalculation.Short)))
      .Items.Add(New cListItem(cGenB.LvUseCalculationAsString(cEnum.LvUseCalculation.Long), _
                               CInt(cEnum.LvUseCalculation.Long)))
    End With

    txtTitle.Text = mo_CoLv.Title
    txtShortTitle.Text = mo_CoLv.ShortTitle
    txtAbbreviation.Text = mo_CoLv.Abbreviation

    ' Selects the entry whose Id equals the stored calculation; with no match the combo is left
    ' with no selection.
    For i As Integer = 0 To cboAccrue.Items.Count - 1
      If CType(cboAccrue.Items(i), cListItem).Id = CInt(mo_CoLv.EarnCalculation) Then
        cboAccrue.SelectedIndex = i
        Exit For
      End If
    Next

    chkOvertime.Checked = mo_CoLv.OvertimeFlag


    For i As Integer = 0 To cboUse.Items.Count - 1
      If CType(cboUse.Items(i), cListItem).Id = CInt(mo_CoLv.UseCalculation) Then
        cboUse.SelectedIndex = i
        Exit For
      End If
    Next

    txtId.Text = CStr(mo_CoLv.Id)
    txtStatus.Text = CStr(mo_CoLv.Status)
    txtAnchor.Text = CStr(mo_CoLv.Anchor)
    txtRecType.Text = CStr(mo_CoLv.RecordType)

    ' Loading text and selecting combo items raised the change handlers, which set the flag;
    ' clearing it here means an untouched form closes without a prompt.
    mb_DirtyForm = False

    ' Every editable control and OK follow this one permission; Cancel, Help and Advanced stay
    ' usable for read-only users.
    mb_CanModify = go_Permissions.Checked(cEnumB.UserPermission.W)
    txtTitle.Enabled = mb_CanModify
    txtShortTitle.Enabled = mb_CanModify
    txtAbbreviation.Enabled = mb_CanModify
    cboAccrue.Enabled = mb_CanModify
    cboUse.Enabled = mb_CanModify
    chkOvertime.Enabled = mb_CanModify
    txtStatus.Enabled = mb_CanModify
    txtAnchor.Enabled = mb_CanModify
    txtRecType.Enabled = mb_CanModify
    btnOK.Enabled = mb_CanModify

    mb_DirtyForm = False

    ' Places the dialog 100 pixels right of and below the main form's corner.
    Me.Location = New Point(fMain.Left + 100, fMain.Top + 100)

    ' Nothing converts to 0 for an Integer, so callers always get 0.
    Return Nothing
  End Function

  ''' <summary>
  ''' If Save fails validation, it has already shown its message, and the close is cancelled so the
  ''' user can correct the field. Cancel also keeps the form open, while No discards the edits.
  ''' </summary>
  Private Sub frmCoIncMod_Closing(ByVal sender As Object, _
      ByVal e As System.ComponentModel.CancelEventArgs) _
      Handles MyBase.Closing
    Dim ls_Message As String
    Dim ls_Title As String
    Dim li_DirtyForm As Windows.Forms.DialogResult

    'DirtyForm = true means there are unsaved changes
    If mb_DirtyForm Then
      '------------------------------------------------------INITIALIZE MESSAGE BOX VARIABLES
      ls_Message = "Do you want to save the changes?"
      ls_Title = "Leave Setup"

      li_DirtyForm = MessageBox.Show(ls_Message, ls_Title, _
                                     MessageBoxButtons.YesNoCancel, _
                                     MessageBoxIcon.Question) 'Displays DirtyFormmessageBox

      If li_DirtyForm = Windows.Forms.DialogResult.Yes Then
        If Save() Then ' save everything.
          Me.DialogResult = Windows.Forms.DialogResult.OK
          e.Cancel = False
        Else ' Cancel the Form Closing Event
          e.Cancel = True
        End If
      ElseIf li_DirtyForm = Windows.Forms.DialogResult.No Then
        e.Cancel = False
      ElseIf li_DirtyForm = Windows.Forms.DialogResult.Cancel Then
        e.Cancel = True
      End If
    End If
  End Sub


  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles btnOK.Click
    ' Save clears the dirty flag, so the Closing event raised by Close does not prompt again.
    If Save() Then
      Me.Close()
      Me.DialogResult = Windows.Forms.DialogResult.OK
    End If
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles btnCancel.Click
    ' Setting the result closes the modal form and raises Closing once; a Close call after it
    ' would raise Closing, and the save prompt, a second time.
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
  End Sub

  ''' <summary>
  ''' cboAccrue is absent here because its own handler also sets the flag.
  ''' </summary>
  Private Sub myChanged(ByVal sender As Object, ByVal e As EventArgs) _
      Handles txtTitle.TextChanged, txtShortTitle.TextChanged, txtAbbreviation.TextChanged, chkOvertime.CheckedChanged, _
      txtStatus.TextChanged, txtAnchor.TextChanged, txtRecType.TextChanged, cboUse.SelectedIndexChanged

    mb_DirtyForm = True
  End Sub

  Private Sub cboAccrue_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles cboAccrue.SelectedIndexChanged
    ' The overtime box is shown only for the PayPeriod earn calculation. Its Checked value is
    ' still saved when the box is hidden.
    If CShort(CType(cboAccrue.SelectedItem, cListItem).Id) = cEnum.LvEarnCalculation.PayPeriod Then
      chkOvertime.Visible = True
    Else
      chkOvertime.Visible = False
    End If

    mb_DirtyForm = True
  End Sub


  ''' <summary>
  ''' Rewriting the text raises TextChanged, so auto-capitalising marks the form dirty.
  ''' </summary>
  Private Sub txtTitle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating
    If go_User.Setting_AutoCapitals Then
      txtTitle.Text = cGenB.ProperNoun(txtTitle.Text)
    End If
  End Sub

  Private Sub txtShortTitle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtShortTitle.Validating
    If go_User.Setting_AutoCapitals Then
      txtShortTitle.Text = cGenB.ProperNoun(txtShortTitle.Text)
    End If
  End Sub

  Private Sub txtAbbreviation_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAbbreviation.Validating
    If go_User.Setting_AutoCapitals Then
      txtAbbreviation.Text = cGenB.ProperNoun(txtAbbreviation.Text)
    End If
  End Sub

  Private Sub myKeyPress(ByVal sender As Object, _
                         ByVal e As System.Windows.Forms.KeyPressEventArgs) _
      Handles txtTitle.KeyPress, txtShortTitle.KeyPress, txtAbbreviation.KeyPress, chkOvertime.KeyPress, cboAccrue.KeyPress
    ' Character 13 is Enter; with the user's setting on, it moves focus like Tab, and Handled
    ' stops the normal Enter handling.
    If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
      SendKeys.Send("{TAB}")
      e.Handled = True
    End If
  End Sub

  Private Sub myGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles txtTitle.GotFocus, txtShortTitle.GotFocus, txtAbbreviation.GotFocus
    ' Only TextBox controls are wired to this handler, which the cast requires.
    CType(sender, System.Windows.Forms.TextBox).SelectAll()
  End Sub

  Private Function Save() As Boolean
    Dim ls_Title As String

    ' The trimmed title is used for the blank check and for deriving a short title and an
    ' abbreviation, but the title stored later is the untrimmed text.
    ls_Title = txtTitle.Text.Trim
    If ls_Title = "" Then
      MessageBox.Show("The title cannot be blank.", "Missing Data", _
                      MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      txtTitle.Focus()
      Return False
    End If

    Dim li_Status As Integer
    Dim li_RecType As Integer
    Dim li_Anchor As Short
    ' Status, record type, then anchor are checked in turn. The first failure focuses its box and
    ' returns False before anything is written to the object.
    If Not Integer.TryParse(txtStatus.Text, li_Status) Then
      MessageBox.Show("The status must be a number.", "Invalid Data", _
                      MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      txtStatus.Focus()
      Return False
    End If
    If Not Integer.TryParse(txtRecType.Text, li_RecType) Then
      MessageBox.Show("The record type must be a number.", "Invalid Data", _
                      MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      txtRecType.Focus()
      Return False
    End If
    ' The anchor must fit a Short, so an entry such as 40000 is rejected.
    If Not Short.TryParse(txtAnchor.Text, li_Anchor) Then
      MessageBox.Show("The anchor must be a number.", "Invalid Data", _
                      MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      txtAnchor.Focus()
      Return False
    End If

    mo_CoLv.Status = CType(li_Status, cEnum.Status)
    mo_CoLv.RecordType = CType(li_RecType, cEnum.RecordType)
    mo_CoLv.Title = txtTitle.Text
    ' A blank short title becomes the first 8 characters of the trimmed title, e.g. "Annual
    ' Vacation" gives "Annual V".
    If txtShortTitle.Text.Trim = "" Then
      If ls_Title.Length <= 8 Then
        mo_CoLv.ShortTitle = ls_Title
      Else
        mo_CoLv.ShortTitle = ls_Title.Substring(0, 8)
      End If
    Else
      mo_CoLv.ShortTitle = txtShortTitle.Text
    End If
    ' A blank abbreviation takes the first 3 characters, e.g. "Annual Vacation" gives "Ann"; a
    ' title of 3 or fewer characters is used whole.
    If txtAbbreviation.Text.Trim = "" Then
      If ls_Title.Length <= 3 Then
        mo_CoLv.Abbreviation = ls_Title
      Else
        mo_CoLv.Abbreviation = ls_Title.Substring(0, 3)
      End If
    Else
      mo_CoLv.Abbreviation = txtAbbreviation.Text
    End If
    mo_CoLv.Anchor = CType(li_Anchor, cEnum.LvAnchor)
    mo_CoLv.EarnCalculation = CType(CType(cboAccrue.SelectedItem, cListItem).Id, cEnum.LvEarnCalculation)
    mo_CoLv.UseCalculation = CType(CType(cboUse.SelectedItem, cListItem).Id, cEnum.LvUseCalculation)
    mo_CoLv.OvertimeFlag = chkOvertime.Checked
    mo_CoLv.Save()

    ' Rereading the Id after the object's Save lets the Id property report the record just
    ' written.
    mi_Id = CType(mo_CoLv.Id, Integer)
    mb_DirtyForm = False
    Return True
  End Function

  Public ReadOnly Property Id() As Integer
    Get
      Return mi_Id
    End Get
  End Property

  Private Sub btnAdvanced_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles btnAdvanced.CheckedChanged
    ' Checked gives 272 pixels with the technical group for tech support and 220 without it; both
    ' show the use calculation. Unchecked returns to the 200-pixel layout.
    If btnAdvanced.Checked Then
      If go_Program.TechSupport Then
        Me.Size = New Size(448, 272)
        grpTech.Visible = True
      Else
        Me.Size = New Size(448, 220)
        grpTech.Visible = False
      End If

      lblUse.Visible = True
      cboUse.Visible = True
    Else
      Me.Size = New Size(448, 200)
      grpTech.Visible = False
      lblUse.Visible = False
      cboUse.Visible = False
    End If
  End Sub

  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles btnHelp.Click
    ShowHelp()
  End Sub

  Private Sub FormHelpRequested(ByVal sender As Object, _
                                ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
                                Handles MyBase.HelpRequested
    ' Marking the event handled stops further help processing, so only the form's own topic opens.
    hlpevent.Handled = True
    ShowHelp()
  End Sub

  Private Sub ShowHelp()
    ' Both the Help button and the help request open this same topic, using the main form as
    ' owner.
    cGenB.ShowHelpTopic(fMain, "CoLvMod")
  End Sub

#End Region

End Class
