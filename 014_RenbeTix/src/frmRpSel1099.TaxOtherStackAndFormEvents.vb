' Handles the clicks on the report buttons of the 1099 report selection form, plus its
' report-stack tab, tab switching, loading and help. Each Layout and Run handler first replaces
' the shared modMain.go_RpController with a controller for its own report identifier and then
' calls RpLayout or RpRun, which act on that shared field, so the assignment must come first.
' Setup handlers open per-report setup dialogs, and the department user reports also refresh their
' tab button and main-menu captions when the dialog returns OK. Button captions are read from
' aRpController through GetButtonText, and link availability follows go_Permissions, both at load
' and on each tab click. The stack tab fills cboStack from aRpStack, using mb_SuppressFill to keep
' the selection handler quiet while the combo is rebuilt.
#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

#Region " Imports "

Imports System.Data.OleDb
Imports RenbeTix.Support

#End Region

Partial Public Class frmRpSel1099
	Inherits System.Windows.Forms.Form

#Region " Events "

#Region " rpbDP_User1 "

	''' <summary>
	''' Opens the department setup for this user report. go_RpController is replaced before the
	''' dialog opens, so the shared controller names DP_User1_1099 while setup is shown. On OK the
	''' caption is read again, so the tab button and the main menu item show the same updated text.
	''' </summary>
	Private Sub rpbDP_User1_ClickSetup() Handles rpbDP_User1.ClickSetup

		modMain.go_FormStack.Push(Me)

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.DP_User1_1099, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Dim lfrm_Setup As New frmRpDP_Department_Setup_1099

		' ShowDialog(Me) blocks until the setup form closes and makes this form its owner; any
		' result other than OK leaves both captions as they were.
		If lfrm_Setup.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

			' The tab button takes its text from aRpController.ButtonText through GetButtonText,
			' while the menu item takes clsRpSupport.GetTitleText; both get the same trailing
			' ellipsis that tbs_Click adds on the Department tab.
			Me.rpbDP_User1.ButtonText = GetButtonText(cEnumR.RpIdentifier.DP_User1_1099) & "..."
			modMain.fMain.mnuRp1099DP_User1.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.DP_User1_1099) & "..."

		End If

	End Sub

	''' <summary>
	''' Run and Layout handlers must assign go_RpController before calling RpRun or RpLayout,
	''' because those methods take no arguments and act on whatever controller the shared field
	''' holds at that moment.
	''' </summary>
	Private Sub rpbDP_User1_ClickRun() Handles rpbDP_User1.ClickRun

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.DP_User1_1099, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpRun()

	End Sub

#End Region

#Region " rpbDP_User2 "

	''' <summary>
	''' The shared controller is replaced with one for DP_User2_1099, and RpLayout then opens
	''' frmRpLayout on it.
	''' </summary>
	Private Sub rpbDP_User2_ClickLayout() Handles rpbDP_User2.ClickLayout

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.DP_User2_1099, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpLayout()

	End Sub

	''' <summary>
	''' Same setup flow as rpbDP_User1_ClickSetup, for DP_User2_1099; on OK the tab button and
	''' mnuRp1099DP_User2 get refreshed captions.
	''' </summary>
	Private Sub rpbDP_User2_ClickSetup() Handles rpbDP_User2.ClickSetup

		modMain.go_FormStack.Push(Me)

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.DP_User2_1099, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Dim lfrm_Setup As New frmRpDP_Department_Setup_1099

		If lfrm_Setup.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

			Me.rpbDP_User2.ButtonText = GetButtonText(cEnumR.RpIdentifier.DP_User2_1099) & "..."
			modMain.fMain.mnuRp1099DP_User2.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.DP_User2_1099) & "..."

		End If

	End Sub

	Private Sub rpbDP_User2_ClickRun() Handles rpbDP_User2.ClickRun

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.DP_User2_1099, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpRun()

	End Sub

#End Region

