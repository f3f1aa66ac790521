' Lets the user pick companies, employees or recipients from a list and preview or print labels
' for them through the shared report controller go_RpController. The identifier given to the
' constructor chooses the table queried, the captions, the help topic and how the select link
' behaves. Load builds a new controller, then FillList queries the database and fills the list box
' with cListItem entries, preselecting the row whose Id matches clsPMain.IdSelected. Display and
' Print copy the selected entries into the controller, set IdItem to the first one and generate
' the report. Display also pushes this form onto go_FormStack, and closing the form pops that
' stack.
Option Strict On
Option Explicit On

Imports System.Windows.Forms
Imports RenbeTix.Support

Public Class frmSpLabels

  ''' <summary>
  ''' Declared WithEvents so SelectionComplete can be handled; a new instance replaces it on each
  ''' non-company link click.
  ''' </summary>
  Private WithEvents mo_SpSelect As clsSpSelect

  ''' <summary>
  ''' Stores the label kind that every later branch switches on, and makes the form an MDI child of
  ''' fMain.
  ''' </summary>
  Friend Sub New(ByVal ae_identifier As cEnumR.RpIdentifier)
    MyBase.New()
    'This call is required by the Windows Form Designer.
    InitializeComponent()
    'Add any initialization after the InitializeComponent() call
    me_Identifier = ae_identifier
    Me.MdiParent = fMain 'Me is now required as per previous line alone is ambiguous with that of child form property
  End Sub

