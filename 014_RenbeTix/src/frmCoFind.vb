' Searches company records by name, lists the matches and opens the selected company either for
' modification or directly. Search turns the typed text into a LIKE pattern and fills the list
' view with one row per company: status, name, Id and file spec. Open and Modify both read the
' file spec from the selected row and pass it to clsCMain.OpenCompany. They continue only when
' that call returns Success or ReOpened. Modify pushes this form onto go_FormStack before showing
' frmCoMod, and Closing pops that stack. When mb_ReSearch is set, the search reruns the next time
' the form becomes visible, and each completed search clears the flag.
Option Strict Off
Option Explicit On 
Imports RenbeTix.Support

Public Class frmCoFind
	'=========================================================================
	' Module      : frmCoFind
	' Description : Find Company Form
	'=========================================================================

	'*************************************************************************
	' FIELDS
	'*************************************************************************
	Private mb_ReSearch As Boolean = False '2010-05-11

	'*************************************************************************
	' CONSTRUCTOR
	'*************************************************************************
	Public Sub New()
		MyBase.New()
		'
		InitializeComponent()
		Me.MdiParent = fMain
	End Sub

  '*************************************************************************
  ' EVENTS
  '*************************************************************************
	Private Sub frmCoFind_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' This pops one entry from the shared stack on every close, whichever button or path
		' closed the form.
		go_FormStack.Pop()
	End Sub

	Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
		Search()
	End Sub

	Private Sub Search()
		Dim lo_Command As System.Data.OleDb.OleDbCommand
		Dim lo_Reader As System.Data.OleDb.OleDbDataReader
		Dim lo_Item As ListViewItem
    Dim ls_SearchText As String
    ' A pattern such as "ab*c" becomes "ab%c". Trimmed empty text runs no query and only returns
    ' focus to the box.
    ls_SearchText = Me.txtSearch.Text.Trim.Replace("*", "%") '// allow use of * as wildcard
    If ls_SearchText = "" Then
      Me.txtSearch.Focus()
    Else
      Dim li_Count As Integer
      '// Get matching companies
      Me.lsv.Items.Clear()
      Me.lblResults.Visible = False
      Me.lblCount.Visible = False
      ' The connection is opened outside the Try, so if Open fails, Finally does not try to close
      ' it.
      go_Program.Connection.Open()
      Try
      lo_Command = New System.Data.OleDb.OleDbCommand()
      lo_Command.Connection = go_Program.Connection

      lo_Command.CommandText = "SELECT Id, Status, Name, " & _
        "FileSpec FROM aCompany " & _
        "WHERE Name LIKE ? " & _
        "ORDER BY Name"
      ' OleDb binds "?" placeholders by position, not by name. "smith" becomes "%smith%", which
      ' matches any name containing it.
      lo_Command.Parameters.AddWithValue("@Name", "%" & ls_SearchText & "%")
      lo_Reader = lo_Command.ExecuteReader
      li_Count = 0
      Do While lo_Reader.Read
        li_Count = li_Count + 1
        lo_Item = New ListViewItem
        ' SubItems(0) is the row's own text. A status other than Active or Archive leaves that
        ' column blank.
        Select Case CInt(lo_Reader.Item("Status"))
          Case cEnumP.CoStatus.eActive : lo_Item.SubItems.Item(0).Text = "Active"
          Case cEnumP.CoStatus.eArchive : lo_Item.SubItems.Item(0).Text = "Archive"
        End Select
        ' Column order matters: Open and Modify read the file spec from SubItems index 3.
        lo_Item.SubItems.Add(CType(lo_Reader.Item("Name"), String))
        lo_Item.SubItems.Add(CType(lo_Reader.Item("Id"), String))
        lo_Item.SubItems.Add(CType(lo_Reader.Item("FileSpec"), String))
        Me.lsv.Items.Add(lo_Item)
      Loop
      Finally
        ' lo_Reader stays Nothing if the command fails before ExecuteReader returns, hence the
        ' check.
        If lo_Reader IsNot Nothing Then lo_Reader.Close()
        go_Program.Connection.Close()
      End Try
      '//
      If li_Count = 0 Then
        '// No match
        Me.lblResults.Text = "No matches for " & ls_SearchText
        Me.lblResults.Visible = True
        Me.btnModify.Enabled = False
        Me.btnOpen.Enabled = False
      Else
        Me.lblCount.Text = CType(li_Count, String)
        Me.lblCount.Visible = True
        ' The first row is preselected so Open and Modify work without a click.
        Me.lsv.Items.Item(0).Selected = True
        Me.btnModify.Enabled = True
        Me.btnOpen.Enabled = True
      End If
      '//
      Me.mb_ReSearch = False
    End If
	End Sub

	Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub

	Private Sub txtSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearch.KeyPress
		' Enter searches only when the user's TabOnEnter setting is on. Setting Handled stops the
		' key from being processed further.
		If Convert.ToInt32(e.KeyChar) = Keys.Enter And go_User.Setting_TabOnEnter Then
			Search()
			e.Handled = True
		End If
	End Sub

	Private Sub btnModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModify.Click
		If Me.lsv.SelectedItems.Count > 0 Then
			Cursor.Current = Cursors.WaitCursor
      Dim li_Result As cEnumB.OpenCoResults
      Dim ls_FileSpec As String
      ls_FileSpec = Me.lsv.SelectedItems.Item(0).SubItems.Item(3).Text
      ' Any result other than Success or ReOpened leaves this form open, and the cursor is reset
      ' below.
      li_Result = clsCMain.OpenCompany(cEnumB.OpenCoCaller.eCoFind, 0, ls_FileSpec)
      If li_Result = cEnumB.OpenCoResults.Success _
        Or li_Result = cEnumB.OpenCoResults.ReOpened Then
        clsPMain.Init()
        ' The push happens before frmCoMod is shown, so the stack holds this form while the modify
        ' form is open.
        go_FormStack.Push(Me)
        frmCoMod.DefInstance.Show()
        Cursor.Current = Cursors.Default
      End If
		End If
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub frmCoFind_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
    If Me.Visible Then
      If Me.mb_ReSearch Then
        Me.Search()
      End If
      Me.txtSearch.Focus()
    End If
  End Sub

  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    Me.ShowHelp()
  End Sub

  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    ' Marking the event handled stops the default help processing, so only the CoFind topic is
    ' shown.
    hlpevent.Handled = True
    Me.ShowHelp()
  End Sub

  Private Sub ShowHelp()
    RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "CoFind")
  End Sub

  ''' <summary>
  ''' A double-click on a list row takes the same path as the Open button.
  ''' </summary>
  Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpen.Click, lsv.DoubleClick
    If Me.lsv.SelectedItems.Count > 0 Then
      Cursor.Current = Cursors.WaitCursor
      Dim li_Result As cEnumB.OpenCoResults
      Dim ls_FileSpec As String
      ls_FileSpec = Me.lsv.SelectedItems.Item(0).SubItems.Item(3).Text
      li_Result = clsCMain.OpenCompany(cEnumB.OpenCoCaller.eCoFind, 0, ls_FileSpec)
      If li_Result = cEnumB.OpenCoResults.Success _
        Or li_Result = cEnumB.OpenCoResults.ReOpened Then
        clsPMain.Init()
        ' The stack is emptied first, so the Pop in Closing does nothing and the company list
        ' this search came from stays hidden.
        go_FormStack.Clear()
        Cursor.Current = Cursors.Default
        Me.Close()
      End If
    End If
    Cursor.Current = Cursors.Default
  End Sub

End Class
