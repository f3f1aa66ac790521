Imports System.Xml
Imports System.Data.OleDb
Imports RenbeTix.Support.cEnumR

''' <summary>
''' Totals income lines of payrolls whose pay date falls in the chosen period. The user needs the
''' Payroll permission. Dates step by day and default to the current month.
''' </summary>
Friend Class cRxPD_Totals
	Inherits cRxBase

	Public Sub New()
		MyBase.new()
		Me.be_Identifier = RpIdentifier.PayrollTotals
		Me.bs_Title = "Payroll Totals Report"
		Me.bb_HasPermission = (gu_Core.Permissions.Checked(Support.cEnumB.UserPermission.Payroll) = True)
		Me.be_AllowableDates = Support.cEnumB.RpAllowableDates.Day_Incremental
		Me.be_DefaultDates = Support.cEnumB.RpDefaultDates.CurrentMonth
		GetLayout()
	End Sub
	''' <summary>
	''' GenerateFinal runs after Generate and before Display, only when the period dialog returns
	''' OK.
	''' </summary>
	Public Sub Process()
		Dim li_Response As DialogResult

		' get the reporting period
		'    case Cancel bail back to formstack which opens the menu again
		'    case OK     continue processing
		'    case Retry  user set a custom date range; call again
		If Me.bb_HasPermission = False Then
			Me.GenerateNoPermission()
			Me.Display()
		Else
			li_Response = Me.Base_GetPeriod()
			If li_Response = DialogResult.OK Then
				Me.Generate()
				Me.GenerateFinal()
				Me.Display()
			Else
				gu_Core.FormStack.Pop()
			End If
		End If
	End Sub
#Region "Report Writers"
	' ==================================================================================================
	' R E P O R T   W R I T E R S
	' ==================================================================================================
	Public Sub Generate()
		Dim lu_Reader As OleDbDataReader
		Dim lu_Sql As OleDbCommand

		Dim ad_Amount As Decimal
		Dim ai_CoIncId As Integer
		Dim ad_HoursTotal As Decimal
		Dim ad_AmountTotal As Decimal
		Dim ad_AmountGrandTotal As Decimal
		Dim li_Page As Integer

		Dim lx_ReportData As XmlElement

		Me.Base_XML_Declaration()
		Me.Base_XML_Layout()
		Me.Base_XML_Company()
		Me.Base_XML_ReportPeriod()

		lx_ReportData = bo_RpXML.CreateElement("ReportData")

		If Me.bb_HasPermission = False Then
			' no data
			li_Page = 1
		Else
			' loop thru all of the records in the period
			ad_Amount = 0
			ai_CoIncId = 0
			ad_HoursTotal = 0
			ad_AmountTotal = 0
			ad_AmountGrandTotal = 0

			' -------------------------------------------------------------
			lu_Sql = gu_Core.Co.Cmd
			' Reads aPy rows with Status 1 and a PayDate between the start and end dates, ordered
			' by income list position. The dates are written year first with the invariant culture, and
			' gu_Core.DC is wrapped around each one.
			lu_Sql.CommandText = "SELECT aCoInc.Id, Title, aPyInc.Calculation, Hours, " & _
				"Amount FROM aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = " & _
				"aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy WHERE aPy.Status = " & CStr(1) & _
				" AND aPy.PayDate BETWEEN " & gu_Core.DC & Me.bd_DateStart.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & gu_Core.DC & _
				" AND " & gu_Core.DC & Me.bd_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & gu_Core.DC & " ORDER BY aCoInc.ListPosition;"
			lu_Reader = gu_Core.Co.Cmd.ExecuteReader
			lu_Reader.Close()

			li_Page = 1
		End If
		Me.bo_RpXML.DocumentElement.AppendChild(lx_ReportData)
		Me.bi_TotalPages = li_Page
	End Sub
	Public Sub GenerateFinal()
	End Sub
#End Region
End Class