#Region " rpbDP_User3 "

	Private Sub rpbDP_User3_ClickLayout() Handles rpbDP_User3.ClickLayout

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.DP_User3_1099, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpLayout()

	End Sub

	''' <summary>
	''' Same setup flow again for DP_User3_1099, updating rpbDP_User3 and mnuRp1099DP_User3 on OK.
	''' </summary>
	Private Sub rpbDP_User3_ClickSetup() Handles rpbDP_User3.ClickSetup

		modMain.go_FormStack.Push(Me)

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.DP_User3_1099, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Dim lfrm_Setup As New frmRpDP_Department_Setup_1099

		If lfrm_Setup.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

			Me.rpbDP_User3.ButtonText = GetButtonText(cEnumR.RpIdentifier.DP_User3_1099) & "..."
			modMain.fMain.mnuRp1099DP_User3.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.DP_User3_1099) & "..."

		End If

	End Sub

	Private Sub rpbDP_User3_ClickRun() Handles rpbDP_User3.ClickRun

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.DP_User3_1099, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpRun()

	End Sub

#End Region

#Region " rpbDP_User4 "

	Private Sub rpbDP_User4_ClickLayout() Handles rpbDP_User4.ClickLayout

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.DP_User4_1099, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		' Me.rpLayout resolves to RpLayout because Visual Basic names are case-insensitive.
		Me.rpLayout()

	End Sub

	Private Sub rpbDP_User4_ClickSetup() Handles rpbDP_User4.ClickSetup

		modMain.go_FormStack.Push(Me)

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.DP_User4_1099, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Dim lfrm_Setup As New frmRpDP_Department_Setup_1099

		If lfrm_Setup.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

			Me.rpbDP_User4.ButtonText = GetButtonText(cEnumR.RpIdentifier.DP_User4_1099) & "..."
			modMain.fMain.mnuRp1099DP_User4.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.DP_User4_1099) & "..."

		End If

	End Sub

	Private Sub rpbDP_User4_ClickRun() Handles rpbDP_User4.ClickRun

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.DP_User4_1099, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpRun()

	End Sub

#End Region

#Region " rpbDP_User5 "

	Private Sub rpbDP_User5_ClickLayout() Handles rpbDP_User5.ClickLayout

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.DP_User5_1099, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpLayout()

	End Sub

	Private Sub rpbDP_User5_ClickSetup() Handles rpbDP_User5.ClickSetup

		modMain.go_FormStack.Push(Me)

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.DP_User5_1099, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Dim lfrm_Setup As New frmRpDP_Department_Setup_1099

		If lfrm_Setup.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

			Me.rpbDP_User5.ButtonText = GetButtonText(cEnumR.RpIdentifier.DP_User5_1099) & "..."
			modMain.fMain.mnuRp1099DP_User5.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.DP_User5_1099) & "..."

		End If

	End Sub

	Private Sub rpbDP_User5_ClickRun() Handles rpbDP_User5.ClickRun

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.DP_User5_1099, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpRun()

	End Sub

#End Region

#Region " rpbTX_Status "

	''' <summary>
	''' The tax report handlers pass the same "**" and DefaultEnabled arguments as the department
	''' ones and change only the identifier.
	''' </summary>
	Private Sub rpbTX_Status_ClickLayout() Handles rpbTX_Status.ClickLayout

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.TX_Status, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpLayout()

	End Sub

	''' <summary>
	''' Several handler names differ in case from their buttons (rpbTx versus rpbTX); the Handles
	''' clause, not the method name, binds each handler to its event.
	''' </summary>
	Private Sub rpbTx_Status_ClickRun() Handles rpbTX_Status.ClickRun

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.TX_Status, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpRun()

	End Sub

#End Region

#Region " rpbTX_LiabilityByDeposit "

	Private Sub rpbTX_LiabilityByDeposit_ClickLayout() Handles rpbTX_LiabilityByDeposit.ClickLayout

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.TX_LiabilityByDeposit, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpLayout()

	End Sub

	Private Sub rpbTX_LiabilityByDeposit_ClickRun() Handles rpbTX_LiabilityByDeposit.ClickRun

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.TX_LiabilityByDeposit, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpRun()

	End Sub

#End Region

#Region " rpbTX_LiabilityByTax "

	Private Sub rpbTX_LiabilityByTax_ClickLayout() Handles rpbTX_LiabilityByTax.ClickLayout

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.TX_LiabilityByTax, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpLayout()

	End Sub

	Private Sub rpbTX_LiabilityByTax_ClickRun() Handles rpbTX_LiabilityByTax.ClickRun

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.TX_LiabilityByTax, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpRun()

	End Sub

#End Region

#Region " rpbTX_Form945 "

	Private Sub rpbTx_Form945_ClickLayout() Handles rpbTX_Form945.ClickLayout

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.TX_Form945, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpLayout()

	End Sub

	''' <summary>
	''' Form 945 setup opens its dialog without an owner, without setting go_RpController and
	''' without pushing onto go_FormStack, and it ignores the dialog result, so no caption changes
	''' afterwards.
	''' </summary>
	Private Sub rpbTX_Form945_ClickSetup() Handles rpbTX_Form945.ClickSetup

		Dim lfrm_Setup As New frmRpTX_Form945_Setup

		lfrm_Setup.ShowDialog()

	End Sub

	Private Sub rpbTx_Form945_ClickRun() Handles rpbTX_Form945.ClickRun

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.TX_Form945, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpRun()

	End Sub