#Region " Class Variables "
    ''' <summary>
    ''' When True, FillList returns at once without touching the list.
    ''' </summary>
    Private mb_NoFillFlag As Boolean = False 'cBase.MangeEvent tries to set the combo selected index before the combo has been filled with data.
    Private me_Identifier As cEnumR.RpIdentifier
#End Region

#Region " Events "
  Private Sub frmSpLabels_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' A fresh controller for this label kind replaces any earlier global one each time the form
    ' loads, and the button handlers all work through it.
    go_RpController = New clsRpController(me_Identifier, "**", 0, Nothing)
    Select Case me_Identifier
      Case cEnumR.RpIdentifier.CoLabels
        Me.Text = " Company Labels"
        ' Companies have no inactive state, so chkInactive is relabelled to mean archived and
        ' chkArchive is hidden; FillList's company branch reads chkInactive as the archive switch.
        Me.chkInactive.Text = "Include archived companies" 'No archived option available for companies.
        Me.chkArchive.Visible = False
        Me.lnkSelect.Text = "Select All"
      Case cEnumR.RpIdentifier.EmLabels
        Me.Text = " Employee Labels"
        Me.chkInactive.Text = "Include inactive employees."
        Me.chkArchive.Text = "Include archived employees."
      Case cEnumR.RpIdentifier.RcLabels
        Me.Text = " Recipient Labels"
        Me.chkInactive.Text = "Include inactive recipients."
        Me.chkArchive.Text = "Include archived recipients."
    End Select

    go_RpController.FillRpItems(True)
    Me.FillList()
  End Sub
  Private Sub frmSpLabels_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    go_FormStack.Pop()
  End Sub
  Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub
  Private Sub btnSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetup.Click
    Dim lo_Form As New frmSpLabelsSet(me_Identifier)
        lo_Form.ShowDialog()
  End Sub
  Private Sub FillList()
    Dim lo_Cmd As OleDb.OleDbCommand
    Dim lo_Dr As OleDb.OleDbDataReader
    Dim li_Index As Integer
    Dim li_Id As Integer
    Dim ls_Sql As String
    Dim ls_Display As String

    ' Also stops the checkbox handlers from refilling the list while the flag is set.
    If mb_NoFillFlag Then Return
    Select Case me_Identifier

            Case cEnumR.RpIdentifier.CoLabels
                ' Status values come from the enum's integer values, so no user text goes into the
                ' SQL. The company branch opens and closes go_Program.Connection itself, while the
                ' other branches use go_Company.Connection as they find it.
                ls_Sql = "SELECT " & _
                            "Id, Name FROM aCompany "
                ls_Sql += "WHERE Status = " & CInt(cEnumActive.Active).ToString & " "
                If chkInactive.Checked Then ls_Sql += "OR Status = " & CInt(cEnumActive.Archive).ToString & " "

                ls_Sql += "ORDER BY ListPosition"
                go_Program.Connection.Open()

                lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Program.Connection
        lo_Cmd.CommandText = ls_Sql

        lo_Dr = lo_Cmd.ExecuteReader
        lst.Items.Clear()
        lst.DisplayMember = "Display"
        ' Each row becomes a cListItem whose Display text the list shows and whose Id goes to the
        ' report; a row matching clsPMain.IdSelected is selected as it is added.
        Do While lo_Dr.Read
          li_Id = CInt(lo_Dr("Id"))
          ls_Display = CStr(lo_Dr("Name"))
          li_Index = lst.Items.Add(New cListItem(ls_Display, li_Id))
          If li_Id = clsPMain.IdSelected Then
            lst.SelectedIndex = li_Index
          End If
        Loop
        lo_Dr.Close()
                go_Program.Connection.Close()

            Case cEnumR.RpIdentifier.EmLabels

                ' Each checked box adds an OR term, so with both checked the filter is Active OR
                ' Inactive OR Archive.
                ls_Sql = "SELECT " & _
                            "Id, Prefix, LastName, FirstName, MiddleName, Suffix FROM aEm "
                ls_Sql += "WHERE Status = " & CInt(cEnumActive.Active).ToString & " "
                If chkInactive.Checked Then ls_Sql += "OR Status = " & CInt(cEnumActive.Inactive).ToString & " "
                If chkArchive.Checked Then ls_Sql += "OR Status = " & CInt(cEnumActive.Archive).ToString & " "

                ls_Sql += "ORDER BY ListPosition"

        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = ls_Sql

        lo_Dr = lo_Cmd.ExecuteReader
        lst.Items.Clear()
        lst.DisplayMember = "Display"
        Do While lo_Dr.Read
          li_Id = CInt(lo_Dr("Id"))
          ' The display name is built with the company's NameFormat setting from the five name
          ' columns.
          ls_Display = cGen.FormatName(go_Company.NameFormat, CStr(lo_Dr("FirstName")), CStr(lo_Dr("MiddleName")), CStr(lo_Dr("LastName")), CStr(lo_Dr("Prefix")), CStr(lo_Dr("Suffix")))
          li_Index = lst.Items.Add(New cListItem(ls_Display, li_Id))
          If li_Id = clsPMain.IdSelected Then
            lst.SelectedIndex = li_Index
          End If
        Loop
        lo_Dr.Close()

            ' Same as the employee branch, but reads the aRc table.
            Case cEnumR.RpIdentifier.RcLabels
                ls_Sql = "SELECT " & _
                           "Id, Prefix, LastName, FirstName, MiddleName, Suffix FROM aRc "
                ls_Sql += "WHERE Status = " & CInt(cEnumActive.Active).ToString & " "
                If chkInactive.Checked Then ls_Sql += "OR Status = " & CInt(cEnumActive.Inactive).ToString & " "
                If chkArchive.Checked Then ls_Sql += "OR Status = " & CInt(cEnumActive.Archive).ToString & " "

        ls_Sql += "ORDER BY ListPosition"

        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = ls_Sql

        lo_Dr = lo_Cmd.ExecuteReader
        lst.Items.Clear()
        lst.DisplayMember = "Display"
        Do While lo_Dr.Read
          li_Id = CInt(lo_Dr("Id"))
          ls_Display = cGen.FormatName(go_Company.NameFormat, CStr(lo_Dr("FirstName")), CStr(lo_Dr("MiddleName")), CStr(lo_Dr("LastName")), CStr(lo_Dr("Prefix")), CStr(lo_Dr("Suffix")))
          li_Index = lst.Items.Add(New cListItem(ls_Display, li_Id))
          If li_Id = clsPMain.IdSelected Then
            lst.SelectedIndex = li_Index
          End If
        Loop
        lo_Dr.Close()
    End Select

    'Set list box to list first item.
    If lst.SelectedIndex = -1 And lst.Items.Count > 0 Then
      lst.SelectedIndex = 0
    End If

    'Enable/disable buttons
    If lst.Items.Count = 0 Then
      btnDisplay.Enabled = False
      btnPrint.Enabled = False
    Else
      btnDisplay.Enabled = True
      btnPrint.Enabled = True
    End If
  End Sub
  Private Sub btnDisplay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisplay.Click
    Dim lo_Item As cListItem

    ' Items are rebuilt from the current selection and ItemIndex is reset, so the report starts at
    ' the first selected entry; with no selection nothing is generated.
    go_RpController.Items.Clear()
    go_RpController.ItemIndex = 0
    For Each lo_Item In lst.SelectedItems
      go_RpController.Items.Add(lo_Item)
    Next lo_Item

    If go_RpController.Items.Count > 0 Then
      go_RpController.IdItem = CType(go_RpController.Items(0), cListItem).Id
      go_RpController.Generate()
      go_RpController.Display()
      ' The push pairs with the Pop in the Closing handler.
      go_FormStack.Push(Me)
    End If
  End Sub
  Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
    Dim lo_Item As cListItem

    ' Same preparation as Display, but the report goes to the printer and the form is not pushed
    ' onto the stack.
    go_RpController.Items.Clear()
    go_RpController.ItemIndex = 0
    For Each lo_Item In lst.SelectedItems
      go_RpController.Items.Add(lo_Item)
    Next lo_Item

    If go_RpController.Items.Count > 0 Then
      go_RpController.IdItem = CType(go_RpController.Items(0), cListItem).Id
      go_RpController.Generate()
      go_RpController.PrintOnPaper()
    End If
  End Sub
  ''' <summary>
  ''' Both checkboxes share this handler; any change requeries the list, which drops the current
  ''' selection except for the IdSelected match.
  ''' </summary>
  Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged, chkArchive.CheckedChanged
      Me.FillList()
  End Sub
  Private Sub btnStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStart.Click
    ' The start dialog works on the current controller instance before it is replaced.
    Dim lo_Form As New frmSpLabelsSetStart(go_RpController)
    lo_Form.ShowDialog()
    'Following statement necessary since go_RpController.Items is also cleared and the IdFilter list will not match.
    go_RpController = New clsRpController(me_Identifier, "**", 0, Nothing)
    lo_Form = Nothing
  End Sub
  Private Sub lnkSelect_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked
    'User clicks this link to select all items in the company list.
    Dim lo_Loc As Point
    Dim li_Index As Integer

    lo_Loc = New Point
        ' For companies every row is selected directly, and each SetSelected raises
        ' SelectedIndexChanged, which updates the buttons. Other kinds open the select dialog
        ' placed 300 pixels right and 100 pixels down from fMain's top-left corner.
        If me_Identifier = cEnumR.RpIdentifier.CoLabels Then 'The link label displayed is set as "Select all" for company labels.
            'Select all items in list.
            For li_Index = 0 To Me.lst.Items.Count - 1
                lst.SetSelected(li_Index, True)
            Next
        Else 'The link label displayed is "Select..."
            lo_Loc.X = fMain.Left + 300
            lo_Loc.Y = fMain.Top + 100
            'Post magic select dialog.
            mo_SpSelect = New clsSpSelect(Me.lnkSelect, lst, lo_Loc, go_Program.ProgramMode)
        End If

  End Sub
  ''' <summary>
  ''' Runs when the select dialog finishes, so the buttons reflect the selection it made.
  ''' </summary>
  Private Sub SelectionComplete() Handles mo_SpSelect.SelectionComplete
    Me.SetButtons()
  End Sub

