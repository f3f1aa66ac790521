' A settings form that turns Rc groups on or off and names eight of them (A to H), reading and
' writing these through go_Company under the "Rc Groups" section. Load fills the check box and
' text boxes and then clears the dirty flag; any later edit sets it again. OK saves and closes.
' Closing while dirty asks whether to save, and the answer is passed on through
' go_FormStack.AllClean. A shared default instance is created on demand and rebuilt once disposed.
Partial Public Class frmRcGroups
	' mod 050505 - Added Help

	Public Sub New()
		MyBase.New()

		' Only the first instance can become the default: either the one DefInstance is building,
		' or the first one made of the start-up form type.
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		MdiParent = fMain

	End Sub

	'--------------------------------------------------------------
	' Each form has an internal DefInstance which is used to
	' create, show and destroy instances of the form.
	'
	' This 'emulates' the VB6 method of taking the formname and
	' using it as an instance of that form.  It is NOT recommended
	' for .NET coding.
	'--------------------------------------------------------------

	Public Shared Property DefInstance() As frmRcGroups
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				' The flag tells the constructor to adopt the new object as the default itself. It
				' is reset right after, so later instances are left alone.
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmRcGroups()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmRcGroups)
			m_vb6FormDefInstance = Value
		End Set
	End Property

	Private Shared m_vb6FormDefInstance As frmRcGroups
	Private Shared m_InitializingDefInstance As Boolean

	Private mb_Dirty As Boolean

	Private Sub frmEmGroups_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Filling the boxes fires AnyTextChanged, and a change to the check box fires
		' chk_CheckedChanged; both set mb_Dirty, which is why it is cleared only after all values
		' are in.
		grp.Visible = False
		chk.Checked = CBool(go_Company.GetSetting("Rc Groups", "Use Groups", "0"))
		txtA.Text = go_Company.GetSetting("Rc Groups", "Group 0", "Group A")
		txtB.Text = go_Company.GetSetting("Rc Groups", "Group 1", "Group B")
		txtC.Text = go_Company.GetSetting("Rc Groups", "Group 2", "Group C")
		txtD.Text = go_Company.GetSetting("Rc Groups", "Group 3", "Group D")
		txtE.Text = go_Company.GetSetting("Rc Groups", "Group 4", "Group E")
		txtF.Text = go_Company.GetSetting("Rc Groups", "Group 5", "Group F")
		txtG.Text = go_Company.GetSetting("Rc Groups", "Group 6", "Group G")
		txtH.Text = go_Company.GetSetting("Rc Groups", "Group 7", "Group H")
		mb_Dirty = False
		grp.Visible = True
	End Sub

	Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Save()
		' Save has already cleared mb_Dirty, so the Closing handler shows no prompt.
		Me.Close()
	End Sub

	Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		' Closing still runs, so unsaved edits are offered for saving.
		Me.Close()
	End Sub

	Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk.CheckedChanged
		grp.Enabled = chk.Checked
		txtA.Enabled = chk.Checked
		txtB.Enabled = chk.Checked
		txtC.Enabled = chk.Checked
		txtD.Enabled = chk.Checked
		txtE.Enabled = chk.Checked
		txtF.Enabled = chk.Checked
		txtG.Enabled = chk.Checked
		txtH.Enabled = chk.Checked
		mb_Dirty = True
	End Sub

	Private Sub AnyTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtA.TextChanged, txtB.TextChanged, txtC.TextChanged, txtD.TextChanged, txtE.TextChanged, txtF.TextChanged, txtG.TextChanged, txtH.TextChanged
		mb_Dirty = True
	End Sub

	Private Sub AnyKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtA.KeyPress, txtB.KeyPress, txtC.KeyPress, txtD.KeyPress, txtE.KeyPress, chk.KeyPress, txtF.KeyPress, txtG.KeyPress, txtH.KeyPress
		' Character 13 is Enter. It becomes a Tab only when the user setting asks for it, and
		' Handled stops the key going further.
		If AscW(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
			SendKeys.Send("{TAB}")
			e.Handled = True
		End If
	End Sub

	Private Sub AnyValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtA.Validating, txtB.Validating, txtC.Validating, txtD.Validating, txtE.Validating, txtF.Validating, txtG.Validating, txtH.Validating
		' Replacing the text fires TextChanged, so capitalising a box marks the form dirty.
		If go_User.Setting_AutoCapitals Then
			CType(sender, TextBox).Text = RenbeTix.Support.cGenB.ProperNoun(CType(sender, TextBox).Text)
		End If
	End Sub

	Private Sub frmEmGroups_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' When nothing changed, the form closes without a prompt and AllClean is left as it was.
		If mb_Dirty Then
			Select Case MessageBox.Show("Do you wnt to save the changes?", "Groups Setup", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
				Case DialogResult.Yes
					' Moving focus away from the box being edited lets its Validating step run
					' before Save reads the text.
					btnOK.Focus()
					Save()
					e.Cancel = False
					go_FormStack.AllClean = True
				Case DialogResult.Cancel
					' Cancel keeps the form open and sets AllClean to False.
					e.Cancel = True
					go_FormStack.AllClean = False
				Case DialogResult.No
					e.Cancel = False
					go_FormStack.AllClean = True
			End Select
		End If
	End Sub

	Private Sub Save()
		' The on/off choice is stored through the program connection in Company mode, as well as
		' in the setting below.
		go_Company.SaveGroupsOption(go_Program.Connection, Support.cEnum.ProgramMode.Company, chk.Checked)
		go_Company.SaveSetting("Rc Groups", "Use Groups", CStr(CType(chk.Checked, Integer)))
		go_Company.SaveSetting("Rc Groups", "Group 0", txtA.Text)
		go_Company.SaveSetting("Rc Groups", "Group 1", txtB.Text)
		go_Company.SaveSetting("Rc Groups", "Group 2", txtC.Text)
		go_Company.SaveSetting("Rc Groups", "Group 3", txtD.Text)
		go_Company.SaveSetting("Rc Groups", "Group 4", txtE.Text)
		go_Company.SaveSetting("Rc Groups", "Group 5", txtF.Text)
		go_Company.SaveSetting("Rc Groups", "Group 6", txtG.Text)
		go_Company.SaveSetting("Rc Groups", "Group 7", txtH.Text)
		' Updating the in-memory values lets the rest of the program see the new names at once;
		' RcGroup indexes 0 to 7 match the keys "Group 0" to "Group 7".
		go_Company.UseRcGroups = chk.Checked
		go_Company.RcGroup(0) = txtA.Text
		go_Company.RcGroup(1) = txtB.Text
		go_Company.RcGroup(2) = txtC.Text
		go_Company.RcGroup(3) = txtD.Text
		go_Company.RcGroup(4) = txtE.Text
		go_Company.RcGroup(5) = txtF.Text
		go_Company.RcGroup(6) = txtG.Text
		go_Company.RcGroup(7) = txtH.Text
		mb_Dirty = False
	End Sub

	' mod 050505 - Added Help
	Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub

	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the request handled means F1 does only what the Help button does.
		hlpevent.Handled = True
		ShowHelp()
	End Sub

	Private Sub ShowHelp()
		RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "RcGroups")
	End Sub
	' end mod 050505
End Class