#End Region

#Region " rpbTX_Form1096 "

	Private Sub rpbTx_Form1096_ClickLayout() Handles rpbTX_Form1096.ClickLayout

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.TX_Form1096, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpLayout()

	End Sub

	Private Sub rpbTx_Form1096_ClickRun() Handles rpbTX_Form1096.ClickRun

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.TX_Form1096, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpRun()

	End Sub

#End Region

#Region " rpbTx_Form1099MISC "

	Private Sub rpbTx_Form1099MISC_ClickLayout() Handles rpbTX_Form1099MISC.ClickLayout

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.TX_Form1099MISC, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpLayout()

	End Sub

	Private Sub rpbTX_Form1099MISC_ClickSetup() Handles rpbTX_Form1099MISC.ClickSetup

		' One setup form serves all four 1099 variants; the cEnum.Form1099Type value passed to its
		' constructor selects MISC here, and DIV, INT or R in the handlers below.
		Dim lfrm_Setup As New frmRpTX_Form1099_Setup(cEnum.Form1099Type.MISC)

		lfrm_Setup.ShowDialog()

	End Sub

	Private Sub rpbTx_Form1099MISC_ClickRun() Handles rpbTX_Form1099MISC.ClickRun

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.TX_Form1099MISC, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpRun()

	End Sub

#End Region

#Region " rpbTx_Form1099DIV "

	Private Sub rpbTx_Form1099DIV_ClickLayout() Handles rpbTX_Form1099DIV.ClickLayout

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.TX_Form1099DIV, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpLayout()

	End Sub

	Private Sub rpbTX_Form1099DIV_ClickSetup() Handles rpbTX_Form1099DIV.ClickSetup

		Dim lfrm_Setup As New frmRpTX_Form1099_Setup(cEnum.Form1099Type.DIV)

		lfrm_Setup.ShowDialog()

	End Sub

	Private Sub rpbTx_Form1099DIV_ClickRun() Handles rpbTX_Form1099DIV.ClickRun

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.TX_Form1099DIV, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpRun()

	End Sub

#End Region

#Region " rpbTx_Form1099INT "

	Private Sub rpbTx_Form1099INT_ClickLayout() Handles rpbTX_Form1099INT.ClickLayout

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.TX_Form1099INT, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpLayout()

	End Sub

	Private Sub rpbTX_Form1099INT_ClickSetup() Handles rpbTX_Form1099INT.ClickSetup

		Dim lfrm_Setup As New frmRpTX_Form1099_Setup(cEnum.Form1099Type.INT)

		lfrm_Setup.ShowDialog()

	End Sub

	Private Sub rpbTx_Form1099INT_ClickRun() Handles rpbTX_Form1099INT.ClickRun

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.TX_Form1099INT, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpRun()

	End Sub

#End Region

#Region " rpbTx_Form1099R "

	Private Sub rpbTx_Form1099R_ClickLayout() Handles rpbTX_Form1099R.ClickLayout

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.TX_Form1099R, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpLayout()

	End Sub

	Private Sub rpbTX_Form1099R_ClickSetup() Handles rpbTX_Form1099R.ClickSetup

		Dim lfrm_Setup As New frmRpTX_Form1099_Setup(cEnum.Form1099Type.R)

		lfrm_Setup.ShowDialog()

	End Sub

	Private Sub rpbTx_Form1099R_ClickRun() Handles rpbTX_Form1099R.ClickRun

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.TX_Form1099R, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpRun()

	End Sub

#End Region

#Region " rpbOT_CoList "

	Private Sub rpbOT_CoList_ClickLayout() Handles rpbOT_CoList.ClickLayout

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.OT_CoList, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpLayout()

	End Sub

	Private Sub rpbOT_CoList_ClickRun() Handles rpbOT_CoList.ClickRun

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.OT_CoList, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpRun()

	End Sub

	''' <summary>
	''' The company list setup is opened the same way as the tax form setups, with no controller
	''' change and no caption refresh.
	''' </summary>
	Private Sub rpbOT_CoList_ClickSetup() Handles rpbOT_CoList.ClickSetup

		Dim lfrm_Setup As New frmRpOT_CoList_Setup

		lfrm_Setup.ShowDialog()

	End Sub

#End Region

