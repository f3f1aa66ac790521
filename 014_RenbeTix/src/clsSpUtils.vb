' Provides two helpers: a selection menu for list controls and a plain-text log file. clsSpSelect
' pops up a context menu above a control, and its entries depend on company settings, program mode
' and enabled features. Choosing an entry either selects every row of a ListBox or ListView, or
' opens a modal frmSpSelectForm over that list and then raises SelectionComplete. If no optional
' entry qualifies, the constructor skips the menu and selects everything at once. clsSpLog writes
' a header when the log file is created or cleared, appends timestamped entries, and reads every
' line back.
Imports System
Imports System.Management
Imports System.Resources
Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO

'=================================================================================	
' class clsSpSelect
'=================================================================================
Public Class clsSpSelect

	''' <summary>
	''' Built in the constructor, the menu always starts with Select All and then holds whichever
	''' optional items qualify.
	''' </summary>
	Private mnu As New ContextMenu
	Private WithEvents mnuSelectAll As New MenuItem("Select All")
	Private WithEvents mnuEmGroup As New MenuItem("Select by Employee Group...")
	Private WithEvents mnuRcGroup As New MenuItem("Select by Recipient Group...")
	Private WithEvents mnuDepartment As New MenuItem("Select by Department...")
	Private WithEvents mnuJobCode As New MenuItem("Select by Job Code...")
	Private WithEvents mnuJobClass As New MenuItem("Select by Job Class...")
	Private WithEvents mnuJobCategory As New MenuItem("Select by Job Category...")

	Public Event SelectionComplete()

	Private mo_Activator As Control
	Private mo_ListControl As Control
	Private mo_Location As Point

	''' <summary>
	''' Holds a dialog only while it is shown, because each handler disposes it as soon as
	''' ShowDialog returns.
	''' </summary>
	Private fSelectForm As frmSpSelectForm

	Friend Sub New(ByVal ao_Activator As Control, _
		ByVal ao_SelectList As Control, _
		ByVal ao_Location As Point, _
		ByVal ae_Mode As Support.cEnum.ProgramMode)

		mo_Activator = ao_Activator
		mo_ListControl = ao_SelectList
		mo_Location = ao_Location

		' Set when any item beyond Select All is added; if it stays False, a one-item menu is
		' never shown.
		Dim lb_ShowMenu As Boolean = False

		mnu.MenuItems.Add(mnuSelectAll)

		' The Y offset is negative so the menu opens above the activator: 25 for Select All, minus
		' 17 per added item. For example, Merge mode with both group kinds and Codes gives
		' -25-17-17-68 = -127.
		Dim li_UpHeight As Integer = -25

		If go_Company.UseEmGroups And _
			(ae_Mode = Support.cEnum.ProgramMode.Employee Or ae_Mode = Support.cEnum.ProgramMode.Merge) Then
			mnu.MenuItems.Add(mnuEmGroup)
			li_UpHeight -= 17
			lb_ShowMenu = True
		End If

		If go_Company.UseRcGroups And _
			(ae_Mode = Support.cEnum.ProgramMode.Recipient Or ae_Mode = Support.cEnum.ProgramMode.Merge) Then
			mnu.MenuItems.Add(mnuRcGroup)
			li_UpHeight -= 17
			lb_ShowMenu = True
		End If

		If go_Program.Feature(Support.cEnumB.ProgramFeature.Codes) Then
			mnu.MenuItems.Add(mnuDepartment)
			mnu.MenuItems.Add(mnuJobCode)
			mnu.MenuItems.Add(mnuJobClass)
			mnu.MenuItems.Add(mnuJobCategory)
			' Four code items at 17 each.
			li_UpHeight -= 68
			lb_ShowMenu = True
		End If

		' Neither this direct path nor the Select All menu item raises SelectionComplete; only the
		' dialog-based handlers do.
		If Not lb_ShowMenu Then
			SelectAll()
		Else
			mnu.Show(mo_Activator, New Point(0, li_UpHeight))
		End If

	End Sub

	''' <summary>
	''' Selects every row of a ListBox or ListView, and an empty list makes the loop run zero times.
	''' Any other control type is left unchanged.
	''' </summary>
	Private Sub SelectAll()

		Dim li_Count As Integer

		If TypeOf (mo_ListControl) Is ListBox Then

			For li_Count = 0 To DirectCast(mo_ListControl, ListBox).Items.Count - 1
				DirectCast(mo_ListControl, ListBox).SetSelected(li_Count, True)
			Next

		ElseIf TypeOf (mo_ListControl) Is ListView Then

			For li_Count = 0 To DirectCast(mo_ListControl, ListView).Items.Count - 1
				DirectCast(mo_ListControl, ListView).Items(li_Count).Selected = True
			Next

		End If

	End Sub

	Private Sub mnuSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) _
		Handles mnuSelectAll.Click

		SelectAll()

	End Sub

	Private Sub mnuEmGroup_Click(ByVal sender As Object, ByVal e As EventArgs) _
		Handles mnuEmGroup.Click

		' ShowDialog blocks until the form closes, so Dispose and the event run afterwards. The
		' event fires whatever result the dialog returns.
		fSelectForm = New frmSpSelectForm _
			(mo_ListControl, Support.cEnumB.Selection.EmployeeGroup, mo_Location)
		fSelectForm.ShowDialog()
		fSelectForm.Dispose()

		RaiseEvent SelectionComplete()

	End Sub

	Private Sub mnuRcGroup_Click(ByVal sender As Object, ByVal e As EventArgs) _
		Handles mnuRcGroup.Click

		fSelectForm = New frmSpSelectForm _
			(mo_ListControl, Support.cEnumB.Selection.RecipientGroup, mo_Location)
		fSelectForm.ShowDialog()
		fSelectForm.Dispose()

		RaiseEvent SelectionComplete()

	End Sub

	Private Sub mnuDepartment_Click(ByVal sender As Object, ByVal e As EventArgs) _
		Handles mnuDepartment.Click

		fSelectForm = New frmSpSelectForm _
			(mo_ListControl, Support.cEnumB.Selection.Department, mo_Location)
		fSelectForm.ShowDialog()
		fSelectForm.Dispose()

		RaiseEvent SelectionComplete()

	End Sub

	Private Sub mnuJobCode_Click(ByVal sender As Object, ByVal e As EventArgs) _
		Handles mnuJobCode.Click

		fSelectForm = New frmSpSelectForm _
			(mo_ListControl, Support.cEnumB.Selection.JobCode, mo_Location)
		fSelectForm.ShowDialog()
		fSelectForm.Dispose()

		RaiseEvent SelectionComplete()

	End Sub

	Private Sub mnuJobClass_Click(ByVal sender As Object, ByVal e As EventArgs) _
		Handles mnuJobClass.Click

		fSelectForm = New frmSpSelectForm _
			(mo_ListControl, Support.cEnumB.Selection.JobClass, mo_Location)
		fSelectForm.ShowDialog()
		fSelectForm.Dispose()

		RaiseEvent SelectionComplete()

	End Sub

	Private Sub mnuJobCategory_Click(ByVal sender As Object, ByVal e As EventArgs) _
		Handles mnuJobCategory.Click

		fSelectForm = New frmSpSelectForm _
			(mo_ListControl, Support.cEnumB.Selection.JobCategory, mo_Location)
		fSelectForm.ShowDialog()
		fSelectForm.Dispose()

		RaiseEvent SelectionComplete()

	End Sub

