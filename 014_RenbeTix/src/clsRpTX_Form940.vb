' Builds and prints an employer's annual federal unemployment return in two layouts, a full form
' with a per-state credit table and a short single-page form. Generate runs the database queries
' and fills the shared totals and the per-state rows in mo_StateDataAL. Generate_Final turns those
' figures into tax, credit, balance and quarter amounts and sets the page count on the controller.
' The print handlers then read only those shared fields, so the calls must come in that order and
' again after any data change. GetSetting supplies the answers, options and designee details that
' steer both the figures and what is drawn.
Option Strict Off
Option Explicit On 


Imports RenbeTix.Forms.clsForm940
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnumR
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cGenB
Imports RenbeTix.clsRpSupport
Imports System.Drawing.Printing

Public Class clsRpTX_Form940
	''' <summary>
	''' One row of the state table; fields a through i are printed left to right as its columns.
	''' Generate fills a, b, c, d, e and i, while f, g and h are filled by Generate_Final, and only
	''' for the full form.
	''' </summary>
	Public Structure StateDataType
		Dim IdCoDed As Integer
		Dim IdCoDpoLine As Integer
		Dim aName As String
		Dim bNumber As String
		Dim cTaxable As Decimal
		Dim dFrom As Date
		Dim dTo As Date
		Dim eRate As Decimal
		Dim fAt54 As Decimal
		Dim gAtRate As Decimal
		Dim hCredit As Decimal
		Dim iPaid As Decimal
	End Structure

	''' <summary>
	''' Percentage rate read from the federal unemployment deduction (Rate0), later divided by 100
	''' to tax wages.
	''' </summary>
	Private Shared mc_Rate As Decimal
	''' <summary>
	''' Line A, B1 and B2 values for the short form; they are set only when Generate_Final runs for
	''' a short-form identifier.
	''' </summary>
	Public Shared mc_LineA_EZ As Decimal
	Public Shared ms_LineB1_EZ As String
	Public Shared ms_LineB2_EZ As String

	''' <summary>
	''' True when the exempt explanation is longer than 85 characters; it adds a page and replaces
	''' the on-form text with "See Attachment".
	''' </summary>
	Public Shared mb_Attachment As Boolean
	Public Shared mc_TotalPayments As Decimal
	Public Shared mc_ExemptPayments As Decimal
	Public Shared mc_Over7000 As Decimal
	Public Shared mc_Sum2and3 As Decimal
	Public Shared mc_TaxableWages As Decimal
	Public Shared mc_NYWages As Decimal
	Public Shared mc_NYAdditional As Decimal
	Public Shared mc_FUTATax As Decimal
	Public Shared mc_DepositTotal As Decimal
	Public Shared mc_BalanceDue As Decimal
	Public Shared mc_Overpayment As Decimal
	Public Shared mc_GrossFUTA As Decimal
	Public Shared mc_MaxCredit As Decimal
	Public Shared mc_TotalColH As Decimal
	Public Shared mc_TotalColI As Decimal
	Public Shared mc_TotalTentative As Decimal
	Public Shared mc_Credit As Decimal
	Public Shared mc_CreditAllowable As Decimal
	
	''' <summary>
	''' Index 0 to 3 are calendar quarters; QuarterPot holds federal taxable wages by pay-date
	''' quarter and QuarterAmount the tax that is printed for each quarter.
	''' </summary>
	Public Shared mc_QuarterAmount(3) As Decimal
	Public Shared mc_QuarterPot(3) As Decimal

	''' <summary>
	''' Holds boxed StateDataType values; because the structure is a value type, each change must be
	''' written back into the list by index.
	''' </summary>
	Public Shared mo_StateDataAL As New ArrayList

	''' <summary>
	''' Shows the setup dialog modally and returns True only when it is closed with OK.
	''' </summary>
	Public Shared Function Setup() As Boolean
		Dim lo_Setup As New frmRpTX_Form940_Setup(go_RpController.Identifier)
		lo_Setup.ShowDialog()
		If lo_Setup.DialogResult = Windows.Forms.DialogResult.OK Then Return True
		Return False
	End Function

	''' <summary>
	''' Reads company-level settings for this report, each with its own default, and returns Nothing
	''' for any name not in the list.
	''' </summary>
	Public Shared Function GetSetting(ByVal as_Setting As String) As String

		Select Case as_Setting
			Case "Question A" : Return go_Company.GetSetting("Report:TX_Form940", "Question A", "Yes")
			Case "Question B" : Return go_Company.GetSetting("Report:TX_Form940", "Question B", "Yes")
			Case "Question C" : Return go_Company.GetSetting("Report:TX_Form940", "Question C", "Yes")
			Case "Question D" : Return go_Company.GetSetting("Report:TX_Form940", "Question D", "No")
			Case "Id State" : Return go_Company.GetSetting("Report:TX_Form940", "Id State", "1")
			Case "Overpayment Option" : Return go_Company.GetSetting("Report:TX_Form940", "Overpayment Option", "Apply to Next Return")
			Case "Print Company Name" : Return go_Company.GetSetting("Report:TX_Form940", "Print Company Name", "Yes")
			Case "Include Voucher" : Return go_Company.GetSetting("Report:TX_Form940", "Include Voucher", "No")
			Case "Fill-in Voucher" : Return go_Company.GetSetting("Report:TX_Form940", "Fill-in Voucher", "No")
			Case "Balance on Voucher" : Return go_Company.GetSetting("Report:TX_Form940", "Balance on Voucher", "No")
			Case "Print Designee"
				' When the company has no value of its own, the default follows the program-wide
				' "Use Common Designee" flag, where "0" gives "No".
				Return go_Company.GetSetting("Report:TX_Form940", "Print Designee", IIf(CBool(go_Program.GetSetting("Reports", "Use Common Designee", "0")), "Yes", "No"))
			Case "Use Common Designee"
				Return go_Company.GetSetting("Report:TX_Form940", "Use Common Designee", IIf(CBool(go_Program.GetSetting("Reports", "Use Common Designee", "0")), "Yes", "No"))
			Case "Designee Name"
				' When the common designee is in use, the name, phone and PIN come from the
				' program-wide "Reports" settings rather than the company's own.
				If go_Company.GetSetting("Report:TX_Form940", "Use Common Designee", IIf(CBool(go_Program.GetSetting("Reports", "Use Common Designee", "0")), "Yes", "No")) = "Yes" Then
					Return go_Program.GetSetting("Reports", "3rd Party Name", "")
				Else
					Return go_Company.GetSetting("Report:TX_Form940", "Designee Name", "")
				End If
			Case "Designee Phone"
				If go_Company.GetSetting("Report:TX_Form940", "Use Common Designee", IIf(CBool(go_Program.GetSetting("Reports", "Use Common Designee", "0")), "Yes", "No")) = "Yes" Then
					Return go_Program.GetSetting("Reports", "3rd Party Phone", "")
				Else
					Return go_Company.GetSetting("Report:TX_Form940", "Designee Phone", "")
				End If
			Case "Designee PIN"
				If go_Company.GetSetting("Report:TX_Form940", "Use Common Designee", IIf(CBool(go_Program.GetSetting("Reports", "Use Common Designee", "0")), "Yes", "No")) = "Yes" Then
					Return go_Program.GetSetting("Reports", "3rd Party PIN", "")
				Else
					Return go_Company.GetSetting("Report:TX_Form940", "Designee PIN", "")
				End If
			' Read with GetMemo rather than GetSetting, so the text can be longer and may contain
			' line breaks.
			Case "Exempt Explanation" : Return go_Company.GetMemo("Report:TX_Form940", "Exempt Explanation", "")
			Case "No Future" : Return go_Company.GetSetting("Report:TX_Form940", "No Future", "No")
			Case "Amended" : Return go_Company.GetSetting("Report:TX_Form940", "Amended", "No")

		End Select

	End Function

	''' <summary>
	''' Collects every raw figure for the return from the company database into the shared fields
	''' and the state list. It must run before Generate_Final, which does the arithmetic on these
	''' values.
	''' </summary>
	Public Shared Sub Generate()
		Dim ll_CoDedId As Int32
		Dim lo_StateData As StateDataType
		Dim lo_Cmd As OleDb.OleDbCommand
		Dim lo_Dad As OleDb.OleDbDataAdapter
		Dim lo_Rdr As OleDb.OleDbDataReader
		Dim li_Loop As Integer
		Dim lc_Rate As Decimal
		Dim lb_HasRecord As Boolean
		Dim lc_SUIRate As Decimal
		Dim lc_NYW As Decimal
		Dim la_Rates(3) As Decimal
		
		Cursor.Current = Cursors.WaitCursor

		' Without permission the routine leaves at once with PermissionOK False, and the print
		' handlers then draw only a no-permission page.
		If go_Permissions.Checked(UserPermission.FORMS) Then
			go_RpController.PermissionOK = True
		Else
			go_RpController.EnableSetupButton = False
			go_RpController.PermissionOK = False
			Exit Sub
		End If

		' The totals accumulate with +=, so they are cleared first to keep a second run from
		' adding onto the first.
		mc_Rate = 0D
		mc_TotalPayments = 0D
		mc_ExemptPayments = 0D
		mc_Over7000 = 0D
		mc_Sum2and3 = 0D
		mc_TaxableWages = 0D
		mc_FUTATax = 0D
		mc_DepositTotal = 0D
		mc_BalanceDue = 0D
		mc_Overpayment = 0D
		mc_TotalColH = 0D
		mc_TotalColI = 0D
		' ReDim without Preserve gives fresh zeroed arrays of four quarters.
		ReDim mc_QuarterAmount(3)
		ReDim mc_QuarterPot(3)

		lo_Cmd = New OleDb.OleDbCommand
		lo_Cmd.Connection = go_Company.Connection

		' If several deduction rows match, the last row read wins; if none match, the deduction Id
		' stays 0 and the rate stays 0.
		lo_Cmd.CommandText = "SELECT Id, Rate0, Wagebase FROM aCoDed WHERE Anchor = " & cEnum.CoDedAnchor.FUI
		lo_Rdr = lo_Cmd.ExecuteReader
		Do While lo_Rdr.Read
			ll_CoDedId = lo_Rdr("Id")
			mc_Rate = lo_Rdr("Rate0")
			lc_SUIRate = lo_Rdr("Wagebase")
		Loop
		lo_Rdr.Close()

		mc_NYWages = 0D
		' Finds the New York state unemployment deduction; when it exists, its Id is used below to
		' cap the New York wages for each pay.
		lo_Cmd.CommandText = "SELECT Id FROM aCoDed WHERE Anchor = " & CoDedAnchor.SUI_TX & " AND TaxState = 'NY'"
		Dim NY_CoDedId As Integer
		If IsDBNull(lo_Cmd.ExecuteScalar()) Then NY_CoDedId = 0 Else NY_CoDedId = lo_Cmd.ExecuteScalar()

		' Total payments come from income lines of computed pays that carry the federal
		' unemployment deduction, and each pay is joined to that one deduction row.
		lo_Cmd.CommandText = "SELECT aPyInc.Amount, aPyInc.Flags, aCoInc.ReportCode " & _
				"FROM (aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy) " & _
				"INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
				"WHERE aPy.Status = " & cEnum.PyStatus.COMPUTED & " AND aPyDed.IdCoDed = " & ll_CoDedId
		lo_Rdr = lo_Cmd.ExecuteReader
		Do While lo_Rdr.Read
			' Income lines whose ReportCode has bit 32 set are left out of total payments.
			If (CInt(lo_Rdr("ReportCode")) And 32) <> 32 Then mc_TotalPayments += lo_Rdr("Amount")
			' Income lines whose Flags pass BitCheck against the federal deduction Id are added to
			' the over-limit figure; the deduction pass below subtracts from it.
			If BitCheck(lo_Rdr("Flags"), ll_CoDedId) Then mc_Over7000 += lo_Rdr("Amount")
		Loop
		lo_Rdr.Close()

		' Loads every deduction line of every computed pay into a DataTable, which frees the
		' command for the nested New York query inside the loop.
		lo_Cmd.CommandText = "SELECT aPy.Id AS IDPy, aPy.Paydate, aPyDed.Pot, aPyDed.Amount, aPyDed.Flags, aCoDed.Id " & _
				"FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy " & _
				"WHERE aPy.Status = " & cEnum.PyStatus.COMPUTED

		lo_Dad = New OleDb.OleDbDataAdapter
		lo_Dad.SelectCommand = lo_Cmd
		Dim lo_Dt As New DataTable
		lo_Dad.Fill(lo_Dt)
		For Each lo_Dr As DataRow In lo_Dt.Rows

			' Only rows for the federal unemployment deduction add to taxable wages and to the
			' quarter buckets.
			If lo_Dr("Id") = ll_CoDedId Then
				mc_TaxableWages += (lo_Dr("Pot"))
				' For each pay, New York wages add whichever is smaller, the New York deduction's
				' Pot or the federal Pot; for example 9,000 against 7,000 adds 7,000.
				If NY_CoDedId Then
					lo_Cmd.CommandText = "SELECT aPyDed.Pot FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id=aPyDed.IdCoDed) ON aPy.Id=aPyDed.IdPy WHERE (((aPy.Id)=" & CStr(lo_Dr("IDPy")) & ") AND ((aPyDed.IdCoDed)=" & NY_CoDedId & ") AND ((aCoDed.TaxState)='NY'))"

					If Not IsDBNull(lo_Cmd.ExecuteScalar) Then
						lc_NYW = lo_Cmd.ExecuteScalar()
						If lc_NYW <= lo_Dr("Pot") Then
							mc_NYWages += lc_NYW
						Else
							mc_NYWages += lo_Dr("Pot")
						End If
					End If
				End If

				' Quarters outside 0 to 2 all fall into the fourth bucket.
				Select Case cGen.Quarter(lo_Dr("PayDate"))
					Case 0 : mc_QuarterPot(0) += lo_Dr("Pot")
					Case 1 : mc_QuarterPot(1) += lo_Dr("Pot")
					Case 2 : mc_QuarterPot(2) += lo_Dr("Pot")
					Case Else : mc_QuarterPot(3) += lo_Dr("Pot")
				End Select

			End If

			' Deduction lines whose Flags pass BitCheck against the federal deduction Id reduce
			' the over-limit figure, whatever deduction the line belongs to.
			If BitCheck(lo_Dr("Flags"), ll_CoDedId) Then mc_Over7000 -= lo_Dr("Amount")

		Next
		' Taxable wages are taken off as well and the result is kept at zero or above; for example
		' 50,000 of flagged income less 0 of flagged deductions less 35,000 taxable leaves 15,000.
		mc_Over7000 -= mc_TaxableWages
		If mc_Over7000 < 0 Then mc_Over7000 = 0

		' The state list is rebuilt from empty on each run.
		mo_StateDataAL.Clear()
		' Each active state unemployment deduction, in abbreviation order, gives one or more rows,
		' one for each run of quarters with the same rate.
		lo_Cmd.CommandText = "SELECT Id, TaxState, Rate0, Rate1, Rate2, Rate3, IdCoDpoLine " & _
				"FROM aCoDed " & _
				"WHERE aCoDed.Anchor = " & cEnum.CoDedAnchor.SUI_TX & " AND aCoDed.Status = " & CoDedState.ACTIVE & " ORDER BY Abbreviation"
		lo_Rdr = lo_Cmd.ExecuteReader
		Do While lo_Rdr.Read
			' The sentinel -1 makes the first quarter always start a new row.
			lc_Rate = -1
			lb_HasRecord = False

			la_Rates(0) = lo_Rdr("Rate0")
			la_Rates(1) = lo_Rdr("Rate1")
			la_Rates(2) = lo_Rdr("Rate2")
			la_Rates(3) = lo_Rdr("Rate3")

			' Consecutive quarters with equal rates are merged; for example rates 2.7, 2.7, 3.1,
			' 3.1 give one row for quarters 1 and 2 at 2.7 and another for quarters 3 and 4 at
			' 3.1.
			For li_Loop = 0 To 3
				If la_Rates(li_Loop) <> lc_Rate Then

					' A rate change closes the row already being built before a new one begins.
					If lb_HasRecord Then mo_StateDataAL.Add(lo_StateData)

					' Setting the structure to Nothing resets all its fields to defaults so
					' nothing carries over from the previous row.
					lo_StateData = Nothing
					With lo_StateData
						.IdCoDed = lo_Rdr("Id")
						.IdCoDpoLine = lo_Rdr("IdCoDpoLine")
						Dim lsTaxState As String = lo_Rdr("Taxstate")
						.aName = lsTaxState
						.dFrom = FirstDateOfQuarter(li_Loop)
						.dTo = LastDateOfQuarter(li_Loop)
						.eRate = la_Rates(li_Loop)
					End With
					lc_Rate = la_Rates(li_Loop)
					lb_HasRecord = True
				Else
					' An equal rate only stretches the current row's end date to the end of this
					' quarter.
					lo_StateData.dTo = LastDateOfQuarter(li_Loop)
				End If
			Next li_Loop

			' The last row still open for this deduction is added once its four quarters are done.
			mo_StateDataAL.Add(lo_StateData)
		Loop
		lo_Rdr.Close()

		' Second pass: each state row gets its account number, taxable wages and payments for its
		' own quarter span.
		For li_Loop = 0 To mo_StateDataAL.Count - 1
			lo_StateData = mo_StateDataAL(li_Loop)
			lo_StateData.bNumber = New clsCoState(lo_StateData.aName).AccountUI

			' Taxable wages are the Pot sum of this deduction over computed pays whose pay date
			' falls within the row's dates; an empty sum gives DBNull and becomes 0.
			lo_Cmd.CommandText = "SELECT SUM(Pot) AS Total FROM aPy " & _
					"INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
					"WHERE aPyDed.IdCoDed = " & lo_StateData.IdCoDed & " AND aPy.Status = " & PyStatus.COMPUTED & _
					" AND PayDate BETWEEN " & DTCHAR & lo_StateData.dFrom & DTCHAR & " AND " & DTCHAR & lo_StateData.dTo & DTCHAR

			If IsDBNull(lo_Cmd.ExecuteScalar) = True Then
				lo_StateData.cTaxable = 0
			Else
				lo_StateData.cTaxable = lo_Cmd.ExecuteScalar
			End If

			' Payments are summed for payment lines applied to liability for any state
			' unemployment deduction of the same state, filtered by QuarterApply across the row's
			' quarter span.
			lo_Cmd.CommandText = "SELECT SUM(Amount) AS Total " & _
					"FROM (aPmt INNER JOIN (aCoDpoLine INNER JOIN aPmtLine ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine) ON aPmt.Id = aPmtLine.IdPmt) " & _
					"INNER JOIN aCoDed ON aCoDpoLine.Id = aCoDed.IdCoDpoLine " & _
					"WHERE aPmt.Status = " & PmtStatus.COMPUTED & " AND aCoDed.Anchor = " & cEnum.CoDedAnchor.SUI_TX & _
					" AND aCoDed.TaxState = ?" & _
					" AND aPmtLine.ApplyToLiability <> 0" & _
					" AND (aPmt.QuarterApply BETWEEN " & cGen.Quarter(lo_StateData.dFrom) & " AND " & cGen.Quarter(lo_StateData.dTo) & ")"
			' The OleDb placeholder ? is positional, so the list is cleared and the state value is
			' added as the only parameter.
			lo_Cmd.Parameters.Clear()
			lo_Cmd.Parameters.AddWithValue("TaxState", lo_StateData.aName)

			If IsDBNull(lo_Cmd.ExecuteScalar) = True Then
				lo_StateData.iPaid = 0
			Else
				lo_StateData.iPaid = lo_Cmd.ExecuteScalar
			End If

			' Refund (credit) lines of the state's unemployment deposits for the same state and
			' quarter span are added to column i.
			lo_Cmd.CommandText = "SELECT Sum(Amount) AS Total FROM aCoDpo INNER JOIN (aPmt INNER JOIN aPmtLine ON aPmt.Id = aPmtLine.IdPmt) " & _
				"ON aCoDpo.Id = aPmt.IdCoDpo WHERE aCoDpo.Anchor = " & cEnum.CoDpoAnchor.EXPENSE & _
				" AND aCoDpo.TaxState = ?" & _
				" AND aPmt.Status = " & PmtStatus.COMPUTED & _
				" AND aPmtLine.ApplyToLiability <> 0" & _
				" AND aPmtLine.IsRefund <> 0" & _
				" AND (aPmt.QuarterApply BETWEEN " & cGen.Quarter(lo_StateData.dFrom) & " AND " & cGen.Quarter(lo_StateData.dTo) & ")"
			lo_Cmd.Parameters.Clear()
			lo_Cmd.Parameters.AddWithValue("TaxState", lo_StateData.aName)
			' Refunds are added only when the sum is not DBNull; with no refund lines the paid
			' amount is left as it is.
			If Not IsDBNull(lo_Cmd.ExecuteScalar) Then
				lo_StateData.iPaid += lo_Cmd.ExecuteScalar
			End If
			' Clearing the parameters keeps later commands, which have no placeholders, from
			' carrying a stale value.
			lo_Cmd.Parameters.Clear()

			' The edited copy is written back, because reading the structure from the list gave a
			' copy.
			mo_StateDataAL.Item(li_Loop) = lo_StateData
		Next li_Loop
		
		' New York wages times 0.006, rounded to whole dollars; for example 10,000 gives 60.
		mc_NYAdditional = cGen.Round(mc_NYWages * 0.006, cEnum.Round.ToDollar)

		' Deposits are the ApplyAmount sum of computed payments whose deposit item has the
		' DEPOSITS anchor; with none the total is 0.
		lo_Cmd.CommandText = "SELECT SUM(ApplyAmount) AS Total FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
			"WHERE aPmt.Status = " & cEnum.PmtStatus.COMPUTED & " AND aCoDpo.Anchor = " & cEnum.CoDpoAnchor.DEPOSITS
		If IsDBNull(lo_Cmd.ExecuteScalar) Then
			mc_DepositTotal = 0D
		Else
			mc_DepositTotal = lo_Cmd.ExecuteScalar
		End If

		Cursor.Current = Cursors.Default

	End Sub

	''' <summary>
	''' Derives every line of the return from the figures Generate collected and sets how many pages
	''' the controller will print. The identifier picks the short-form or full-form arithmetic.
	''' </summary>
	Friend Shared Sub Generate_Final(ByVal ae_Identifier As RpIdentifier)
		Dim ll_Loop As Integer
		Dim lo_State As clsCoState
		Dim lo_StateData As StateDataType

		' For the short form, line A adds the paid amounts of every state row whose abbreviation
		' matches the state chosen in setup, and lines B1 and B2 take that state's name and
		' account.
		If ae_Identifier = RpIdentifier.FORM_940_EZ Or ae_Identifier = RpIdentifier.FORM_940_EZ_CLNT Then
			lo_State = New clsCoState(CInt(GetSetting("Id State")))
			ms_LineB1_EZ = lo_State.Name
			ms_LineB2_EZ = lo_State.AccountUI
			mc_LineA_EZ = 0D
			For ll_Loop = 0 To mo_StateDataAL.Count - 1
				lo_StateData = mo_StateDataAL(ll_Loop)
				If lo_StateData.aName = lo_State.Abbreviation Then mc_LineA_EZ += lo_StateData.iPaid
			Next ll_Loop
		End If

		' Payments above the taxable amount are split into the over-limit part and the exempt
		' remainder; for example 120,000 paid, 35,000 taxable and 15,000 over the limit give
		' 85,000 and 70,000.
		mc_Sum2and3 = mc_TotalPayments - mc_TaxableWages
		mc_ExemptPayments = mc_Sum2and3 - mc_Over7000

		If ae_Identifier = RpIdentifier.FORM_940_EZ Or ae_Identifier = RpIdentifier.FORM_940_EZ_CLNT Then
			' On the short form the tax is taxable wages times the deduction's own percentage
			' rate; for example 35,000 at 0.8 gives 280.
			mc_FUTATax = cGen.Round(mc_TaxableWages * (mc_Rate / 100D), cEnum.Round.ToDollar)
		Else
			' On the full form, gross tax and the maximum credit are taxable wages times 0.062 and
			' 0.054, each rounded to whole dollars.
			mc_GrossFUTA = cGen.Round(mc_TaxableWages * 0.062D, cEnum.Round.ToDollar)
			mc_MaxCredit = cGen.Round(mc_TaxableWages * 0.054D, cEnum.Round.ToDollar)
			mc_TotalColH = 0D
			mc_TotalColI = 0D
			' Per state, column f is taxable times 0.054, column g is taxable times the state
			' rate, and column h is f minus g, kept at zero or above; for example 100,000 at 2.7
			' gives 5,400, 2,700 and 2,700.
			For ll_Loop = 0 To mo_StateDataAL.Count - 1
				lo_StateData = mo_StateDataAL(ll_Loop)
				lo_StateData.fAt54 = cGen.Round(lo_StateData.cTaxable * 0.054D, cEnum.Round.ToDollar)
				lo_StateData.gAtRate = cGen.Round(lo_StateData.cTaxable * (lo_StateData.eRate / 100D), cEnum.Round.ToDollar)
				lo_StateData.hCredit = lo_StateData.fAt54 - lo_StateData.gAtRate
				If lo_StateData.hCredit < 0 Then lo_StateData.hCredit = 0
				mo_StateDataAL(ll_Loop) = lo_StateData
				mc_TotalColH += lo_StateData.hCredit
				mc_TotalColI += lo_StateData.iPaid
			Next
			mc_TotalTentative = mc_TotalColH + mc_TotalColI
			' The credit is the smaller of columns h plus i and the maximum credit; for example
			' 2,700 plus 2,700 against 5,400 gives 5,400, and tax on 100,000 is then 6,200 minus
			' 5,400, which is 800.
			If mc_TotalTentative < mc_MaxCredit Then mc_Credit = mc_TotalTentative Else mc_Credit = mc_MaxCredit
			' The New York additional amount lowers the credit, but never below zero.
			mc_CreditAllowable = mc_Credit - mc_NYAdditional
			If mc_CreditAllowable < 0 Then mc_CreditAllowable = 0
			mc_FUTATax = mc_GrossFUTA - mc_CreditAllowable
		End If
		' At most one of balance due and overpayment is above zero; for example tax 800 with
		' deposits 500 gives 300 due and no overpayment.
		mc_BalanceDue = mc_FUTATax - mc_DepositTotal
		If mc_BalanceDue < 0 Then mc_BalanceDue = 0
		mc_Overpayment = mc_DepositTotal - mc_FUTATax
		If mc_Overpayment < 0 Then mc_Overpayment = 0

		' The first three quarters are rounded separately, and the fourth takes the remainder so
		' all four add up exactly to the tax; for example 800 with 240 in each of the first three
		' quarters leaves 80.
		mc_QuarterAmount(0) = cGen.Round(mc_QuarterPot(0) * (mc_Rate / 100D), cEnum.Round.ToDollar)
		mc_QuarterAmount(1) = cGen.Round(mc_QuarterPot(1) * (mc_Rate / 100D), cEnum.Round.ToDollar)
		mc_QuarterAmount(2) = cGen.Round(mc_QuarterPot(2) * (mc_Rate / 100D), cEnum.Round.ToDollar)
		mc_QuarterAmount(3) = mc_FUTATax - mc_QuarterAmount(0) - mc_QuarterAmount(1) - mc_QuarterAmount(2)

		' The full form has two pages plus an overrun page when more than five states are listed;
		' every other identifier starts at one page.
		Select Case ae_Identifier
			Case RpIdentifier.FORM_940, RpIdentifier.FORM_940_CLNT
				go_RpController.TotalPages = 2
				If mo_StateDataAL.Count > 5 Then go_RpController.TotalPages += 1
			Case Else
				go_RpController.TotalPages = 1
		End Select

		' Explanations longer than 85 characters move to an extra attachment page instead of the
		' two lines on the form.
		If GetSetting("Exempt Explanation").Length > 85 Then
			mb_Attachment = True
			go_RpController.TotalPages += 1
		Else
			mb_Attachment = False
		End If
	End Sub


	''' <summary>
	''' Print handler for the full form, called once for each page. PageNumber 0 is the first form
	''' page, 1 the second with up to five state rows, 2 the overrun with the remaining rows, and 3
	''' the explanation attachment.
	''' </summary>
	Public Shared Sub PrintPage_Form940(ByVal PArgs As PrintPageEventArgs)
		Dim ls_Temp, ls_TempA As String
		Dim ls_CrLf, ls_Temp2 As String
		Dim li_Loop, li_I As Integer
		Dim lf_Height, lf_Top As Single
		Const LO As Single = 16.6667F
		Dim lf_Left, lf_2, lf_Text As Single
		Dim lpt_Current As Point
		Dim lo_StateData As StateDataType

		ls_CrLf = Chr(13) & ChrW(10)
		ls_Temp2 = Chr(13) & ChrW(10) & " "

		If Not go_RpController.PermissionOK Then
			lf_Top = Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
			NoPermission(PArgs, lf_Top)
			Exit Sub
		End If

		' Positions come from the page origin; the 25-unit lift and the fixed offsets below place
		' each value in its box on the form.
		lpt_Current = New Point(CInt(go_RpController.PageLeft), CInt(go_RpController.PageTop))
		lf_Left = lpt_Current.X
		lf_Top = lpt_Current.Y - 25
		' The manual left/right and up/down adjustment applies only when printing on paper with
		' the TWEAK option, not on screen.
		If go_RpController.IsDisplayed = False And go_RpController.FormOption = RpFormOption.TWEAK Then
			lf_Left += go_RpController.LeftRight
			lf_Top += go_RpController.UpDown
		End If

		Dim lo_Font As Font = go_RpController.BodyFont
		Dim lo_Br As New SolidBrush(Color.Black)

		lf_Height = PArgs.Graphics.MeasureString("X", lo_Font).Height

		' With page pause on, each page is confirmed first; answering No cancels the whole print
		' job.
		If go_RpController.IsDisplayed = False And go_RpController.FormOption = RpFormOption.TWEAK Then
			If go_RpController.PagePause Then
				If MessageBox.Show("Are you ready to print page number " & go_RpController.PageNumber + 1 & "?", "Print Form 941", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
					go_RpController.PrintIsCanceled = True
					PArgs.Cancel = True
					lo_Br.Dispose()
					Exit Sub
				End If
			End If
		End If

		go_RpController(2) = 0
		PArgs.HasMorePages = True

		With PArgs.Graphics

			' The blank form image is drawn on screen or under the SELECTIVE and OVERLAY options,
			' while values are drawn on screen or under any option except OVERLAY, so OVERLAY on
			' paper draws only the form image.
			If go_RpController.PageNumber = 0 Then
				If go_RpController.IsDisplayed Or go_RpController.FormOption = RpFormOption.SELECTIVE Or go_RpController.FormOption = RpFormOption.OVERLAY Then
					If GetSetting("Include Voucher") = "Yes" Then
						DrawForm940_Page1(PArgs.Graphics, lpt_Current, go_Program.Year, True)
					Else
						DrawForm940_Page1(PArgs.Graphics, lpt_Current, go_Program.Year, False)
					End If
				End If
				If go_RpController.IsDisplayed Or Not go_RpController.FormOption = RpFormOption.OVERLAY Then
				
					' When the legal name is used it goes on the first line and the company name
					' goes two lines lower, while the year, EIN and city line are right-aligned at
					' x 623.
					If GetSetting("Print Company Name") = "Yes" Then
						If CBool(go_Company.GetSetting("Identification", "Use Legal Name", "0")) Then
							ls_Temp = go_Company.GetSetting("Identification", "Legal Name", "")
							.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 173, lf_Top + 129)
						Else
							.DrawString(go_Company.Name, lo_Font, lo_Br, lf_Left + 173, lf_Top + 129)
						End If
						ls_Temp = go_Program.Year
						lf_Height = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 623 - lf_Height, lf_Top + 129)

						If CBool(go_Company.GetSetting("Identification", "Use Legal Name", "0")) Then .DrawString(go_Company.Name, lo_Font, lo_Br, lf_Left + 173, lf_Top + 129 + (LO * 2))

						ls_Temp = go_Company.GetSetting("Federal", "EIN", "")
						lf_Height = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 623 - lf_Height, lf_Top + 131 + (LO * 2))
						.DrawString(go_Company.Address.Lines2(0), lo_Font, lo_Br, lf_Left + 173, lf_Top + 129 + (LO * 4))
						ls_Temp = go_Company.Address.Lines2(1)
						lf_Height = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 623 - lf_Height, lf_Top + 129 + (LO * 4))

					End If

					' Each question gets an X in the Yes column at x 680 or the No column at x
					' 740, and any other stored value leaves both blank.
					If GetSetting("Question A") = "Yes" Then
						.DrawString("X", lo_Font, lo_Br, lf_Left + 680, lf_Top + 68 + (LO * 10))
					ElseIf GetSetting("Question A") = "No" Then
						.DrawString("X", lo_Font, lo_Br, lf_Left + 740, lf_Top + 68 + (LO * 10))
					End If

					If GetSetting("Question B") = "Yes" Then
						.DrawString("X", lo_Font, lo_Br, lf_Left + 680, lf_Top + 68 + (LO * 13))
					ElseIf GetSetting("Question B") = "No" Then
						.DrawString("X", lo_Font, lo_Br, lf_Left + 740, lf_Top + 68 + (LO * 13))
					End If

					If GetSetting("Question C") = "Yes" Then
						.DrawString("X", lo_Font, lo_Br, lf_Left + 680, lf_Top + 68 + (LO * 14))
					ElseIf GetSetting("Question C") = "No" Then
						.DrawString("X", lo_Font, lo_Br, lf_Left + 740, lf_Top + 68 + (LO * 14))
					End If

					If GetSetting("Question D") = "Yes" Then
						.DrawString("X", lo_Font, lo_Br, lf_Left + 680, lf_Top + 68 + (LO * 15))
					ElseIf GetSetting("Question D") = "No" Then
						.DrawString("X", lo_Font, lo_Br, lf_Left + 740, lf_Top + 68 + (LO * 15))
					End If
					If GetSetting("No Future") = "Yes" Then .DrawString("X", lo_Font, lo_Br, lf_Left + 740, lf_Top + 66 + (LO * 21))

					If GetSetting("Amended") = "Yes" Then .DrawString("X", lo_Font, lo_Br, lf_Left + 740, lf_Top + 64 + (LO * 22))

					' Amounts are split at the decimal point so the whole part ends at x 746 and
					' the cents start at 754; for example 12345.67 puts "12345" before the divider
					' and "67" after it.
					ls_Temp = Format(mc_TotalPayments, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Text = .MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 746 - lf_Text, lf_Top + 65 + (LO * 25))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 754, lf_Top + 65 + (LO * 25))

					ls_Temp = Format(mc_ExemptPayments, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Text = .MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 576 - lf_Text, lf_Top + 65 + (LO * 28))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 584, lf_Top + 65 + (LO * 28))
					' An explanation too long for the form gets only a pointer here, and its full
					' text goes on the attachment page.
					If mb_Attachment Then
						.DrawString("See Attachment", lo_Font, lo_Br, lf_Left + 200, lf_Top + 65 + (LO * 27))
					Else
						ls_Temp = GetSetting("Exempt Explanation")
						If ls_Temp.Length > 0 Then
							' Each line break gains a trailing space, which keeps the break with
							' its word when the text is split at spaces.
							ls_Temp = Replace(ls_Temp, ls_CrLf, ls_Temp2)
							' The first line takes the text up to the split space, and the second
							' line starts one character past it, dropping that space.
							li_I = SplitExplanation(ls_Temp)
							.DrawString(ls_Temp.Substring(0, li_I), lo_Font, lo_Br, lf_Left + 200, lf_Top + 65 + (LO * 27))
							If li_I < ls_Temp.Length Then .DrawString(ls_Temp.Substring(li_I + 1), lo_Font, lo_Br, lf_Left + 50, lf_Top + 65 + (LO * 28))
						End If
					End If

					ls_Temp = Format(mc_Over7000, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Text = .MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 576 - lf_Text, lf_Top + 65 + (LO * 32))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 584, lf_Top + 65 + (LO * 32))

					ls_Temp = Format(mc_Sum2and3, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Text = .MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 746 - lf_Text, lf_Top + 65 + (LO * 33))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 754, lf_Top + 65 + (LO * 33))

					ls_Temp = Format(mc_TaxableWages, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Text = .MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 746 - lf_Text, lf_Top + 65 + (LO * 34))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 754, lf_Top + 65 + (LO * 34))

					' New York wages are drawn whole, right-aligned at x 600.
					ls_Temp = Format(mc_NYWages, "0.00")
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 600 - .MeasureString(ls_Temp, lo_Font).Width, lf_Top + 65 + (LO * 36))

					' The New York additional amount is printed twice, whole on the wages row and
					' split into dollars and cents on the line below.
					ls_Temp = Format(mc_NYAdditional, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 770 - .MeasureString(ls_Temp, lo_Font).Width, lf_Top + 65 + (LO * 36))
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Text = .MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 746 - lf_Text, lf_Top + 65 + (LO * 38))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 754, lf_Top + 65 + (LO * 38))

					' The voucher is filled in only when it is both included and set to be filled
					' in.
					If GetSetting("Include Voucher") = "Yes" And GetSetting("Fill-in Voucher") = "Yes" Then
						ls_Temp = go_Company.GetSetting("Federal", "EIN", "")
						' An EIN longer than 3 characters is split into its first two characters
						' and everything from index 3 on, so "12-3456789" prints as "12" and
						' "3456789".
						If ls_Temp.Length > 3 Then
							.DrawString(ls_Temp.Substring(0, 2), lo_Font, lo_Br, lf_Left + 58, lf_Top + 907)
							.DrawString(ls_Temp.Substring(3), lo_Font, lo_Br, lf_Left + 95, lf_Top + 907)
						Else
							.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 95, lf_Top + 907)
						End If
						.DrawString(go_Company.Name, lo_Font, lo_Br, lf_Left + 300, lf_Top + 948)
						.DrawString(go_Company.Address.Lines2(0), lo_Font, lo_Br, lf_Left + 300, lf_Top + 948 + (LO * 2))
						.DrawString(go_Company.Address.Lines2(1), lo_Font, lo_Br, lf_Left + 300, lf_Top + 948 + (LO * 4))
						' The balance goes on the voucher only when that option is on and an
						' amount is actually due.
						If GetSetting("Balance on Voucher") = "Yes" And mc_BalanceDue > 0 Then
							ls_Temp = Format(mc_BalanceDue, "0.00")
							li_Loop = ls_Temp.IndexOf(".")
							ls_TempA = ls_Temp.Substring(0, li_Loop)
							lf_Text = .MeasureString(ls_TempA, lo_Font).Width
							ls_Temp = ls_Temp.Substring(li_Loop + 1)
							.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 722 - lf_Text, lf_Top + 837 + (LO * 4))
							.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 742, lf_Top + 837 + (LO * 4))
						End If
					End If
				End If
				PArgs.HasMorePages = True
			End If

			' Second page: the company heading, the credit calculation and up to five state rows.
			If go_RpController.PageNumber = 1 Then
				If go_RpController.IsDisplayed Or go_RpController.FormOption = RpFormOption.SELECTIVE Or go_RpController.FormOption = RpFormOption.OVERLAY Then
					DrawForm940_Page2(PArgs.Graphics, lpt_Current, go_Program.Year)
				End If
				If go_RpController.IsDisplayed Or Not go_RpController.FormOption = RpFormOption.OVERLAY Then
					If CBool(go_Company.GetSetting("Identification", "Use Legal Name", "0")) Then
						ls_Temp = go_Company.GetSetting("Identification", "Legal Name", "")
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 30, lf_Top + 11 + (LO * 3))
					Else
						.DrawString(go_Company.Name, lo_Font, lo_Br, lf_Left + 30, lf_Top + 11 + (LO * 3))
					End If
					ls_Temp = go_Company.GetSetting("Federal", "EIN", "")

					' SPLIT EIN
					If ls_Temp.Length > 3 Then
						' The same split used on the voucher, placed in the header's EIN boxes
						' here.
						.DrawString(ls_Temp.Substring(0, 2), lo_Font, lo_Br, lf_Left + 595, lf_Top + 11 + (LO * 3))
						.DrawString(ls_Temp.Substring(3), lo_Font, lo_Br, lf_Left + 635, lf_Top + 11 + (LO * 3))
					Else
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 590, lf_Top + 15 + (LO * 3))
					End If

					ls_Temp = Format(mc_GrossFUTA, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Text = .MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 746 - lf_Text, lf_Top + 15 + (LO * 6))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 754, lf_Top + 15 + (LO * 6))

					ls_Temp = Format(mc_MaxCredit, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Text = .MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 576 - lf_Text, lf_Top + 15 + (LO * 7))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 584, lf_Top + 15 + (LO * 7))

					' Only rows 0 to 4 fit on this page, and the rest go to the overrun page.
					For li_I = 0 To mo_StateDataAL.Count - 1
						If li_I > 4 Then Exit For
						lf_2 = lf_Top + 15 + (LO * (12 + li_I))
						lo_StateData = mo_StateDataAL(li_I)
						.DrawString(lo_StateData.aName, lo_Font, lo_Br, lf_Left + 20, lf_2)
						.DrawString(lo_StateData.bNumber, lo_Font, lo_Br, lf_Left + 55, lf_2)

						ls_Temp = Format(lo_StateData.cTaxable, "0.00")
						lf_Text = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 271 - lf_Text, lf_2)

						.DrawString(Format(lo_StateData.dFrom, "MM/dd/yyyy"), lo_Font, lo_Br, lf_Left + 273, lf_2)
						.DrawString(Format(lo_StateData.dTo, "MM/dd/yyyy"), lo_Font, lo_Br, lf_Left + 351, lf_2)

						' Rates within 0.000001 of zero print as plain 0.00, and a format of
						' "0.00####" shows up to six decimals, so 2.7 prints as "2.70".
						If Math.Abs(lo_StateData.eRate) < 0.000001D Then lo_StateData.eRate = 0D
						ls_Temp = Format(lo_StateData.eRate, "0.00####")
						lf_Text = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 471 - lf_Text, lf_2)

						ls_Temp = Format(lo_StateData.fAt54, "0.00")
						lf_Text = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 551 - lf_Text, lf_2)

						ls_Temp = Format(lo_StateData.gAtRate, "0.00")
						lf_Text = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 641 - lf_Text, lf_2)

						ls_Temp = Format(lo_StateData.hCredit, "0.00")
						lf_Text = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 721 - lf_Text, lf_2)

						ls_Temp = Format(lo_StateData.iPaid, "0.00")
						lf_Text = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 781 - lf_Text, lf_2)

					Next

					' The column h and column i totals go on the row right below the five state
					' rows.
					lf_2 = lf_Top + 15 + (LO * 17)
					ls_Temp = Format(mc_TotalColH, "0.00")
					lf_Text = .MeasureString(ls_Temp, lo_Font).Width
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 721 - lf_Text, lf_2)
					ls_Temp = Format(mc_TotalColI, "0.00")
					lf_Text = .MeasureString(ls_Temp, lo_Font).Width
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 781 - lf_Text, lf_2)

					ls_Temp = Format(mc_TotalTentative, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Text = .MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 746 - lf_Text, lf_Top + 15 + (LO * 19))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 754, lf_Top + 15 + (LO * 19))

					ls_Temp = Format(mc_Credit, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Text = .MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 746 - lf_Text, lf_Top + 15 + (LO * 21))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 754, lf_Top + 15 + (LO * 21))

					ls_Temp = Format(mc_NYAdditional, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Text = .MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 746 - lf_Text, lf_Top + 15 + (LO * 22))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 754, lf_Top + 15 + (LO * 22))

					ls_Temp = Format(mc_CreditAllowable, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Text = .MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 746 - lf_Text, lf_Top + 15 + (LO * 23))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 754, lf_Top + 15 + (LO * 23))

					ls_Temp = Format(mc_FUTATax, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Text = .MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 746 - lf_Text, lf_Top + 15 + (LO * 24))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 754, lf_Top + 15 + (LO * 24))

					ls_Temp = Format(mc_DepositTotal, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Text = .MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 746 - lf_Text, lf_Top + 15 + (LO * 25))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 754, lf_Top + 15 + (LO * 25))

					ls_Temp = Format(mc_BalanceDue, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Text = .MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 746 - lf_Text, lf_Top + 15 + (LO * 27))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 754, lf_Top + 15 + (LO * 27))

					ls_Temp = Format(mc_Overpayment, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Text = .MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 746 - lf_Text, lf_Top + 15 + (LO * 29))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 754, lf_Top + 15 + (LO * 29))

					' The overpayment choice is marked only when there is an overpayment: one box
					' for applying it to the next return, another for any other option value.
					If mc_Overpayment > 0 Then
						If GetSetting("Overpayment Option") = "Apply to Next Return" Then
							.DrawString("X", lo_Font, lo_Br, lf_Left + 436, lf_Top + 16 + (LO * 28))
						Else
							.DrawString("X", lo_Font, lo_Br, lf_Left + 70, lf_Top + 12 + (LO * 29))
						End If
					End If

					' The quarterly breakdown row is printed only when the tax is above 500.
					If mc_FUTATax > 500 Then
						ls_Temp = Format(mc_QuarterAmount(0), "0.00")
						lf_Text = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 225 - lf_Text, lf_Top + 15 + (LO * 33))
						ls_Temp = Format(mc_QuarterAmount(1), "0.00")
						lf_Text = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 355 - lf_Text, lf_Top + 15 + (LO * 33))
						ls_Temp = Format(mc_QuarterAmount(2), "0.00")
						lf_Text = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 485 - lf_Text, lf_Top + 15 + (LO * 33))
						ls_Temp = Format(mc_QuarterAmount(3), "0.00")
						lf_Text = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 615 - lf_Text, lf_Top + 15 + (LO * 33))
						ls_Temp = Format(mc_FUTATax, "0.00")
						lf_Text = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 745 - lf_Text, lf_Top + 15 + (LO * 33))
					End If

					' The designee section is marked either Yes, with name, phone and PIN, or No.
					If GetSetting("Print Designee") = "Yes" Then
						.DrawString("X", lo_Font, lo_Br, lf_Left + 550, lf_Top + 579)
						ls_Temp = GetSetting("Designee Name")
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 155, lf_Top + 612)
						ls_Temp = GetSetting("Designee Phone")
						' For a phone such as "(555) 123-4567", once the "(" is removed the ")" is
						' at index 3, so "555" is drawn in the area-code box and " 123-4567"
						' beside it; any other pattern is drawn whole.
						ls_Temp = ls_Temp.Replace("(", "")
						li_Loop = ls_Temp.IndexOf(")")
						ls_Temp = ls_Temp.Replace(")", "")
						If li_Loop = 3 Then
							.DrawString(ls_Temp.Substring(0, li_Loop), lo_Font, lo_Br, lf_Left + 427, lf_Top + 612)
							.DrawString(ls_Temp.Substring(li_Loop), lo_Font, lo_Br, lf_Left + 457, lf_Top + 612)
						Else
							.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 427, lf_Top + 612)
						End If
						ls_Temp = GetSetting("Designee PIN")
						' The PIN is passed to PrintOddSpacing with a spacing value of 20.
						PrintOddSpacing(PArgs, lo_Font, lo_Br, ls_Temp, lf_Left + 684, lf_Top + 610, 20)
					Else
						.DrawString("X", lo_Font, lo_Br, lf_Left + 719, lf_Top + 579)
					End If

				End If
				' More pages follow when there is an overrun of states or an attachment.
				If mo_StateDataAL.Count > 5 Or mb_Attachment Then
					PArgs.HasMorePages = True
				Else
					PArgs.HasMorePages = False
				End If

			End If

			If go_RpController.PageNumber = 2 Then
				' The overrun page is given the number of rows beyond the first five, and those
				' rows start two lines from the top.
				DrawForm940_Overrun(PArgs.Graphics, lpt_Current, mo_StateDataAL.Count - 5)
				If go_RpController.IsDisplayed Or Not go_RpController.FormOption = RpFormOption.OVERLAY Then

					For li_I = 5 To mo_StateDataAL.Count - 1
						lf_2 = lf_Top + 15 + (LO * (1 + li_I))
						lo_StateData = mo_StateDataAL(li_I)
						.DrawString(lo_StateData.aName, lo_Font, lo_Br, lf_Left + 20, lf_2)
						.DrawString(lo_StateData.bNumber, lo_Font, lo_Br, lf_Left + 55, lf_2)

						ls_Temp = Format(lo_StateData.cTaxable, "0.00")
						lf_Text = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 271 - lf_Text, lf_2)

						.DrawString(Format(lo_StateData.dFrom, "MM/dd/yyyy"), lo_Font, lo_Br, lf_Left + 273, lf_2)
						.DrawString(Format(lo_StateData.dTo, "MM/dd/yyyy"), lo_Font, lo_Br, lf_Left + 351, lf_2)

						If Math.Abs(lo_StateData.eRate) < 0.000001D Then lo_StateData.eRate = 0D
						ls_Temp = Format(lo_StateData.eRate, "0.00####")
						lf_Text = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 471 - lf_Text, lf_2)

						ls_Temp = Format(lo_StateData.fAt54, "0.00")
						lf_Text = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 551 - lf_Text, lf_2)

						ls_Temp = Format(lo_StateData.gAtRate, "0.00")
						lf_Text = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 641 - lf_Text, lf_2)

						ls_Temp = Format(lo_StateData.hCredit, "0.00")
						lf_Text = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 721 - lf_Text, lf_2)

						ls_Temp = Format(lo_StateData.iPaid, "0.00")
						lf_Text = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 781 - lf_Text, lf_2)

					Next
				End If

				If mb_Attachment Then
					PArgs.HasMorePages = True
				Else
					PArgs.HasMorePages = False
				End If
			End If

			' The attachment page begins the explanation from its first word.
			If go_RpController.PageNumber = 3 Then
				go_RpController.PrintIndex = 0
				PrintPage_Explanation(PArgs)
				PArgs.HasMorePages = False
			End If

			' This ends the job once the page number reaches the page count set in Generate_Final.
			If go_RpController.PageNumber = go_RpController.TotalPages Then
				PArgs.HasMorePages = False
			End If

		End With

		' Without an overrun, page number 2 is skipped so the next call lands on the attachment
		' page 3.
		If go_RpController.PageNumber = 1 And mo_StateDataAL.Count <= 5 Then go_RpController.PageNumber += 1
		go_RpController.PageNumber += 1
		lo_Br.Dispose()

	End Sub

	''' <summary>
	''' Print handler for the short form: page 0 is the whole form and page 1 is the optional
	''' explanation attachment, and it uses the same voucher, designee and overpayment rules as the
	''' full form at its own positions.
	''' </summary>
	Public Shared Sub PrintPage_Form940EZ(ByVal PArgs As PrintPageEventArgs)
		Dim ls_Temp, ls_TempA As String
		Dim ls_CrLf, ls_Temp2 As String
		Dim li_Loop, li_I As Integer
		Dim lf_Height, lf_Top As Single
		Const LO As Single = 16.6667F
		Dim lf_Left As Single
		Dim lpt_Current As Point

		ls_CrLf = Chr(13) & ChrW(10)
		ls_Temp2 = Chr(13) & ChrW(10) & " "

		If Not go_RpController.PermissionOK Then
			lf_Top = Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
			NoPermission(PArgs, lf_Top)
			Exit Sub
		End If

		lpt_Current = New Point(CInt(go_RpController.PageLeft), CInt(go_RpController.PageTop))
		lf_Left = lpt_Current.X
		lf_Top = lpt_Current.Y - 25
		If go_RpController.IsDisplayed = False And go_RpController.FormOption = RpFormOption.TWEAK Then
			lf_Left += go_RpController.LeftRight
			lf_Top += go_RpController.UpDown
		End If

		Dim lo_Font As Font = go_RpController.BodyFont
		Dim lo_Br As New SolidBrush(Color.Black)

		lf_Height = PArgs.Graphics.MeasureString("X", lo_Font).Height

		If go_RpController.IsDisplayed = False And go_RpController.FormOption = RpFormOption.TWEAK Then
			If go_RpController.PagePause Then
				If MessageBox.Show("Are you ready to print page number " & go_RpController.PageNumber + 1 & "?", "Print Form 941", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
					go_RpController.PrintIsCanceled = True
					PArgs.Cancel = True
					lo_Br.Dispose()
					Exit Sub
				End If
			End If
		End If

		go_RpController(2) = 0
		PArgs.HasMorePages = True

		' Values are drawn only on the first page; the attachment is handled after this block.
		If go_RpController.PageNumber = 0 Then
			If go_RpController.IsDisplayed Or go_RpController.FormOption = RpFormOption.SELECTIVE Or go_RpController.FormOption = RpFormOption.OVERLAY Then
				If GetSetting("Include Voucher") = "Yes" Then
					DrawForm940EZ(PArgs.Graphics, lpt_Current, go_Program.Year, True)
				Else
					DrawForm940EZ(PArgs.Graphics, lpt_Current, go_Program.Year, False)
				End If
			End If
			If go_RpController.IsDisplayed Or Not go_RpController.FormOption = RpFormOption.OVERLAY Then
				With PArgs.Graphics

					If GetSetting("Print Company Name") = "Yes" Then
						If CBool(go_Company.GetSetting("Identification", "Use Legal Name", "0")) Then
							ls_Temp = go_Company.GetSetting("Identification", "Legal Name", "")
							.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 133, lf_Top + 129)
						Else
							.DrawString(go_Company.Name, lo_Font, lo_Br, lf_Left + 133, lf_Top + 129)
						End If
						ls_Temp = go_Program.Year
						lf_Height = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 628 - lf_Height, lf_Top + 129)
						If CBool(go_Company.GetSetting("Identification", "Use Legal Name", "0")) Then .DrawString(go_Company.Name, lo_Font, lo_Br, lf_Left + 133, lf_Top + 129 + (LO * 2))
						ls_Temp = go_Company.GetSetting("Federal", "EIN", "")
						lf_Height = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 628 - lf_Height, lf_Top + 130 + (LO * 2))
						.DrawString(go_Company.Address.Lines2(0), lo_Font, lo_Br, lf_Left + 133, lf_Top + 129 + (LO * 4))
						ls_Temp = go_Company.Address.Lines2(1)
						lf_Height = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 628 - lf_Height, lf_Top + 129 + (LO * 4))
					End If

					' Line A gets the state payments from Generate_Final, and lines B1 and B2, the
					' state name and account, are right-aligned at x 780.
					ls_Temp = Format(mc_LineA_EZ, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Height = .MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 744 - lf_Height, lf_Top + 130 + (LO * 7))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 752, lf_Top + 130 + (LO * 7))

					lf_Height = .MeasureString(ms_LineB1_EZ, lo_Font).Width
					.DrawString(ms_LineB1_EZ, lo_Font, lo_Br, lf_Left + 780 - lf_Height, lf_Top + 129 + (LO * 8))
					lf_Height = .MeasureString(ms_LineB2_EZ, lo_Font).Width
					.DrawString(ms_LineB2_EZ, lo_Font, lo_Br, lf_Left + 780 - lf_Height, lf_Top + 129 + (LO * 9))

					If GetSetting("No Future") = "Yes" Then .DrawString("X", lo_Font, lo_Br, lf_Left + 769, lf_Top + 129 + (LO * 10))
					If GetSetting("Amended") = "Yes" Then .DrawString("X", lo_Font, lo_Br, lf_Left + 769, lf_Top + 129 + (LO * 11))

					ls_Temp = Format(mc_TotalPayments, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Height = PArgs.Graphics.MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 744 - lf_Height, lf_Top + 65 + (LO * 17))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 752, lf_Top + 65 + (LO * 17))

					ls_Temp = Format(mc_ExemptPayments, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Height = PArgs.Graphics.MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 596 - lf_Height, lf_Top + 65 + (LO * 20))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 604, lf_Top + 65 + (LO * 20))

					If mb_Attachment Then
						.DrawString("See Attachment", lo_Font, lo_Br, lf_Left + 150, lf_Top + 65 + (LO * 19))
					Else
						ls_Temp = GetSetting("Exempt Explanation")
						If ls_Temp.Length > 0 Then
							ls_Temp = Replace(ls_Temp, ls_CrLf, ls_Temp2)
							li_I = SplitExplanation(ls_Temp)
							.DrawString(ls_Temp.Substring(0, li_I), lo_Font, lo_Br, lf_Left + 150, lf_Top + 65 + (LO * 19))
							If li_I < ls_Temp.Length Then .DrawString(ls_Temp.Substring(li_I + 1), lo_Font, lo_Br, lf_Left + 50, lf_Top + 65 + (LO * 20))
						End If
					End If

					ls_Temp = Format(mc_Over7000, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Height = PArgs.Graphics.MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 596 - lf_Height, lf_Top + 65 + (LO * 22))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 604, lf_Top + 65 + (LO * 22))

					ls_Temp = Format(mc_Sum2and3, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Height = PArgs.Graphics.MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 744 - lf_Height, lf_Top + 65 + (LO * 23))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 752, lf_Top + 65 + (LO * 23))

					ls_Temp = Format(mc_TaxableWages, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Height = PArgs.Graphics.MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 744 - lf_Height, lf_Top + 65 + (LO * 24))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 752, lf_Top + 65 + (LO * 24))

					ls_Temp = Format(mc_FUTATax, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Height = PArgs.Graphics.MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 744 - lf_Height, lf_Top + 65 + (LO * 25))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 752, lf_Top + 65 + (LO * 25))

					ls_Temp = Format(mc_DepositTotal, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Height = PArgs.Graphics.MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 744 - lf_Height, lf_Top + 65 + (LO * 26))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 752, lf_Top + 65 + (LO * 26))

					ls_Temp = Format(mc_BalanceDue, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Height = PArgs.Graphics.MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 744 - lf_Height, lf_Top + 65 + (LO * 27))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 752, lf_Top + 65 + (LO * 27))

					ls_Temp = Format(mc_Overpayment, "0.00")
					li_Loop = ls_Temp.IndexOf(".")
					ls_TempA = ls_Temp.Substring(0, li_Loop)
					lf_Height = PArgs.Graphics.MeasureString(ls_TempA, lo_Font).Width
					ls_Temp = ls_Temp.Substring(li_Loop + 1)
					.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 744 - lf_Height, lf_Top + 65 + (LO * 29))
					.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 752, lf_Top + 65 + (LO * 29))

					If mc_Overpayment > 0 Then
						If GetSetting("Overpayment Option") = "Apply to Next Return" Then
							.DrawString("X", lo_Font, lo_Br, lf_Left + 349, lf_Top + 64 + (LO * 29))
						Else
							.DrawString("X", lo_Font, lo_Br, lf_Left + 508, lf_Top + 64 + (LO * 29))
						End If
					End If

					' The quarterly row follows the same over-500 rule as on the full form.
					If mc_FUTATax > 500 Then
						ls_Temp = Format(mc_QuarterAmount(0), "0.00")
						lf_Height = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 225 - lf_Height, lf_Top + 65 + (LO * 32))
						ls_Temp = Format(mc_QuarterAmount(1), "0.00")
						lf_Height = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 355 - lf_Height, lf_Top + 65 + (LO * 32))
						ls_Temp = Format(mc_QuarterAmount(2), "0.00")
						lf_Height = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 485 - lf_Height, lf_Top + 65 + (LO * 32))
						ls_Temp = Format(mc_QuarterAmount(3), "0.00")
						lf_Height = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 615 - lf_Height, lf_Top + 65 + (LO * 32))
						ls_Temp = Format(mc_FUTATax, "0.00")
						lf_Height = .MeasureString(ls_Temp, lo_Font).Width
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 745 - lf_Height, lf_Top + 65 + (LO * 32))
					End If

					If GetSetting("Print Designee") = "Yes" Then
						.DrawString("X", lo_Font, lo_Br, lf_Left + 580, lf_Top + 612)
						ls_Temp = GetSetting("Designee Name")
						.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 155, lf_Top + 645)
						ls_Temp = GetSetting("Designee Phone")
						ls_Temp = ls_Temp.Replace("(", "")
						li_Loop = ls_Temp.IndexOf(")")
						ls_Temp = ls_Temp.Replace(")", "")
						If li_Loop = 3 Then
							.DrawString(ls_Temp.Substring(0, li_Loop), lo_Font, lo_Br, lf_Left + 427, lf_Top + 645)
							.DrawString(ls_Temp.Substring(li_Loop), lo_Font, lo_Br, lf_Left + 457, lf_Top + 645)
						Else
							.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 427, lf_Top + 645)
						End If
						ls_Temp = GetSetting("Designee PIN")
						PrintOddSpacing(PArgs, lo_Font, lo_Br, ls_Temp, lf_Left + 684, lf_Top + 643, 20)
					Else
						.DrawString("X", lo_Font, lo_Br, lf_Left + 749, lf_Top + 612)
					End If

					If GetSetting("Include Voucher") = "Yes" And GetSetting("Fill-in Voucher") = "Yes" Then
						ls_Temp = go_Company.GetSetting("Federal", "EIN", "")
						If ls_Temp.Length > 3 Then
							PArgs.Graphics.DrawString(ls_Temp.Substring(0, 2), lo_Font, lo_Br, lf_Left + 58, lf_Top + 905)
							PArgs.Graphics.DrawString(ls_Temp.Substring(3), lo_Font, lo_Br, lf_Left + 95, lf_Top + 905)
						Else
							PArgs.Graphics.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 95, lf_Top + 905)
						End If

						PArgs.Graphics.DrawString(go_Company.Name, lo_Font, lo_Br, lf_Left + 300, lf_Top + 946)

						PArgs.Graphics.DrawString(go_Company.Address.Lines2(0), lo_Font, lo_Br, lf_Left + 300, lf_Top + 946 + (LO * 2))

						PArgs.Graphics.DrawString(go_Company.Address.Lines2(1), lo_Font, lo_Br, lf_Left + 300, lf_Top + 946 + (LO * 4))
						If GetSetting("Balance on Voucher") = "Yes" And mc_BalanceDue > 0 Then
							ls_Temp = Format(mc_BalanceDue, "0.00")
							li_Loop = ls_Temp.IndexOf(".")
							ls_TempA = ls_Temp.Substring(0, li_Loop)
							lf_Height = PArgs.Graphics.MeasureString(ls_TempA, lo_Font).Width
							ls_Temp = ls_Temp.Substring(li_Loop + 1)
							PArgs.Graphics.DrawString(ls_TempA, lo_Font, lo_Br, lf_Left + 722 - lf_Height, lf_Top + 835 + (LO * 4))
							PArgs.Graphics.DrawString(ls_Temp, lo_Font, lo_Br, lf_Left + 742, lf_Top + 835 + (LO * 4))
						End If	' Balance on Voucher
					End If	' Include Voucher

				End With
			End If

			' A second page is requested only when the explanation needs an attachment.
			If mb_Attachment Then
				PArgs.HasMorePages = True
			Else
				PArgs.HasMorePages = False
			End If

		End If

		If go_RpController.PageNumber = 1 Then
			go_RpController.PrintIndex = 0
			PrintPage_Explanation(PArgs)
			PArgs.HasMorePages = False
		End If

		' Any page past the attachment stops the job.
		If go_RpController.PageNumber > 1 Then
			PArgs.HasMorePages = False
		End If

		go_RpController.PageNumber += 1
		lo_Br.Dispose()

	End Sub

	''' <summary>
	''' Word-wraps the exempt explanation across the page width, starting from the controller's
	''' PrintIndex word, and keeps forced line breaks.
	''' </summary>
	Private Shared Sub PrintPage_Explanation(ByVal PArgs As PrintPageEventArgs)
		Dim ls_Temp As String = Chr(13) & ChrW(10)
		Dim ls_Temp2 As String = Chr(13) & ChrW(10) & " "
		Dim lo_Font As Font
		Dim lo_Br As Brush
		Dim lpt_Current As Point
		Dim lf_Height, lf_Width As Single
		Dim ls_Line As String
		Dim la_Word() As String
		Dim ls_All As String
		Dim lf_Y, lf_X, lf_Top As Single

		lpt_Current = New Point(CInt(go_RpController.PageLeft), CInt(go_RpController.PageTop))
		lf_X = lpt_Current.X
		lf_Top = lpt_Current.Y - 25
		lo_Font = go_RpController.BodyFont
		lo_Br = New SolidBrush(Color.Black)
		' Only the FORM_940_EZ identifier selects the short-form style of the explanation page,
		' and every other identifier gets the full-form style.
		If go_RpController.IsDisplayed Or go_RpController.FormOption = RpFormOption.SELECTIVE Or go_RpController.FormOption = RpFormOption.OVERLAY Then
			If go_RpController.Identifier = RpIdentifier.FORM_940_EZ Then
				DrawForm940_Explanation(PArgs.Graphics, lpt_Current, True)
			Else
				DrawForm940_Explanation(PArgs.Graphics, lpt_Current, False)
			End If
		End If

		ls_All = GetSetting("Exempt Explanation")
		' Adding a space after each line break makes any word that ends a line end in the CR LF
		' pair once the text is split at spaces.
		ls_All = Replace(ls_All, ls_Temp, ls_Temp2)
		la_Word = Split(ls_All, " ")
		' The usable width is the page width minus 50, and the text is drawn at 25 in from the
		' left margin.
		lf_Width = go_RpController.PageRight - go_RpController.PageLeft - 50
		lf_Height = PArgs.Graphics.MeasureString("X", lo_Font).Height
		lf_Y = lf_Top + 70
		' PrintIndex lives on the controller, so the word position is not lost when the page is
		' full and the loop stops.
		While go_RpController.PrintIndex <= UBound(la_Word)
			If go_RpController.PrintIndex = 0 Then
				ls_Line = la_Word(0) & " "
			Else

				' A word that would overflow the width first sends the current line to the page,
				' then starts a new line.
				If PArgs.Graphics.MeasureString(ls_Line & la_Word(go_RpController.PrintIndex), lo_Font).Width > lf_Width Then
					PArgs.Graphics.DrawString(ls_Line, lo_Font, lo_Br, lf_X + 25, lf_Y)
					lf_Y = lf_Y + lf_Height
					ls_Line = ""
				End If
				ls_Line = ls_Line & la_Word(go_RpController.PrintIndex) & " "
			End If
			' A word ending in CR LF ends its line at once, which keeps the paragraph breaks the
			' user typed.
			If Microsoft.VisualBasic.Right(la_Word(go_RpController.PrintIndex), 2) = ls_Temp Then
				PArgs.Graphics.DrawString(ls_Line, lo_Font, lo_Br, lf_X + 25, lf_Y)
				lf_Y = lf_Y + lf_Height
				ls_Line = ""
			End If
			go_RpController.PrintIndex += 1

			' Past 75 units above the bottom margin the page stops; when printing a page range,
			' running past the word index stored for the last page ends the job.
			If lf_Y > go_RpController.PageBottom - 75 Then
				If Not go_RpController.MeasurePages Then
					If go_RpController.PrintIndex > go_RpController(go_RpController.ToPage) Then
						PArgs.HasMorePages = False
						Exit While
					End If
				End If
				PArgs.HasMorePages = True
				Exit While
			End If
		End While
		' The partial line left at the end is drawn here, since the loop draws a line only when it
		' overflows or hits a break.
		PArgs.Graphics.DrawString(ls_Line, lo_Font, lo_Br, lf_X + 25, lf_Y)
		lo_Br.Dispose()

	End Sub

	''' <summary>
	''' Returns where to split the explanation between the two lines on the form: the first space at
	''' or past index 25 for the FORM_940 identifier, or 30 for any other.
	''' </summary>
	Private Shared Function SplitExplanation(ByVal as_Text As String) As Integer
		Dim li_I, li_Max As Integer

		If go_RpController.Identifier = RpIdentifier.FORM_940 Then
			li_Max = 25
		Else
			li_Max = 30
		End If

		' This jumps from space to space until one is found at or past the limit; for example with
		' spaces at 5, 18 and 27 and a limit of 25 it returns 27.
		Do While li_I < li_Max
			li_I = as_Text.IndexOf(" ", li_I + 1)
			If li_I = -1 Then Exit Do
		Loop
		' When no space is far enough along, the whole text goes on the first line, and the caller
		' then draws no second line.
		If li_I = -1 Then Return as_Text.Length Else Return li_I

	End Function

	''' <summary>
	''' Puts the controller back on page 0 with one page and printing of all pages turned off, ready
	''' for a fresh run of the print handlers.
	''' </summary>
	Public Shared Sub ReSet()
		go_RpController.PrintAll = False
		go_RpController.PageNumber = 0
		go_RpController.TotalPages = 1
	End Sub
End Class
