Imports System.Xml
Imports System.Data.OleDb
Imports RenbeTix.Support.cEnumR

Friend Class cRxRM_Billing
	Inherits cRxBase

	' ==================================================================================================
	' M E M B E R   V A R I A B L E S
	' ==================================================================================================
	Private Shared ms_Title As String = "Remote Data Billing Report"
	''' <summary>
	''' A Shared initializer runs once, when the class is first used. Later instances reuse this
	''' value rather than checking permission again.
	''' </summary>
	Private Shared mb_HasPermission As Boolean = (gu_Core.Permissions.Checked(Support.cEnumB.UserPermission.Payroll) = True)

	Public Sub New()
		MyBase.new()
		Me.be_Identifier = RpIdentifier.RemoteBilling
		Me.bs_Title = ms_Title
		Me.bb_HasPermission = mb_HasPermission
		Me.be_AllowableDates = Support.cEnumB.RpAllowableDates.Month_Incremental
		Me.be_DefaultDates = Support.cEnumB.RpDefaultDates.LastMonth
		Me.GetLayout()
	End Sub
	''' <summary>
	''' Lets callers read the title without creating the report.
	''' </summary>
	Public Shared Function GetTitle_FromChild() As String
		Return ms_Title
	End Function
	''' <summary>
	''' Lets callers read the permission without creating the report.
	''' </summary>
	Public Shared Function HasPermission_FromChild() As Boolean
		Return mb_HasPermission
	End Function
	''' <summary>
	''' Any period dialog result other than OK, including Retry, pops the form stack here.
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
				Me.Display()
			Else
				gu_Core.FormStack.Pop()
			End If
		End If
	End Sub
#Region "Event Handlers"
	' ==================================================================================================
	' E V E N T   H A N D L E R S
	' ==================================================================================================
	Private Sub DoPrint() Handles bf_Display.ClickPrint
		Me.PrintOnPaper()
	End Sub
#End Region
#Region "Report Writers"
	' ==================================================================================================
	' R E P O R T   W R I T E R S
	' ==================================================================================================
	Public Sub Generate()
		Dim ldr_Row As DataRow
		Dim ldst_Data As DataSet
		Dim ldec_LinePosition As Single
		Dim lx_Bill As XmlElement
		Dim lx_Page As XmlElement
		Dim lx_Element As XmlElement

		Dim lx_ReportData As XmlElement
		Dim la_RowCount As Integer
		Dim la_Page As Integer
		Dim la_Total As Integer = 0

		Me.Base_XML_Declaration()
		Me.Base_XML_Layout()
		Me.Base_XML_Company()
		Me.Base_XML_ReportPeriod()

		' get the report data
		lx_ReportData = bo_RpXML.CreateElement("ReportData")
		' Rows are filtered by the current user's customer number and the chosen period. Each row
		' needs BillDate, CoName, ItemType, ItemCount and IdPayment.
		ldst_Data = cRm.Service.Bill_GetListByCustomerNo(cRm.CurrentUser.CustomerNo, Me.bd_DateStart, Me.bd_DateEnd)

		' Without permission, no Page element is created and ReportData stays empty.
		If Me.bb_HasPermission = False Then
			' no data
			la_Page = 1
		Else

			la_Page = 1
			lx_Page = bo_RpXML.CreateElement("Page" & CStr(la_Page))

			ldec_LinePosition = Me.bo_Layout.StartPosition

			' for each element in the table,
			For Each ldr_Row In ldst_Data.Tables(0).Rows
				' create new bill
				lx_Bill = bo_RpXML.CreateElement("Bill")

				' Bill Date
				lx_Element = bo_RpXML.CreateElement("BillDate")
				lx_Element.InnerText = Format(CDate(ldr_Row.Item("BillDate")), gu_Core.Co.DateFormat)
				lx_Bill.AppendChild(lx_Element)

				' Company Name
				lx_Element = bo_RpXML.CreateElement("CoName")
				lx_Element.InnerText = CStr(ldr_Row.Item("CoName"))
				lx_Bill.AppendChild(lx_Element)

				' Item Type
				lx_Element = bo_RpXML.CreateElement("ItemType")
				lx_Element.InnerText = CStr(ldr_Row.Item("ItemType"))
				lx_Bill.AppendChild(lx_Element)

				' Item Count
				la_RowCount = CInt(ldr_Row.Item("ItemCount"))
				' la_Total is an Integer. A sum past Integer.MaxValue raises an OverflowException
				' under default checked arithmetic.
				la_Total = la_Total + la_RowCount
				lx_Element = bo_RpXML.CreateElement("ItemCount")
				lx_Element.InnerText = CStr(la_RowCount)
				lx_Bill.AppendChild(lx_Element)

				' Status
				lx_Element = bo_RpXML.CreateElement("Status")
				' IdPayment 0 means no payment is recorded. Any other value shows as Paid.
				If CInt(ldr_Row.Item("IdPayment")) = 0 Then
					lx_Element.InnerText = "Pending"
				Else
					lx_Element.InnerText = "Paid"
				End If
				lx_Bill.AppendChild(lx_Element)

				' now if we're ready 
				If ldec_LinePosition + bo_Layout.BodyY > bo_Layout.UsableHeight - 50 Then
					lx_ReportData.AppendChild(lx_Page)
					la_Page = la_Page + 1
					lx_Page = bo_RpXML.CreateElement("Page" & CStr(la_Page))
					lx_Page.AppendChild(lx_Bill)
					ldec_LinePosition = bo_Layout.StartPosition
				Else
					lx_Page.AppendChild(lx_Bill)
					ldec_LinePosition = ldec_LinePosition + bo_Layout.BodyY
				End If
			Next ldr_Row

			' setup the end totall
			lx_Bill = bo_RpXML.CreateElement("Bill")

			' Bill Date
			lx_Element = bo_RpXML.CreateElement("BillDate")
			' The total row uses the same child elements as a bill so the layout prints it the
			' same way. It has a fixed BillDate, ItemType "0", CoName "Total" and an empty Status.
			lx_Element.InnerText = Format(#1/1/1753#, "yyyy-MM-dd")
			lx_Bill.AppendChild(lx_Element)

			' Company Name
			lx_Element = bo_RpXML.CreateElement("CoName")
			lx_Element.InnerText = "Total"
			lx_Bill.AppendChild(lx_Element)

			' Item Type
			lx_Element = bo_RpXML.CreateElement("ItemType")
			lx_Element.InnerText = "0"
			lx_Bill.AppendChild(lx_Element)

			' Item Count
			lx_Element = bo_RpXML.CreateElement("ItemCount")
			lx_Element.InnerText = CStr(la_Total)
			lx_Bill.AppendChild(lx_Element)

			' Status
			lx_Element = bo_RpXML.CreateElement("Status")
			lx_Element.InnerText = ""
			lx_Bill.AppendChild(lx_Element)

			lx_Page.AppendChild(lx_Bill)

			lx_ReportData.AppendChild(lx_Page)
		End If

		bo_RpXML.DocumentElement.AppendChild(lx_ReportData)
		Me.bi_TotalPages = la_Page
	End Sub
#End Region
End Class