#End Region


#Region " Private Routines "
  ''' <summary>
  ''' Display and Print are enabled only while at least one row is selected.
  ''' </summary>
  Private Sub SetButtons()
    If lst.SelectedItems.Count > 0 Then
      btnDisplay.Enabled = True
      btnPrint.Enabled = True
    Else
      btnDisplay.Enabled = False
      btnPrint.Enabled = False
    End If
  End Sub
#End Region

#Region " Help Routines "
  Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
    Me.SetButtons()
  End Sub
  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub
  ''' <summary>
  ''' Marking the event handled keeps the default help processing from also running.
  ''' </summary>
  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    hlpevent.Handled = True
    ShowHelp()
  End Sub
  ''' <summary>
  ''' Chooses the help topic by label kind; any other identifier shows no help.
  ''' </summary>
  Private Sub ShowHelp()
    Select Case me_Identifier
      Case cEnumR.RpIdentifier.CoLabels
        cGenB.ShowHelpTopic(fMain, "CoLabels")
      Case cEnumR.RpIdentifier.EmLabels
        cGenB.ShowHelpTopic(fMain, "EmLabels")
      Case cEnumR.RpIdentifier.RcLabels
        cGenB.ShowHelpTopic(fMain, "RcLabels")
    End Select
  End Sub
#End Region

End Class
