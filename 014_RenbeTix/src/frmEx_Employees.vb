' Exports the employee records (payroll mode) or Form 1099 recipient records (1099 mode) that the
' user selects in the list to an indented UTF-8 XML file. The program mode is read again at
' construction, list filling, export and view, so each of these follows the same branch. FillList
' queries the active table (and optionally inactive rows) into lst and preselects the current
' record. The export button dispatches to ExportEm or ExportRc, which load each selected record,
' write its fields through the shared ExportName and ExportAddress helpers, then report counts of
' exported and skipped records. The file path and the skip rule come from the settings object
' mo_Ex, which the setup dialog also receives.
#Region " Namespaces "

Imports System.Data.OleDb
Imports System.IO
Imports System.Xml
Imports RenbeTix.Support

#End Region

Public Class frmEx_Employees

#Region " Win32 API "


#End Region
#Region " Properties "

	''' <summary>
	''' Declared WithEvents so the form could handle events raised by the selector created in
	''' lnkSelect_LinkClicked; each click replaces the previous selector.
	''' </summary>
	Private WithEvents mo_SpSelect As clsSpSelect

#End Region
#Region " Private Data "

	''' <summary>
	''' Settings and help source for this form, created in the constructor with an identifier
	''' matching the program mode, and read at every export and view so changes made in the setup
	''' dialog apply to the next run.
	''' </summary>
	Private mo_Ex As clsEx

#End Region
#Region " Constructor "

	''' <summary>
	''' Registers this instance as the shared default instance when appropriate, builds the designer
	''' controls, then binds the form to the current program mode and makes it a child of the main
	''' MDI window.
	''' </summary>
	Public Sub New()

		MyBase.New()

		' An instance becomes the default either when DefInstance is creating it or when this form
		' type declares the assembly entry point; EntryPoint can be Nothing, in which case the
		' resulting exception is swallowed and no default is set.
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

		'Add any initialization after the InitializeComponent() call.
		If go_Program.ProgramMode = cEnum.ProgramMode.Payroll Then
			' The identifier passed here decides which settings mo_Ex reads, so the Employees and
			' Recipients exports keep separate File Spec and Skip No SSAN values.
			mo_Ex = New clsEx(cEnumB.ExIdentifier.Employee)
			Text = " Export Employee Data"
		Else
			mo_Ex = New clsEx(cEnumB.ExIdentifier.Recipient)
			Text = " Export Form 1099 Recipient Data"
		End If
		' fMain must already exist when the form is constructed, because the form is attached to
		' it as an MDI child here.
		Me.MdiParent = fMain

	End Sub
#End Region
#Region " Upgrade Support "

	''' <summary>
	''' Backing field for DefInstance; cleared only by replacement, so a disposed form is detected
	''' through IsDisposed rather than by Nothing.
	''' </summary>
	Private Shared m_vb6FormDefInstance As frmEx_Employees
	''' <summary>
	''' True only while DefInstance is running New, telling the constructor to store itself as the
	''' default instance.
	''' </summary>
	Private Shared m_InitializingDefInstance As Boolean

	''' <summary>
	''' Returns one shared form, creating a fresh one when none exists or the previous one was
	''' closed and disposed.
	''' </summary>
	Public Shared Property DefInstance() As frmEx_Employees
		Get
			' The flag is set before New so the constructor assigns m_vb6FormDefInstance itself;
			' the assignment on the next line then stores the same object again.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmEx_Employees()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmEx_Employees)
			' Lets callers replace or clear the shared instance; setting Nothing makes the next
			' Get create a new form.
			m_vb6FormDefInstance = Value
		End Set
	End Property

#End Region
#Region " Win32 "


#End Region
#Region " Form Handlers "

	''' <summary>
	''' Any program mode other than Payroll or Form1099 does nothing, so no file is written and no
	''' message is shown.
	''' </summary>
	Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click

		Select Case go_Program.ProgramMode
			Case cEnum.ProgramMode.Payroll : ExportEm()
			Case cEnum.ProgramMode.Form1099 : ExportRc()
		End Select

	End Sub

	''' <summary>
	''' The list is filled on Load rather than in the constructor, so the checkbox state and the
	''' current selection id are read when the form is first shown.
	''' </summary>
	Private Sub frmEx_Employees_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		FillList()

	End Sub

#End Region
#Region " Control Handlers "

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

		Me.Close()

	End Sub

	''' <summary>
	''' Opens a selector tied to lnkSelect and lst, positioned at an offset from the main window's
	''' top-left corner; for example, with fMain at (50, 40) the point is (350, 140).
	''' </summary>
	Private Sub lnkSelect_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked

		Dim lo_Point As Point

		lo_Point = New Point
		lo_Point.X = fMain.Left + 300
		lo_Point.Y = fMain.Top + 100

		' The mode argument is always Payroll here, whatever the current program mode.
		mo_SpSelect = New clsSpSelect(lnkSelect, lst, lo_Point, cEnum.ProgramMode.Payroll)

	End Sub

