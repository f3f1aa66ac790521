' Loads and saves the setup options for a state or local withholding report. On load each option
' is read from the company settings section "Report:" plus the report controller's tag, with a
' default when none is stored. OK writes the same three keys back as "0", "1" or "2" strings and
' returns DialogResult.OK, while Cancel keeps nothing. The controller's identifier picks the local
' layout and the help topic.
Option Strict Off
Option Explicit On

Public Class frmRpTX_StateWH_Setup
    Inherits System.Windows.Forms.Form

    Private Sub frmRpTX_StateWH_Setup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		lblTitle.Text = go_RpController.Title
		
        ' The local variant hides the account number option, and its taller title takes that
        ' space.
        If go_RpController.Identifier = RenbeTix.Support.cEnumR.RpIdentifier.TX_LocalWH Then
			lblTitle.Height = 56
			' Places the FEIN box 4 pixels under the title, e.g. top 8 gives 8+56+4 = 68.
			chkIncludeFEIN.Top = lblTitle.Top + lblTitle.Height + 4
			chkIncludeAccountNumber.Visible = False
		Else
			lblTitle.Height = 24
            ' Account number defaults to included and FEIN below to excluded.
            chkIncludeAccountNumber.Checked = CBool(go_Company.GetSetting("Report:" & go_RpController.Tag, "Include Account Number", "1"))
            chkIncludeAccountNumber.Visible = True
		End If
		
        chkIncludeFEIN.Checked = CBool(go_Company.GetSetting("Report:" & go_RpController.Tag, "Include FEIN", "0"))
		
        ' Codes 0, 1 and 2 mean pay date, month and quarter, defaulting to month; any other number
        ' matches no case.
        Select Case CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Option", "1"))
			Case 0 : rdoPaydate.Checked = True
			Case 1 : rdoMonth.Checked = True
			Case 2 : rdoQuarter.Checked = True
		End Select
		
	End Sub
	
    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
		
        Dim saveString As String

        If (chkIncludeFEIN.Checked) Then saveString = "1" Else saveString = "0"
        go_Company.SaveSetting("Report:" & go_RpController.Tag, "Include FEIN", saveString)

        If (chkIncludeAccountNumber.Checked) Then saveString = "1" Else saveString = "0"
        go_Company.SaveSetting("Report:" & go_RpController.Tag, "Include Account Number", saveString)

        ' Quarter is the fallback, so "2" is saved whenever neither earlier button is checked.
        If (rdoPaydate.Checked) Then
            saveString = "0"
        ElseIf (rdoMonth.Checked) Then
            saveString = "1"
        Else
            saveString = "2"
        End If
        go_Company.SaveSetting("Report:" & go_RpController.Tag, "Data Option", saveString)

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()

	End Sub
		
	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
		
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
		
	End Sub
	
	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		
		hlpevent.Handled = True
        If go_RpController.Identifier = RenbeTix.Support.cEnumR.RpIdentifier.TX_LocalWH Then
            RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "RpTX_LocalWH_Setup")
        Else
            RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "RpTX_StateWH_Setup")
        End If

    End Sub

	
End Class