#Region " rpbOT_CoNotes "

	Private Sub rpbOT_CoNotes_ClickLayout() Handles rpbOT_CoNotes.ClickLayout

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.OT_CoNotes, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpLayout()

	End Sub

	Private Sub rpbOT_CoNotes_ClickRun() Handles rpbOT_CoNotes.ClickRun

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.OT_CoNotes, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpRun()

	End Sub

#End Region

#Region " rpbCoAddress "

	''' <summary>
	''' rpbCoAddress uses the OT_CoAddress identifier even though the button name lacks the OT_
	''' prefix.
	''' </summary>
	Private Sub rpbCoAddress_ClickLayout() Handles rpbCoAddress.ClickLayout

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.OT_CoAddress, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpLayout()

	End Sub

	Private Sub rpbCoAddress_ClickRun() Handles rpbCoAddress.ClickRun

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.OT_CoAddress, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpRun()

	End Sub

	Private Sub rpbCoAddress_ClickSetup() Handles rpbCoAddress.ClickSetup

		Dim lfrm_Setup As New frmRpOT_CoAddress_Setup

		lfrm_Setup.ShowDialog()

	End Sub

#End Region

#Region " rpbOT_RcSetup "

	Private Sub rpbOT_RcSetup_ClickLayout() Handles rpbOT_RcSetup.ClickLayout

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.OT_RcSetup, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpLayout()

	End Sub

	Private Sub rpbOT_RcSetup_ClickRun() Handles rpbOT_RcSetup.ClickRun

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.OT_RcSetup, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpRun()

	End Sub

#End Region

#Region " rpbOT_RcNotes "

	Private Sub rpbOT_RcNotes_ClickLayout() Handles rpbOT_RcNotes.ClickLayout

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.OT_RcNotes, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpLayout()

	End Sub

	Private Sub rpbOT_RcNotes_ClickRun() Handles rpbOT_RcNotes.ClickRun

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.OT_RcNotes, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpRun()

	End Sub

#End Region

#Region " rpbOT_Abbreviations "

	Private Sub rpbOT_Abbreviations_ClickLayout() Handles rpbOT_Abbreviations.ClickLayout

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.OT_Abbreviations, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpLayout()

	End Sub

	Private Sub rpbOT_abbreviations_ClickRun() Handles rpbOT_Abbreviations.ClickRun

		modMain.go_RpController = New clsRpController _
		(cEnumR.RpIdentifier.OT_Abbreviations, "**", cEnumB.RpMode.DefaultEnabled, Nothing)

		Me.RpRun()

	End Sub

#End Region

#Region " btnStackRun "

	''' <summary>
	''' FillStackCombo enables this button only when cboStack has items, so SelectedItem is expected
	''' to hold a cListItem here; its Id loads the clsRpStack that clsRpSupport.StackRun processes.
	''' </summary>
	Private Sub btnStackRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStackRun.Click

		modMain.go_FormStack.Push(Me)

		Dim lrp_Stack As New clsRpStack(CType(Me.cboStack.SelectedItem, cListItem).Id)

		clsRpSupport.StackRun(lrp_Stack)

		' Pop matches the Push made at the start of this handler once StackRun returns.
		modMain.go_FormStack.Pop()

	End Sub

#End Region

#Region " btnStackAdd "

	''' <summary>
	''' A new, empty clsRpStack is passed to frmRpStackMod for editing; on OK the combo is reloaded
	''' so the new stack appears, and on any other result the combo is left as it was.
	''' </summary>
	Private Sub btnStackAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStackAdd.Click

		Dim lrp_Stack As New clsRpStack
		Dim lfrm_Stack As New frmRpStackMod(lrp_Stack)

		modMain.go_FormStack.Push(Me)

		If lfrm_Stack.ShowDialog = Windows.Forms.DialogResult.OK Then
			Me.FillStackCombo()
		End If

	End Sub

#End Region

