Option Strict Off
Option Explicit On 
Public Class frmCoNew_SQL

	Public Sub New() 'v4.2.068'- frmCoNew_SQL ------------------------------- constructor ----
		MyBase.New()
	
	  'This call is required by the Windows Form Designer.
	  InitializeComponent()
	End Sub

	'- frmCoNew_SQL -- Add a new company; SQL server
	
	  Private me_Result As Support.cEnumB.NewCoStatus
	  Private mi_Steps As Integer = 74
	  '74 for users that revce PO and all modules
	  '73 for other setups
	  '(Currently have 72 steps showing.  the last obe finished at 74%) 
  
	  '---------------------------------------------------------------------------- events ----
    Private WithEvents mo_DBCompany As New Database.cDbCompany
	  Private WithEvents erp As New ErrorProvider
	
  Private Sub frmCoNew_SQL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load'- frmCoNew_SQL_Load -- Initialize the form ----
    If go_Program.ProgramMode <> Support.cEnum.ProgramMode.NoCompany Then
      clsPMain.SwitchMode(Support.cEnum.ProgramMode.NoCompany, False)
    End If
    ' The form is not visible yet during Load, and Focus does nothing on a hidden control, so the
    ' form is shown first.
    Show()
    txtCoName.Focus()
  End Sub

	  Private Sub frmCoNew_SQL_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
	    'This is needed to prevent a fatal error in frmAppOpen.Close
	  End Sub
	
	  ''' <summary>
	  ''' Runs when focus leaves the box, including before the OK click, so OK reads the capitalized
	  ''' name. The Help button skips this because its CausesValidation is False.
	  ''' </summary>
	  Private Sub txtCoName_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCoName.Validating'- txtCoName_Validating -------------------- handles leaving --------------------------------------------
      If go_User.Setting_AutoCapitals = True Then
        txtCoName.Text = Support.cGenB.ProperNoun(txtCoName.Text)
      End If

	  End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDBName.KeyPress, txtCoName.KeyPress'- txt_KeyPress --------------------------- handles CHR#13 ----------------------------------------
      Dim li_Asc As Integer

      li_Asc = Convert.ToInt32(e.KeyChar)

      ' Enter (13) acts like Tab and moves to the next field, since the form has no AcceptButton.
      ' Handled keeps the key from reaching the text box.
      If li_Asc = 13 Then
        System.Windows.Forms.SendKeys.Send("{TAB}")
        e.Handled = True
      End If

    End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click'- btnCancel_Click ------------------------- handles click event ----------------------------------------
      Me.Close()
  End Sub
	
  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click'- btnOK_Click ------------------------------------- handles click event ------
    Dim ls_Msg As String
    Dim lo_SQLSetup As Database.cSQLSetup

    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    '   Check for an empty name
    Dim ls_Name As String = txtCoName.Text.Trim
    Dim ls_DataBase As String = txtDBName.Text.Trim

    '   Add the N06 prefix to the database name
  If ls_DataBase.Length <> 0 Then
    ' An empty name stays empty so CreateSQL can report MissingDataBase. OrElse skips Substring on
    ' names under four characters, which would throw, and those always get the prefix: "AB"
    ' becomes "N06_AB", while "N06_Acme" is left alone.
    If (ls_DataBase.Length < 4) OrElse (ls_DataBase.Substring(0, 4) <> "N06_") Then
      ls_DataBase = "N06_" & ls_DataBase
    End If
  End If

    '   Set up the database
    lo_SQLSetup = New Database.cSQLSetup
    With lo_SQLSetup
      .ServerName = go_Program.Persisted.SQLServer
      .PasswordOption = go_Program.Persisted.SQLPasswordOption
      .UserName = go_Program.Persisted.SQLUserName
      .Password = go_Program.Persisted.SQLPassword
    End With


    ' The loop repeats only when the database exists and the user agrees to replace it; the old
    ' entry is removed and CreateSQL runs again. Every other result leaves the loop, and only OK
    ' goes on below.
    Do

        '   Create the database
        Call fMain.ProgressStart("Creating Database:", mi_Steps)
    Me.me_Result = mo_DBCompany.CreateSQL(ls_Name, go_Program.Version, lo_SQLSetup, ls_DataBase)
        ' The meter is ended after each attempt, so a failed or repeated attempt does not leave it
        ' running.
        Call fMain.ProgressEnd()

      '----------------------------------------------------------------------------
      '   If the problem is a missing company name, show an error message
    Select Case Me.me_Result

    Case Support.cEnumB.NewCoStatus.MissingName
          erp.SetError(txtCoName, "Enter Company Name")
          MessageBox.Show("You must enter a company name.  You can change " & _
                          "the name later but it cannot be blank.", _
                          "No Company Name", _
                          MessageBoxButtons.OK, _
                          MessageBoxIcon.Error)
          txtCoName.Focus()
        Exit Do
      '----------------------------------------------------------------------------
      '   If the problem is a missing database name, show an error message
    Case Support.cEnumB.NewCoStatus.MissingDataBase
          MessageBox.Show("You must specify a name for the company's database.", _
                          "No Database", _
                          MessageBoxButtons.OK, MessageBoxIcon.Error)
          txtDBName.Focus()
        Exit Do
      '----------------------------------------------------------------------------
      ' If Company name contains invalid characters; show an error message
    Case Support.cEnumB.NewCoStatus.BadDataBaseName
                MessageBox.Show("The database name contains invalid characters.  " & _
                                "Remove any spaces or punctuation.", _
                                "Invalid Database Name", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDBName.Focus()
                Exit Do
            '----------------------------------------------------------------------------
            ' If Database exists; Show Ok Message
    Case Support.cEnumB.NewCoStatus.DataBaseExists
        ls_Msg = ls_DataBase & vbNewLine
        ls_Msg = ls_Msg & "A database with this name already exists!." & vbNewLine & vbNewLine
        ls_Msg = ls_Msg & "You can delete the current database and replace it with a new one, but you will lose all of the data for the company associated with this database." & vbNewLine & vbNewLine
        ls_Msg = ls_Msg & "Is that really what you want to do?"

        ' Button2 makes No the default, so Enter cannot destroy the existing data.
        If MessageBox.Show(ls_Msg, "Database Already Exists", _
         MessageBoxButtons.YesNo, _
         MessageBoxIcon.Question, _
         MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                '   Remove the database and try again
                Call clsCo.RemoveFromCmn(ls_DataBase, go_Program.Connection)
            Else
                Exit Do
            End If
    Case Else
        Exit Do
    End Select
    Loop

    '   If we got here, everything is alright; open the company
  If Me.me_Result = Support.cEnumB.NewCoStatus.OK Then
    Call clsCo.AddToCmn(ls_Name, ls_DataBase, 0, go_Program.Connection)
    ' The open company is closed before the new one is opened by its database name.
    go_Company.Close(False)
    ' If the open fails, this form stays open and the new entry remains registered.
    If clsCMain.OpenCompany(Support.cEnumB.OpenCoCaller.OpenCoCreate, 0, ls_DataBase) = Support.cEnumB.OpenCoResults.Success Then
      clsPMain.Init()
      '   Store the GUID so that the New Company won't require another unlock code
      ls_Msg = go_Program.GetSetting("Program", "GUID", "")
      go_Company.SaveSetting("Identification", "GUID", ls_Msg)
      '   Set the company to Standalone for unlocking purposes
      ls_Msg = go_Program.GetSetting("Program", "Authorization", "1")
      go_Company.SaveSetting("Identification", "Lock Option", ls_Msg)
      '   Set defaults and edit
      frmCoMod.DefInstance.Show()
      Me.Close()
    End If
  End If

  End Sub

  ''' <summary>
  ''' Each WayPoint value is passed on as the progress position, out of the mi_Steps maximum given
  ''' to ProgressStart.
  ''' </summary>
  Private Sub ProgressMeter(ByVal ai_Data As Integer) Handles mo_DBCompany.WayPoint'- ProgressMeter -------------------------- defined in cDbCompany ----
    Call fMain.ProgressUpdate(ai_Data, "")
  End Sub

  Private Sub txtCoName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCoName.TextChanged'- txtCoName_TextChanged ------------- handles text change ----------------------------------------
    ' Clears the flag set for a missing name as soon as the user types.
    erp.SetError(txtCoName, "")
  End Sub

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click'- btnHelp_Click ----------------------------- handles click event ----------------------------------------
    ShowHelp()
  End Sub

  Private Sub FormHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    'v12.0.015 added 
    'Requires: Project | Properties | Configuration | Help=OFF
    'With HELP=OFF the ? does not appear on the form
    'The setting does not survive a close of the project
    hlpevent.Handled = True
    ShowHelp()

  End Sub

  Private Sub ShowHelp()
    'v4.0.071 rewrote this routine
    Support.cGenB.ShowHelpTopic(fMain, "CoNew")
  End Sub

End Class