#End Region
#Region " List Control "

	''' <summary>
	''' Toggling the checkbox rebuilds the list from the database, so any current multi-selection is
	''' lost and the default selection is reapplied.
	''' </summary>
	Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged

		FillList()

	End Sub

	''' <summary>
	''' Rebuilds lst from the employee or recipient table, shows names formatted by the company's
	''' name format, selects the row matching clsPMain.IdSelected (or the first row), and enables
	''' Export only when there is at least one row.
	''' </summary>
	Private Sub FillList()

		Dim lo_Connection As OleDbConnection
		Dim lo_Command As OleDbCommand
		Dim lo_Reader As OleDbDataReader
		Dim ls_Sql As String
		Dim ls_Table As String
		Dim ls_Name As String
		Dim li_Id As Integer
		Dim li_Index As Integer

		lo_Connection = go_Company.Connection

		' Payroll reads table aEm and Form1099 reads table aRc; the two tables share the same
		' column names, so one query serves both.
		Select Case go_Program.ProgramMode
			Case cEnum.ProgramMode.Payroll : ls_Table = "aEm"
			Case cEnum.ProgramMode.Form1099 : ls_Table = "aRc"
		End Select

		' The enum values are concatenated into the SQL text; archived rows are never listed
		' because only the Active and, optionally, Inactive statuses are matched.
		ls_Sql = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix " & _
					"FROM " & ls_Table & " " & _
					"WHERE Status =" & cEnum.Status.Active & " "

		' With the box checked the filter becomes "Status = Active OR Status = Inactive"; with it
		' clear, only active rows appear.
		If chkInactive.Checked = True Then
			ls_Sql = ls_Sql & "OR Status =" & cEnum.Status.Inactive & " "
		End If

		' Rows arrive in ListPosition order, which is the order lst shows and therefore the order
		' of SelectedItems during export.
		ls_Sql = ls_Sql & "ORDER BY ListPosition"

		lo_Command = New OleDbCommand(ls_Sql, lo_Connection)
		' The command runs on the company's shared connection, which must already be open; the
		' connection is not closed here, only the reader.
		lo_Reader = lo_Command.ExecuteReader()

		' Clearing first makes repeated calls from Load and the checkbox handler replace, not
		' append to, the list.
		lst.Items.Clear()
		' Each cListItem shows the value of its Display member, while its Id is kept for the
		' export methods to load the full record.
		lst.DisplayMember = "Display"

		Do While lo_Reader.Read()

			li_Id = lo_Reader("Id")

			ls_Name = cGen.FormatName(go_Company.NameFormat, lo_Reader("FirstName"), lo_Reader("MiddleName"), _
						lo_Reader("LastName"), lo_Reader("Prefix"), lo_Reader("Suffix"))

			' Add returns the new item's index, used just below to select it when it matches the
			' current record.
			li_Index = lst.Items.Add(New cListItem(ls_Name, li_Id))

			' When several rows share IdSelected, the last one seen stays selected.
			If li_Id = clsPMain.IdSelected Then
				lst.SelectedIndex = li_Index
			End If

		Loop

		' The reader must be closed before the shared connection can run another command, such as
		' those made when records are loaded during export.
		lo_Reader.Close()

		' When the current record is not in the list (for example it is inactive and the box is
		' clear), the first row is selected instead.
		If lst.SelectedIndex = -1 Then
			If lst.Items.Count > 0 Then
				lst.SelectedIndex = 0
			End If
		End If

		' With no rows there is nothing to export, so the button is disabled rather than producing
		' an empty file.
		If lst.Items.Count = 0 Then
			btnExport.Enabled = False
		Else
			btnExport.Enabled = True
		End If

	End Sub

#End Region
#Region " Export "

	''' <summary>
	''' Opens the last export file with the program the shell associates with its type, using the
	''' same File Spec setting and default path as the matching export method.
	''' </summary>
	Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click

		Dim lo_Shell As Process
		Dim ls_FileSpec As String

		lo_Shell = New Process

		Select Case go_Program.ProgramMode
			Case cEnum.ProgramMode.Payroll
				' The default is Employees.xml in the executable's folder, used whenever the
				' setting has not been saved.
				ls_FileSpec = mo_Ex.GetSetting("File Spec", Path.GetDirectoryName(Application.ExecutablePath) & "\Employees.xml")
			Case cEnum.ProgramMode.Form1099
				ls_FileSpec = mo_Ex.GetSetting("File Spec", Path.GetDirectoryName(Application.ExecutablePath) & "\Recipients.xml")
		End Select

		' The path is checked before starting the shell so a missing file gives a message instead
		' of an exception from Process.Start.
		If Not File.Exists(ls_FileSpec) Then
			MessageBox.Show("The file " & ls_FileSpec & " does not exist.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If

		' Starting a process with a document path (not an executable) relies on shell execution to
		' pick the viewer.
		lo_Shell.StartInfo.FileName = ls_FileSpec
		lo_Shell.StartInfo.WindowStyle = ProcessWindowStyle.Normal
		lo_Shell.Start()

	End Sub

	''' <summary>
	''' Writes one Employee element per selected list item, optionally skipping employees with no
	''' social security number, and ends with a summary message giving the exported and skipped
	''' counts.
	''' </summary>
	Private Sub ExportEm()

		Dim ls_L2 As String
		Dim ls_L4 As String
		Dim ls_L6 As String

		Dim ls_List As String
		Dim li_Skip As Integer
		Dim li_Export As Integer

		Dim ls_FileSpec As String
		Dim lo_Writer As XmlTextWriter
		Dim lo_Em As clsEm
		Dim lo_DD As clsEmDD
		Dim lo_Ed As clsEmEd
		Dim lo_Listitem As cListItem

		' Indentation is written by hand with WriteWhitespace: two spaces before each Employee,
		' four before its fields, six before fields nested in DirectDeposit or Education.
		ls_L2 = New String(" ", 2)
		ls_L4 = New String(" ", 4)
		ls_L6 = New String(" ", 6)

		' An existing file at this path is overwritten, because XmlTextWriter creates the file
		' anew.
		ls_FileSpec = mo_Ex.GetSetting("File Spec", Path.GetDirectoryName(Application.ExecutablePath) & "\Employees.xml")

		' The file stays open until Close at the end; an exception part way through leaves it open
		' and partly written.
		lo_Writer = New XmlTextWriter(ls_FileSpec, System.Text.Encoding.UTF8)
		lo_Writer.Namespaces = True

		' WriteStartDocument emits the XML declaration naming UTF-8, matching the encoding passed
		' to the writer.
		lo_Writer.WriteStartDocument()
		lo_Writer.WriteWhitespace(vbNewLine)

		lo_Writer.WriteStartElement("RenbeTix_Employees")
		' Writing to the xmlns namespace declares the RenbeTix prefix on the root. The elements
		' below are written without a prefix.
		lo_Writer.WriteAttributeString("xmlns", "RenbeTix", "http://www.w3.org/2000/xmlns/", "www.renbetix.example/xml/employees")

		lo_Writer.WriteWhitespace(vbNewLine)

		' Every selected item adds one to exactly one of these counters, so their sum equals the
		' number of selected items.
		li_Skip = 0
		li_Export = 0

		' Only items the user selected are exported; with nothing selected the file still gets the
		' declaration and an empty root element.
		For Each lo_Listitem In lst.SelectedItems
			lo_Listitem = lo_Listitem

			' Loads the full employee record by the list item's Id, including the direct deposit
			' and education lists used further down.
			lo_Em = New clsEm(lo_Listitem.Id, True)

			' The setting defaults to "1", which CBool reads as True, so skipping is on unless the
			' setting was saved as false; skipping counts the employee in li_Skip and writes
			' nothing for them.
			If CBool(mo_Ex.GetSetting("Skip No SSAN", "1")) = True Then
				If lo_Em.SSAN = "" Then
					li_Skip = li_Skip + 1
					Continue For
				End If
			End If

			' Counted before any element is written, so li_Export is the number of Employee
			' elements in the file.
			li_Export = li_Export + 1

			' Each optional field below follows the same pattern: indent, element, newline,
			' written only when the value is not empty, so absent values produce no element rather
			' than an empty one.
			lo_Writer.WriteWhitespace(ls_L2)
			lo_Writer.WriteStartElement("Employee")
			lo_Writer.WriteWhitespace(vbNewLine)

			' Only reachable with an empty SSAN when skipping is turned off; the element is then
			' left out.
			If lo_Em.SSAN <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("SocialSecurity", lo_Em.SSAN)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			' Trimmed before the test, so an employee number of only spaces is treated as absent.
			If lo_Em.EmNumber.Trim <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("EmployeeNumber", lo_Em.EmNumber)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			' A status outside these three leaves ls_List with its previous value, the value last
			' assigned in the loop.
			Select Case lo_Em.Status
				Case cEnum.Status.Active : ls_List = "Active"
				Case cEnum.Status.Inactive : ls_List = "Inactive"
				Case cEnum.Status.Archive : ls_List = "Archive"
			End Select

			lo_Writer.WriteWhitespace(ls_L4)
			lo_Writer.WriteElementString("Status", ls_List)
			lo_Writer.WriteWhitespace(vbNewLine)

			lo_Writer.WriteWhitespace(ls_L4)
			' ListPosition is written for every employee, passed as the record's value and
			' converted to text implicitly.
			lo_Writer.WriteElementString("ListPosition", lo_Em.ListPosition)
			lo_Writer.WriteWhitespace(vbNewLine)

			' Name and address elements are written in-line at the same four-space level as the
			' other fields, just after ListPosition and before the dates.
			ExportName(lo_Writer, lo_Em.Name)
			ExportAddress(lo_Writer, lo_Em.Address)

			' The date 1/1/1753 marks an unset date throughout this method: any field equal to it
			' is left out, and any other date is written as yyyy-MM-dd, such as 1980-03-07.
			If lo_Em.DateOfBirth <> #1/1/1753# Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("DateOfBirth", Format(lo_Em.DateOfBirth, "yyyy-MM-dd"))
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			' Only "M" or "F" produce a Sex element, as Male or Female; any other value, including
			' empty, writes nothing.
			If lo_Em.Sex = "M" Or lo_Em.Sex = "F" Then
				Select Case lo_Em.Sex
					Case "M" : ls_List = "Male"
					Case "F" : ls_List = "Female"
					Case Else : ls_List = "Unknown"
				End Select
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Sex", ls_List)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.Race <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Race", lo_Em.Race)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.HomePhone <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("HomePhone", lo_Em.HomePhone)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.EmergencyPhone <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("EmergencyPhone", lo_Em.EmergencyPhone)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.MobilePhone <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("MobilePhone", lo_Em.MobilePhone)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.SpouseName <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("SpouseName", lo_Em.SpouseName)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.ContactName <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("ContactName", lo_Em.ContactName)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.EMailAddress <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("EMailAddress", lo_Em.EMailAddress)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.JobTitle <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("JobTitle", lo_Em.JobTitle)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.Badge <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Badge", lo_Em.Badge)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			' Switches is tested at positions 4, 0, 1 and 2 through cGen.BitCheck to produce
			' IsStatutory, WithholdFederal, WithholdState and WithholdLocal; unlike the optional
			' fields, these booleans are always written as "true" or "false".
			If cGen.BitCheck(lo_Em.Switches, 4) = True Then
				ls_List = "true"
			Else
				ls_List = "false"
			End If

			lo_Writer.WriteWhitespace(ls_L4)
			lo_Writer.WriteElementString("IsStatutory", ls_List)
			lo_Writer.WriteWhitespace(vbNewLine)

			If lo_Em.DateHired <> #1/1/1753# Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("DateHired", Format(lo_Em.DateHired, "yyyy-MM-dd"))
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.DateRehired <> #1/1/1753# Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("DateRehired", Format(lo_Em.DateRehired, "yyyy-MM-dd"))
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.DateRaise <> #1/1/1753# Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("DateOfLastRaise", Format(lo_Em.DateRaise, "yyyy-MM-dd"))
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.DateEval <> #1/1/1753# Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("DateOfLastEvaluation", Format(lo_Em.DateEval, "yyyy-MM-dd"))
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.IsTerminated = True Then
				ls_List = "true"
			Else
				ls_List = "false"
			End If

			lo_Writer.WriteWhitespace(ls_L4)
			lo_Writer.WriteElementString("IsTerminated", ls_List)
			lo_Writer.WriteWhitespace(vbNewLine)

			If lo_Em.DateTerminated <> #1/1/1753# Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("DateTerminated", Format(lo_Em.DateTerminated, "yyyy-MM-dd"))
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.TerminationReason <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("ReasonForTermination", lo_Em.TerminationReason)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.CkMemo <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("CheckMemo", lo_Em.CkMemo)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.PayByJob = True Then
				ls_List = "true"
			Else
				ls_List = "false"
			End If

			lo_Writer.WriteWhitespace(ls_L4)
			lo_Writer.WriteElementString("PayByJob", ls_List)
			lo_Writer.WriteWhitespace(vbNewLine)

			lo_Writer.WriteWhitespace(ls_L4)
			' Frequency is written as its integer enum value, not as a name.
			lo_Writer.WriteElementString("Frequency", CInt(lo_Em.Frequency))
			lo_Writer.WriteWhitespace(vbNewLine)

			' Positions 0, 1 and 2 map in order to the federal, state and local withholding
			' elements below.
			If cGen.BitCheck(lo_Em.Switches, 0) = True Then
				ls_List = "true"
			Else
				ls_List = "false"
			End If

			lo_Writer.WriteWhitespace(ls_L4)
			lo_Writer.WriteElementString("WithholdFederal", ls_List)
			lo_Writer.WriteWhitespace(vbNewLine)

			If cGen.BitCheck(lo_Em.Switches, 1) = True Then
				ls_List = "true"
			Else
				ls_List = "false"
			End If

			lo_Writer.WriteWhitespace(ls_L4)
			lo_Writer.WriteElementString("WithholdState", ls_List)
			lo_Writer.WriteWhitespace(vbNewLine)

			If cGen.BitCheck(lo_Em.Switches, 2) = True Then
				ls_List = "true"
			Else
				ls_List = "false"
			End If

			lo_Writer.WriteWhitespace(ls_L4)
			lo_Writer.WriteElementString("WithholdLocal", ls_List)
			lo_Writer.WriteWhitespace(vbNewLine)

			If lo_Em.RetireAccount <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("RetirementAccount", lo_Em.RetireAccount)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.RetireDateEligible <> #1/1/1753# Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("RetirementDateEligible", Format(lo_Em.RetireDateEligible, "yyyy-MM-dd"))
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.RetireDateEnrollment <> #1/1/1753# Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("RetirementDateOfEnrollment", Format(lo_Em.RetireDateEnrollment, "yyyy-MM-dd"))
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			' The custom fields are loaded on demand by GetCustom, so it must be called before
			' Custom0 to Custom7 are read.
			lo_Em.GetCustom()

			If lo_Em.Custom0 <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Custom0", lo_Em.Custom0)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.Custom1 <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Custom1", lo_Em.Custom1)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.Custom2 <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Custom2", lo_Em.Custom2)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.Custom3 <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Custom3", lo_Em.Custom3)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.Custom4 <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Custom4", lo_Em.Custom4)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.Custom5 <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Custom5", lo_Em.Custom5)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.Custom6 <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Custom6", lo_Em.Custom6)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.Custom7 <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Custom7", lo_Em.Custom7)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Em.Notes <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Notes", lo_Em.Notes)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			' Direct deposit entries that are not active are left out entirely, so the number of
			' DirectDeposit elements can be smaller than DDAL.Count.
			If lo_Em.DDAL.Count > 0 Then

				For Each lo_DD In lo_Em.DDAL

					If lo_DD.Status = cEnum.Status.Active Then

						lo_Writer.WriteWhitespace(ls_L4)
						lo_Writer.WriteStartElement("DirectDeposit")
						lo_Writer.WriteWhitespace(vbNewLine)

						lo_Writer.WriteWhitespace(ls_L6)
						lo_Writer.WriteElementString("ListPosition", CStr(lo_DD.ListPosition))
						lo_Writer.WriteWhitespace(vbNewLine)

						If lo_DD.BankACH <> "" Then
							lo_Writer.WriteWhitespace(ls_L6)
							lo_Writer.WriteElementString("BankRoutingNumber", lo_DD.BankACH)
							lo_Writer.WriteWhitespace(vbNewLine)
						End If

						If lo_DD.Account <> "" Then
							lo_Writer.WriteWhitespace(ls_L6)
							lo_Writer.WriteElementString("Account", lo_DD.Account)
							lo_Writer.WriteWhitespace(vbNewLine)
						End If

						' Any calculation other than Amount is written as "Percent".
						If lo_DD.Calculation = cEnum.DDCalculation.Amount Then
							ls_List = "Amount"
						Else
							ls_List = "Percent"
						End If

						lo_Writer.WriteWhitespace(ls_L6)
						lo_Writer.WriteElementString("Calculation", ls_List)
						lo_Writer.WriteWhitespace(vbNewLine)

						' A rate of exactly -1 stands for the remaining balance and is written as
						' "Balance"; any other rate is written as its text form, such as 150 or
						' 12.5.
						If lo_DD.Rate = -1D Then
							ls_List = "Balance"
						Else
							ls_List = CStr(lo_DD.Rate)
						End If

						lo_Writer.WriteWhitespace(ls_L6)
						lo_Writer.WriteElementString("Rate", ls_List)
						lo_Writer.WriteWhitespace(vbNewLine)

						lo_Writer.WriteWhitespace(ls_L6)
						' The transaction code is written as its integer enum value.
						lo_Writer.WriteElementString("TransactionCode", CStr(CInt(lo_DD.TransactionCode)))
						lo_Writer.WriteWhitespace(vbNewLine)

						If lo_DD.IsActive = True Then
							ls_List = "true"
						Else
							ls_List = "false"
						End If

						lo_Writer.WriteWhitespace(ls_L6)
						lo_Writer.WriteElementString("IsActive", ls_List)
						lo_Writer.WriteWhitespace(vbNewLine)

						' The closing tag of a nested element is indented by four spaces so it
						' lines up with its opening tag.
						lo_Writer.WriteWhitespace(ls_L4)
						lo_Writer.WriteEndElement()
						lo_Writer.WriteWhitespace(vbNewLine)

					End If

				Next

			End If

			' Education entries follow the same rules as direct deposits: only active entries are
			' written, with four-space opening and closing tags and six-space fields.
			If lo_Em.EdAL.Count > 0 Then

				For Each lo_Ed In lo_Em.EdAL

					If lo_Ed.Status = cEnum.Status.Active Then

						lo_Writer.WriteWhitespace(ls_L4)
						lo_Writer.WriteStartElement("Education")
						lo_Writer.WriteWhitespace(vbNewLine)

						lo_Writer.WriteWhitespace(ls_L6)
						lo_Writer.WriteElementString("ListPosition", CStr(lo_Ed.ListPosition))
						lo_Writer.WriteWhitespace(vbNewLine)

						If lo_Ed.Course <> "" Then
							lo_Writer.WriteWhitespace(ls_L6)
							lo_Writer.WriteElementString("Course", lo_Ed.Course)
							lo_Writer.WriteWhitespace(vbNewLine)
						End If

						If lo_Ed.DateStart <> #1/1/1753# Then
							lo_Writer.WriteWhitespace(ls_L6)
							lo_Writer.WriteElementString("DateStart", Format(lo_Ed.DateStart, "yyyy-MM-dd"))
							lo_Writer.WriteWhitespace(vbNewLine)
						End If

						If lo_Ed.DateComplete <> #1/1/1753# Then
							lo_Writer.WriteWhitespace(ls_L6)
							lo_Writer.WriteElementString("DateComplete", Format(lo_Ed.DateComplete, "yyyy-MM-dd"))
							lo_Writer.WriteWhitespace(vbNewLine)
						End If

						If lo_Ed.DoesExpire = True Then
							ls_List = "true"
						Else
							ls_List = "false"
						End If

						lo_Writer.WriteWhitespace(ls_L6)
						lo_Writer.WriteElementString("DoesExpire", ls_List)
						lo_Writer.WriteWhitespace(vbNewLine)

						If lo_Ed.DateExpire <> #1/1/1753# Then
							lo_Writer.WriteWhitespace(ls_L6)
							lo_Writer.WriteElementString("DateExpires", Format(lo_Ed.DateExpire, "yyyy-MM-dd"))
							lo_Writer.WriteWhitespace(vbNewLine)
						End If

						If lo_Ed.StopPay = True Then
							ls_List = "true"
						Else
							ls_List = "false"
						End If

						lo_Writer.WriteWhitespace(ls_L6)
						lo_Writer.WriteElementString("StopPay", ls_List)
						lo_Writer.WriteWhitespace(vbNewLine)

						lo_Writer.WriteWhitespace(ls_L4)
						lo_Writer.WriteEndElement()
						lo_Writer.WriteWhitespace(vbNewLine)

					End If

				Next

			End If

			' The two-space indent before the end tag aligns </Employee> with its opening tag.
			lo_Writer.WriteWhitespace(ls_L2)
			lo_Writer.WriteEndElement()

			lo_Writer.WriteWhitespace(vbNewLine)

		Next

		' Closes the root element; every Employee element was already closed inside the loop, so
		' this end element closes the root.
		lo_Writer.WriteEndElement()
		lo_Writer.WriteWhitespace(vbNewLine)
		lo_Writer.WriteEndDocument()
		lo_Writer.Close()

		' The summary uses singular wording for exactly one employee, for example 3 exported and 1
		' skipped gives "Data for 3 employees was exported." followed by "One employee was skipped
		' because there was no social security number."
		ls_List = "Export Complete." + vbNewLine + vbNewLine

		If li_Export = 0 Then

			ls_List = ls_List & "No data was exported."

		ElseIf li_Export = 1 Then

			ls_List = ls_List & "Data for one employee was exported."

		Else

			ls_List = ls_List & "Data for " & li_Export & " employees was exported."

		End If

		' The skip line is added only when something was skipped, which can happen only while the
		' Skip No SSAN setting is true.
		If li_Skip > 0 Then
			ls_List = ls_List & vbNewLine
			If li_Skip = 1 Then
				ls_List = ls_List & "One employee was skipped because there was no social security number."
			Else
				ls_List = ls_List & li_Skip & " employees were skipped because there were no social security numbers."
			End If
		End If

		MessageBox.Show(ls_List, "Export Employee Data", MessageBoxButtons.OK, MessageBoxIcon.Information)

	End Sub

	''' <summary>
	''' Writes one Recipient element per selected list item into the recipients file, in the same
	''' indented layout as ExportEm, with 1099-specific fields and no education or withholding
	''' elements.
	''' </summary>
	Private Sub ExportRc()

		Dim ls_L2 As String
		Dim ls_L4 As String
		Dim ls_L6 As String

		Dim ls_List As String
		Dim li_Skip As Integer
		Dim li_Export As Integer

		Dim ls_FileSpec As String
		Dim lo_Writer As XmlTextWriter
		Dim lo_Rc As clsRc
		Dim lo_DD As clsRcDD
		Dim lo_Listitem As cListItem

		ls_L2 = New String(" ", 2)
		ls_L4 = New String(" ", 4)
		ls_L6 = New String(" ", 6)

		' Recipients use their own default file, Recipients.xml, and their own settings through
		' mo_Ex.
		ls_FileSpec = mo_Ex.GetSetting("File Spec", Path.GetDirectoryName(Application.ExecutablePath) & "\Recipients.xml")

		lo_Writer = New XmlTextWriter(ls_FileSpec, System.Text.Encoding.UTF8)
		lo_Writer.Namespaces = True

		lo_Writer.WriteStartDocument()
		lo_Writer.WriteWhitespace(vbNewLine)

		lo_Writer.WriteStartElement("RenbeTix_Recipients")
		' Declares the RenbeTix prefix on the root in the same way as the employee export, with a
		' recipients namespace; child elements carry no prefix.
		lo_Writer.WriteAttributeString("xmlns", "RenbeTix", "http://www.w3.org/2000/xmlns/", "www.renbetix.example/xml/recipients")

		lo_Writer.WriteWhitespace(vbNewLine)

		li_Skip = 0
		li_Export = 0

		For Each lo_Listitem In lst.SelectedItems
			lo_Listitem = lo_Listitem

			' Unlike the employee constructor, clsRc is built from the Id alone.
			lo_Rc = New clsRc(lo_Listitem.Id)

			' A recipient is skipped only when both the SSAN and the federal EIN are empty; one of
			' them is enough to export the record.
			If CBool(mo_Ex.GetSetting("Skip No SSAN", "1")) = True Then
				If lo_Rc.SSAN = "" Then
					If lo_Rc.FederalEIN = "" Then
						li_Skip = li_Skip + 1
						Continue For
					End If
				End If
			End If

			li_Export = li_Export + 1

			lo_Writer.WriteWhitespace(ls_L2)
			lo_Writer.WriteStartElement("Recipient")
			lo_Writer.WriteWhitespace(vbNewLine)

			' Trimmed before the test, so an SSAN of only spaces is left out even when it
			' prevented the skip above.
			If lo_Rc.SSAN.Trim <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("SocialSecurity", lo_Rc.SSAN)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			lo_Writer.WriteWhitespace(ls_L4)
			' FormType is always written, converted to text by cGenB.Form1099TypeAsString.
			lo_Writer.WriteElementString("FormType", cGenB.Form1099TypeAsString(lo_Rc.FormType))
			lo_Writer.WriteWhitespace(vbNewLine)

			' Placed after SocialSecurity and FormType, so a recipient identified only by EIN
			' still has its identifier near the top of the element.
			If lo_Rc.FederalEIN.Trim <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("FederalEIN", lo_Rc.FederalEIN)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			Select Case lo_Rc.Status
				Case cEnum.Status.Active : ls_List = "Active"
				Case cEnum.Status.Inactive : ls_List = "Inactive"
				Case cEnum.Status.Archive : ls_List = "Archive"
			End Select

			lo_Writer.WriteWhitespace(ls_L4)
			lo_Writer.WriteElementString("Status", ls_List)
			lo_Writer.WriteWhitespace(vbNewLine)

			lo_Writer.WriteWhitespace(ls_L4)
			lo_Writer.WriteElementString("ListPosition", lo_Rc.ListPosition)
			lo_Writer.WriteWhitespace(vbNewLine)

			' The same name and address helpers as the employee export are used, so both files
			' share those element names and their order.
			ExportName(lo_Writer, lo_Rc.Name)
			ExportAddress(lo_Writer, lo_Rc.Address)

			If lo_Rc.DateOfBirth <> #1/1/1753# Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("DateOfBirth", Format(lo_Rc.DateOfBirth, "yyyy-MM-dd"))
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Rc.Sex = "M" Or lo_Rc.Sex = "F" Then
				Select Case lo_Rc.Sex
					Case "M" : ls_List = "Male"
					Case "F" : ls_List = "Female"
					Case Else : ls_List = "Unknown"
				End Select
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Sex", ls_List)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Rc.Race <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Race", lo_Rc.Race)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Rc.HomePhone <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("HomePhone", lo_Rc.HomePhone)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Rc.EmergencyPhone <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("EmergencyPhone", lo_Rc.EmergencyPhone)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Rc.MobilePhone <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("MobilePhone", lo_Rc.MobilePhone)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Rc.SpouseName <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("SpouseName", lo_Rc.SpouseName)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Rc.ContactName <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("ContactName", lo_Rc.ContactName)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Rc.EMailAddress <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("EMailAddress", lo_Rc.EMailAddress)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Rc.Contract <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Contract", lo_Rc.Contract)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Rc.Account <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Account", lo_Rc.Account)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			' As in ExportEm, 1/1/1753 means no date and the element is omitted; other dates are
			' written as yyyy-MM-dd.
			If lo_Rc.DateStart <> #1/1/1753# Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("DateStart", Format(lo_Rc.DateStart, "yyyy-MM-dd"))
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Rc.IsTerminated = True Then
				ls_List = "true"
			Else
				ls_List = "false"
			End If

			lo_Writer.WriteWhitespace(ls_L4)
			lo_Writer.WriteElementString("IsTerminated", ls_List)
			lo_Writer.WriteWhitespace(vbNewLine)

			If lo_Rc.DateTerminated <> #1/1/1753# Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("DateTerminated", Format(lo_Rc.DateTerminated, "yyyy-MM-dd"))
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Rc.TerminationReason <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("ReasonForTermination", lo_Rc.TerminationReason)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Rc.CkMemo <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("CheckMemo", lo_Rc.CkMemo)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Rc.PayByJob = True Then
				ls_List = "true"
			Else
				ls_List = "false"
			End If

			lo_Writer.WriteWhitespace(ls_L4)
			lo_Writer.WriteElementString("PayByJob", ls_List)
			lo_Writer.WriteWhitespace(vbNewLine)

			lo_Writer.WriteWhitespace(ls_L4)
			lo_Writer.WriteElementString("Frequency", CInt(lo_Rc.Frequency))
			lo_Writer.WriteWhitespace(vbNewLine)

			' GetCustom must run before the custom fields are read, as in the employee export.
			lo_Rc.GetCustom()

			If lo_Rc.Custom0 <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Custom0", lo_Rc.Custom0)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Rc.Custom1 <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Custom1", lo_Rc.Custom1)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Rc.Custom2 <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Custom2", lo_Rc.Custom2)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Rc.Custom3 <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Custom3", lo_Rc.Custom3)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Rc.Custom4 <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Custom4", lo_Rc.Custom4)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Rc.Custom5 <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Custom5", lo_Rc.Custom5)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Rc.Custom6 <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Custom6", lo_Rc.Custom6)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Rc.Custom7 <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Custom7", lo_Rc.Custom7)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			If lo_Rc.Notes <> "" Then
				lo_Writer.WriteWhitespace(ls_L4)
				lo_Writer.WriteElementString("Notes", lo_Rc.Notes)
				lo_Writer.WriteWhitespace(vbNewLine)
			End If

			' Only active direct deposit entries are written; the element layout and the -1
			' Balance rule are the same as for employees.
			If lo_Rc.DDAL.Count > 0 Then

				For Each lo_DD In lo_Rc.DDAL

					If lo_DD.Status = cEnum.Status.Active Then

						lo_Writer.WriteWhitespace(ls_L4)
						lo_Writer.WriteStartElement("DirectDeposit")
						lo_Writer.WriteWhitespace(vbNewLine)

						lo_Writer.WriteWhitespace(ls_L6)
						lo_Writer.WriteElementString("ListPosition", CStr(lo_DD.ListPosition))
						lo_Writer.WriteWhitespace(vbNewLine)

						If lo_DD.BankACH <> "" Then
							lo_Writer.WriteWhitespace(ls_L6)
							lo_Writer.WriteElementString("BankRoutingNumber", lo_DD.BankACH)
							lo_Writer.WriteWhitespace(vbNewLine)
						End If

						If lo_DD.Account <> "" Then
							lo_Writer.WriteWhitespace(ls_L6)
							lo_Writer.WriteElementString("Account", lo_DD.Account)
							lo_Writer.WriteWhitespace(vbNewLine)
						End If

						If lo_DD.Calculation = cEnum.DDCalculation.Amount Then
							ls_List = "Amount"
						Else
							ls_List = "Percent"
						End If

						lo_Writer.WriteWhitespace(ls_L6)
						lo_Writer.WriteElementString("Calculation", ls_List)
						lo_Writer.WriteWhitespace(vbNewLine)

						If lo_DD.Rate = -1D Then
							ls_List = "Balance"
						Else
							ls_List = CStr(lo_DD.Rate)
						End If

						lo_Writer.WriteWhitespace(ls_L6)
						lo_Writer.WriteElementString("Rate", ls_List)
						lo_Writer.WriteWhitespace(vbNewLine)

						lo_Writer.WriteWhitespace(ls_L6)
						lo_Writer.WriteElementString("TransactionCode", CStr(CInt(lo_DD.TransactionCode)))
						lo_Writer.WriteWhitespace(vbNewLine)

						If lo_DD.IsActive = True Then
							ls_List = "true"
						Else
							ls_List = "false"
						End If

						lo_Writer.WriteWhitespace(ls_L6)
						lo_Writer.WriteElementString("IsActive", ls_List)
						lo_Writer.WriteWhitespace(vbNewLine)

						lo_Writer.WriteWhitespace(ls_L4)
						lo_Writer.WriteEndElement()
						lo_Writer.WriteWhitespace(vbNewLine)

					End If

				Next

			End If

			lo_Writer.WriteWhitespace(ls_L2)
			lo_Writer.WriteEndElement()

			lo_Writer.WriteWhitespace(vbNewLine)

		Next

		' Closes the root element after all Recipient elements are closed, then finishes the
		' document and releases the file.
		lo_Writer.WriteEndElement()
		lo_Writer.WriteWhitespace(vbNewLine)
		lo_Writer.WriteEndDocument()
		lo_Writer.Close()

		' The path variable is reused for the summary text because the file is already closed and
		' its path is not needed again.
		ls_FileSpec = "Export Complete." + vbNewLine + vbNewLine

		If li_Export = 0 Then

			ls_FileSpec = ls_FileSpec & "No data was exported."

		ElseIf li_Export = 1 Then

			ls_FileSpec = ls_FileSpec & "Data for one recipient was exported."

		Else

			ls_FileSpec = ls_FileSpec & "Data for " & li_Export & " recipients was exported."

		End If

		If li_Skip > 0 Then
			ls_FileSpec = ls_FileSpec & vbNewLine
			If li_Skip = 1 Then
				ls_FileSpec = ls_FileSpec & "One recipient was skipped because there was no social security number and no federal EIN."
			Else
				ls_FileSpec = ls_FileSpec & li_Skip & " recipients were skipped because there were no social security numbers and no federal EINs."
			End If
		End If

		MessageBox.Show(ls_FileSpec, "Export Form 1099 Recipient Data", MessageBoxButtons.OK, MessageBoxIcon.Information)

	End Sub

	''' <summary>
	''' Writes the name parts as four-space-indented elements in the order Prefix, FirstName,
	''' MiddleName, LastName, Suffix; empty parts are left out except LastName.
	''' </summary>
	Private Sub ExportName(ByVal ao_Writer As XmlTextWriter, ByVal ao_Name As cName)

		Dim ls_L4 As String

		ls_L4 = New String(" ", 4)

		If ao_Name.Prefix <> "" Then
			ao_Writer.WriteWhitespace(ls_L4)
			ao_Writer.WriteElementString("Prefix", ao_Name.Prefix)
			ao_Writer.WriteWhitespace(vbNewLine)
		End If

		If ao_Name.First <> "" Then
			ao_Writer.WriteWhitespace(ls_L4)
			ao_Writer.WriteElementString("FirstName", ao_Name.First)
			ao_Writer.WriteWhitespace(vbNewLine)
		End If

		If ao_Name.Middle <> "" Then
			ao_Writer.WriteWhitespace(ls_L4)
			ao_Writer.WriteElementString("MiddleName", ao_Name.Middle)
			ao_Writer.WriteWhitespace(vbNewLine)
		End If

		' LastName is written even when empty, so every exported record has a LastName element.
		ao_Writer.WriteWhitespace(ls_L4)
		ao_Writer.WriteElementString("LastName", ao_Name.Last)
		ao_Writer.WriteWhitespace(vbNewLine)

		If ao_Name.Suffix <> "" Then
			ao_Writer.WriteWhitespace(ls_L4)
			ao_Writer.WriteElementString("Suffix", ao_Name.Suffix)
			ao_Writer.WriteWhitespace(vbNewLine)
		End If

	End Sub

	''' <summary>
	''' Writes address parts as four-space-indented elements; empty street, city, state, postal code
	''' and country values are left out, while IncludeCountry is always written as "true" or
	''' "false".
	''' </summary>
	Private Sub ExportAddress(ByVal ao_Writer As XmlTextWriter, ByVal ao_Address As cAddress)

		Dim ls_L4 As String
		Dim ls_True As String

		ls_L4 = New String(" ", 4)

		If ao_Address.Street1 <> "" Then
			ao_Writer.WriteWhitespace(ls_L4)
			ao_Writer.WriteElementString("Street1", ao_Address.Street1)
			ao_Writer.WriteWhitespace(vbNewLine)
		End If

		If ao_Address.Street2 <> "" Then
			ao_Writer.WriteWhitespace(ls_L4)
			ao_Writer.WriteElementString("Street2", ao_Address.Street2)
			ao_Writer.WriteWhitespace(vbNewLine)
		End If

		If ao_Address.City <> "" Then
			ao_Writer.WriteWhitespace(ls_L4)
			ao_Writer.WriteElementString("City", ao_Address.City)
			ao_Writer.WriteWhitespace(vbNewLine)
		End If

		If ao_Address.State <> "" Then
			ao_Writer.WriteWhitespace(ls_L4)
			ao_Writer.WriteElementString("State", ao_Address.State)
			ao_Writer.WriteWhitespace(vbNewLine)
		End If

		If ao_Address.PostalCode <> "" Then
			ao_Writer.WriteWhitespace(ls_L4)
			ao_Writer.WriteElementString("PostalCode", ao_Address.PostalCode)
			ao_Writer.WriteWhitespace(vbNewLine)
		End If
		' IncludeCountry is written before Country and independently of it, so a false flag can
		' appear next to a filled Country element.
		If ao_Address.IncludeCountry = True Then
			ls_True = "true"
		Else
			ls_True = "false"
		End If

		ao_Writer.WriteWhitespace(ls_L4)
		ao_Writer.WriteElementString("IncludeCountry", ls_True)
		ao_Writer.WriteWhitespace(vbNewLine)

		If ao_Address.Country <> "" Then
			ao_Writer.WriteWhitespace(ls_L4)
			ao_Writer.WriteElementString("Country", ao_Address.Country)
			ao_Writer.WriteWhitespace(vbNewLine)
		End If

	End Sub

	''' <summary>
	''' The dialog receives the same mo_Ex that the export and view handlers read their settings
	''' from; the dialog is disposed explicitly because ShowDialog does not dispose a form when it
	''' closes.
	''' </summary>
	Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click

		Dim lf_Setup As frmEx_Employees_Setup

		lf_Setup = New frmEx_Employees_Setup(mo_Ex)
		lf_Setup.ShowDialog()
		lf_Setup.Dispose()

	End Sub

#End Region
#Region " Common UI functions "

	''' <summary>
	''' The Help button and the F1 handler both route through ShowHelp so help always comes from
	''' mo_Ex.
	''' </summary>
	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

		ShowHelp()

	End Sub

	''' <summary>
	''' Marking the event handled keeps the help request from passing on to the parent window after
	''' this form shows its own help.
	''' </summary>
	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

		hlpevent.Handled = True
		ShowHelp()

	End Sub

	''' <summary>
	''' Help content is chosen by mo_Ex, which was built with the identifier for the current program
	''' mode.
	''' </summary>
	Private Sub ShowHelp()

		mo_Ex.ShowHelp()

	End Sub

#End Region

End Class
