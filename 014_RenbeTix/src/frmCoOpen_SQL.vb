Option Strict Off
Option Explicit On 
Public Class frmCoOpen_SQL

	Public Sub New()'- frmCoOpen_SQL --------------------------------------- constructor ----
		MyBase.New()

	  'This call is required by the Windows Form Designer.
	  InitializeComponent()
	End Sub

	  Private ms_DataBase As String    ' Database name
	
	  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click'- btnOK_Click ----------------------------------- handles click event ----
		  Dim ls_Temp As String
	
		  '   Make sure the name has the N06_ prefix on it
		  ls_Temp = txtDataBase.Text
		  ' Any name not starting with it gets the prefix, as frmCoNew_SQL names the database it
		  ' makes: "Acme" becomes "N06_Acme". OrElse keeps Substring from throwing on short input.
		  If (ls_Temp.Length < 4) OrElse (Not (ls_Temp.Substring(0, 4) = "N06_")) Then
			  ls_Temp = "N06_" & ls_Temp
		  End If
		  ms_DataBase = ls_Temp
	
		  '   Hide the form
		  Me.DialogResult = Windows.Forms.DialogResult.OK
		  Me.Close()
	
	  End Sub
	
	  ''' <summary>
	  ''' Holds Nothing until OK is clicked; Cancel leaves it as it was.
	  ''' </summary>
	  Public ReadOnly Property DataBaseName() As String  ' DataBaseName ------------------------ readonly property ----
		  Get
			  DataBaseName = ms_DataBase
		  End Get
	  End Property
	
	  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click'- btnCancel_Click --------------------------- handles click event ----
		  Me.DialogResult = Windows.Forms.DialogResult.Cancel
		  Me.Close()
	
	  End Sub
	
	  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click'- btnHelp_Click ------------------------------- handles click event ----
	
	  End Sub
	
	  Private Sub frmCoOpen_SQL_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested'- frmCoOpen_SQL_HelpRequested ------------------- handles the help button ----
		  ' F1 goes through the Help button's handler; Handled stops the default help processing.
		  Me.btnHelp.PerformClick()
		  hlpevent.Handled = True
	
	  End Sub
	
End Class
