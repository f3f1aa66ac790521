#Region " Imports "
Imports System.ComponentModel

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnumR
#End Region

Partial Class frmRpTX_Form1099_Sel
	Inherits System.Windows.Forms.Form


#Region " Constructor "

	Friend Sub New(ByVal ae_FormType As Form1099Type)

		' this call is required by the Windows Form Designer.
		InitializeComponent()

		' record the form type passed
		me_FormType = ae_FormType

	End Sub

#End Region


#Region " Events "
	Private Sub frmRpTX_Form1099_Sel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		' change the form Text
		Select Case me_FormType
			Case Form1099Type.Misc
				Me.Text &= " Form 1099-MISC"
			Case Form1099Type.Div
				Me.Text &= " Form 1099-DIV"
			Case Form1099Type.Int
				Me.Text &= " Form 1099-INT"
			Case Form1099Type.R
				Me.Text &= " Form 1099-R"
		End Select

		' enable mag media?
		Me.btnMagMedia.Visible = modMain.go_Program.Feature(ProgramFeature.MagMedia)

		' set the listbox tag so it can be printed
		lst.Tag = RpIdentifier.TX1099

		' fill the listbox
		Me.Fill()

	End Sub

	Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click

		Dim li_Id As Integer
		Dim lo_Form As frmRpTX_Form1099_SetupRc

		' which one is selected in the listbox?
		With CType(lst.SelectedItem, clsRpTX_Form1099.F1099ListType)
			li_Id = .IdRc
		End With

		' display the setup form
		lo_Form = New frmRpTX_Form1099_SetupRc(me_FormType, li_Id)
		lo_Form.ShowDialog()
		lo_Form.Dispose()

	End Sub
	Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click

		Dim lo_Form As frmRpTX_Form1099_Preview
		Dim lo_Item As clsRpTX_Form1099.F1099ListType

		' reset the controller
		modMain.go_RpController.ItemIndex = 0
		' Clearing drops items left from an earlier run. Index 0 is set again once the new batch
		' is in.
		modMain.go_RpController.Items.Clear()

		' loop through the selected items
		For Each lo_Item In lst.SelectedItems
			' add to the controller if the user has permission for this item
			If lo_Item.PermissionOK Then
				modMain.go_RpController.Items.Add(lo_Item)
			End If
		Next

		' if there are items to print
		If modMain.go_RpController.Items.Count > 0 Then

			' reset the index pointer
			modMain.go_RpController.ItemIndex = 0

			' display the Report Preview form passing the form type
			lo_Form = New frmRpTX_Form1099_Preview(me_FormType)
			lo_Form.MdiParent = modMain.fMain
			lo_Form.Show()

			' push the form onto the stack
			modMain.go_FormStack.Push(Me)

		End If

	End Sub

	''' <summary>
	''' Pops one entry off the form stack on every close. Preview, Print and Mag Media push this
	''' form, and closing with none of them used still pops once.
	''' </summary>
	Private Sub frmRpTX_Form1099_Sel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

		' pop the form from the stack
		modMain.go_FormStack.Pop()

	End Sub
	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

		Me.Close()

	End Sub
	Private Sub lnk_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk.LinkClicked

		Dim lo_Point As Point
		Dim lo_Select As clsSpSelect

		' put it relative to the main form
		lo_Point = New Point
		' The selection helper opens at a fixed offset from the main window's top-left, e.g. main
		' at (50, 40) gives (350, 140).
		lo_Point.X = modMain.fMain.Left + 300
		lo_Point.Y = modMain.fMain.Top + 100

		lo_Select = New clsSpSelect(Me.lnk, Me.lst, lo_Point, ProgramMode.Selection)

	End Sub

	Private Sub lst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged

		' enable the preview & print buttons if there is a selected item
		If lst.SelectedItems.Count > 0 Then
			Me.btnSetup.Enabled = True
			Me.btnPreview.Enabled = True
			Me.btnPrint.Enabled = True
		Else
			Me.btnSetup.Enabled = False
			Me.btnPreview.Enabled = False
			Me.btnPrint.Enabled = False
		End If

		' update the label
		Me.lblSelected.Text = "Selected: " & lst.SelectedItems.Count & " of " & lst.Items.Count

	End Sub
	Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

		Dim lo_Form As frmRpTX_Form1099_Print
		Dim lo_Item As clsRpTX_Form1099.F1099ListType

		' reset the controller
		modMain.go_RpController.ItemIndex = 0
		modMain.go_RpController.Items.Clear()

		' get the selected items
		For Each lo_Item In lst.SelectedItems
			' add to the controller if the user has permission for this item
			If lo_Item.PermissionOK Then
				modMain.go_RpController.Items.Add(lo_Item)
			End If
		Next

		' if there are items to print
		If modMain.go_RpController.Items.Count > 0 Then

			' reset the index pointer
			modMain.go_RpController.ItemIndex = 0

			' print everything
			modMain.go_RpController.PrintAll = True

			' display the Report Print form
			lo_Form = New frmRpTX_Form1099_Print(me_FormType, 0)
			lo_Form.MdiParent = modMain.fMain
			lo_Form.Show()

			' push the form onto the stack
			modMain.go_FormStack.Push(Me)

		End If

	End Sub

	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		Me.ShowHelp()
	End Sub
	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event handled stops F1 from passing on to the parent, so only this topic
		' opens.
		hlpevent.Handled = True
		Me.ShowHelp()
	End Sub

	Private Sub btnMagMedia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMagMedia.Click

		Dim lo_Form As frmMM1099Sel

		' push the form onto the stack
		modMain.go_FormStack.Push(Me)

		' display mag media export selection
		lo_Form = New frmMM1099Sel
		lo_Form.MdiParent = modMain.fMain
		lo_Form.Show()

	End Sub
#End Region


#Region " Methods "

	Private Sub Fill()

		Dim lo_List As ArrayList
		Dim lo_Form As clsRpTX_Form1099.F1099ListType
		Dim x As Integer

		' get the list of forms
		lo_List = clsRpTX_Form1099.GetList(me_FormType)

		' list what it's supposed to
		lst.DisplayMember = "Display"

		' loop through the list & fill the listbox
		For x = 0 To lo_List.Count - 1
			lo_Form = lo_List(x)
			lst.Items.Add(lo_Form)
		Next

		If lst.Items.Count > 0 Then
			' Selecting the first row raises SelectedIndexChanged, which enables the buttons and
			' fills the label. An empty list leaves the buttons disabled and the label blank.
			lst.SelectedIndex = 0
		End If

	End Sub
#End Region


#Region " Member Variables "
	Private me_FormType As Form1099Type
#End Region


#Region " Private Methods "
	Private Sub ShowHelp()
		cGenB.ShowHelpTopic(modMain.fMain, "RpTX1099_Form1099")
	End Sub
#End Region

End Class
