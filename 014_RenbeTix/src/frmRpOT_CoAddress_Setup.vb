Imports System.Drawing.Printing
Imports RenbeTix.ModMain
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB


Public Class frmRpOT_CoAddress_Setup

	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	' Form vars and objects
	Private mb_Dragging As Boolean
	Private mi_MouseDownX As Integer
	Private mi_MouseDownY As Integer

	Private Sub frmRpOT_CoAddress_Setup_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

		Dim ls_CoAddr As String
		Dim i As Integer

		' Build a string for display.
		ls_CoAddr = go_Company.Name & vbCrLf
		For i = 0 To go_Company.Address.Lines.GetUpperBound(0)
			ls_CoAddr &= go_Company.Address.Lines(i) & vbCrLf
		Next
		' Assign the address text to the label.
		lblAddress.Text = ls_CoAddr

		' Assign the last saved setting for label location to the label properties.
		lblAddress.Left = CInt(CInt(go_Company.GetSetting("Report:OT_CoAddress", "X Coordinate", "100")) * 0.8)
		' Saved coordinates are in print units and the preview shows the page at 0.8 scale, so
		' Left and Top are both multiplied by 0.8; the default X of 100 places the label at 80.
		lblAddress.Top = CInt(CInt(go_Company.GetSetting("Report:OT_CoAddress", "Y Coordinate", "200")) * 0.8)

	End Sub

	Private Sub pnlPaper_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlPaper.Paint

		Dim li_XPos As Integer
		Dim li_YPos As Integer

		Dim loPen As New Pen(Color.LightGray)

		' Column width is rounded from Width / 16 (676 / 16 = 42.25 gives 42), so the last column
		' is wider; rows are 880 / 22 = 40 exactly.
		For li_XPos = 1 To 15
			e.Graphics.DrawLine(loPen, CInt(pnlPaper.Width / 16) * li_XPos, 0, CInt(pnlPaper.Width / 16) * li_XPos, pnlPaper.Height)
		Next

		For li_YPos = 1 To 21
			e.Graphics.DrawLine(loPen, 0, CInt(pnlPaper.Height / 22) * li_YPos, pnlPaper.Width, CInt(pnlPaper.Height / 22) * li_YPos)
		Next
		loPen.Dispose()

	End Sub

	Private Sub scr_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles scr.Scroll

		' The 12 matches the paper's designer Top, so Value 0 restores the start position and
		' Value 800 puts the paper at -788.
		pnlPaper.Top = 0 - scr.Value + 12

	End Sub

	Private Sub lblAddress_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblAddress.MouseDown

		If e.Button = MouseButtons.Left Then
			Me.mb_Dragging = True
			' The grab point is relative to the label, so MouseMove shifts the label by the
			' cursor's travel and keeps that point under the cursor.
			Me.mi_MouseDownX = e.X
			Me.mi_MouseDownY = e.Y
		End If
		Me.Focus()
		Me.BringToFront()

	End Sub

	Private Sub lblAddress_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblAddress.MouseUp

		If e.Button = MouseButtons.Left Then
			Me.mb_Dragging = False
		End If

	End Sub

	Private Sub lblAddress_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblAddress.MouseMove

		If Me.mb_Dragging Then
			Dim pt As New Point
			pt.X = lblAddress.Location.X + (e.X - Me.mi_MouseDownX)
			pt.Y = lblAddress.Location.Y + (e.Y - Me.mi_MouseDownY)
			Me.lblAddress.Location = pt
		End If

	End Sub

	Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click

		' Save the position of the address label to the company settings file.
		'========================================================

		go_Company.SaveSetting("Report:OT_CoAddress", "X Coordinate", CStr(lblAddress.Left / 0.8))
		' Dividing by 0.8 undoes the Load scaling, so a label at Left 80 saves 100. The quotient
		' can be fractional and is rounded by CInt when read back.
		go_Company.SaveSetting("Report:OT_CoAddress", "Y Coordinate", CStr(lblAddress.Top / 0.8))

		Me.Close()

	End Sub

	Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click

		Me.Close()

	End Sub

	Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click

		ShowHelp()

	End Sub

	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles MyBase.HelpRequested

		hlpevent.Handled = True
		ShowHelp()

	End Sub

	Private Sub ShowHelp()

		RenbeTix.Support.cGenB.ShowHelpTopic(modMain.fMain, "RpOT_CoAddress")

	End Sub

