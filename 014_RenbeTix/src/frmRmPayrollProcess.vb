' Runs one remote payroll set, fetched by the id given to the constructor, and writes a report of
' what happened to each employee. The OK handler walks every Record node in the set's XML. For
' each one it either skips the employee or fills a new clsPy from the node's income, leave and
' deduction entries, calculates it and saves it. It then applies any client termination and adds
' an Employee element to a ReportData element, which is handed to cRxRM_PyProcess after the form
' closes. mb_PopMe is shared between the OK handler and the Closing handler and decides whether
' closing pops gu_Core.FormStack.
Imports System.Xml
Imports RenbeTix.Support

Public Class frmRmPayrollProcess
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Set id from the constructor, passed with the company name to cRm.Service.PySet_ProcessById
	''' when OK is clicked.
	''' </summary>
	Private mi_IdPySet As Integer
	''' <summary>
	''' Starts True so that any close pops the form stack; the OK path sets it False before closing.
	''' </summary>
	Private mb_PopMe As Boolean = True

#Region " Windows Form Designer generated code "

	''' <summary>
	''' The pay date and title are only shown in the text boxes; processing takes both from the set
	''' fetched by mi_IdPySet.
	''' </summary>
	Public Sub New(ByVal ai_IdPySet As Integer, ByVal as_PayDate As String, ByVal as_Title As String)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		mi_IdPySet = ai_IdPySet
		Me.txtPayDate.Text = as_PayDate
		Me.txtTitle.Text = as_Title

	End Sub

#End Region

	''' <summary>
	''' The stored setting picks the default radio button; whichever button is checked when OK is
	''' clicked decides whether existing records cause a skip.
	''' </summary>
	Private Sub frmRmPayrollProcess_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		If gu_Core.Co.GetSetting("Remote", "Skip on Existing Record", "1") = True Then
			Me.rdoSkipExisting.Checked = True
		Else
			Me.rdoDoubleExisting.Checked = True
		End If
	End Sub

	Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Dim li_IdEm As Integer
		Dim li_IdPyInc As Integer
		Dim li_IdPyLv As Integer
		Dim li_IdPyDed As Integer
		Dim li_IdDp As Integer
		Dim lu_Py As clsPy
		Dim lu_PyInc As clsPyInc
		Dim lu_PyDed As clsPyDed
		Dim lu_PyLv As clsPyLv
		Dim lu_Em As clsEm
		Dim lu_Pset As RenbeTix.VELRIVIK.cPySet
		Dim lu_RmP As cRxRM_PyProcess
		Dim ls_Result As String
		Dim ls_NodeName As String
		Dim ld_PayDate As Date
		Dim ld_Begin As Date
		Dim ld_End As Date
		Dim lb_FndPyInc As Boolean
		Dim lb_FndPyDed As Boolean
		Dim lb_FndPyLv As Boolean
		Dim lb_DeptInclude As Boolean
		Dim lb_ZeroNetPay As Boolean
		Dim lb_NegNetPay As Boolean
		Dim lb_SkipExisting As Boolean
		Dim lk_XmlDoc As System.Xml.XmlDocument
		Dim lk_PrimaryNode As XmlNode
		Dim lk_IncomeNode As XmlNode
		Dim lk_LeaveNode As XmlNode
		Dim lk_DeductionNode As XmlNode
		Dim lk_ReportDataElement As XmlElement
		Dim lk_EmployeeElement As XmlElement
		Dim lk_Element As XmlElement
		Dim ls_Test As String

		Cursor.Current = Cursors.WaitCursor

		' An empty setting becomes "1" because CBool of an empty string throws; CBool("1") is
		' True, so zero net pay is allowed by default.
		ls_Test = go_Company.GetSetting("Settings", "Zero Net Pay", "True")
		If ls_Test = "" Then ls_Test = "1"
		lb_ZeroNetPay = CBool(ls_Test)

		' Here an empty setting becomes "0", so negative net pay is refused unless the setting
		' says otherwise.
		ls_Test = go_Company.GetSetting("Settings", "Negative Net Pay", "False")
		If ls_Test = "" Then ls_Test = "0"
		lb_NegNetPay = CBool(ls_Test)

		lb_SkipExisting = Me.rdoSkipExisting.Checked

		lk_XmlDoc = New System.Xml.XmlDocument
		lk_ReportDataElement = lk_XmlDoc.CreateElement("ReportData")

		' The set supplies the pay date, the title and PyDoc, the XML that holds the records and
		' options.
		lu_Pset = cRm.Service.PySet_ProcessById(mi_IdPySet, gu_Core.Co.Name)

		ld_PayDate = lu_Pset.PayDate
		lk_Element = lk_XmlDoc.CreateElement("PayDate")
		lk_Element.InnerText = Format$(ld_PayDate, "yyyy-MM-dd")
		lk_ReportDataElement.AppendChild(lk_Element)

		lk_Element = lk_XmlDoc.CreateElement("Title")
		lk_Element.InnerText = lu_Pset.Title
		lk_ReportDataElement.AppendChild(lk_Element)

		Dim li_Processed As Integer = 0
		' Uses the same XPath as the loop below, so the progress total matches the number of
		' iterations.
		Dim li_ToBeProcessed As Integer = lu_Pset.PyDoc.SelectNodes("//PayrollRecords/Record").Count
		' The option's text is converted implicitly to Boolean and decides whether each record's
		' IdDp is read at all.
		lb_DeptInclude = lu_Pset.PyDoc.SelectSingleNode("//Options/IncludeDepartments").InnerText

		fMain.ProgressStart("Processing Data", li_ToBeProcessed)
		' Each record yields one Employee element holding Name, at most one Result and one Notes
		' element, in that order.
		For Each lk_PrimaryNode In lu_Pset.PyDoc.SelectNodes("//PayrollRecords/Record")
			li_Processed += 1
			fMain.ProgressUpdate(li_Processed, "")

			' Collects this record's messages, joined by CRLF, and is reset for every record.
			ls_Result = ""
			li_IdEm = lk_PrimaryNode.SelectSingleNode("IdEm").InnerText
			lk_EmployeeElement = lk_XmlDoc.CreateElement("Employee")

			lk_Element = lk_XmlDoc.CreateElement("Name")
			lk_Element.InnerText = lk_PrimaryNode.SelectSingleNode("Name").InnerText
			lk_EmployeeElement.AppendChild(lk_Element)

			' Check to see if we have to skip this record
			If CBool(lk_PrimaryNode.SelectSingleNode("Skip").InnerText) = True Then
				lk_Element = lk_XmlDoc.CreateElement("Result")
				lk_Element.InnerText = "Skipped (The client elected not to pay this employee)"
				lk_EmployeeElement.AppendChild(lk_Element)
			ElseIf clsEm.GetStatus(li_IdEm) <> RenbeTix.Support.cEnum.Status.Active Then
				lk_Element = lk_XmlDoc.CreateElement("Result")
				lk_Element.InnerText = "Skipped (This is not an active employee)"
				lk_EmployeeElement.AppendChild(lk_Element)
			ElseIf lb_SkipExisting = True AndAlso CheckExisting(li_IdEm, ld_PayDate) = True Then
				lk_Element = lk_XmlDoc.CreateElement("Result")
				lk_Element.InnerText = "Skipped (A payroll record for this pay date already exists)"
				lk_EmployeeElement.AppendChild(lk_Element)
			Else
				' If it got this far, lets process the record.
				ld_Begin = lk_PrimaryNode.SelectSingleNode("BeginDate").InnerText
				ld_End = lk_PrimaryNode.SelectSingleNode("EndDate").InnerText
				' Uses the set's pay date with the record's own begin and end dates; only entries
				' already in IncAL, LvAL and DedAL receive values below.
				lu_Py = New clsPy(ld_PayDate, ld_Begin, ld_End, li_IdEm)
				' If allowed and section exists, include department
				If lb_DeptInclude = True Then
					' The department is assigned only if it is still active; otherwise lu_Py keeps
					' whatever IdDp it had after construction and a message is added.
					li_IdDp = lk_PrimaryNode.SelectSingleNode("IdDp").InnerText

					If clsCoJob.GetStatus(li_IdDp, RenbeTix.Support.cEnum.JobType.Department) = RenbeTix.Support.cEnum.Status.Active Then
						lu_Py.IdDp = lk_PrimaryNode.SelectSingleNode("IdDp").InnerText
					Else
						If ls_Result.Length > 0 Then ls_Result &= vbCrLf
						ls_Result &= "The department specified by the client is no longer in the list of departments"
					End If
				End If

				' Income nodes
				For Each lk_IncomeNode In lk_PrimaryNode.SelectNodes("Inc")
					lb_FndPyInc = False
					li_IdPyInc = lk_IncomeNode.SelectSingleNode("IdCoInc").InnerText
                    ' The first IncAL entry whose IdCoInc matches takes the node's values. Amount,
                    ' Difference and PEO calculations take Amount; any other takes Hours and Rate.
                    ' For example, Hours 40 and Rate 12 go onto a matching hourly entry.
                    For Each lu_PyInc In lu_Py.IncAL
                        With lu_PyInc
                            If li_IdPyInc = lu_PyInc.IdCoInc Then
                                lb_FndPyInc = True
                                Select Case lu_PyInc.Calculation
                                    Case cEnum.IncCalculation.Amount, cEnum.IncCalculation.Difference, cEnum.IncCalculation.PEO
                                        .Amount = lk_IncomeNode.SelectSingleNode("Amount").InnerText
                                    Case Else
                                        .Hours = lk_IncomeNode.SelectSingleNode("Hours").InnerText
                                        .Rate = lk_IncomeNode.SelectSingleNode("Rate").InnerText
                                End Select
                                Exit For
                            End If
                        End With
                    Next

					' Any income node with no matching entry adds an "Income Ignored" line with
					' the node's Title.
					If lb_FndPyInc = False Then
						ls_NodeName = lk_IncomeNode.SelectSingleNode("Title").InnerText
						If ls_Result.Length > 0 Then ls_Result &= vbCrLf
						ls_Result &= "Income Ignored: " & ls_NodeName & " is not in this employee's setup"
					End If
				Next lk_IncomeNode

				' Leave nodes
				For Each lk_LeaveNode In lk_PrimaryNode.SelectNodes("Lv")
					lb_FndPyLv = False
					li_IdPyLv = lk_LeaveNode.SelectSingleNode("IdCoLv").InnerText
                    ' UseEarn "1" fills only an Amount-type entry, and "2" fills an Accrual-type
                    ' entry, which also takes the begin and end dates. An id match with the other
                    ' UseEarn type sets nothing, adds no "Ignored" line and lets the search
                    ' continue.
                    For Each lu_PyLv In lu_Py.LvAL
                        With lu_PyLv
                            If li_IdPyLv = lu_PyLv.IdCoLv Then
                                lb_FndPyLv = True
                                If lk_LeaveNode.SelectSingleNode("UseEarn").InnerText = "1" And _
                                        lu_PyLv.UseEarn = cEnum.LvUseEarn.Amount Then
                                    .Calculation = lk_LeaveNode.SelectSingleNode("Calculation").InnerText
                                    .Amount = lk_LeaveNode.SelectSingleNode("Amount").InnerText
                                    Exit For
                                ElseIf lk_LeaveNode.SelectSingleNode("UseEarn").InnerText = "2" And _
                                        lu_PyLv.UseEarn = cEnum.LvUseEarn.Accrual Then
                                    .BeginDate = lk_LeaveNode.SelectSingleNode("BeginDate").InnerText
                                    .EndDate = lk_LeaveNode.SelectSingleNode("EndDate").InnerText
                                    .Calculation = lk_LeaveNode.SelectSingleNode("Calculation").InnerText
                                    .Amount = lk_LeaveNode.SelectSingleNode("Amount").InnerText
                                    Exit For
                                End If
                            End If
                        End With
                    Next

					If lb_FndPyLv = False Then
						ls_NodeName = lk_LeaveNode.SelectSingleNode("Title").InnerText
						If ls_Result.Length > 0 Then ls_Result &= vbCrLf
						ls_Result &= "Leave Ignored: " & ls_NodeName & " is not in this employee's setup"
					End If
				Next lk_LeaveNode

				' Deduction nodes
				For Each lk_DeductionNode In lk_PrimaryNode.SelectNodes("Ded")
					lb_FndPyDed = False
					li_IdPyDed = lk_DeductionNode.SelectSingleNode("IdCoDed").InnerText
                    ' A deduction only takes Amount, on the first entry with the same IdCoDed.
                    For Each lu_PyDed In lu_Py.DedAL
                        If li_IdPyDed = lu_PyDed.IdCoDed Then
                            lb_FndPyDed = True
                            lu_PyDed.Amount = lk_DeductionNode.SelectSingleNode("Amount").InnerText
                            Exit For
                        End If
                    Next

					If lb_FndPyDed = False Then
						ls_NodeName = lk_DeductionNode.SelectSingleNode("Title").InnerText
						If ls_Result.Length > 0 Then ls_Result &= vbCrLf
						ls_Result &= "Deduction Ignored: " & ls_NodeName & " is not in this employee's setup"
					End If
				Next lk_DeductionNode

				' Only records that pass the net pay checks are saved. For example, a net pay of 0
				' with Zero Net Pay off is skipped, while 1234.5 is saved and reported as "Net
				' Pay: 1234.50".
				lu_Py.Calculate(True)
				If lu_Py.NetPay = 0 And lb_ZeroNetPay = False Then
					lk_Element = lk_XmlDoc.CreateElement("Result")
					lk_Element.InnerText = "Skipped (The net pay would have been zero)"
					lk_EmployeeElement.AppendChild(lk_Element)
				ElseIf lu_Py.NetPay < 0 And lb_NegNetPay = False Then
					lk_Element = lk_XmlDoc.CreateElement("Result")
					lk_Element.InnerText = "Skipped (The net pay would have been negative)"
					lk_EmployeeElement.AppendChild(lk_Element)
				Else
					lu_Py.Save()
					lk_Element = lk_XmlDoc.CreateElement("Result")
					lk_Element.InnerText = "Net Pay: " & Format(lu_Py.NetPay, "0.00")
					lk_EmployeeElement.AppendChild(lk_Element)
				End If

			End If

			' Runs whether pay was saved or skipped; AndAlso avoids the status lookup when the
			' Terminate flag is false, and deleted employees are left untouched.
			If CBool(lk_PrimaryNode.SelectSingleNode("Terminate").InnerText) = True AndAlso _
				clsEm.GetStatus(li_IdEm) <> RenbeTix.Support.cEnum.Status.Deleted Then
				lu_Em = New clsEm(li_IdEm, True)
				lu_Em.IsTerminated = True
				lu_Em.DateTerminated = CDate(lk_PrimaryNode.SelectSingleNode("TermDate").InnerText)
				lu_Em.TerminationReason = lk_PrimaryNode.SelectSingleNode("TermReason").InnerText
				lu_Em.Status = RenbeTix.Support.cEnum.Status.Terminated
				lu_Em.Save()
				' Appended after any earlier messages; the trailing line break puts any client note
				' on the next line.
				If ls_Result.Length > 0 Then ls_Result &= vbCrLf
				ls_Result &= "Terminated: (This employee was terminated by the client)" & vbCrLf
			End If

			' The client note is appended to the collected messages. A CRLF is added only when the
			' messages are non-empty and don't already end with one, so the note follows a
			' termination line without a blank line.
			lk_Element = lk_XmlDoc.CreateElement("Notes")
			If lk_PrimaryNode.SelectSingleNode("Notes").InnerText.Trim().Length > 0 Then
				If ls_Result.Length > 0 AndAlso Not ls_Result.EndsWith(vbCrLf) Then ls_Result &= vbCrLf
				lk_Element.InnerText = ls_Result & "Note: " & lk_PrimaryNode.SelectSingleNode("Notes").InnerText
			Else
				lk_Element.InnerText = ls_Result
			End If
			lk_EmployeeElement.AppendChild(lk_Element)

			lk_ReportDataElement.AppendChild(lk_EmployeeElement)
		Next

		fMain.ProgressEnd()
		Cursor.Current = Cursors.Default()

		' Clearing mb_PopMe first stops the Closing handler from popping the form stack on this
		' path; the report is built only after the form has closed.
		mb_PopMe = False
		Me.Close()

		lu_RmP = New cRxRM_PyProcess(lk_ReportDataElement)
		lu_RmP.Process()

	End Sub

	''' <summary>
	''' Counts aPy rows with this employee, pay date and Active status, and returns True for any
	''' count above zero; rows with another status never cause a skip.
	''' </summary>
	Private Function CheckExisting(ByVal ai_IdEm As Integer, ByVal ad_PayDate As Date) As Boolean
		gu_Core.Co.Cmd.CommandText = _
			"SELECT COUNT(*) FROM aPy WHERE IdEm = " & ai_IdEm & " AND PayDate = " & DTCHAR & ad_PayDate & DTCHAR & _
			" AND Status = " & RenbeTix.Support.cEnum.Status.Active
		If CInt(gu_Core.Co.Cmd.ExecuteScalar) > 0 Then
			Return True
		Else
			Return False
		End If
	End Function

	''' <summary>
	''' Cancel and a plain window close reach here with mb_PopMe True and pop the stack; the OK path
	''' does not.
	''' </summary>
	Private Sub frmRmPayrollProcess_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		If mb_PopMe = True Then
			gu_Core.FormStack.Pop()
		End If
	End Sub

	''' <summary>
	''' Sets the flag explicitly so Close pops the stack through the Closing handler.
	''' </summary>
	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		mb_PopMe = True
		Me.Close()
	End Sub

End Class
