' Prepares the 1099 summary report setup form when it opens. It copies the current report's
' settings from go_RpController into the title, button text, line and column counters and the
' include combo. It then shows or enables controls according to the report identifier. Next it
' fills five list boxes with clsRpItem entries: lstCmp and lstTax from active database rows,
' lstBox, lstMan and lstOther from fixed enumerations. Each entry's Title is what the list shows,
' and its Family and IdItem say which source and record it stands for. The order of steps is
' fixed: mb_Active and SetDropBoxes come first, the lists follow, and FillRpItems, mi_MaxIndex and
' FillDropBoxes come last.
Imports System.Data.OleDb

Imports RenbeTix.Support


Partial Public Class frmRpSM_Summary_Setup_1099
	Inherits System.Windows.Forms.Form

#Region " grp Functions Subs "
	''' <summary>
	''' Runs once as the form loads, before the user sees it. It needs go_RpController to already
	''' hold the report being set up. It also needs go_Company.Connection to be open, because
	''' ExecuteReader on a closed connection throws InvalidOperationException. Every list item it
	''' builds is a new clsRpItem; DisplayMember = "Title" makes each list show that property.
	''' </summary>
	Private Sub frmRpSetup_Summary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' One command object serves all three queries; only its CommandText changes between them.
		Dim l_Command As New OleDbCommand(Nothing, go_Company.Connection)
		Dim l_DataReader As OleDbDataReader
		Dim lo_CoCustom As clsCoCustom
		Dim lo_RecordItem As clsRpItem

		' Title and button text are loaded before the identifier check below, which may then lock
		' them against editing.
		txtTitle.Text = go_RpController.Title
		txtButton.Text = go_RpController.ButtonText
		' Stored values are shown one higher. For example, a stored LinesPerRow of 0 appears as 1
		' and a ColumnsPerPage of 5 appears as 6. If the result falls outside the control's
		' Minimum and Maximum, the NumericUpDown throws ArgumentOutOfRangeException.
		nudLines.Value = go_RpController.LinesPerRow + 1
		nudColumns.Value = go_RpController.ColumnsPerPage + 1

		' The identifier decides what the user may change. For the 1099 Misc report the include
		' choice is shown, but title and button text are editable only when TechSupport is on. The
		' two ePay reports hide the include choice and leave both text boxes editable. Any other
		' identifier shows everything and enables both boxes.
		Select Case go_RpController.Identifier
			Case cEnumR.RpIdentifier.SM_1099_Misc
				lblInclude.Visible = True
				cboInclude.Visible = True

				txtTitle.Enabled = go_Program.TechSupport
				txtButton.Enabled = go_Program.TechSupport
			Case cEnumR.RpIdentifier.SM_ePay_PayReport, cEnumR.RpIdentifier.SM_ePay_WHTReport
				lblInclude.Visible = False
				cboInclude.Visible = False
				txtTitle.Enabled = True
				txtButton.Enabled = True
			Case Else
				lblInclude.Visible = True
				cboInclude.Visible = True
				txtTitle.Enabled = True
				txtButton.Enabled = True
		End Select

		' The three choices go in at fixed positions, so MiscIntA is read as an index: 0 for pay
		' records, 1 for non-zero data, 2 for all recipients. A value outside -1 to 2 makes the
		' SelectedIndex assignment throw ArgumentOutOfRangeException.
		cboInclude.Items.Add("Recipients with Pay Records")
		cboInclude.Items.Add("Recipients with Non-Zero Data")
		cboInclude.Items.Add("All Active and Inactive Recipients")
		cboInclude.SelectedIndex = go_RpController.MiscIntA

		' mb_Active is set and SetDropBoxes runs before any list is filled. FillDropBoxes runs
		' only at the very end, once every list has its items. Keep that order when adding steps.
		mb_Active = True
		SetDropBoxes()

		'Build List Options
		'Companies
		l_Command.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoCmp WHERE Status = " & cEnum.enumStatus.tActive & " ORDER BY ListPosition"
		' The status filter is built by concatenating the enum's numeric value into the SQL text.
		' ORDER BY ListPosition makes lstCmp follow the stored list order rather than Id order.
		l_DataReader = l_Command.ExecuteReader
		' The Finally closes the company reader even when a row fails to convert. For example, an
		' Id outside the Int16 range makes CShort throw OverflowException, and without the Finally
		' the connection would be left busy with an open reader.
		Try

		' Clearing first means lstCmp holds only what this load reads.
		lstCmp.Items.Clear()
		lstCmp.DisplayMember = "Title"
		' Each active company row adds one base item with Family Company. It may then add a second
		' item right after it with the same IdItem. A row whose Calculation matches none of the
		' three cases below adds only the base item. For example, a company with Hours calculation
		' yields two adjacent entries: its Title, then Title followed by " (Hours)".
		Do While l_DataReader.Read
			lo_RecordItem = New clsRpItem

			' Title and Abbreviation are taken from the row as they are; only the derived entries
			' below run the abbreviation through CStr and Left.
			lo_RecordItem.Title = l_DataReader.Item("Title")
			lo_RecordItem.Abbreviation = l_DataReader.Item("Abbreviation")
			lo_RecordItem.Family = cEnumB.RpItemFamily.Company
			' CShort needs the Id to lie between -32768 and 32767; a larger value throws
			' OverflowException and ends the load.
			lo_RecordItem.IdItem = CShort(l_DataReader.Item("Id"))

			lstCmp.Items.Add(lo_RecordItem)

			' Calculation is converted to Integer so it can be compared against the
			' enumCmpCalculation values; each case builds a fresh clsRpItem so the base entry is
			' not altered.
			Select Case CInt(l_DataReader.Item("Calculation"))
				Case cEnumB.enumCmpCalculation.Hours
					lo_RecordItem = New clsRpItem

					lo_RecordItem.Title = l_DataReader.Item("Title") & " (Hours)"
					' Only the first three characters of the abbreviation are used, and a shorter
					' abbreviation is used whole; a DBNull abbreviation fails in
					' CStr. For example, an abbreviation of "Regular" gives "Hrs: Reg".
					lo_RecordItem.Abbreviation = "Hrs: " & Microsoft.VisualBasic.Left(CStr(l_DataReader.Item("Abbreviation")), 3)
					lo_RecordItem.Family = cEnumB.RpItemFamily.Company_Hours
					lo_RecordItem.IdItem = CShort(l_DataReader.Item("Id"))

					lstCmp.Items.Add(lo_RecordItem)
				Case cEnumB.enumCmpCalculation.Pieces
					lo_RecordItem = New clsRpItem

					lo_RecordItem.Title = l_DataReader.Item("Title") & " (Pieces)"
					' Same three-character cut as the Hours entry but with a "Pcs: " prefix, so an
					' abbreviation of "Piecework" gives "Pcs: Pie".
					lo_RecordItem.Abbreviation = "Pcs: " & Microsoft.VisualBasic.Left(CStr(l_DataReader.Item("Abbreviation")), 3)
					lo_RecordItem.Family = cEnumB.RpItemFamily.Company_Hours
					lo_RecordItem.IdItem = CShort(l_DataReader.Item("Id"))

					lstCmp.Items.Add(lo_RecordItem)
				Case cEnumB.enumCmpCalculation.Sales
					lo_RecordItem = New clsRpItem

					lo_RecordItem.Title = l_DataReader.Item("Title") & " (Sales)"
					' With the "Sls: " prefix, an abbreviation shorter than three characters such
					' as "Sa" gives "Sls: Sa".
					lo_RecordItem.Abbreviation = "Sls: " & Microsoft.VisualBasic.Left(CStr(l_DataReader.Item("Abbreviation")), 3)
					lo_RecordItem.Family = cEnumB.RpItemFamily.Company_Hours
					lo_RecordItem.IdItem = CShort(l_DataReader.Item("Id"))

					lstCmp.Items.Add(lo_RecordItem)
			End Select
		Loop

		Finally
			' The reader must be closed before the next ExecuteReader on the same connection,
			' because an OleDb connection cannot serve another command while a data reader on it
			' is still open.
			l_DataReader.Close()
		End Try

		'Taxes
		l_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aCoTax WHERE TaxDed = " & cEnum.enumTax.Tax & " AND Id = IdHook AND Status = " & cEnum.enumStatus.tActive & " ORDER BY ListPosition"
		' Only active tax rows whose IdHook equals their own Id are read; rows hooked to a
		' different Id do not appear in the list.
		l_DataReader = l_Command.ExecuteReader

		' lstTax is cleared only here. The deduction query below appends to it without clearing,
		' so taxes appear first in ListPosition order, followed by deductions in their own
		' ListPosition order.
		lstTax.Items.Clear()
		lstTax.DisplayMember = "Title"
		Do While l_DataReader.Read
			lo_RecordItem = New clsRpItem

			' Each tax row becomes one entry with Family Tax1099; unlike companies, no derived
			' entries are added.
			lo_RecordItem.Title = l_DataReader.Item("Title")
			lo_RecordItem.Abbreviation = l_DataReader.Item("Abbreviation")
			lo_RecordItem.Family = cEnumB.RpItemFamily.Tax1099
			lo_RecordItem.IdItem = CShort(l_DataReader.Item("Id"))

			lstTax.Items.Add(lo_RecordItem)
		Loop

		' Closed before the deduction query reuses the command on the same connection.
		l_DataReader.Close()

		'Deductions
		l_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aCoTax WHERE TaxDed = " & cEnum.enumTax.Deduction & " AND Id = IdHook AND Status = " & cEnum.enumStatus.tActive & " ORDER BY ListPosition"
		' Same filter as the tax query except for TaxDed, so the two queries return separate sets
		' of rows.
		l_DataReader = l_Command.ExecuteReader

		Do While l_DataReader.Read
			lo_RecordItem = New clsRpItem

			lo_RecordItem.Title = l_DataReader.Item("Title")
			lo_RecordItem.Abbreviation = l_DataReader.Item("Abbreviation")
			' Within the shared lstTax, Family Deduction1099 rather than Tax1099 is what marks
			' these entries as deductions.
			lo_RecordItem.Family = cEnumB.RpItemFamily.Deduction1099
			lo_RecordItem.IdItem = CShort(l_DataReader.Item("Id"))

			lstTax.Items.Add(lo_RecordItem)
		Loop

		l_DataReader.Close()

		' lstBox gets a fixed set of 27 entries that do not come from the database: 10 prefixed
		' MISC, 2 INT, 8 DIV, 1 R and 6 ANY. Each Title is the prefix, a tab, then the box name
		' from Form1099BoxAsString. IdItem is the Form1099Box value, and every entry uses Family
		' LP1099MISC whatever its prefix. The order of the blocks is the order the user sees.
		lstBox.Items.Clear()
		lstBox.DisplayMember = "Title"
		lo_RecordItem = New clsRpItem

		' Each block creates its own clsRpItem. Reusing one instance would make several list
		' entries point at the same object, so later assignments would change all of them.
		lo_RecordItem.Title = "MISC" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.Rents)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.Rents)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		' IdItem holds the Form1099Box enum value itself, the same value used for the title and
		' abbreviation lookups just above.
		lo_RecordItem.IdItem = cEnum.Form1099Box.Rents

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "MISC" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.Royalties)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.Royalties)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.Royalties

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "MISC" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.OtherIncome)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.OtherIncome)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.OtherIncome

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "MISC" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.FIT)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.FIT)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.FIT

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "MISC" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.FishPurchases)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.FishPurchases)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.FishPurchases

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "MISC" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.Crop)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.Crop)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.Crop

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "MISC" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.GoldenParachute)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.GoldenParachute)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.GoldenParachute

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "MISC" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.NonQualifiedDeferred)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.NonQualifiedDeferred)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.NonQualifiedDeferred

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "MISC" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.MedHealthcarePayments)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.MedHealthcarePayments)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.MedHealthcarePayments

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "MISC" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.StIncomeTax)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.StIncomeTax)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.StIncomeTax

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		' The prefix switches to INT here; Family stays LP1099MISC and the box is still told apart
		' by IdItem.
		lo_RecordItem.Title = "INT" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.InterestIncome)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.InterestIncome)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.InterestIncome

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "INT" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.FedIncomeWH)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.FedIncomeWH)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.FedIncomeWH

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		' The eight DIV entries run from OrdinaryDividends down to FedIncomeTaxWithheld.
		lo_RecordItem.Title = "DIV" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.OrdinaryDividends)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.OrdinaryDividends)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.OrdinaryDividends

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "DIV" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.NonTaxableDistributions)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.NonTaxableDistributions)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.NonTaxableDistributions

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "DIV" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.CapitalGainDistrib)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.CapitalGainDistrib)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.CapitalGainDistrib

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "DIV" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.UnrecapturedSec1250Gain)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.UnrecapturedSec1250Gain)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.UnrecapturedSec1250Gain

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "DIV" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.Section1202GainAmount)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.Section1202GainAmount)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.Section1202GainAmount

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "DIV" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.Section897OrdinaryDividends)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.Section897OrdinaryDividends)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.Section897OrdinaryDividends

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "DIV" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.Section897CapitalGainAmount)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.Section897CapitalGainAmount)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.Section897CapitalGainAmount

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "DIV" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.FedIncomeTaxWithheld)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.FedIncomeTaxWithheld)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.FedIncomeTaxWithheld

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		' A single entry carries the R prefix.
		lo_RecordItem.Title = "R" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.IRA_Plans)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.IRA_Plans)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.IRA_Plans

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		' The six ANY entries, ending with EICPayments, close the box list.
		lo_RecordItem.Title = "ANY" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.FicaSSTaxesWithheld)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.FicaSSTaxesWithheld)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.FicaSSTaxesWithheld

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "ANY" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.FicaMedTaxWithheld)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.FicaMedTaxWithheld)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.FicaMedTaxWithheld

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "ANY" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.FicaWagesTips)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.FicaWagesTips)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.FicaWagesTips

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "ANY" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.FicaMedWagesTips)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.FicaMedWagesTips)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.FicaMedWagesTips

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "ANY" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.CollectedTaxes)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.CollectedTaxes)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.CollectedTaxes

		lstBox.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "ANY" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.EICPayments)
		lo_RecordItem.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.EICPayments)
		lo_RecordItem.Family = cEnumB.RpItemFamily.LP1099MISC
		lo_RecordItem.IdItem = cEnum.Form1099Box.EICPayments

		lstBox.Items.Add(lo_RecordItem)

		'Management
		lstMan.Items.Clear()
		' lstMan is cleared for every report. For the two ePay reports it stays empty and is
		' disabled together with its label. Otherwise it receives 16 fixed management fields, plus
		' eight custom fields when that feature is on.
		lstMan.DisplayMember = "Title"

		' This tests the same identifiers as the first Select. A new identifier that should behave
		' like the ePay reports must be listed here, in the first Select and in both If conditions
		' under Other.
		Select Case go_RpController.Identifier
			Case cEnumR.RpIdentifier.SM_ePay_PayReport, cEnumR.RpIdentifier.SM_ePay_WHTReport
				lblMan.Enabled = False
				lstMan.Enabled = False
			Case Else
				lblMan.Enabled = True
				lstMan.Enabled = True

				lo_RecordItem = New clsRpItem

				' Title and Abbreviation come from cGenB helpers keyed by the same
				' RpManagementItem value that goes into IdItem, so each entry's text and key
				' always match.
				lo_RecordItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.First_Name)
				lo_RecordItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.First_Name)
				lo_RecordItem.Family = cEnumB.RpItemFamily.Management
				lo_RecordItem.IdItem = cEnumB.RpManagementItem.First_Name

				lstMan.Items.Add(lo_RecordItem)

				lo_RecordItem = New clsRpItem

				lo_RecordItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Last_Name)
				lo_RecordItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Last_Name)
				lo_RecordItem.Family = cEnumB.RpItemFamily.Management
				lo_RecordItem.IdItem = cEnumB.RpManagementItem.Last_Name

				lstMan.Items.Add(lo_RecordItem)

				lo_RecordItem = New clsRpItem

				lo_RecordItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_ID)
				lo_RecordItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Employee_ID)
				lo_RecordItem.Family = cEnumB.RpItemFamily.Management
				lo_RecordItem.IdItem = cEnumB.RpManagementItem.Employee_ID

				lstMan.Items.Add(lo_RecordItem)

				lo_RecordItem = New clsRpItem

				lo_RecordItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Status)
				lo_RecordItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Status)
				lo_RecordItem.Family = cEnumB.RpItemFamily.Management
				lo_RecordItem.IdItem = cEnumB.RpManagementItem.Status

				lstMan.Items.Add(lo_RecordItem)

				lo_RecordItem = New clsRpItem

				lo_RecordItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Exempt)
				lo_RecordItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Exempt)
				lo_RecordItem.Family = cEnumB.RpItemFamily.Management
				lo_RecordItem.IdItem = cEnumB.RpManagementItem.Exempt

				lstMan.Items.Add(lo_RecordItem)

				lo_RecordItem = New clsRpItem

				lo_RecordItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.PS)
				lo_RecordItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.PS)
				lo_RecordItem.Family = cEnumB.RpItemFamily.Management
				lo_RecordItem.IdItem = cEnumB.RpManagementItem.PS

				lstMan.Items.Add(lo_RecordItem)

				lo_RecordItem = New clsRpItem

				lo_RecordItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Address_Line_1)
				lo_RecordItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Address_Line_1)
				lo_RecordItem.Family = cEnumB.RpItemFamily.Management
				lo_RecordItem.IdItem = cEnumB.RpManagementItem.Address_Line_1

				lstMan.Items.Add(lo_RecordItem)

				lo_RecordItem = New clsRpItem

				lo_RecordItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Address_Line_2)
				lo_RecordItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Address_Line_2)
				lo_RecordItem.Family = cEnumB.RpItemFamily.Management
				lo_RecordItem.IdItem = cEnumB.RpManagementItem.Address_Line_2

				lstMan.Items.Add(lo_RecordItem)

				lo_RecordItem = New clsRpItem

				lo_RecordItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.City)
				lo_RecordItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.City)
				lo_RecordItem.Family = cEnumB.RpItemFamily.Management
				lo_RecordItem.IdItem = cEnumB.RpManagementItem.City

				lstMan.Items.Add(lo_RecordItem)

				lo_RecordItem = New clsRpItem

				lo_RecordItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.State)
				lo_RecordItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.State)
				lo_RecordItem.Family = cEnumB.RpItemFamily.Management
				lo_RecordItem.IdItem = cEnumB.RpManagementItem.State

				lstMan.Items.Add(lo_RecordItem)

				lo_RecordItem = New clsRpItem

				lo_RecordItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Zip)
				lo_RecordItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Zip)
				lo_RecordItem.Family = cEnumB.RpItemFamily.Management
				lo_RecordItem.IdItem = cEnumB.RpManagementItem.Zip

				lstMan.Items.Add(lo_RecordItem)

				lo_RecordItem = New clsRpItem

				lo_RecordItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Phone)
				lo_RecordItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Phone)
				lo_RecordItem.Family = cEnumB.RpItemFamily.Management
				lo_RecordItem.IdItem = cEnumB.RpManagementItem.Phone

				lstMan.Items.Add(lo_RecordItem)

				lo_RecordItem = New clsRpItem

				lo_RecordItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_POS)
				lo_RecordItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Employee_POS)
				lo_RecordItem.Family = cEnumB.RpItemFamily.Management
				lo_RecordItem.IdItem = cEnumB.RpManagementItem.Employee_POS

				lstMan.Items.Add(lo_RecordItem)

				lo_RecordItem = New clsRpItem

				lo_RecordItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Dept)
				lo_RecordItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Employee_Dept)
				lo_RecordItem.Family = cEnumB.RpItemFamily.Management
				lo_RecordItem.IdItem = cEnumB.RpManagementItem.Employee_Dept

				lstMan.Items.Add(lo_RecordItem)

				lo_RecordItem = New clsRpItem

				lo_RecordItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Loc)
				lo_RecordItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Employee_Loc)
				lo_RecordItem.Family = cEnumB.RpItemFamily.Management
				lo_RecordItem.IdItem = cEnumB.RpManagementItem.Employee_Loc

				lstMan.Items.Add(lo_RecordItem)

				lo_RecordItem = New clsRpItem

				lo_RecordItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Employee_Div)
				lo_RecordItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Employee_Div)
				lo_RecordItem.Family = cEnumB.RpItemFamily.Management
				lo_RecordItem.IdItem = cEnumB.RpManagementItem.Employee_Div

				lstMan.Items.Add(lo_RecordItem)

				' Custom fields 0 through 7 are added only when the Custom_Fields feature is on.
				' Each entry copies Title and Abbreviation from a clsCoCustom built for Recipient
				' with that field's id. Its Family is Management_Custom and its IdItem is the
				' CoCustomId value.
				If go_Program.Feature(cEnumB.ProgramFeature.Custom_Fields) = True Then
					' A new clsCoCustom is created for each field; lo_CoCustom is overwritten each
					' time and is only used to copy its two strings.
					lo_CoCustom = New clsCoCustom(cEnumB.EmRc.Recipient, cEnumB.CoCustomId.Custom_Field_0)

					lo_RecordItem = New clsRpItem

					lo_RecordItem.Title = lo_CoCustom.Title
					lo_RecordItem.Abbreviation = lo_CoCustom.Abbreviation
					lo_RecordItem.Family = cEnumB.RpItemFamily.Management_Custom
					lo_RecordItem.IdItem = cEnumB.CoCustomId.Custom_Field_0

					lstMan.Items.Add(lo_RecordItem)

					lo_CoCustom = New clsCoCustom(cEnumB.EmRc.Recipient, cEnumB.CoCustomId.Custom_Field_1)

					lo_RecordItem = New clsRpItem

					lo_RecordItem.Title = lo_CoCustom.Title
					lo_RecordItem.Abbreviation = lo_CoCustom.Abbreviation
					lo_RecordItem.Family = cEnumB.RpItemFamily.Management_Custom
					lo_RecordItem.IdItem = cEnumB.CoCustomId.Custom_Field_1

					lstMan.Items.Add(lo_RecordItem)

					lo_CoCustom = New clsCoCustom(cEnumB.EmRc.Recipient, cEnumB.CoCustomId.Custom_Field_2)

					lo_RecordItem = New clsRpItem

					lo_RecordItem.Title = lo_CoCustom.Title
					lo_RecordItem.Abbreviation = lo_CoCustom.Abbreviation
					lo_RecordItem.Family = cEnumB.RpItemFamily.Management_Custom
					lo_RecordItem.IdItem = cEnumB.CoCustomId.Custom_Field_2

					lstMan.Items.Add(lo_RecordItem)

					lo_CoCustom = New clsCoCustom(cEnumB.EmRc.Recipient, cEnumB.CoCustomId.Custom_Field_3)

					lo_RecordItem = New clsRpItem

					lo_RecordItem.Title = lo_CoCustom.Title
					lo_RecordItem.Abbreviation = lo_CoCustom.Abbreviation
					lo_RecordItem.Family = cEnumB.RpItemFamily.Management_Custom
					lo_RecordItem.IdItem = cEnumB.CoCustomId.Custom_Field_3

					lstMan.Items.Add(lo_RecordItem)

					lo_CoCustom = New clsCoCustom(cEnumB.EmRc.Recipient, cEnumB.CoCustomId.Custom_Field_4)

					lo_RecordItem = New clsRpItem

					lo_RecordItem.Title = lo_CoCustom.Title
					lo_RecordItem.Abbreviation = lo_CoCustom.Abbreviation
					lo_RecordItem.Family = cEnumB.RpItemFamily.Management_Custom
					lo_RecordItem.IdItem = cEnumB.CoCustomId.Custom_Field_4

					lstMan.Items.Add(lo_RecordItem)

					lo_CoCustom = New clsCoCustom(cEnumB.EmRc.Recipient, cEnumB.CoCustomId.Custom_Field_5)

					lo_RecordItem = New clsRpItem

					lo_RecordItem.Title = lo_CoCustom.Title
					lo_RecordItem.Abbreviation = lo_CoCustom.Abbreviation
					lo_RecordItem.Family = cEnumB.RpItemFamily.Management_Custom
					lo_RecordItem.IdItem = cEnumB.CoCustomId.Custom_Field_5

					lstMan.Items.Add(lo_RecordItem)

					lo_CoCustom = New clsCoCustom(cEnumB.EmRc.Recipient, cEnumB.CoCustomId.Custom_Field_6)

					lo_RecordItem = New clsRpItem

					lo_RecordItem.Title = lo_CoCustom.Title
					lo_RecordItem.Abbreviation = lo_CoCustom.Abbreviation
					lo_RecordItem.Family = cEnumB.RpItemFamily.Management_Custom
					lo_RecordItem.IdItem = cEnumB.CoCustomId.Custom_Field_6

					lstMan.Items.Add(lo_RecordItem)

					lo_CoCustom = New clsCoCustom(cEnumB.EmRc.Recipient, cEnumB.CoCustomId.Custom_Field_7)

					lo_RecordItem = New clsRpItem

					lo_RecordItem.Title = lo_CoCustom.Title
					lo_RecordItem.Abbreviation = lo_CoCustom.Abbreviation
					lo_RecordItem.Family = cEnumB.RpItemFamily.Management_Custom
					lo_RecordItem.IdItem = cEnumB.CoCustomId.Custom_Field_7

					lstMan.Items.Add(lo_RecordItem)
				End If

		End Select

		'Other
		lstOther.Items.Clear()
		' lstOther is built in layers. Check Number is added for 1099 Misc and both ePay reports.
		' Pay date and the period dates are added for the ePay reports only. Eight totals are
		' added for every report. So 1099 Misc gets 9 entries, each ePay report gets 12, and any
		' other report gets 8.
		lstOther.DisplayMember = "Title"
		' VB's Or evaluates all three comparisons without short-circuiting; each one only reads
		' Identifier.
		If go_RpController.Identifier = cEnumR.RpIdentifier.SM_1099_Misc _
		Or go_RpController.Identifier = cEnumR.RpIdentifier.SM_ePay_PayReport _
		Or go_RpController.Identifier = cEnumR.RpIdentifier.SM_ePay_WHTReport Then
			lo_RecordItem = New clsRpItem

			lo_RecordItem.Title = "Check Number"
			lo_RecordItem.Abbreviation = "Chk Num"
			lo_RecordItem.Family = cEnumB.RpItemFamily.Check
			lo_RecordItem.IdItem = cEnumB.RpCheckItem.Check_Num

			lstOther.Items.Add(lo_RecordItem)
		End If

		If go_RpController.Identifier = cEnumR.RpIdentifier.SM_ePay_PayReport _
		Or go_RpController.Identifier = cEnumR.RpIdentifier.SM_ePay_WHTReport Then
			lo_RecordItem = New clsRpItem

			' The three date entries share Family Check with Check Number and are told apart by
			' their RpCheckItem value in IdItem.
			lo_RecordItem.Title = "Pay Date"
			lo_RecordItem.Abbreviation = "Pay Date"
			lo_RecordItem.Family = cEnumB.RpItemFamily.Check
			lo_RecordItem.IdItem = cEnumB.RpCheckItem.Pay_Date

			lstOther.Items.Add(lo_RecordItem)

			lo_RecordItem = New clsRpItem

			lo_RecordItem.Title = "Period Beginning Date"
			lo_RecordItem.Abbreviation = "Begin"
			lo_RecordItem.Family = cEnumB.RpItemFamily.Check
			lo_RecordItem.IdItem = cEnumB.RpCheckItem.Beg_Date

			lstOther.Items.Add(lo_RecordItem)

			lo_RecordItem = New clsRpItem

			lo_RecordItem.Title = "Period Ending Date"
			lo_RecordItem.Abbreviation = "End"
			lo_RecordItem.Family = cEnumB.RpItemFamily.Check
			lo_RecordItem.IdItem = cEnumB.RpCheckItem.End_Date

			lstOther.Items.Add(lo_RecordItem)
		End If

		' Totals use Family Check_Totals with IdItem from enumRpTotalItem and always follow any
		' check entries in the list.
		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "Total Compensation"
		lo_RecordItem.Abbreviation = "Tot Cmp"
		lo_RecordItem.Family = cEnumB.RpItemFamily.Check_Totals
		lo_RecordItem.IdItem = cEnum.enumRpTotalItem.Compensation

		lstOther.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "Net Pay"
		lo_RecordItem.Abbreviation = "Net Pay"
		lo_RecordItem.Family = cEnumB.RpItemFamily.Check_Totals
		lo_RecordItem.IdItem = cEnum.enumRpTotalItem.Net_Pay

		lstOther.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "Total Hours"
		lo_RecordItem.Abbreviation = "Tot Hrs"
		lo_RecordItem.Family = cEnumB.RpItemFamily.Check_Totals
		lo_RecordItem.IdItem = cEnum.enumRpTotalItem.Hours

		lstOther.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "Total Pieces"
		lo_RecordItem.Abbreviation = "Tot Pcs"
		lo_RecordItem.Family = cEnumB.RpItemFamily.Check_Totals
		lo_RecordItem.IdItem = cEnum.enumRpTotalItem.Pieces

		lstOther.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "Total Sales"
		lo_RecordItem.Abbreviation = "Tot Sls"
		lo_RecordItem.Family = cEnumB.RpItemFamily.Check_Totals
		lo_RecordItem.IdItem = cEnum.enumRpTotalItem.Sales

		lstOther.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "Total Taxes"
		lo_RecordItem.Abbreviation = "Tot Tax"
		lo_RecordItem.Family = cEnumB.RpItemFamily.Check_Totals
		lo_RecordItem.IdItem = cEnum.enumRpTotalItem.Taxes

		lstOther.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "Total Deductions"
		lo_RecordItem.Abbreviation = "Tot Ded"
		lo_RecordItem.Family = cEnumB.RpItemFamily.Check_Totals
		lo_RecordItem.IdItem = cEnum.enumRpTotalItem.Deductions

		lstOther.Items.Add(lo_RecordItem)

		lo_RecordItem = New clsRpItem

		lo_RecordItem.Title = "Total Taxes and Deductions"
		lo_RecordItem.Abbreviation = "Tax/Ded"
		lo_RecordItem.Family = cEnumB.RpItemFamily.Check_Totals
		lo_RecordItem.IdItem = cEnum.enumRpTotalItem.Taxes_Deductions

		lstOther.Items.Add(lo_RecordItem)

		' Runs only after all five lists have their items, and before mi_MaxIndex is set and
		' FillDropBoxes is called; keep it after the list-building steps.
		go_RpController.FillRpItems(True)

		' mi_MaxIndex is assigned just before FillDropBoxes, so anything reading it during that
		' call sees 100.
		mi_MaxIndex = 100

		' The last step of the load, run after every list and the controller's items are in place,
		' matching the SetDropBoxes call made before the lists were built.
		FillDropBoxes()
	End Sub

#End Region

End Class