#Region " FillStackCombo "

	''' <summary>
	''' Rebuilds cboStack from every row of aRpStack and empties lstStack. It then picks a selection
	''' and enables or disables the run, modify and delete buttons to match whether any stack
	''' exists.
	''' </summary>
	Private Sub FillStackCombo()

		' mb_SuppressFill stays True while items are cleared and added, so
		' cboStack_SelectedIndexChanged does not try to cast a missing SelectedItem or load a
		' stack in the middle of the rebuild.
		mb_SuppressFill = True

		Dim lcmd_Fill As New OleDbCommand

		lcmd_Fill.Connection = modMain.go_Company.Connection
		lcmd_Fill.CommandText = "SELECT Id, Name FROM aRpStack"

		' ExecuteReader does not open the connection, so go_Company.Connection is expected to be
		' open already.
		Dim lrdr_Fill As OleDbDataReader = lcmd_Fill.ExecuteReader

		Me.cboStack.Items.Clear()
		Me.lstStack.Items.Clear()
		' Display is the cListItem property shown in the combo; each item also keeps the stack Id
		' that the run, modify, delete and selection handlers use.
		Me.cboStack.DisplayMember = "Display"

		Do While lrdr_Fill.Read
			Me.cboStack.Items.Add(New cListItem(CType(lrdr_Fill("Name"), String), CType(lrdr_Fill("Id"), Integer)))
		Loop

		lrdr_Fill.Close()

		' The flag is cleared before a selection is made, so setting SelectedIndex below raises
		' cboStack_SelectedIndexChanged and fills lstStack for the chosen stack.
		mb_SuppressFill = False

		If Me.cboStack.Items.Count > 0 Then

			' The stack whose Id equals clsPMain.IdSelected is preselected; for example, with
			' stack Ids 3, 7 and 9 and IdSelected 7, index 1 is chosen.
			For ln_Idx As Integer = 0 To Me.cboStack.Items.Count - 1

				If CType(Me.cboStack.Items(ln_Idx), cListItem).Id = clsPMain.IdSelected Then
					Me.cboStack.SelectedIndex = ln_Idx
					Exit For
				End If

			Next

			' Clearing the items left SelectedIndex at -1, so when no Id matches (IdSelected 5 in
			' the example above) the first stack is selected instead.
			If Me.cboStack.SelectedIndex = -1 Then
				Me.cboStack.SelectedIndex = 0
			End If

			Me.btnStackRun.Enabled = True
			Me.btnStackModify.Enabled = True
			Me.btnStackDelete.Enabled = True

		Else

			' With no stacks, disabling these buttons keeps their handlers from reading a null
			' SelectedItem.
			Me.btnStackRun.Enabled = False
			Me.btnStackModify.Enabled = False
			Me.btnStackDelete.Enabled = False

		End If

	End Sub

#End Region

#Region " btnStackModify "

	''' <summary>
	''' The selected stack is loaded by Id and edited in frmRpStackMod; only an OK result triggers
	''' the reload, which also reapplies the selection rules of FillStackCombo.
	''' </summary>
	Private Sub btnStackModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStackModify.Click

		modMain.go_FormStack.Push(Me)

		Dim lfrm_Stack As frmRpStackMod
		Dim ln_StackId As Integer = CType(Me.cboStack.SelectedItem, cListItem).Id
		Dim lrp_Stack As New clsRpStack(ln_StackId)

		lfrm_Stack = New frmRpStackMod(lrp_Stack)

		If lfrm_Stack.ShowDialog = Windows.Forms.DialogResult.OK Then
			Me.FillStackCombo()
		End If

	End Sub

#End Region

#Region " cboStack_SelectedIndexChanged "

	''' <summary>
	''' Shows the active items of the selected stack in lstStack, skipping items with any other
	''' Status; nothing happens while FillStackCombo holds mb_SuppressFill.
	''' </summary>
	Private Sub cboStack_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStack.SelectedIndexChanged

		If mb_SuppressFill = False Then

			Dim lrp_Stack As New clsRpStack(CType(Me.cboStack.SelectedItem, cListItem).Id)
			Dim lrp_StackItem As clsRpStackItem

			' lstStack shows each clsRpStackItem by its Title property.
			Me.lstStack.DisplayMember = "Title"
			Me.lstStack.Items.Clear()

			For Each lrp_StackItem In lrp_Stack.ItemAL
				If lrp_StackItem.Status = cEnum.Status.Active Then
					Me.lstStack.Items.Add(lrp_StackItem)
				End If
			Next

		End If

	End Sub

#End Region

#Region " btnStackDelete "

	Private Sub btnStackDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStackDelete.Click

		Dim lrp_Stack As New clsRpStack(CType(Me.cboStack.SelectedItem, cListItem).Id)

		' The stack is loaded first so its Name can appear in the confirmation; answering No
		' leaves the stack and both lists untouched.
		If MessageBox.Show _
		("Are you sure you want to delete the stack named '" & lrp_Stack.Name & "'?", _
		"Delete Stack", MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = _
		Windows.Forms.DialogResult.Yes Then

			lrp_Stack.Delete()
			' After deletion the reload reselects IdSelected or the first remaining stack, and it
			' disables the stack buttons if none remain.
			Me.FillStackCombo()

		End If

	End Sub

#End Region

#End Region

#Region " Methods "

	''' <summary>
	''' Opens frmRpLayout modally for whatever controller go_RpController currently holds, so the
	''' calling handler must assign that field first.
	''' </summary>
	Private Sub RpLayout()

		Dim lfrm_Layout As New frmRpLayout(go_RpController, True)

		modMain.go_FormStack.Push(Me)

		lfrm_Layout.ShowDialog()

	End Sub

	''' <summary>
	''' Processes whatever controller the last button handler stored in go_RpController; it takes no
	''' identifier of its own.
	''' </summary>
	Private Sub RpRun()

		modMain.go_FormStack.Push(Me)

		go_RpController.Process()

	End Sub

#End Region

#Region " Button Events "

	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

		Me.Close()

	End Sub

#End Region

#Region " Form Events "

	''' <summary>
	''' Hiding tbs while the buttons are configured means the tab control becomes visible only after
	''' setup is done.
	''' </summary>
	Private Sub frmRpSel1099_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Me.tbs.Visible = False

		' Setup links on these overview and list reports are available only when
		' go_Program.TechSupport is true.
		rpbSM_Overview.CanSetup = go_Program.TechSupport
		rpbCM_Overview.CanSetup = go_Program.TechSupport
		rpbMN_AddressList.CanSetup = go_Program.TechSupport
		rpbMN_BirthdayList.CanSetup = go_Program.TechSupport
		rpbDP_DepartmentOverview.CanSetup = go_Program.TechSupport
		rpbDP_JobCodeOverview.CanSetup = go_Program.TechSupport

		Me.rpbPD_Summary.ButtonText = GetButtonText(cEnumR.RpIdentifier.pd_summary)
		' Without the DepartmentPayroll feature, both the departmental general ledger button and
		' the whole Department tab are taken off the form, so the tabDepartment case in tbs_Click
		' is not reached by clicking.
		Me.rpbPD_GeneralLedger_Dept.Visible = go_Program.Feature(cEnumB.ProgramFeature.DepartmentPayroll)

		If Not go_Program.Feature(cEnumB.ProgramFeature.DepartmentPayroll) Then
			Me.tbs.Controls.Remove(Me.tabDepartment)
		End If

		' The permission checks in this handler only set LinksEnabled to False; nothing here sets
		' it back to True.
		If go_Permissions.Checked(cEnumB.UserPermission.PayDates) = False Then

			Me.rpbPD_PayDates.LinksEnabled = False
			Me.rpbPD_Totals.LinksEnabled = False
			Me.rpbPD_Deposit.LinksEnabled = False
			Me.rpbPD_GeneralLedger.LinksEnabled = False
			Me.rpbPD_GeneralLedger_Dept.LinksEnabled = False

		End If

		If go_Permissions.Checked(cEnumB.UserPermission.ReportsEmployees) = False Then

			Me.rpbPD_Summary.LinksEnabled = False
			Me.rpbPD_Records.LinksEnabled = False
			Me.rpbPD_CheckRegister.LinksEnabled = False

		End If

		If go_Permissions.Checked(cEnumB.UserPermission.PrintChecks) = False Then

			Me.rpbPD_Details.LinksEnabled = False

		End If

		' Index 0 is selected before the control is shown, so the form opens on the first
		' remaining tab.
		Me.tbs.SelectedIndex = 0
		Me.tbs.Visible = True

	End Sub

#End Region

#Region " tbs "

	''' <summary>
	''' Each click on the tab control refreshes the captions and permission-based link states of the
	''' selected tab by matching its Name string, so a TabPage renamed without updating these cases
	''' silently skips its refresh.
	''' </summary>
	Private Sub tbs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbs.Click

		Dim ls_TabName As String = CType(sender, TabControl).SelectedTab.Name

		Select Case ls_TabName

			Case "tabPayDate"

				Me.rpbPD_Summary.ButtonText = GetButtonText(cEnumR.RpIdentifier.pd_summary) & "..."

			Case "tabTax"

				' The Tax tab gates its status, liability, 945 and 1096 reports on the PayDates
				' permission and its four 1099 reports on PrintChecks.
				If go_Permissions.Checked(cEnumB.UserPermission.PayDates) = False Then

					Me.rpbTX_Status.LinksEnabled = False
					Me.rpbTX_LiabilityByDeposit.LinksEnabled = False
					Me.rpbTX_LiabilityByTax.LinksEnabled = False
					Me.rpbTX_Form945.LinksEnabled = False
					Me.rpbTX_Form1096.LinksEnabled = False

				End If

				If go_Permissions.Checked(cEnumB.UserPermission.PrintChecks) = False Then

					Me.rpbTX_Form1099MISC.LinksEnabled = False
					Me.rpbTX_Form1099DIV.LinksEnabled = False
					Me.rpbTX_Form1099INT.LinksEnabled = False
					Me.rpbTX_Form1099R.LinksEnabled = False

				End If

			Case "tabSummary"

				' Captions are read again from aRpController on every click, so text changed in a
				' setup dialog shows the next time the tab is clicked.
				Me.rpbSM_Overview.ButtonText = GetButtonText(cEnumR.RpIdentifier.SM_Overview) & "..."
				Me.rpbSM_User0.ButtonText = GetButtonText(cEnumR.RpIdentifier.SM_User0) & "..."
				Me.rpbSM_User1.ButtonText = GetButtonText(cEnumR.RpIdentifier.SM_User1) & "..."
				Me.rpbSM_User2.ButtonText = GetButtonText(cEnumR.RpIdentifier.SM_User2) & "..."
				Me.rpbSM_User3.ButtonText = GetButtonText(cEnumR.RpIdentifier.SM_User3) & "..."

				Me.rpbSM_ByRecipient0.ButtonText = GetButtonText(cEnumR.RpIdentifier.SM_ByRecipient0) & "..."
				Me.rpbSM_ByRecipient1.ButtonText = GetButtonText(cEnumR.RpIdentifier.SM_ByRecipient1) & "..."

				If go_Permissions.Checked(cEnumB.UserPermission.ReportsEmployees) = False Then

					Me.rpbSM_Overview.LinksEnabled = False
					Me.rpbSM_User0.LinksEnabled = False
					Me.rpbSM_User1.LinksEnabled = False
					Me.rpbSM_User2.LinksEnabled = False
					Me.rpbSM_User3.LinksEnabled = False

				End If

				If go_Permissions.Checked(cEnumB.UserPermission.PrintChecks) = False Then

					Me.rpbSM_ByRecipient0.LinksEnabled = False
					Me.rpbSM_ByRecipient1.LinksEnabled = False

				End If

			Case "tabCombined"

				Me.rpbCM_Overview.ButtonText = GetButtonText(cEnumR.RpIdentifier.CM_Overview) & "..."
				Me.rpbCM_User0.ButtonText = GetButtonText(cEnumR.RpIdentifier.CM_User0) & "..."
				Me.rpbCM_User1.ButtonText = GetButtonText(cEnumR.RpIdentifier.CM_User1) & "..."
				Me.rpbCM_User2.ButtonText = GetButtonText(cEnumR.RpIdentifier.CM_User2) & "..."
				Me.rpbCM_User3.ButtonText = GetButtonText(cEnumR.RpIdentifier.CM_User3) & "..."

				If go_Permissions.Checked(cEnumB.UserPermission.ReportsEmployees) = False Then

					Me.rpbCM_Overview.LinksEnabled = False
					Me.rpbCM_User0.LinksEnabled = False
					Me.rpbCM_User1.LinksEnabled = False
					Me.rpbCM_User2.LinksEnabled = False
					Me.rpbCM_User3.LinksEnabled = False

				End If

			Case "tabManagement"

				' Management captions are shown without the trailing ellipsis that the other tabs
				' add.
				Me.rpbMN_AddressList.ButtonText = GetButtonText(cEnumR.RpIdentifier.MN_AddressList)
				Me.rpbMN_BirthdayList.ButtonText = GetButtonText(cEnumR.RpIdentifier.MN_BirthdayList)
				Me.rpbMN_Terminated.ButtonText = GetButtonText(cEnumR.RpIdentifier.MN_Terminated)
				Me.rpbMN_User0.ButtonText = GetButtonText(cEnumR.RpIdentifier.MN_User0)
				Me.rpbMN_User1.ButtonText = GetButtonText(cEnumR.RpIdentifier.MN_User1)
				Me.rpbMN_User2.ButtonText = GetButtonText(cEnumR.RpIdentifier.MN_User2)
				Me.rpbMN_User3.ButtonText = GetButtonText(cEnumR.RpIdentifier.MN_User3)

				If go_Permissions.Checked(cEnumB.UserPermission.ReportsEmployees) = False Then

					Me.rpbMN_AddressList.LinksEnabled = False
					Me.rpbMN_BirthdayList.LinksEnabled = False
					Me.rpbMN_Terminated.LinksEnabled = False
					Me.rpbMN_User0.LinksEnabled = False
					Me.rpbMN_User1.LinksEnabled = False
					Me.rpbMN_User2.LinksEnabled = False
					Me.rpbMN_User3.LinksEnabled = False

				End If

			Case "tabDepartment"

				Me.rpbDP_DepartmentOverview.ButtonText = GetButtonText(cEnumR.RpIdentifier.DP_DepartmentOverview) & "..."
				Me.rpbDP_JobCodeOverview.ButtonText = GetButtonText(cEnumR.RpIdentifier.DP_JobCodeOverview) & "..."
				Me.rpbDP_User0.ButtonText = GetButtonText(cEnumR.RpIdentifier.DP_User0) & "..."
				' DP user buttons 1 to 5 read the _1099 identifiers, the same ones their setup
				' handlers refresh, while DP_User0 uses the plain identifier.
				Me.rpbDP_User1.ButtonText = GetButtonText(cEnumR.RpIdentifier.DP_User1_1099) & "..."
				Me.rpbDP_User2.ButtonText = GetButtonText(cEnumR.RpIdentifier.DP_User2_1099) & "..."
				Me.rpbDP_User3.ButtonText = GetButtonText(cEnumR.RpIdentifier.DP_User3_1099) & "..."
				Me.rpbDP_User4.ButtonText = GetButtonText(cEnumR.RpIdentifier.DP_User4_1099) & "..."
				Me.rpbDP_User5.ButtonText = GetButtonText(cEnumR.RpIdentifier.DP_User5_1099) & "..."

				If go_Permissions.Checked(cEnumB.UserPermission.ReportsEmployees) = False Then

					Me.rpbDP_DepartmentOverview.LinksEnabled = False
					Me.rpbDP_JobCodeOverview.LinksEnabled = False
					Me.rpbDP_User0.LinksEnabled = False
					Me.rpbDP_User1.LinksEnabled = False
					Me.rpbDP_User2.LinksEnabled = False
					Me.rpbDP_User3.LinksEnabled = False
					Me.rpbDP_User4.LinksEnabled = False
					Me.rpbDP_User5.LinksEnabled = False

				End If

			' On the Other tab, PayDates gates the company notes, address and abbreviation
			' reports, and PrintChecks gates the two Rc reports.
			Case "tabOther"

				If go_Permissions.Checked(cEnumB.UserPermission.PayDates) = False Then

					Me.rpbOT_CoNotes.LinksEnabled = False
					Me.rpbCoAddress.LinksEnabled = False
					Me.rpbOT_Abbreviations.LinksEnabled = False

				End If

				If go_Permissions.Checked(cEnumB.UserPermission.PrintChecks) = False Then

					Me.rpbOT_RcSetup.LinksEnabled = False
					Me.rpbOT_RcNotes.LinksEnabled = False

				End If

			Case "tabStack"

				' Each visit to the stack tab reloads the stacks from the database.
				FillStackCombo()

		End Select

	End Sub

