' Adds one row to the aCoDed table for a state or local payroll tax, with every column chosen from
' the DedAnchor value passed in. The shared method first takes a new Id from Find_NextIdCoDed. A
' first Select on the anchor then calls Find_IdCoDpoLine to get the linked line and picks a
' pattern type. A second Select on the same anchor fills a DataRow with title, payer, calculation
' kind, rates and wage base, and the row is saved through an OleDb adapter and command builder.
' Only after that save are Fix_CoIncFlags and Fix_CoDedFlags called with the new Id and the chosen
' pattern type.
Imports RenbeTix.Support

Partial Public Class cDbCompany


#Region "StateTaxDeds"
	'************************************************************************************************
	Friend Shared Sub FillCoDed_StateTaxes_Other(ByRef ao_CNN As OleDb.OleDbConnection, _
																ByVal ae_Anchor As cEnum.DedAnchor)
		'************************************************************************************************
		Dim le_PatternType As cEnumB.DedPatternType
		' ll_IdCoDpoLine and le_PatternType are assigned only in the first Select and read later,
		' in the row blocks and in the two Fix_ calls. An anchor that has no case in the first
		' Select leaves them at 0 and at the enum's zero value. ao_CNN is passed ByRef, but
		' nothing in this method reassigns it. It is only handed to the helpers and to the
		' adapter's command.
		Dim ll_IdCoDpoLine As Integer
		' One number serves three roles: the new row's Id, its IdHook, and the key passed to both
		' Fix_ calls after the save. It is read once, before any row is built, so all three always
		' agree.
		Dim ll_Id As Integer
		' Seventy '0' characters. Every branch of the second Select writes this same unchanged
		' string to the Flags column, so a freshly built row holds 70 zeros in Flags at the moment
		' Update sends it, before the Fix_ calls run.
		Dim ls_Flags As String = New String("0"c, 70)
		' The Id is taken before any lookup and before the Try. If this call or any
		' Find_IdCoDpoLine call below fails, no DataRow is built and nothing is added to aCoDed.
		ll_Id = Find_NextIdCoDed(ao_CNN)

		' This Select supplies only two values per anchor: the linked line id and the pattern
		' type. The row content itself comes from the second Select, which writes le_PatternType
		' instead of a literal. So an anchor's pattern type is changed here, not in its row block.
		' There is no Case Else, so an anchor that is not listed keeps the defaults noted above.
		' Each Find_IdCoDpoLine call passes a line anchor and a two-letter state code, mostly the
		' same code the row block later writes to TaxState.
		Select Case ae_Anchor
			Case cEnum.DedAnchor.State_AlabamaESA
				' Alabama pairs its own line anchor with the Anchor pattern type. Most
				' single-purpose assessments below (Arizona, Iowa, Minnesota, Montana, New
				' Hampshire, Rhode Island's fund, South Dakota, Tennessee, Texas, Washington) use
				' the same pairing with their own line anchors.
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_AlabamaESA, "AL")
				le_PatternType = cEnumB.DedPatternType.Anchor

			Case cEnum.DedAnchor.State_AlaskaUIEmployee
				' The Alaska employee UI tax links to the general Company_UI line for "AK", not to
				' a state-specific line anchor. New Jersey's employee UI, the Oregon special
				' offset, the Pennsylvania employee UI and the Puerto Rico special assessment also
				' link to Company_UI, each with its own state code. Alaska gets the Gross pattern
				' type, as do the PA employee UI, PR employee SDI and RI SDI.
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.Company_UI, "AK")
				le_PatternType = cEnumB.DedPatternType.Gross

			Case cEnum.DedAnchor.State_ArizonaTraining
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_ArizonaTraining, "AZ")
				le_PatternType = cEnumB.DedPatternType.Anchor

			Case cEnum.DedAnchor.State_CaliforniaSDI
				' California's two taxes both pass "CA" but use separate line anchors. SDI gets
				' the Standard pattern type and ETT gets StateDefined, so the two rows end up with
				' different PatternType values even though they belong to the same state.
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_CaliforniaSDI, "CA")
				le_PatternType = cEnumB.DedPatternType.Standard

			Case cEnum.DedAnchor.State_CaliforniaETT
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_CaliforniaETT, "CA")
				le_PatternType = cEnumB.DedPatternType.StateDefined

			Case cEnum.DedAnchor.State_DistOfColumbiaAdmin
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_DistOfColumbiaAdmin, "DC")
				le_PatternType = cEnumB.DedPatternType.StateDefined

			Case cEnum.DedAnchor.State_GeorgiaAdmin
				' The DC and Georgia administrative assessments and Hawaii ETA get StateDefined,
				' not Anchor, even though each has a line anchor of its own.
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_GeorgiaAdmin, "GA")
				le_PatternType = cEnumB.DedPatternType.StateDefined

			Case cEnum.DedAnchor.State_HawaiiETA
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_HawaiiETA, "HI")
				le_PatternType = cEnumB.DedPatternType.StateDefined

			Case cEnum.DedAnchor.State_HawaiiHealth
				' Hawaii Health and Hawaii SDI pass DpoLineAnchor.None with "**" instead of "HI",
				' unlike Hawaii ETA just above. The three New York SDI anchors further down use
				' the same None/"**" form. Their IdCoDpoLine is whatever Find_IdCoDpoLine returns
				' for that pair.
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.None, "**")
				le_PatternType = cEnumB.DedPatternType.StateDefined

			Case cEnum.DedAnchor.State_HawaiiSDI
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.None, "**")
				le_PatternType = cEnumB.DedPatternType.Standard

			Case cEnum.DedAnchor.State_IowaReserve
				' Both Iowa anchors pass "IA" but use separate line anchors, and both get the
				' Anchor pattern type. Their row blocks below differ only in identity columns.
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_IowaReserve, "IA")
				le_PatternType = cEnumB.DedPatternType.Anchor

			Case cEnum.DedAnchor.State_IowaSurcharge
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_IowaSurcharge, "IA")
				le_PatternType = cEnumB.DedPatternType.Anchor

			Case cEnum.DedAnchor.State_IndianaCounty
				' Indiana county tax gets the LocalTax pattern type, as do the New York local
				' taxes and Multnomah County below. Indiana is the only one of these whose row
				' keeps StateSetup True.
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_IndianaCounty, "IN")
				le_PatternType = cEnumB.DedPatternType.LocalTax

			Case cEnum.DedAnchor.State_MassHealth
				' Both Massachusetts anchors use their own line anchors with "MA" and get
				' StateDefined.
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_MassHealth, "MA")
				le_PatternType = cEnumB.DedPatternType.StateDefined

			Case cEnum.DedAnchor.State_MassWorkforce
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_MassWorkforce, "MA")
				le_PatternType = cEnumB.DedPatternType.StateDefined

			Case cEnum.DedAnchor.State_MinnesotaWEF
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_MinnesotaWEF, "MN")
				le_PatternType = cEnumB.DedPatternType.Anchor

			Case cEnum.DedAnchor.State_MontanaAdmin
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_MontanaAdmin, "MT")
				le_PatternType = cEnumB.DedPatternType.Anchor

			Case cEnum.DedAnchor.State_NevadaCareer
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_NevadaCareer, "NV")
				le_PatternType = cEnumB.DedPatternType.StateDefined

			Case cEnum.DedAnchor.State_NewHampshireAdmin
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_NewHampshireAdmin, "NH")
				le_PatternType = cEnumB.DedPatternType.Anchor

			Case cEnum.DedAnchor.State_NewJerseyUIEmployee
				' All seven New Jersey anchors get the Standard pattern type. The employee UI
				' links to Company_UI for "NJ". The six SDI, healthcare subsidy and workforce
				' anchors, company and employee alike, all link to the State_NewJerseySDI line, so
				' the same IdCoDpoLine value lands in six different rows.
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.Company_UI, "NJ")
				le_PatternType = cEnumB.DedPatternType.Standard

			Case cEnum.DedAnchor.State_NewJerseyHealthcareSubsidyCompany
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_NewJerseySDI, "NJ")
				le_PatternType = cEnumB.DedPatternType.Standard

			Case cEnum.DedAnchor.State_NewJerseyHealthcareSubsidyEmployee
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_NewJerseySDI, "NJ")
				le_PatternType = cEnumB.DedPatternType.Standard

			Case cEnum.DedAnchor.State_NewJerseySDICompany
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_NewJerseySDI, "NJ")
				le_PatternType = cEnumB.DedPatternType.Standard

			Case cEnum.DedAnchor.State_NewJerseySDIEmployee
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_NewJerseySDI, "NJ")
				le_PatternType = cEnumB.DedPatternType.Standard

			Case cEnum.DedAnchor.State_NewJerseyWorkforceDevelopCompany
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_NewJerseySDI, "NJ")
				le_PatternType = cEnumB.DedPatternType.Standard

			Case cEnum.DedAnchor.State_NewJerseyWorkforceDevelopEmployee
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_NewJerseySDI, "NJ")
				le_PatternType = cEnumB.DedPatternType.Standard

			Case cEnum.DedAnchor.State_NewYorkReemploy
				' New York reemployment uses its own line anchor with the Anchor pattern type,
				' unlike the NY SDI anchors that follow.
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_NewYorkReemploy, "NY")
				le_PatternType = cEnumB.DedPatternType.Anchor

			Case cEnum.DedAnchor.State_NewYorkSDIEmployee
				' The NY SDI employee anchor gets Standard while the Male and Female anchors get
				' StateDefined, although all three use the None/"**" lookup.
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.None, "**")
				le_PatternType = cEnumB.DedPatternType.Standard

			Case cEnum.DedAnchor.State_NewYorkSDIMale
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.None, "**")
				le_PatternType = cEnumB.DedPatternType.StateDefined

			Case cEnum.DedAnchor.State_NewYorkSDIFemale
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.None, "**")
				le_PatternType = cEnumB.DedPatternType.StateDefined

			' One branch serves three anchors. NYC resident, Yonkers resident and Yonkers
			' non-resident all get the LocalTax line for "NY" and the LocalTax pattern type, while
			' their row blocks below stay separate.
			Case cEnum.DedAnchor.State_NewYorkCityResident, _
				cEnum.DedAnchor.State_NewYorkYonkersResident, _
				cEnum.DedAnchor.State_NewYorkYonkersNonResident

				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.LocalTax, "NY")
				le_PatternType = cEnumB.DedPatternType.LocalTax

			' The company and employee Oregon worker benefit anchors share this branch, so both
			' rows link to the same State_OregonWorkerBenefit line and both get StateDefined, even
			' though their payers differ below.
			Case cEnum.DedAnchor.State_OregonWorkerBenefitCompany, _
																cEnum.DedAnchor.State_OregonWorkerBenefitEmployee
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_OregonWorkerBenefit, "OR")
				le_PatternType = cEnumB.DedPatternType.StateDefined

			Case cEnum.DedAnchor.State_OregonTriMet
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_OregonTriMet, "OR")
				le_PatternType = cEnumB.DedPatternType.StateDefined

			Case cEnum.DedAnchor.State_OregonLaneTransit
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_OregonLaneTransit, "OR")
				le_PatternType = cEnumB.DedPatternType.StateDefined

			Case cEnum.DedAnchor.State_OregonSpecialTaxOffset
				' The Oregon special payroll tax offset links to the Company_UI line for "OR"
				' rather than to an Oregon-specific line anchor, unlike the other Oregon anchors
				' around it.
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.Company_UI, "OR")
				le_PatternType = cEnumB.DedPatternType.StateDefined

			Case cEnum.DedAnchor.State_OregonMultnomahCounty
				' Multnomah County has its own line anchor but gets the LocalTax pattern type,
				' which sets it apart from the other Oregon entries.
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_OregonMultnomahCounty, "OR")
				le_PatternType = cEnumB.DedPatternType.LocalTax

			Case cEnum.DedAnchor.State_PennUIEmployee
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.Company_UI, "PA")
				le_PatternType = cEnumB.DedPatternType.Gross

			Case cEnum.DedAnchor.State_PuertoRicoSpecialAssessment
				' The Puerto Rico special assessment links to Company_UI with the Anchor pattern
				' type. The two PR SDI anchors below share the PR SDI line but differ in pattern
				' type: Anchor for the company side and Gross for the employee side.
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.Company_UI, "PR")
				le_PatternType = cEnumB.DedPatternType.Anchor

			Case cEnum.DedAnchor.State_PuertoRicoSDICompany
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_PuertoRicoSDI, "PR")
				le_PatternType = cEnumB.DedPatternType.Anchor

			Case cEnum.DedAnchor.State_PuertoRicoSDIEmployee
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_PuertoRicoSDI, "PR")
				le_PatternType = cEnumB.DedPatternType.Gross

			Case cEnum.DedAnchor.State_RhodeIslandSDI
				' Rhode Island SDI gets Gross, while the job development fund gets Anchor. Each
				' has its own line anchor.
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_RhodeIslandSDI, "RI")
				le_PatternType = cEnumB.DedPatternType.Gross

			Case cEnum.DedAnchor.State_RhodeIslandJobDevelFund
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_RhodeIslandJobDevelFund, "RI")
				le_PatternType = cEnumB.DedPatternType.Anchor

			Case cEnum.DedAnchor.State_SouthCarolinaCA
				' South Carolina gets StateDefined; South Dakota and Tennessee get Anchor.
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_SouthCarolinaCA, "SC")
				le_PatternType = cEnumB.DedPatternType.StateDefined

			Case cEnum.DedAnchor.State_SouthDakotaInvestFee
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_SouthDakotaInvestFee, "SD")
				le_PatternType = cEnumB.DedPatternType.Anchor

			Case cEnum.DedAnchor.State_TennesseeJSF
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_TennesseeJSF, "TN")
				le_PatternType = cEnumB.DedPatternType.Anchor

			Case cEnum.DedAnchor.State_TexasETA
				' Both Texas anchors have their own line anchors and the Anchor pattern type.
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_TexasETA, "TX")
				le_PatternType = cEnumB.DedPatternType.Anchor

			Case cEnum.DedAnchor.State_TexasUIObligation
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_TexasUIObligation, "TX")
				le_PatternType = cEnumB.DedPatternType.Anchor

			Case cEnum.DedAnchor.State_WashingtonEAF
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_WashingtonEAF, "WA")
				le_PatternType = cEnumB.DedPatternType.Anchor

			' Both Washington IIF anchors share this branch, so the company and employee rows link
			' to the same State_WashingtonIIF line with the Anchor pattern type.
			Case cEnum.DedAnchor.State_WashingtonIIFCompany, _
																cEnum.DedAnchor.State_WashingtonIIFEmployee
				ll_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.State_WashingtonIIF, "WA")
				le_PatternType = cEnumB.DedPatternType.Anchor

		End Select

		' The Try covers building the row, saving it and both flag fixes. The lookups above stay
		' outside it.
		Try
			Dim lo_DA As New OleDb.OleDbDataAdapter
			' TOP 1 fetches at most one existing row. The query exists so the DataTable gets the
			' full aCoDed column schema, which lets NewRow produce every column and lets the
			' command builder derive an INSERT. An empty aCoDed still yields the columns, with
			' zero rows.
			lo_DA.SelectCommand = New OleDb.OleDbCommand("SELECT TOP 1 * FROM aCoDed", ao_CNN)

			' lo_CB is never referenced again, but constructing it with the adapter attaches it to
			' that adapter. Update then generates the INSERT for the added row from the SELECT
			' above. Without this line the adapter has no InsertCommand, and Update fails for the
			' new row.
			Dim lo_CB As New OleDb.OleDbCommandBuilder(lo_DA)

			'** Create Table in Memory and Fill with Selected Data
			Dim lo_Tbl As New DataTable
			' Fill opens ao_CNN if it is closed and returns it to its prior state afterwards, as
			' DataAdapter does. Any row read here stays Unchanged, so Update later sends nothing
			' for it.
			lo_DA.Fill(lo_Tbl)

			Dim lo_Row As DataRow
			' NewRow gives a row shaped like aCoDed but detached from the table. Values set in the
			' Select below are held only in memory until Rows.Add attaches the row and Update
			' writes it.
			lo_Row = lo_Tbl.NewRow

			' Each branch writes the same set of columns in the same order. What varies per anchor
			' is Title, Abbreviation, Payer, SAnchor, TaxState, StateSetup, IsLocalTax,
			' Calculation, the rates, WageBase, Priority, TaxTypeCode, ReportCode and the two
			' ModCode values. With no Case Else, an unlisted anchor reaches Rows.Add and Update
			' holding only the columns' default values.
			Select Case ae_Anchor

				Case cEnum.DedAnchor.State_AlabamaESA
					'****** ALABAMA EMPLOYMENT SECURITY ADMINISTRATION 

					lo_Row("Id") = ll_Id
					' IdCoDpoLine is the value found in the first Select for this anchor. Every
					' branch copies it the same way, so the line link is fixed there and not here.
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					' Status Active, SId 0, RecordType Standard and TaxDed Tax carry the same
					' values in every branch of this Select.
					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "AL Employment Security Asmt"
					lo_Row("Abbreviation") = "AL ESA"
					' ListPosition is StatePosition(state) * 10 plus the anchor's enum value. Rows
					' therefore sort by state first and by anchor within the state. For example, a
					' state position of 4 and an anchor value of 7 give 47. Rows of one state stay
					' inside their block of ten only while the anchor value is between 0 and 9.
					lo_Row("ListPosition") = cGenB.StatePosition("AL") * 10 + cEnum.DedAnchor.State_AlabamaESA

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_AlabamaESA
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.AlabamaESA

					' IdHook equals the row's own Id in every branch, and IsPaired is always
					' False, so no inserted row points at another row.
					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					' Pattern is written as None in every branch, while the pattern type chosen in
					' the first Select goes to PatternType. The two columns therefore hold
					' different values for the same row.
					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					' TaxState repeats the state code already given to StatePosition above and,
					' for most anchors, to Find_IdCoDpoLine. A new branch has to keep all three in
					' step by hand.
					lo_Row("TaxState") = "AL"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					' StateDefined calculation with all four rates left at 0. The only preset
					' figure is the 8000 wage base, which New Hampshire also uses.
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					'Entered manually
					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 8000D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					' ModCodeC States with ModCodeE Workbook_Only is the pairing most branches
					' use. Only the Indiana, Multnomah and both Washington IIF rows set
					' Field_Only.
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_AlaskaUIEmployee
					'****** ALASKA UNEMPLOYMENT INSURANCE
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "AK Unemployment Ins - Employee"
					lo_Row("Abbreviation") = "AK UI-E"
					lo_Row("ListPosition") = cGenB.StatePosition("AK") * 10 + cEnum.DedAnchor.State_AlaskaUIEmployee

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					' Payer is Employee here, unlike Alabama's Company. SAnchor StateUIEmployee is
					' shared by the Alaska, New Jersey and Pennsylvania employee UI rows.
					lo_Row("Payer") = cEnum.DedPayer.Employee
					lo_Row("Anchor") = cEnum.DedAnchor.State_AlaskaUIEmployee
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.StateUIEmployee

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "AK"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					' StandardTax with zero rates; the 28700 wage base is the only numeric value
					' preset for Alaska.
					lo_Row("Calculation") = cEnum.DedCalculation.StandardTax								'Standard

					'Entered manually
					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 28700D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_ArizonaTraining
					'****** ARIZONA JOB TRAINING TAX
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "AZ Job Training Tax"
					lo_Row("Abbreviation") = "AZ JTT"
					lo_Row("ListPosition") = cGenB.StatePosition("AZ") * 10 + cEnum.DedAnchor.State_ArizonaTraining

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_ArizonaTraining
					' Arizona uses a company payer and its own cEnum_Solvino member.
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.ArizonaJobTraining

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "AZ"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					'everything - manually
					lo_Row("Rate0") = 0.1D
					lo_Row("Rate1") = 0.1D
					lo_Row("Rate2") = 0.1D
					lo_Row("Rate3") = 0.1D
					lo_Row("Basis") = 0
					' A 7000 wage base, the same figure used by CA ETT, the three Puerto Rico
					' rows, South Carolina, South Dakota and Tennessee.
					lo_Row("WageBase") = 7000D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_CaliforniaSDI
					'****** CALIFORNIA STATE DISABILITY
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "CA Disability Insurance"
					lo_Row("Abbreviation") = "CA SDI"
					lo_Row("ListPosition") = cGenB.StatePosition("CA") * 10 + cEnum.DedAnchor.State_CaliforniaSDI

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Employee
					lo_Row("Anchor") = cEnum.DedAnchor.State_CaliforniaSDI
					' SAnchor StateSDIEmployee is shared by the California, New Jersey, Puerto
					' Rico and Rhode Island employee SDI rows.
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.StateSDIEmployee

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "CA"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StandardTax								'Standard

					'everything - manually
					lo_Row("Rate0") = 0.8D
					lo_Row("Rate1") = 0.8D
					lo_Row("Rate2") = 0.8D
					lo_Row("Rate3") = 0.8D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 79418D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					' Code_04 here is the only ReportCode other than None written anywhere in this
					' method.
					lo_Row("ReportCode") = cEnum.ReportCode.Code_04
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_CaliforniaETT
					'****** CALIFORNIA EMPLOYEE TRAINING TAX
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "CA Employee Training Tax"
					lo_Row("Abbreviation") = "CA ETT"
					lo_Row("ListPosition") = cGenB.StatePosition("CA") * 10 + cEnum.DedAnchor.State_CaliforniaETT

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					' The company pays California ETT, in contrast to the employee-paid SDI above,
					' and its calculation is StateDefined rather than StandardTax.
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_CaliforniaETT
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.CaliforniaETT

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "CA"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					'everything - manually
					lo_Row("Rate0") = 0.1D
					lo_Row("Rate1") = 0.1D
					lo_Row("Rate2") = 0.1D
					lo_Row("Rate3") = 0.1D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 7000D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_DistOfColumbiaAdmin
					'****** DIST OF COLUMBIA ADMINISTRATIVE ASSESSMENT
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "DC Administrative Assessment"
					lo_Row("Abbreviation") = "DC AA"
					lo_Row("ListPosition") = cGenB.StatePosition("DC") * 10 + cEnum.DedAnchor.State_DistOfColumbiaAdmin

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_DistOfColumbiaAdmin
					' SAnchor is 0, not a cEnum_Solvino member. The DC, both Iowa, the Puerto Rico
					' special assessment and the Multnomah rows do the same.
					lo_Row("SAnchor") = 0

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "DC"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					'Entered manually
					lo_Row("Rate0") = 0.2D
					lo_Row("Rate1") = 0.2D
					lo_Row("Rate2") = 0.2D
					lo_Row("Rate3") = 0.2D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 9000D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_GeorgiaAdmin
					'****** GEORGIA ADMINISTRATIVE ASSESSMENT
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "GA Administrative Assessment"
					lo_Row("Abbreviation") = "GA AA"
					lo_Row("ListPosition") = cGenB.StatePosition("GA") * 10 + cEnum.DedAnchor.State_GeorgiaAdmin

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_GeorgiaAdmin
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.GeorgiaAdmin

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "GA"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					'Entered manually
					lo_Row("Rate0") = 0.08D
					lo_Row("Rate1") = 0.08D
					lo_Row("Rate2") = 0.08D
					lo_Row("Rate3") = 0.08D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 8500D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_HawaiiETA
					'****** HAWAII E & T
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "HI E&T Assessment"
					lo_Row("Abbreviation") = "HI ETA"
					lo_Row("ListPosition") = cGenB.StatePosition("HI") * 10 + cEnum.DedAnchor.State_HawaiiETA

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_HawaiiETA
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.HawaiiETA

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "HI"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					'Entered manually
					lo_Row("Rate0") = 0D
					lo_Row("Rate1") = 0D
					lo_Row("Rate2") = 0D
					lo_Row("Rate3") = 0D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 34000D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_HawaiiHealth
					'****** HAWAII HEALTH INSURANCE
					lo_Row("Id") = ll_Id
					' The value copied here came from the None/"**" lookup in the first Select,
					' not from a Hawaii line anchor.
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "HI Health Insurance"
					lo_Row("Abbreviation") = "HI HLTH"
					lo_Row("ListPosition") = cGenB.StatePosition("HI") * 10 + cEnum.DedAnchor.State_HawaiiHealth

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_HawaiiHealth
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.HawaiiHealth

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "HI"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					' StateDefined like Hawaii ETA, with identical rates and wage base, so the two
					' Hawaii company rows differ only in identity columns.
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined

					lo_Row("Rate0") = 0D
					lo_Row("Rate1") = 0D
					lo_Row("Rate2") = 0D
					lo_Row("Rate3") = 0D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 34000D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_HawaiiSDI
					'****** HAWAII SDI
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "HI Disability Insurance"
					lo_Row("Abbreviation") = "HI SDI"
					lo_Row("ListPosition") = cGenB.StatePosition("HI") * 10 + cEnum.DedAnchor.State_HawaiiSDI

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					' Employee payer, StandardTax calculation and Standard pattern type, unlike
					' the two Hawaii company rows.
					lo_Row("Payer") = cEnum.DedPayer.Employee
					lo_Row("Anchor") = cEnum.DedAnchor.State_HawaiiSDI
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.HawaiiSDI

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "HI"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StandardTax								'Standard

					'calculation = .4%
					'basis=gross
					'wage base = company
					'withhold over limit = TRUE

					lo_Row("Rate0") = 0D
					lo_Row("Rate1") = 0D
					lo_Row("Rate2") = 0D
					lo_Row("Rate3") = 0D
					lo_Row("Basis") = 0
					' 41168.4 is the only wage base in this method with a fractional part.
					lo_Row("WageBase") = 41168.4D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_IowaReserve
					'****** IOWA RESERVE FUND 
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "IA Reserve Fund"
					lo_Row("Abbreviation") = "IA Res"
					lo_Row("ListPosition") = cGenB.StatePosition("IA") * 10 + cEnum.DedAnchor.State_IowaReserve

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_IowaReserve
					' SAnchor 0 for both Iowa rows.
					lo_Row("SAnchor") = 0

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "IA"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					'Entered manually
					lo_Row("Rate0") = 0D
					lo_Row("Rate1") = 0D
					lo_Row("Rate2") = 0D
					lo_Row("Rate3") = 0D
					lo_Row("Basis") = 0
					' Both Iowa rows use zero rates and a 21300 wage base. They differ only in
					' Title, Abbreviation, Anchor and ListPosition.
					lo_Row("WageBase") = 21300D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_IowaSurcharge
					'****** IOWA SURCHARGE
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "IA Surcharge"
					lo_Row("Abbreviation") = "IA Sur"
					' Both Iowa rows pass "IA" to StatePosition, so their ListPosition values
					' differ only by their anchor values.
					lo_Row("ListPosition") = cGenB.StatePosition("IA") * 10 + cEnum.DedAnchor.State_IowaSurcharge

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_IowaSurcharge
					lo_Row("SAnchor") = 0

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "IA"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					'Entered manually
					lo_Row("Rate0") = 0D
					lo_Row("Rate1") = 0D
					lo_Row("Rate2") = 0D
					lo_Row("Rate3") = 0D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 21300D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_IndianaCounty
					'****** INDIANA COUNTY TAX
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "IN County Tax"
					lo_Row("Abbreviation") = "IN Cnty"
					lo_Row("ListPosition") = cGenB.StatePosition("IN") * 10 + cEnum.DedAnchor.State_IndianaCounty

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					' The Indiana county tax is paid by the employee.
					lo_Row("Payer") = cEnum.DedPayer.Employee
					lo_Row("Anchor") = cEnum.DedAnchor.State_IndianaCounty
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.IndianaCounty

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "IN"
					lo_Row("StateSetup") = True
					' IsLocalTax True while StateSetup stays True. The New York local and
					' Multnomah rows pair IsLocalTax True with StateSetup False instead.
					lo_Row("IsLocalTax") = True
					' LocalCivilTaxes is written only in this branch.
					lo_Row("Calculation") = cEnum.DedCalculation.LocalCivilTaxes						'Local Civil

					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					' WageBase is -1, the same figure every local-tax row in this method writes.
					lo_Row("WageBase") = -1
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					' ModCodeC LocalTax paired with Field_Only is unique to Indiana in this
					' method.
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.LocalTax
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Field_Only

				Case cEnum.DedAnchor.State_MassHealth
					'****** MASS HEALTH INSURANCE CHAPTER 58
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "MA Health Insurance"
					lo_Row("Abbreviation") = "MA HLTH"
					lo_Row("ListPosition") = cGenB.StatePosition("MA") * 10 + cEnum.DedAnchor.State_MassHealth

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_MassHealth
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.MassachusettsHealth

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "MA"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined

					' Zero rates with a 14000 wage base, shared with the Massachusetts workforce
					' row below.
					lo_Row("Rate0") = 0D
					lo_Row("Rate1") = 0D
					lo_Row("Rate2") = 0D
					lo_Row("Rate3") = 0D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 14000D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_MassWorkforce
					'******MASSACHUSSETS WORKFORCE TRAINING FUND
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "MA Workforce Training Fund"
					lo_Row("Abbreviation") = "MA WTF"
					lo_Row("ListPosition") = cGenB.StatePosition("MA") * 10 + cEnum.DedAnchor.State_MassWorkforce

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_MassWorkforce
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.MassachusettsWorkforce

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "MA"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					' The workforce row differs from the health row mainly by its 0.06 rates.
					lo_Row("Rate0") = 0.06D
					lo_Row("Rate1") = 0.06D
					lo_Row("Rate2") = 0.06D
					lo_Row("Rate3") = 0.06D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 14000D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only


				Case cEnum.DedAnchor.State_MinnesotaWEF
					'****** MINNESOTA WORKFORCE ENHANCEMENT FEE
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "MN Workforce Enhancement Fee"
					lo_Row("Abbreviation") = "MN WEF"
					lo_Row("ListPosition") = cGenB.StatePosition("MN") * 10 + cEnum.DedAnchor.State_MinnesotaWEF

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_MinnesotaWEF
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.MinnesotaWEF

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "MN"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					' The note on this line reads .1% while every rate slot holds 0.1, so the rate
					' here reads as a percent figure. At the 24000 wage base that gives 24000 ×
					' 0.1% = 24.
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined	(.1% on WB)

					lo_Row("Rate0") = 0.1D
					lo_Row("Rate1") = 0.1D
					lo_Row("Rate2") = 0.1D
					lo_Row("Rate3") = 0.1D
					lo_Row("Basis") = 0
					' The same 24000 wage base is written for Nevada.
					lo_Row("WageBase") = 24000D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only


				Case cEnum.DedAnchor.State_MontanaAdmin

					'******	MONTANA ADMIN
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "MT Administrative Fund"
					lo_Row("Abbreviation") = "MT AF"
					lo_Row("ListPosition") = cGenB.StatePosition("MT") * 10 + cEnum.DedAnchor.State_MontanaAdmin

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_MontanaAdmin
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.MontanaAdmin

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "MT"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					'Entered manually - Assessed weekly by employer by quarter in 6 buckets.  GROSS FOR ALL BUCKETS.
					lo_Row("Rate0") = 0D
					lo_Row("Rate1") = 0D
					lo_Row("Rate2") = 0D
					lo_Row("Rate3") = 0D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 21600D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_NewHampshireAdmin
					'****** NEW HAMPSHIRE ADMINISTRATIVE CONTRIBUTION
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "NH Administrative Contribution"
					' The abbreviation is just the state code. Nevada does the same below.
					lo_Row("Abbreviation") = "NH"
					lo_Row("ListPosition") = cGenB.StatePosition("NH") * 10 + cEnum.DedAnchor.State_NewHampshireAdmin

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_NewHampshireAdmin
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.NewHampshireAdmin

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "NH"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					lo_Row("Rate0") = 0D
					lo_Row("Rate1") = 0D
					lo_Row("Rate2") = 0D
					lo_Row("Rate3") = 0D
					lo_Row("Basis") = 0
					' 8000, the same wage base as Alabama.
					lo_Row("WageBase") = 8000D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_NevadaCareer
					'****** NEVADA CAREER ENHANCEMENT PROGRAM
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "NV Career Enhancement"
					lo_Row("Abbreviation") = "NV"
					lo_Row("ListPosition") = cGenB.StatePosition("NV") * 10 + cEnum.DedAnchor.State_NevadaCareer

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_NevadaCareer
					' The company pays Nevada's tax, with StateDefined calculation and zero rates.
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.NevadaCareer

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "NV"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					lo_Row("Rate0") = 0D
					lo_Row("Rate1") = 0D
					lo_Row("Rate2") = 0D
					lo_Row("Rate3") = 0D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 24000D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_NewJerseyUIEmployee
					'****** NEW JERSEY UI EMPLOYEE
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "NJ Unemployment Ins - Employee"
					lo_Row("Abbreviation") = "NJ UI-E"
					lo_Row("ListPosition") = cGenB.StatePosition("NJ") * 10 + cEnum.DedAnchor.State_NewJerseyUIEmployee

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					' New Jersey employee UI, with employee payer and the shared StateUIEmployee
					' SAnchor.
					lo_Row("Payer") = cEnum.DedPayer.Employee
					lo_Row("Anchor") = cEnum.DedAnchor.State_NewJerseyUIEmployee
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.StateUIEmployee

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "NJ"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StandardTax								'Standard

					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					' Every New Jersey row in this method writes a 25800 wage base and zero rates.
					lo_Row("WageBase") = 25800D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					' States_Special is used by all seven New Jersey rows and the three New York
					' local rows. Every other row uses a different ModCodeC.
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States_Special
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				' The row blocks run in a different order from the first Select's New Jersey
				' cases. Because Select Case matches by value, the order changes nothing.
				Case cEnum.DedAnchor.State_NewJerseySDICompany

					'****** NEW JERSEY STATE DISABILITY EMPLOYER
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "NJ Disability Ins - Company"
					lo_Row("Abbreviation") = "NJ SDI-C"
					lo_Row("ListPosition") = cGenB.StatePosition("NJ") * 10 + cEnum.DedAnchor.State_NewJerseySDICompany

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_NewJerseySDICompany
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.StateSDICompany

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "NJ"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					' The company side is StateDefined and the employee side StandardTax. The
					' workforce and healthcare subsidy pairs below split the same way.
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 25800D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States_Special
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_NewJerseySDIEmployee
					'****** NEW JERSEY STATE DISABILITY EMPLOYEE					
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "NJ Disability Ins - Employee"
					lo_Row("Abbreviation") = "NJ SDI-E"
					lo_Row("ListPosition") = cGenB.StatePosition("NJ") * 10 + cEnum.DedAnchor.State_NewJerseySDIEmployee

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Employee
					lo_Row("Anchor") = cEnum.DedAnchor.State_NewJerseySDIEmployee
					' The NJ employee SDI shares StateSDIEmployee with the California, Puerto Rico
					' and Rhode Island rows.
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.StateSDIEmployee

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "NJ"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StandardTax								'Standard

					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 25800D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States_Special
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				'********************************************************************************************************************************
				'*** New Jersey Special
				Case cEnum.DedAnchor.State_NewJerseyWorkforceDevelopCompany

					'**** New Jersey Workforce Dev  - COMPANY
					'**** No longer used.  0.1175% of gross.  Record constant instead of gross basis.
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "NJ Workforce Dev - Company"
					lo_Row("Abbreviation") = "NJ WFD-C"
					lo_Row("ListPosition") = cGenB.StatePosition("NJ") * 10 + cEnum.DedAnchor.State_NewJerseyWorkforceDevelopCompany

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_NewJerseyWorkforceDevelopCompany
					' The workforce and healthcare subsidy rows use their own cEnum_Solvino
					' members rather than the shared StateSDI ones.
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.NewJerseyWorkforceDevelopCompany

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "NJ"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 25800D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States_Special
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_NewJerseyWorkforceDevelopEmployee

					'******NEW JERSEY WORKFORCE DEVELOP EMPLOYEE
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "NJ Workforce Dev - Employee"
					lo_Row("Abbreviation") = "NJ WFD-E"
					lo_Row("ListPosition") = cGenB.StatePosition("NJ") * 10 + cEnum.DedAnchor.State_NewJerseyWorkforceDevelopEmployee

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					' Employee side of the workforce pair: StandardTax with zero rates and the
					' 25800 wage base.
					lo_Row("Payer") = cEnum.DedPayer.Employee
					lo_Row("Anchor") = cEnum.DedAnchor.State_NewJerseyWorkforceDevelopEmployee
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.NewJerseyWorkforceDevelopEmployee

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "NJ"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StandardTax								'Standard

					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 25800D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States_Special
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_NewJerseyHealthcareSubsidyCompany

					'**** NEW JERSEY Health Care Subsidy - COMPANY
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "NJ Healthcare Sub - Company"
					lo_Row("Abbreviation") = "NJ HCS-C"
					lo_Row("ListPosition") = cGenB.StatePosition("NJ") * 10 + cEnum.DedAnchor.State_NewJerseyHealthcareSubsidyCompany

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_NewJerseyHealthcareSubsidyCompany
					' Company side of the healthcare subsidy pair; its SAnchor member name ends in
					' Comp.
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.NewJerseyHealthcareSubsidyComp

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "NJ"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 25800D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States_Special
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_NewJerseyHealthcareSubsidyEmployee

					'******NEW JERSEY Healthcare subsidy EMPLOYEE
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "NJ Healthcare Sub - Employee"
					lo_Row("Abbreviation") = "NJ HCS-E"
					lo_Row("ListPosition") = cGenB.StatePosition("NJ") * 10 + cEnum.DedAnchor.State_NewJerseyHealthcareSubsidyEmployee

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Employee
					lo_Row("Anchor") = cEnum.DedAnchor.State_NewJerseyHealthcareSubsidyEmployee
					' Employee side; its SAnchor member name ends in Empl.
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.NewJerseyHealthcareSubsidyEmpl

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "NJ"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StandardTax								'Standard

					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 25800D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States_Special
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only


				'******************************************************************************************************************
				Case cEnum.DedAnchor.State_NewYorkReemploy
					'****** NEY YORK REEMPLOYMENT SERVICE FUND
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "NY Reemployment Service Fund"
					lo_Row("Abbreviation") = "NY RSF"
					lo_Row("ListPosition") = cGenB.StatePosition("NY") * 10 + cEnum.DedAnchor.State_NewYorkReemploy

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_NewYorkReemploy
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.NewYorkRSF

					lo_Row("IdHook") = ll_Id											'self ref , no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "NY"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					' 0.075 in each slot with an 8500 wage base.
					lo_Row("Rate0") = 0.075D
					lo_Row("Rate1") = 0.075D
					lo_Row("Rate2") = 0.075D
					lo_Row("Rate3") = 0.075D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 8500D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_NewYorkSDIEmployee
					'****** NEW YORK STATE DISABILITY  EMPLOYEE
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "NY Disability Ins - Employee"
					lo_Row("Abbreviation") = "NY SDI"
					lo_Row("ListPosition") = cGenB.StatePosition("NY") * 10 + cEnum.DedAnchor.State_NewYorkSDIEmployee

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Employee
					lo_Row("Anchor") = cEnum.DedAnchor.State_NewYorkSDIEmployee
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.NewYorkSDIE

					lo_Row("IdHook") = ll_Id											'self ref , no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "NY"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StandardTax								'Standard

					' 0.5 in each slot with WageBase -1.
					lo_Row("Rate0") = 0.5D
					lo_Row("Rate1") = 0.5D
					lo_Row("Rate2") = 0.5D
					lo_Row("Rate3") = 0.5D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = -1D
					' NY SDI rows use Priority p3, as do the New York local, the Oregon transit,
					' special offset and Multnomah rows. All others use p2.
					lo_Row("Priority") = cEnum.DedPriority.p3
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_NewYorkSDIMale
					'****** NEW YORK SDI MALE
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "NY Disability Ins - Male"
					lo_Row("Abbreviation") = "NY SDI-M"
					lo_Row("ListPosition") = cGenB.StatePosition("NY") * 10 + cEnum.DedAnchor.State_NewYorkSDIMale

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					' Payer Company and StandardTax calculation, although the first Select gave
					' this anchor StateDefined as its pattern type.
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_NewYorkSDIMale
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.NewYorkMale

					lo_Row("IdHook") = ll_Id											'self ref , no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "NY"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StandardTax								'Standard

					' Zero rates with a 6000 wage base. The Female block below matches this one
					' except for Title, Abbreviation, Anchor, SAnchor and ListPosition.
					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 6000D
					lo_Row("Priority") = cEnum.DedPriority.p3
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_NewYorkSDIFemale
					'****** NEW YORK SDI FEMALE
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "NY Disability Ins - Female"
					lo_Row("Abbreviation") = "NY SDI-F"
					lo_Row("ListPosition") = cGenB.StatePosition("NY") * 10 + cEnum.DedAnchor.State_NewYorkSDIFemale

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					' Same settings as the Male row: company payer, StandardTax, 6000 wage base.
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_NewYorkSDIFemale
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.NewYorkFemale

					lo_Row("IdHook") = ll_Id											'self ref , no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "NY"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StandardTax								'Standard

					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 6000D
					lo_Row("Priority") = cEnum.DedPriority.p3
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_NewYorkCityResident
					'****** NEW YORK CITY RESIDENT TAX
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "New York City Resident"
					lo_Row("Abbreviation") = "NYC Res"
					lo_Row("ListPosition") = cGenB.StatePosition("NY") * 10 + cEnum.DedAnchor.State_NewYorkCityResident

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Employee
					lo_Row("Anchor") = cEnum.DedAnchor.State_NewYorkCityResident
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.NewYorkCityRes

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "NY"
					' StateSetup False with IsLocalTax True. The two Yonkers rows and Multnomah
					' follow the same pairing.
					lo_Row("StateSetup") = False
					lo_Row("IsLocalTax") = True
					' Each New York local row gets its own DedCalculation member, although all
					' three share one line and pattern type.
					lo_Row("Calculation") = cEnum.DedCalculation.NY_LocalCityResident						'NY City Resident

					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					lo_Row("WageBase") = -1
					lo_Row("Priority") = cEnum.DedPriority.p3
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					' TaxTypeCode "C" is used by the three New York local rows and "D" by
					' Multnomah. Every other row writes a single space.
					lo_Row("TaxTypeCode") = "C"
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States_Special
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_NewYorkYonkersResident
					'****** NEW YORK YONKERS RESIDENT TAX
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "Yonkers Resident"
					lo_Row("Abbreviation") = "Ykr Res"
					lo_Row("ListPosition") = cGenB.StatePosition("NY") * 10 + cEnum.DedAnchor.State_NewYorkYonkersResident

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Employee
					lo_Row("Anchor") = cEnum.DedAnchor.State_NewYorkYonkersResident
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.YonkersResident

					lo_Row("IdHook") = ll_Id									'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "NY"
					lo_Row("StateSetup") = False
					lo_Row("IsLocalTax") = True
					' The Yonkers resident row matches NYC except for Title, Abbreviation, Anchor,
					' SAnchor, ListPosition and Calculation.
					lo_Row("Calculation") = cEnum.DedCalculation.NY_LocalYonkersResident						'NY Yonkers Resident

					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					lo_Row("WageBase") = -1
					lo_Row("Priority") = cEnum.DedPriority.p3
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = "C"
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States_Special
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_NewYorkYonkersNonResident
					' New York Yonkers NON-Resident Tax
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "Yonkers Non-Resident"
					lo_Row("Abbreviation") = "Ykr NRes"
					lo_Row("ListPosition") = cGenB.StatePosition("NY") * 10 + cEnum.DedAnchor.State_NewYorkYonkersNonResident

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Employee
					lo_Row("Anchor") = cEnum.DedAnchor.State_NewYorkYonkersNonResident
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.YonkersNonResident

					lo_Row("IdHook") = ll_Id									'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "NY"
					lo_Row("StateSetup") = False
					lo_Row("IsLocalTax") = True
					' Non-resident Yonkers uses its own calculation member and keeps zero rates
					' like the other New York local rows.
					lo_Row("Calculation") = cEnum.DedCalculation.NY_LocalYonkersNonResident						'NY Yonkers Non-Resident

					'Possible calculation = 4.5% of NY state wages.	Off by default, NY state calcs this automatically.
					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					lo_Row("WageBase") = -1
					lo_Row("Priority") = cEnum.DedPriority.p3
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = "C"
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States_Special
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_OregonWorkerBenefitCompany

					'****** OREGON WORKER BENEFIT FUND - COMPANY
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "OR Worker's Benefit - Company"
					' "OR WBF" is also the employee row's abbreviation, so the two rows are told
					' apart by Title, Payer, Anchor and SAnchor.
					lo_Row("Abbreviation") = "OR WBF"
					lo_Row("ListPosition") = cGenB.StatePosition("OR") * 10 + cEnum.DedAnchor.State_OregonWorkerBenefitCompany

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_OregonWorkerBenefitCompany
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.OregonWorkerBenefitComp

					lo_Row("IdHook") = ll_Id												'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "OR"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					' HourlyAssessment is written here, in the Oregon worker benefit employee row
					' and in both Washington IIF rows.
					lo_Row("Calculation") = cEnum.DedCalculation.HourlyAssessment					'Oregon Worker Benefit Comp

					' 0.015 in each slot with WageBase -1, the same as the employee row.
					lo_Row("Rate0") = 0.015D
					lo_Row("Rate1") = 0.015D
					lo_Row("Rate2") = 0.015D
					lo_Row("Rate3") = 0.015D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = -1D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_OregonWorkerBenefitEmployee

					'******	OREGON WORKERS BENEFIT EMPLOYEE COMPANY
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "OR Worker's Benefit - Employee"
					lo_Row("Abbreviation") = "OR WBF"
					lo_Row("ListPosition") = cGenB.StatePosition("OR") * 10 + cEnum.DedAnchor.State_OregonWorkerBenefitEmployee

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					' Employee payer and its own SAnchor member; the rest of the values match the
					' company row.
					lo_Row("Payer") = cEnum.DedPayer.Employee
					lo_Row("Anchor") = cEnum.DedAnchor.State_OregonWorkerBenefitEmployee
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.OregonWorkerBenefitEmployee

					lo_Row("IdHook") = ll_Id												'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "OR"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.HourlyAssessment			'Oregon Worker Benefit Emp

					lo_Row("Rate0") = 0.015D
					lo_Row("Rate1") = 0.015D
					lo_Row("Rate2") = 0.015D
					lo_Row("Rate3") = 0.015D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = -1D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_OregonTriMet

					'****** OREGON TRI-MET TRANSIT DISTRICT
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "OR Tri-Met Transit District"
					lo_Row("Abbreviation") = "OR Tri"
					lo_Row("ListPosition") = cGenB.StatePosition("OR") * 10 + cEnum.DedAnchor.State_OregonTriMet

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_OregonTriMet
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.OregonTriMet

					lo_Row("IdHook") = ll_Id												'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "OR"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined					'State Defined

					'Entire district
					lo_Row("Rate0") = 0.6418D
					lo_Row("Rate1") = 0.6418D
					lo_Row("Rate2") = 0.6418D
					lo_Row("Rate3") = 0.6418D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = -1
					lo_Row("Priority") = cEnum.DedPriority.p3
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_OregonLaneTransit

					'******OREGON LANE TRANSIT DISTRICT
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "OR Lane Transit District"
					lo_Row("Abbreviation") = "OR Lane"
					lo_Row("ListPosition") = cGenB.StatePosition("OR") * 10 + cEnum.DedAnchor.State_OregonLaneTransit

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_OregonLaneTransit
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.LaneTransit

					lo_Row("IdHook") = ll_Id												'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "OR"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined

					' Lane Transit uses 0.6 with the same -1 wage base and p3 priority as Tri-Met.
					lo_Row("Rate0") = 0.6D
					lo_Row("Rate1") = 0.6D
					lo_Row("Rate2") = 0.6D
					lo_Row("Rate3") = 0.6D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = -1
					lo_Row("Priority") = cEnum.DedPriority.p3
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_OregonSpecialTaxOffset
					'****** OREGON SPECIAL PAYROLL TAX OFFSET 
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "OR Special Payroll Tax Offset"
					lo_Row("Abbreviation") = "OR Spcl"
					lo_Row("ListPosition") = cGenB.StatePosition("OR") * 10 + cEnum.DedAnchor.State_OregonSpecialTaxOffset

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_OregonSpecialTaxOffset
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.OregonSpecialTaxOffset

					lo_Row("IdHook") = ll_Id												'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "OR"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					' LegacyCredit is written only in this branch, with zero rates.
					lo_Row("Calculation") = cEnum.DedCalculation.LegacyCredit

					lo_Row("Rate0") = 0D
					lo_Row("Rate1") = 0D
					lo_Row("Rate2") = 0D
					lo_Row("Rate3") = 0D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = -1D
					lo_Row("Priority") = cEnum.DedPriority.p3
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_OregonMultnomahCounty
					'****** OREGON MULTNOMAH COUNTY
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "Multnomah County Tax"
					lo_Row("Abbreviation") = "Multnoma"
					lo_Row("ListPosition") = cGenB.StatePosition("OR") * 10 + cEnum.DedAnchor.State_OregonMultnomahCounty

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Employee
					lo_Row("Anchor") = cEnum.DedAnchor.State_OregonMultnomahCounty
					' SAnchor 0, like DC, Iowa and the Puerto Rico special assessment.
					lo_Row("SAnchor") = 0

					lo_Row("IdHook") = ll_Id												'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "OR"
					lo_Row("StateSetup") = False
					lo_Row("IsLocalTax") = True
					' Multnomah pairs its own calculation member with TaxTypeCode "D".
					lo_Row("Calculation") = cEnum.DedCalculation.OR_LocalMultnomahCounty								'Local Multnomah County

					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					lo_Row("WageBase") = -1
					lo_Row("Priority") = cEnum.DedPriority.p3
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = "D"
					lo_Row("ReportCode") = cEnum.ReportCode.None
					' Local_OR_County with Field_Only is unique to this row.
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.Local_OR_County
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Field_Only

				Case cEnum.DedAnchor.State_PennUIEmployee
					'****** PENNSYLVANIA EMPLOYEE UNEMPLOYMENT INSURANCE
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "PA Unemployment Ins - Employee"
					lo_Row("Abbreviation") = "PA UI-E"
					lo_Row("ListPosition") = cGenB.StatePosition("PA") * 10 + cEnum.DedAnchor.State_PennUIEmployee

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Employee
					lo_Row("Anchor") = cEnum.DedAnchor.State_PennUIEmployee
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.StateUIEmployee

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "PA"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StandardTax								'Standard

					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					' WageBase -1, unlike the other employee UI rows, which carry 28700 for Alaska
					' and 25800 for New Jersey.
					lo_Row("WageBase") = -1D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_PuertoRicoSpecialAssessment

					'****** PUERTO RICO SPECIAL ASSESSMENT
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "PR Special Assessment"
					lo_Row("Abbreviation") = "PR SA"
					lo_Row("ListPosition") = cGenB.StatePosition("PR") * 10 + cEnum.DedAnchor.State_PuertoRicoSpecialAssessment

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_PuertoRicoSpecialAssessment
					' SAnchor 0 with zero rates and a 7000 wage base.
					lo_Row("SAnchor") = 0

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "PR"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 7000D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_PuertoRicoSDICompany
					'****** PUERTO RICO SDI - COMPANY
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "PR Disability Ins - Company"
					lo_Row("Abbreviation") = "PR SDI-C"
					lo_Row("ListPosition") = cGenB.StatePosition("PR") * 10 + cEnum.DedAnchor.State_PuertoRicoSDICompany

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_PuertoRicoSDICompany
					' The Puerto Rico company SDI shares StateSDICompany with the New Jersey
					' company SDI row.
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.StateSDICompany

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "PR"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 7000D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_PuertoRicoSDIEmployee

					'******PUERTO RICO SDI - EMPLOYEE
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "PR Disability Ins - Employee"
					lo_Row("Abbreviation") = "PR SDI-E"
					lo_Row("ListPosition") = cGenB.StatePosition("PR") * 10 + cEnum.DedAnchor.State_PuertoRicoSDIEmployee

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Employee
					lo_Row("Anchor") = cEnum.DedAnchor.State_PuertoRicoSDIEmployee
					' Employee side: StandardTax rather than the company row's StateDefined, and
					' the same 7000 wage base.
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.StateSDIEmployee

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "PR"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StandardTax								'Standard

					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 7000D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_RhodeIslandSDI
					'****** RHODE ISLAND SDI
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "RI Temporary Disability Ins"
					lo_Row("Abbreviation") = "RI SDI"
					lo_Row("ListPosition") = cGenB.StatePosition("RI") * 10 + cEnum.DedAnchor.State_RhodeIslandSDI

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Employee
					lo_Row("Anchor") = cEnum.DedAnchor.State_RhodeIslandSDI
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.StateSDIEmployee

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "RI"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StandardTax								'Standard

					' 1.4 in each slot, the largest rate written in this method, with a 50600 wage
					' base.
					lo_Row("Rate0") = 1.4D
					lo_Row("Rate1") = 1.4D
					lo_Row("Rate2") = 1.4D
					lo_Row("Rate3") = 1.4D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 50600D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_RhodeIslandJobDevelFund
					'****** RHODE ISLAND JOB DEVELOPMENT FUND
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "RI Job Development Fund"
					lo_Row("Abbreviation") = "RI JDF"
					lo_Row("ListPosition") = cGenB.StatePosition("RI") * 10 + cEnum.DedAnchor.State_RhodeIslandJobDevelFund

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_RhodeIslandJobDevelFund
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.RhodeIslandJobDevFund

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "RI"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					' 0.21 in each slot with a 16000 wage base.
					lo_Row("Rate0") = 0.21D
					lo_Row("Rate1") = 0.21D
					lo_Row("Rate2") = 0.21D
					lo_Row("Rate3") = 0.21D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 16000D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_SouthCarolinaCA

					'****** SOUTH CAROLINA CONTINGENCY ASSESSMENT
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "SC Contingency Assessment"
					lo_Row("Abbreviation") = "SC CA"
					lo_Row("ListPosition") = cGenB.StatePosition("SC") * 10 + cEnum.DedAnchor.State_SouthCarolinaCA

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_SouthCarolinaCA
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.SouthCarolinaCA

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "SC"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					' Zero rates with a 7000 wage base, the same as South Dakota and Tennessee
					' below.
					lo_Row("Rate0") = 0D
					lo_Row("Rate1") = 0D
					lo_Row("Rate2") = 0D
					lo_Row("Rate3") = 0D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 7000D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_SouthDakotaInvestFee
					'****** SOUTH DAKOTA INVESTMENT FEE
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "SD Investment Fee"
					lo_Row("Abbreviation") = "SD Inv"
					lo_Row("ListPosition") = cGenB.StatePosition("SD") * 10 + cEnum.DedAnchor.State_SouthDakotaInvestFee

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_SouthDakotaInvestFee
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.SouthDakotaInvestmentFee

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "SD"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					' The same zero rates and 7000 wage base as South Carolina.
					lo_Row("Rate0") = 0D
					lo_Row("Rate1") = 0D
					lo_Row("Rate2") = 0D
					lo_Row("Rate3") = 0D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 7000D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_TennesseeJSF
					'******TENNESSEE JOB SKILLS FEE
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "TN Job Skills Fee"
					lo_Row("Abbreviation") = "TN JSF"
					lo_Row("ListPosition") = cGenB.StatePosition("TN") * 10 + cEnum.DedAnchor.State_TennesseeJSF

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_TennesseeJSF
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.TennesseeJobSkillsFee

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "TN"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					' The same zero rates and 7000 wage base as South Carolina and South Dakota.
					lo_Row("Rate0") = 0D
					lo_Row("Rate1") = 0D
					lo_Row("Rate2") = 0D
					lo_Row("Rate3") = 0D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 7000D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_TexasETA
					'******TEXAS EMPLOYMENT & TRAINING 
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "TX Employment & Training"
					lo_Row("Abbreviation") = "TX ETA"
					lo_Row("ListPosition") = cGenB.StatePosition("TX") * 10 + cEnum.DedAnchor.State_TexasETA

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_TexasETA
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.TexasETA

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "TX"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					' 0.1 in each slot with a 9000 wage base.
					lo_Row("Rate0") = 0.1D
					lo_Row("Rate1") = 0.1D
					lo_Row("Rate2") = 0.1D
					lo_Row("Rate3") = 0.1D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 9000D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_TexasUIObligation

					'******TEXAS UI OBLIGATION ASSESSMENT
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "TX UI Obligation Assessment"
					lo_Row("Abbreviation") = "TX UIO"
					lo_Row("ListPosition") = cGenB.StatePosition("TX") * 10 + cEnum.DedAnchor.State_TexasUIObligation

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_TexasUIObligation
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.TexasUIO

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "TX"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					' Zero rates with the same 9000 base as the Texas ETA row.
					lo_Row("Rate0") = 0D
					lo_Row("Rate1") = 0D
					lo_Row("Rate2") = 0D
					lo_Row("Rate3") = 0D
					lo_Row("Basis") = 0
					lo_Row("WageBase") = 9000D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_WashingtonEAF
					'******WASHINGTON EMPLOYEE - ADMIN FUND
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "WA Employment Admin Fund"
					lo_Row("Abbreviation") = "WA EAF"
					lo_Row("ListPosition") = cGenB.StatePosition("WA") * 10 + cEnum.DedAnchor.State_WashingtonEAF

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_WashingtonEAF
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.WashingtonEmployeeAdminFund

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "WA"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.StateDefined								'State Defined

					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					' Zero rates with a 30900 wage base.
					lo_Row("WageBase") = 30900D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.States
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Workbook_Only

				Case cEnum.DedAnchor.State_WashingtonIIFCompany
					'****** WASHINGTON EMPLOYER - INDUSTRIAL INSURANCE FUND
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "WA Industrial Ins - Company"
					lo_Row("Abbreviation") = "WA IIF-C"
					lo_Row("ListPosition") = cGenB.StatePosition("WA") * 10 + cEnum.DedAnchor.State_WashingtonIIFCompany

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					lo_Row("Payer") = cEnum.DedPayer.Company
					lo_Row("Anchor") = cEnum.DedAnchor.State_WashingtonIIFCompany
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.WashingtonEmployerIIF

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "WA"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					' HourlyAssessment with zero rates and WageBase -1.
					lo_Row("Calculation") = cEnum.DedCalculation.HourlyAssessment

					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					lo_Row("WageBase") = -1D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					' WA_IndustrialIns with Field_Only is shared only by the two Washington IIF
					' rows.
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.WA_IndustrialIns
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Field_Only

				Case cEnum.DedAnchor.State_WashingtonIIFEmployee
					'****** WASHINGTON EMPLOYEE - INDUSTRIAL INSURANCE FUND
					lo_Row("Id") = ll_Id
					lo_Row("IdCoDpoLine") = ll_IdCoDpoLine

					lo_Row("Status") = cEnum.Status.Active
					lo_Row("SId") = 0										'State and Federal Tax Lookup Table Id
					lo_Row("RecordType") = cEnum.RecordType.Standard

					lo_Row("Title") = "WA Industrial Ins - Employee"
					lo_Row("Abbreviation") = "WA IIF-E"
					lo_Row("ListPosition") = cGenB.StatePosition("WA") * 10 + cEnum.DedAnchor.State_WashingtonIIFEmployee

					lo_Row("TaxDed") = cEnum.TaxDed.Tax
					' The employee side matches the company row except for Title, Abbreviation,
					' Payer, Anchor, SAnchor and ListPosition.
					lo_Row("Payer") = cEnum.DedPayer.Employee
					lo_Row("Anchor") = cEnum.DedAnchor.State_WashingtonIIFEmployee
					lo_Row("SAnchor") = cEnum_Solvino.ppDedAnchor.WashingtonEmployeeIIF

					lo_Row("IdHook") = ll_Id											'self ref, no hook
					lo_Row("IsPaired") = False

					lo_Row("Pattern") = cEnumB.DedPatternType.None
					lo_Row("PatternType") = le_PatternType
					lo_Row("Flags") = ls_Flags

					lo_Row("TaxState") = "WA"
					lo_Row("StateSetup") = True
					lo_Row("IsLocalTax") = False
					lo_Row("Calculation") = cEnum.DedCalculation.HourlyAssessment

					lo_Row("Rate0") = 0
					lo_Row("Rate1") = 0
					lo_Row("Rate2") = 0
					lo_Row("Rate3") = 0
					lo_Row("Basis") = 0
					lo_Row("WageBase") = -1D
					lo_Row("Priority") = cEnum.DedPriority.p2
					lo_Row("W2Code") = ""
					lo_Row("TaxEntityCode") = ""
					lo_Row("TaxTypeCode") = " "
					lo_Row("ReportCode") = cEnum.ReportCode.None
					lo_Row("ModCodeC") = cEnumB.DedModCodeC.WA_IndustrialIns
					lo_Row("ModCodeE") = cEnumB.DedModCodeE.Field_Only

			End Select

			' Rows.Add attaches the detached row and marks it Added, so Update sends it as an
			' INSERT. Any row fetched by TOP 1 stays Unchanged and sends nothing.
			lo_Tbl.Rows.Add(lo_Row)
			' Update runs the command builder's INSERT through ao_CNN. If it throws, the Fix_
			' calls below are skipped and the Catch handles the error.
			lo_DA.Update(lo_Tbl)

			' Both Fix_ calls run only after Update, so the row with ll_Id has already been sent
			' to aCoDed when they receive it. They get le_PatternType from the first Select, not
			' the Pattern column, which is None in every branch.
			Fix_CoIncFlags(ao_CNN, ll_Id, le_PatternType)
			Fix_CoDedFlags(ao_CNN, ll_Id, le_PatternType)

		Catch ex As Exception
			' The exception is shown and then rethrown to the caller. Errors from Find_NextIdCoDed
			' and Find_IdCoDpoLine, which run before the Try, are not caught here and reach the
			' caller.
			MsgBox(ex.ToString)
			Throw
		End Try

	End Sub
#End Region

End Class
