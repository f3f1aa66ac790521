Option Strict On
Option Explicit On 

Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports RenbeTix.Support

Public Class frmEmWorksheetSel

	Private WithEvents mo_SpSelect As clsSpSelect

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

		Me.MdiParent = fMain

	End Sub

	''' <Summary>  Form Closing  </Summary>
	Private Sub frmEmWorksheetSel_Closing(
			ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

		' *** Save the current Options
		Save()

		' *** Remove this form from the form stack
		go_FormStack.Pop()

	End Sub


	''' <Summary>  Fill the Employee List  </Summary>
	Private Sub FillList()

		Dim o_Command As OleDbCommand
    Dim o_ResultSet As OleDbDataReader

    Dim l_Indx As Integer
    Dim l_Id As Integer
    Dim s_Sql As String

    s_Sql = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix "
    s_Sql += "FROM aEm "
    ' Status 1 is always listed. Status 2 is added only when inactive employees are included.
    s_Sql += "WHERE Status = " & 1 & " "
    If chkInactive.Checked Then
      s_Sql += "OR Status = " & 2 & " "
    End If
    s_Sql += "ORDER BY ListPosition"

    ' *** Execute the Command
    o_Command = New OleDbCommand
    ' The shared company connection must already be open for ExecuteReader.
    o_Command.Connection = go_Company.Connection
    o_Command.CommandText = s_Sql
    o_ResultSet = o_Command.ExecuteReader()
    Try

    ' *** Initialize the List Box
    lst.Items.Clear()
    ' The list shows each cListItem's Display member.
    lst.DisplayMember = "Display"

    ' *** Fill the List Box
    While o_ResultSet.Read()

      ' *** Add the item to the list
      l_Id = CInt(o_ResultSet.Item("Id"))
      ' Each name column must be non-null, because CStr throws on DBNull.
      Dim s_Display As String = _
        cGen.FormatName(go_Company.NameFormat, _
        CStr(o_ResultSet.Item("FirstName")), _
        CStr(o_ResultSet.Item("MiddleName")), _
        CStr(o_ResultSet.Item("LastName")), _
        CStr(o_ResultSet.Item("Prefix")), _
        CStr(o_ResultSet.Item("Suffix")))
      l_Indx = lst.Items.Add(New cListItem(s_Display, l_Id))

      ' *** Select this Employee?
      If l_Id = clsPMain.IdSelected Then
        ' The employee matching clsPMain.IdSelected starts out selected.
        lst.SelectedIndex = l_Indx
      End If

    End While
    Finally
    ' The reader is closed before the list falls back to its first item.
    o_ResultSet.Close()
    o_Command.Dispose()
    End Try

    ' *** Select the first Employee in the List (if none selected)
    If lst.SelectedIndex = -1 Then
      ' With an empty list nothing is selected, and Preview and Print stay disabled.
      If lst.Items.Count > 0 Then
        lst.SelectedIndex = 0
      End If
    End If

    ' *** Enable/Disable Buttons

    If lst.Items.Count = 0 Then
      btnDisplay.Enabled = False
      btnPrint.Enabled = False
    Else
      btnDisplay.Enabled = True
      btnPrint.Enabled = True
    End If

  End Sub


  ''' <Summary>  Form Load  </Summary>
  Private Sub frmEmWorksheetSel_Load(sender As Object, e As EventArgs) Handles MyBase.Load

		Dim l_Option As Integer

		' *** Initialize the Report Controller
		go_RpController = New clsRpController(cEnumR.RpIdentifier.Employee_Worksheet, "**", 0, Nothing)
		go_RpController.FillRpItems(True)

		' *** Initialize the grp Objects
		dtpPayDate.Value = #1/1/1753#
		' The period dates come from the Payroll settings and default to 1753 when missing.
		dtpBeginning.Value = CDate(go_Company.GetSetting("Payroll", "Begin Date", Format(#1/1/1753#, "MM/dd/yyyy")))
		dtpEnding.Value = CDate(go_Company.GetSetting("Payroll", "End Date", Format(#1/1/1753#, "MM/dd/yyyy")))
		txtText.Text = go_Company.GetSetting("Employee", "Worksheet Text", "")

		' *** Get the Worksheet option
		l_Option = CInt(go_Company.GetSetting("Employee", "Worksheet Option", "0"))
		' Any stored value other than 0 or 1 falls through to the text option. A non-numeric
		' setting makes CInt throw.
		If l_Option = 0 Then
			' Setting Checked raises CheckedChanged, which enables that option's label and input.
			' They all start disabled in the designer.
			rdoPayDate.Checked = True
		ElseIf l_Option = 1 Then
			rdoPeriod.Checked = True
		Else
			rdoText.Checked = True
		End If

		' *** Fill the Employee List
		FillList()

	End Sub

	''' <Summary>  Close Button Click  </Summary>
	Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click

		' *** Close the form
		Me.Close()

	End Sub

	''' <Summary>  Include Inactive CheckBox Changed  </Summary>
	Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkInactive.CheckedChanged

		' *** Fill the Employee List
		FillList()

  End Sub

  ''' <Summary>  Select Link Label Clicked  </Summary>
  Private Sub lnkSelect_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked

    ' *** Display the Selectors for the List
    Dim o_Point As New Point
    o_Point.X = fMain.Left + 300
    o_Point.Y = fMain.Top + 100
    ' The selector is placed at a fixed offset from the main window, not from this form.
    mo_SpSelect = New clsSpSelect(lnkSelect, lst, o_Point, cEnum.ProgramMode.Normal)

  End Sub

  ''' <Summary>  Selection Complete  </Summary>
  Private Sub SelectionComplete() Handles mo_SpSelect.SelectionComplete

    ' A selection made with the selector updates the buttons the same way a list change does.
    SetButtons()

  End Sub

  ''' <Summary>  Set Button States  </Summary>
  Private Sub SetButtons()

    If lst.SelectedItems.Count > 0 Then
      btnDisplay.Enabled = True
      btnPrint.Enabled = True
    Else
      btnDisplay.Enabled = False
      btnPrint.Enabled = False
    End If

  End Sub

  ''' <Summary>  Selected Index Changed  </Summary>
	Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lst.SelectedIndexChanged

		SetButtons()

	End Sub

	''' <Summary>  Setup Button Click  </Summary>
	Private Sub btnSetup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSetup.Click

		Dim o_Form As New frmEmWorksheetSet

		' *** Bring up the Payroll date selection form
		o_Form.ShowDialog()
		o_Form.Dispose()

	End Sub


	''' <Summary>  Display button clicked  </Summary>
	Private Sub btnDisplay_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDisplay.Click

		Dim o_Item As cListItem
		Dim s_Text As String

		' *** Set the Pay Date Text
		If rdoPayDate.Checked Then
			s_Text = "Pay Date: "
			' 1/1/1753 is the form's "no date" value; the designer and Load both start the pickers
			' there. A pay date left at it prints as "Pay Date: " with nothing after it.
			If dtpPayDate.Value <> #1/1/1753# Then
        s_Text += Format(dtpPayDate.Value, go_Company.DateFormat)
			End If
			go_RpController.MiscText = s_Text
		ElseIf rdoPeriod.Checked Then
			' Each unset end of the period is left out. With only the ending date set, the heading
			' starts with " to "; with neither set, it is empty.
			If dtpBeginning.Value <> #1/1/1753# Then
        s_Text = Format(dtpBeginning.Value, go_Company.DateFormat)
			Else
				s_Text = ""
			End If
			If dtpEnding.Value <> #1/1/1753# Then
        s_Text += " to " & Format(dtpEnding.Value, go_Company.DateFormat)
			End If
			go_RpController.MiscText = s_Text
		Else
			go_RpController.MiscText = txtText.Text
		End If

		' *** Add the list items to the report controller
		go_RpController.Items.Clear()
		' The controller is refilled on every run from the current selection, in list order.
		' IdItem is then taken from the first item, so Items must be filled first.
		go_RpController.ItemIndex = 0
		For Each o_Item In lst.SelectedItems
			go_RpController.Items.Add(o_Item)
		Next

		' *** Generate the Report
		If go_RpController.Items.Count > 0 Then
      go_RpController.IdItem = CType(go_RpController.Items(0), cListItem).Id
      go_RpController.Generate()
      go_RpController.Display()

      ' *** Add this form to the form stack
      go_FormStack.Push(Me)
    End If


  End Sub

  ''' <Summary>  Print button clicked  </Summary>
  Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrint.Click

    Dim o_Item As cListItem
    Dim s_Text As String

    ' *** Set the Pay Date Text
    If rdoPayDate.Checked Then
      s_Text = "Pay Date: "
      If dtpPayDate.Value <> #1/1/1753# Then
        s_Text += Format(dtpPayDate.Value, go_Company.DateFormat)
      End If
      go_RpController.MiscText = s_Text
    ElseIf rdoPeriod.Checked Then
      ' Like Preview, each unset end of the period (1/1/1753) is left out.
      If dtpBeginning.Value <> #1/1/1753# Then
        s_Text = Format(dtpBeginning.Value, go_Company.DateFormat)
      Else
        s_Text = ""
      End If
      If dtpEnding.Value <> #1/1/1753# Then
        s_Text += " to " & Format(dtpEnding.Value, go_Company.DateFormat)
      End If
      go_RpController.MiscText = s_Text
    Else
      go_RpController.MiscText = txtText.Text
    End If

    ' *** Add the list items to the report controller
    go_RpController.Items.Clear()
    go_RpController.ItemIndex = 0
    For Each o_Item In lst.SelectedItems
      go_RpController.Items.Add(o_Item)
    Next

    ' *** Generate the Report
    If go_RpController.Items.Count > 0 Then
      go_RpController.IdItem = CType(go_RpController.Items(0), cListItem).Id
      go_RpController.Generate()
      ' PrintAll is set after Generate and before PrintOnPaper.
      go_RpController.PrintAll = True

      ' *** Print the report
      go_RpController.PrintOnPaper()
    End If


  End Sub

  ''' <Summary>  File button clicked  </Summary>
  Private Sub btnFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFile.Click

    ' *** Add the list items to the report controller
    go_RpController.Items.Clear()
    go_RpController.ItemIndex = 0
    Dim o_Item As cListItem
    For Each o_Item In lst.SelectedItems
      go_RpController.Items.Add(o_Item)
    Next

    ' *** Generate the Report
    If go_RpController.Items.Count > 0 Then
      ' *** Add this form to the form stack
      go_FormStack.Push(Me)
      ' File pushes the form before generating, while Preview pushes it only after display. Print
      ' never pushes. Closing pops once.
      go_RpController.IdItem = CType(go_RpController.Items(0), cListItem).Id
      go_RpController.Generate()

      ' *** Send to disk file
      go_RpController.SendToFile()
    End If


  End Sub

  ''' <Summary>  Pay Date Option select changed  </Summary>
  Private Sub rdoPayDate_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoPayDate.CheckedChanged

    lblPayDate.Enabled = rdoPayDate.Checked
    dtpPayDate.Enabled = rdoPayDate.Checked

  End Sub

  ''' <Summary>  Period Option select changed  </Summary>
  Private Sub rdoPeriod_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoPeriod.CheckedChanged

    lblBeginning.Enabled = rdoPeriod.Checked
    dtpBeginning.Enabled = rdoPeriod.Checked
    lblEnding.Enabled = rdoPeriod.Checked
    dtpEnding.Enabled = rdoPeriod.Checked

  End Sub

  ''' <Summary>  Text Option select changed  </Summary>
  Private Sub rdoText_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoText.CheckedChanged

    lblText.Enabled = rdoText.Checked
    txtText.Enabled = rdoText.Checked

  End Sub

  ''' <Summary>  Text is being validated  </Summary>
  Private Sub txtText_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtText.Validating

    If go_User.Setting_AutoCapitals Then
      ' Help has CausesValidation off, so asking for help does not recase the text.
      CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
    End If

  End Sub

  ''' <Summary>  Save Options  </Summary>
  Private Sub Save()

    ' Option codes are 0 = pay date, 1 = period, 2 = text, matching Load. The heading text is
    ' saved only under option 2. The period dates are never saved here.
    If rdoPayDate.Checked Then
      go_Company.SaveSetting("Employee", "Worksheet Option", "0")
    ElseIf rdoPeriod.Checked Then
      go_Company.SaveSetting("Employee", "Worksheet Option", "1")
    Else
      go_Company.SaveSetting("Employee", "Worksheet Option", "2")
      go_Company.SaveSetting("Employee", "Worksheet Text", txtText.Text)
    End If

  End Sub

  ''' <Summary>  Help button clicked  </Summary>
  Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click

    ' *** Show the Help topic
    ShowHelp()

  End Sub

  ''' <summary>  Form Help Requested  </summary>
  Private Sub FormHelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested

    ' *** Show the Help topic
    hlpevent.Handled = True
    ' Marking the event handled keeps it from reaching the parent form.
    ShowHelp()

  End Sub

  ''' <summary>  Show Help  </summary>
  Private Sub ShowHelp()

    ' *** Show the Help topic
    cGenB.ShowHelpTopic(fMain, "EmWorksheets")

  End Sub

End Class