#End Region

#Region " GetButtonText "

	''' <summary>
	''' The enum is converted to its Integer value and appended to the SQL text; for an identifier
	''' whose value is 12, the query ends with WHERE Identifier = 12.
	''' </summary>
	Private Function GetButtonText(ByVal ae_RpIdentifier As cEnumR.RpIdentifier) As String

		Dim ls_Sql As String = _
		"SELECT ButtonText FROM aRpController WHERE Identifier = " & CType(ae_RpIdentifier, Integer)
		Dim lcmd_txt As New OleDbCommand(ls_Sql, modMain.go_Company.Connection)
		' ExecuteScalar returns Nothing when no aRpController row has this Identifier, and DBNull
		' when the row's ButtonText is null. The caller then gets Nothing, and joining that with
		' "..." shows just "...".
		Dim ls_Return As String = Nothing
		Dim lo_Value As Object = lcmd_txt.ExecuteScalar
		If Not Convert.IsDBNull(lo_Value) Then ls_Return = CType(lo_Value, String)

		Return ls_Return

	End Function

#End Region

#Region " Help "

	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub

	''' <summary>
	''' Setting Handled stops the HelpRequested event from passing on to parent controls, so F1
	''' shows only the topic chosen by ShowHelp.
	''' </summary>
	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
		hlpevent.Handled = True
		ShowHelp()
	End Sub

	''' <summary>
	''' The help topic follows the selected tab: the stack tab gets RpStack and every other tab gets
	''' RpReports, both shown over modMain.fMain.
	''' </summary>
	Private Sub ShowHelp()

		Select Case Me.tbs.SelectedTab.Name
			Case "tabStack"
				cGenB.ShowHelpTopic(modMain.fMain, "RpStack")
			Case Else
				cGenB.ShowHelpTopic(modMain.fMain, "RpReports")
		End Select

	End Sub

#End Region

End Class