#Region "Form events"

#End Region

End Class

Public Class clsRpOT_CoAddress

	Private Shared mo_Point As Point

#Region " Page setup/Preview "

	''' <summary>
	''' On denial mo_Point and TotalPages are not set; in a mode other than Employer or Bookkeeper,
	''' PermissionOK keeps its previous value.
	''' </summary>
	Public Shared Sub Generate()
		' Process flow for printing organization address
		'--------------------------------------------
		' Note that this report can be printed if the cursor is on any table,
		' but its based on the company table which is the Main table
		'=============================================================

		' Get the user permission for company printout and check it.
		'..........................................................
		If go_Program.ProgramMode = ProgramMode.Employer Then
			If go_Permissions.Checked(UserPermission.COSetup) Then
				go_RpController.PermissionOK = True
			Else
				go_RpController.PermissionOK = False
				' Security Alert for access to Company address.
				GoTo Done
			End If
		ElseIf go_Program.ProgramMode = ProgramMode.Bookkeeper Then
			If go_Permissions.Checked(UserPermission.CliCompanies) Then
				go_RpController.PermissionOK = True
			Else
				go_RpController.PermissionOK = False
				' Security Alert for access to Company address.
				GoTo Done
			End If
		End If

		' Retrieve the last value used on saving.
		Dim li_X As Integer = CInt(go_Company.GetSetting("Report:OT_CoAddress", "X Coordinate", "100"))
		' These defaults must match those in the setup form's Load so an unsaved layout previews
		' and prints at the same spot.
		Dim li_Y As Integer = CInt(go_Company.GetSetting("Report:OT_CoAddress", "Y Coordinate", "200"))
		Dim loPoint As New Point(li_X, li_Y)

		' Use the last used point for the company address.
		mo_Point = loPoint
		' Set the total pages to print.
		go_RpController.TotalPages = 1

Done:

	End Sub

	Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
		' Process flow for printing each page
		'--------------------------------------------
		' Reports with variable rows / page must perform per-page computations here.
		'=============================================================

		Dim li_Index As Integer
		Dim li_Line As Integer
		Dim loBrush As Brush
		' Initialize a font object for text drawing and info.
		Dim loFont As System.Drawing.Font
		Dim lf_PosX As Single
		Dim lf_PosY As Single

		' Check the permission.
		If Not go_RpController.PermissionOK Then
			' Without permission only the heading and a no-permission notice are printed.
			lf_PosY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
			clsRpSupport.NoPermission(PArgs, lf_PosY)
		Else

			' Assign the brush for text drawing.
			loBrush = New System.Drawing.SolidBrush(Color.Black)
			' Compute the line height.
			loFont = go_RpController.BodyFont
			li_Line = CInt(loFont.GetHeight(PArgs.Graphics))

			' Specify the start coordinates.
			lf_PosX = go_RpController.PageLeft + mo_Point.X - 25
			' The name goes at this Y; each address line is moved down one body-font line height
			' before it is drawn.
			lf_PosY = go_RpController.PageTop + mo_Point.Y - 25

			' Draw the organization name.
			PArgs.Graphics.DrawString(go_Company.Name, go_RpController.BodyFont, loBrush, lf_PosX, lf_PosY)

			' Draw the address from the the company object.
			For li_Index = 0 To go_Company.Address.Lines.GetUpperBound(0)
				' Increment the y position for a new line drawing.
				lf_PosY += li_Line
				' Draw each line on the page.
				PArgs.Graphics.DrawString(go_Company.Address.Lines(li_Index), go_RpController.BodyFont, loBrush, lf_PosX, lf_PosY)
			Next li_Index
			loBrush.Dispose()

			' The report fits on one page.
			PArgs.HasMorePages = False

		End If

	End Sub

#End Region

End Class