End Class
' class clsSpSelect

'=================================================================================
' class clsSpLog
'=================================================================================
Public Class clsSpLog

	''' <summary>
	''' The name is relative, so the file resolves against the process's current directory.
	''' </summary>
	Private Const LOGFILE As String = "N06.log"

	Public Sub New()
		' The header is written only when the file is absent, so an existing log keeps growing
		' across instances.
		If Not File.Exists(LOGFILE) Then Initialize()
	End Sub

	Private Shared Sub Initialize()
		' A non-append writer creates or truncates the file, so Initialize always leaves a fresh
		' file holding just the header.
		Dim lo_Stream As StreamWriter = New StreamWriter(LOGFILE)
		lo_Stream.WriteLine("Log Initialized: " & Now())
		lo_Stream.WriteLine("Customer Number: " & go_Program.Persisted.Authentication.Reference)
		lo_Stream.WriteLine("Version Number: " & go_Program.Version)
		lo_Stream.WriteLine("Edition: " + CType(go_Program.Edition, Support.cEnumB.Edition).ToString)
		lo_Stream.WriteLine("Employee Level: " + CType(go_Program.EmployeeLimit, Support.cEnumB.EmployeeLimit).ToString)
		lo_Stream.WriteLine("")
		lo_Stream.Close()
	End Sub

	Public Shared Sub Clear()
		If File.Exists(LOGFILE) Then File.Delete(LOGFILE)
		Initialize()
	End Sub

	Public Sub AddData(ByVal as_Text As String)
		' Append mode adds each entry to the end and creates the file if it is missing.
		Dim lo_Stream As StreamWriter = New StreamWriter(LOGFILE, True)
		lo_Stream.WriteLine("--> " & Now())
		lo_Stream.WriteLine("Company Name: " + go_Company.Name)
		lo_Stream.WriteLine("Company File: " + go_Company.Database)
		lo_Stream.WriteLine(as_Text)
		lo_Stream.WriteLine("")
		lo_Stream.Close()
	End Sub

	''' <summary>
	''' Any exception, such as a missing file, is swallowed, and the caller gets the lines read so
	''' far, which may be none.
	''' </summary>
	Public Shared Function GetData() As ArrayList
		Dim lo_List As New ArrayList
		Try
			Dim ls_Line As String
			Dim lo_Stream As New StreamReader(LOGFILE)
			Do
				ls_Line = lo_Stream.ReadLine()
				If Not ls_Line Is Nothing Then lo_List.Add(ls_Line)
			Loop Until ls_Line Is Nothing
			lo_Stream.Close()
		Catch e As Exception
		End Try
		Return (lo_List)
	End Function

End Class
' class clsSpLog
