' Prints a multi-page setup report for the export held in a clsEx. For each account it lists the
' debit or credit text, job title and account string, across up to five sections: settings,
' payroll, tax deposits, deduction payments and Form 1099. Generate stores the export in shared
' state, and the print framework then calls PrintPage once per page. go_RpController's
' PrintFamilyA, PrintIndexA and PrintIndexB carry the section, account row and job position from
' one call to the next. For the two self-job identifiers each account expands over a job list,
' with GetAdjustNetPay, Distinguish, ParseStrings and GetOneJob deciding which job or jobs it
' prints under, so Generate must run before the first PrintPage call.
Imports RenbeTix.Support

''' <summary>
''' Holds no instance state: every field and method is Shared, and the class is driven by one
''' Generate call followed by repeated PrintPage calls.
''' </summary>
Public Class clsRpMC_ExSetup

	''' <summary>
	''' One entry of mo_IsTaxDedIncRatesAL: an export family, the company item id within that
	''' family, and that item's calculation or tax/deduction code kept as text so ParseStrings can
	''' convert it into whichever calculation enum the category needs.
	''' </summary>
	Private Structure CalcInfoType
		Dim Family As cEnum.ExFamily
		Dim CoId As Integer
		Dim DedTaxIncRate As String
	End Structure

	''' <summary>
	''' A job row that accounts are expanded over. IdJob and JobTitle come from the job table chosen
	''' by the job modifier; Dp, J1, J2 and J3 are the four job-coordinate ids handed to
	''' clsExAccount, defaulting to 1 and overwritten with breakout ids in LoadBreakoutJobs;
	''' BreakoutTitle is the printed group caption, or, in LoadBreakoutJobs' intermediate lists, a
	''' short label naming which table the row came from.
	''' </summary>
	Private Structure JobType
		Dim IdJob As Integer
		Dim JobTitle As String
		Dim Dp As Integer
		Dim J1 As Integer
		Dim J2 As Integer
		Dim J3 As Integer
		Dim BreakoutTitle As String
	End Structure

#Region "Module Level Data"
	''' <summary>
	''' Export being printed; set by Generate and read by every other member of the class.
	''' </summary>
	Private Shared mo_Ex As clsEx
	''' <summary>
	''' Jobs each self-job account is expanded over, rebuilt at the start of every PrintPage call
	''' and read in list order; resuming through PrintIndexB depends on the rebuilt list having the
	''' same order as on the previous page.
	''' </summary>
	Private Shared mo_JobAL As New ArrayList
	''' <summary>
	''' Payroll-section job ids for the rounding-adjustment lines and the net-pay line, loaded by
	''' GetAdjustNetPay while PrintFamilyA is 1.
	''' </summary>
	Private Shared mi_IdJobPyAdjust As Integer = 0
	Private Shared mi_IdJobPyNetPay As Integer = 0
	''' <summary>
	''' Titles looked up for the two payroll ids above: blank when no row matches, and the text
	''' ERROR when the lookup throws.
	''' </summary>
	Private Shared ms_JobTitlePyAdjust As String = ""
	Private Shared ms_JobTitlePyNetPay As String = ""
	''' <summary>
	''' Form 1099-section counterparts of the payroll ids and titles, loaded by GetAdjustNetPay when
	''' PrintFamilyA is anything other than 1.
	''' </summary>
	Private Shared mi_IdJobPaAdjust As Integer = 0
	Private Shared mi_IdJobPaNetPay As Integer = 0
	Private Shared ms_JobTitlePaAdjust As String = ""
	Private Shared ms_JobTitlePaNetPay As String = ""
	''' <summary>
	''' CalcInfoType lookup list appended to by Distinguish and scanned by ParseStrings when a
	''' setting entry selects accounts by group (All) instead of by family and item id.
	''' </summary>
	Private Shared mo_IsTaxDedIncRatesAL As New ArrayList
	''' <summary>
	''' Colon-separated setting strings for the current section, read from the export settings
	''' before Distinguish runs: ms_ValueOne lists accounts printed under one job, ms_ValueMulti
	''' accounts printed under every job, and ms_ValueAssign is the fallback list ParseStrings tests
	''' when neither of the others matches.
	''' </summary>
	Private Shared ms_ValueAssign As String = ""
	Private Shared ms_ValueOne As String = ""
	Private Shared ms_ValueMulti As String = ""
#End Region

#Region "Generate - Generate Self-Job Balance Report"
	''' <summary>
	''' Only stores the export for the later PrintPage calls; nothing is drawn or loaded here.
	''' </summary>
	Friend Shared Sub Generate(ByVal ao_Ex As clsEx)
		mo_Ex = ao_Ex
	End Sub
#End Region

#Region "PrintPage - Process a page to print"
	''' <summary>
	''' Draws one page and reports through PArgs.HasMorePages whether another call is needed. Each
	''' section has its own PrintFamilyA test instead of ElseIf, so when a section finishes mid-page
	''' the counter moves on and the next section continues on the same page. A section that runs
	''' past the bottom limit leaves PrintFamilyA unchanged and stores its row position, so the next
	''' call re-enters that section at the saved account and job.
	''' </summary>
	Friend Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
		' Everything below works through go_RpController, whose PrintFamilyA, PrintIndexA and
		' PrintIndexB persist between calls and make up the page-resume state.
		With go_RpController

			Dim lo_g As Graphics

			Dim ls_Substitute As String			' Substitute string for format output
			Dim ls_Format As String				' Evaluated format
			Dim ls_JobTitle As String				' JobTitle
			Dim ls_BreakoutJobTitle As String		' Breakout JobTitle
			Dim ls_BreakoutJobTitle2 As String		' Breakout JobTitle for Tax Deposit Accounts
			Dim ls_BreakoutJobTitle3 As String		' Breakout JobTitle for Deduction Payment Accounts
			Dim ls_AssignCharCode As String
			Dim ls_CharCode As String				' Expand Lookup private key
			Dim ls_JobCharCode As String			' Job Char Codes
			Dim ls_ItemJobTitle As String			' job array title
			Dim ls_Account As String				' Account from generated account array
			Dim lb_ContinuePrint As Boolean		' Are we a multi-page print?
			Dim li_ExFamilyCatValue As Integer
			Dim li_BreakoutJob As Integer			'Set the job throughout the expansion of the breakout
			Dim li_FamilyIndex As Integer
			Dim li_MultiLineIncrement As Integer	' Does expand extend to multilines
			Dim li_ExModifier As cEnumB.ExModifier
			Dim li_JobModifier As cEnumB.ExModifier
			Dim lb_AssignJob As Boolean			' Is lookup set by value assignment
			Dim lb_AssignBreakoutJob As Boolean	' Is lookup set by value assignment and a breakout also
			Dim lb_EndAssignBreakout As Boolean	' Is lookup set by value assignment and a breakout also
			Dim li_CalcValue As Integer			' Calc value found during list
			Dim lo_ExAcct As clsExAccount			' Generated account object
			Dim ldcd_Income As cEnum.IncCalculation
			Dim ldcd_Company As cEnum.CmpCalculation
			Dim ldcd_Deduction As cEnum.TaxDed
			Dim lo_Rate(8) As Single
			Dim li_Pass As Integer
			Dim lb_BreakoutPrint As Boolean
			Dim lb_BreakoutGenerated As Boolean
			Dim lo_Width As Single
			Dim ls_ExSubModifier As String
			Dim ls_Start As String				'Print Start Section
			Dim ls_End As String				'Print End Section


			Dim li_Indent As Integer				'Indent Count

			Dim lf_Left As Single				' TextLine Left position
			Dim lf_Top As Single				' TextLine Top position
			Dim li_MaxChars As Integer			' Maximum number of printed characters
			Dim lr_Brush As SolidBrush			' Brush for writing text
			Dim lr_Pen As Pen					' Pen for drawing lines
			Dim lr_Font As Font					' Font for writing Header Value
			Dim lr_BodyFont As Font				' Font for writing Body line
			Dim lr_HeadingFont As Font			' Font for writing Heading(s)
			Dim ls_PageTitle As String			' Page Title
			Dim li_IdAccount As Integer			' Ex Account key value
			Dim ls_Title As String				' Ex Account Description
			Dim ls_Category As String
			Dim ls_CatValue As String
			Dim ls_BreakoutJob As String
			Dim li_BreakoutIndex As Integer		' Current breakout index
			Dim li_ControlBreak As Integer		'Breakout control key
			Dim li_HeadingHeight As Integer		' Heading Font Height Pixels
			Dim li_LineHeight As Integer			' Body Font Height Pixels
			Dim lf_PageWidth As Single			' pixel column reference
			Dim ls_Heading As String				' Print Heading

			Dim lo_ExAccount As clsExAccount
			Dim li_ColIndex4 As Integer			' column reference
			Dim lr_Rect As Rectangle
			Dim li_ColIndex7 As Integer			' column reference

			Dim selectString As String
			Dim lo_Command As OleDb.OleDbCommand
			Dim lo_Reader As OleDb.OleDbDataReader

			Dim li_Width As Integer
			Dim lo_Job As JobType
			Dim lo_ExJob As JobType
			Dim lo_ExDp As JobType
			Dim lo_ExJ1 As JobType
			Dim lo_ExJ2 As JobType
			Dim lo_ExJ3 As JobType
			Dim li_RoundId As Integer
			Dim li_PyCompanyAllId As Integer
			Dim li_TaxCompanyAllId As Integer
			Dim li_DedIncAllId As Integer
			Dim li_PyCompanyId As Integer
			Dim li_Swap As Integer
			Dim li_SecondBreakoutIndex As Integer
			Dim li_SBIndex As Integer
			Dim lb_SecondBreakoutPrint As Boolean
			Dim lb_SBGenerated As Boolean
			Dim li_SecondLoopCount As Integer
			Dim lo_ExAcctSearch As clsExAccount
			Dim lo_CalcInfo As CalcInfoType
			Dim ls_ValueAssignSetting As String
			Dim lo_FamilyA As cEnumB.ppExpandExport

			' Starts in printing mode; the payroll and Form 1099 loops switch into skip mode only
			' when PrintIndexB holds a saved job position from the previous page.
			lb_SBGenerated = False
			Dim ls_HeadJobTitle As String

			'	=====================================================================
			' 					Print Basic Report elements
			'	=====================================================================
			If .PermissionOK = False Then
				' Output Header Section to PageDevice
				lf_Top = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
				' Without permission, only the heading and the no-permission notice are drawn; no
				' section runs, no counter moves and HasMorePages is not set in this branch.
				clsRpSupport.NoPermission(PArgs, lf_Top)
			Else

				' 				Settings and pens
				' 				------------------------------------------------------
				lr_HeadingFont = .HeadingFont
				' The fonts come from the controller, while the black brush and pen are created
				' per page and disposed at the end of the permitted branch.
				lr_BodyFont = .BodyFont
				lr_Brush = New SolidBrush(Color.Black)
				lr_Pen = New Pen(Color.Black)

				' Establish reporting parameters
				' --------------------------------
				li_HeadingHeight = CType(lr_HeadingFont.GetHeight(PArgs.Graphics), Integer)
				' Line heights are measured against the page's Graphics object, so vertical
				' spacing is in that device's units rather than a fixed pixel count.
				li_LineHeight = CType(lr_BodyFont.GetHeight(PArgs.Graphics), Integer)
				' Horizontal scale for all column offsets: the layout assumes a 750-unit-wide page
				' and shrinks on narrower pages but never stretches, because values above 1 are
				' capped. A PageWidth of 600 gives 0.8.
				lf_PageWidth = .PageWidth / 750
				If lf_PageWidth > 1 Then lf_PageWidth = 1

				' 				Print Column Index
				' 				---------------------------------
				lo_Rate(0) = .PageLeft
				' Three-column layout: title at lo_Rate(1), debit/credit text at lo_Rate(2) and
				' account at lo_Rate(3). At scale 1 these sit 15, 315 and 415 units right of
				' PageLeft; at scale 0.8 they sit 12, 252 and 332.
				lo_Rate(1) = lo_Rate(0) + (15 * lf_PageWidth)
				lo_Rate(2) = lo_Rate(1) + (300 * lf_PageWidth)
				lo_Rate(3) = lo_Rate(2) + (100 * lf_PageWidth)

				' Four-column layout, used for complete-data tax deposit and deduction payment
				' lines and for the account column of self-job rows: offsets 15, 235, 455 and 555
				' at scale 1.
				lo_Rate(4) = lo_Rate(0) + (15 * lf_PageWidth)
				lo_Rate(5) = lo_Rate(4) + (220 * lf_PageWidth)
				lo_Rate(6) = lo_Rate(5) + (220 * lf_PageWidth)
				lo_Rate(7) = lo_Rate(6) + (100 * lf_PageWidth)

				' 				Page count and page measuring
				' 				---------------------------------
				.PageNumber += 1
				' While pages are only being measured, each new page records, under its page
				' number, the controller's PrintIndex at the moment the page began.
				If .MeasurePages Then
					.TotalPages += 1
					go_RpController(.TotalPages) = .PrintIndex
				End If

				' Caption for the job column of the self-job sections; it stays blank for other
				' identifiers and for modifiers outside the four listed.
				Dim ls_BreakToJobTitle As String = ""

				'Determine the breakout setting to back the job title for generation
				If mo_Ex.Identifier = cEnumB.ExIdentifier.SelfJobBalanceFile OrElse _
				 mo_Ex.Identifier = cEnumB.ExIdentifier.SelfJobBalance Then
					' The Export Job setting (default argument "6") selects which job table the
					' self-job rows are keyed on; the same modifier is read again below to choose
					' the SQL table and the coordinate slot that receives each job id.
					li_JobModifier = CType(mo_Ex.GetSetting("Export Job", "6"), cEnumB.ExModifier)
					Select Case li_JobModifier
						Case cEnumB.ExModifier.ByJobCodeDepartmentsA
							ls_BreakToJobTitle = "Department"
						Case cEnumB.ExModifier.ByJobCodeJob1CodesA
							ls_BreakToJobTitle = "Job Code"
						Case cEnumB.ExModifier.ByJobCodeJob2CodesA
							ls_BreakToJobTitle = "Job Class"
						Case cEnumB.ExModifier.ByJobCodeJob3CodesA
							ls_BreakToJobTitle = "Job Category"
					End Select
				Else
					ls_BreakToJobTitle = ""
				End If


				' Begin to put together and print report format -------------------------------
				' 		(1)Print Header,  (2)Get the data, and (3)Print the Data
				' ------------------------------------------------------------------------------
				lf_Top = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, mo_Ex.Title)
				' The heading routine returns the next free vertical position, and a 10-unit gap
				' is added under it; HasMorePages is then cleared, so only a section that runs out
				' of room turns it back on.
				lf_Top += 10

				' 				Beginning to print this new page (reset continue flag)
				' 				------------------------------------------------------
				PArgs.HasMorePages = False

				lo_g = PArgs.Graphics

				' The Export Data modifier decides between the three- and four-column layouts in
				' the deposit sections, and it is passed to every FillAccounts call.
				li_ExModifier = CType(mo_Ex.GetSetting("Export Data", "1"), cEnumB.ExModifier)

				' 				Print Page Content:  LookUps, Payroll, Tax Deposits, Deduction Payments,
				'								Generating Company, Form 1099 - by Control Key value
				' 				-------------------------------------------------------------------------
				'A.Lookups
				If go_RpController.PrintFamilyA = 0 Then

					' Section 0 prints the settings summary only for the two file identifiers
					' listed; other identifiers draw nothing but still advance to payroll. It is
					' entered once, because PrintFamilyA is raised past 0 right after.
					Select Case mo_Ex.Identifier
						Case cEnumB.ExIdentifier.JobBalanceFile, cEnumB.ExIdentifier.SelfJobPaBalanceFile
							Dim ls_AccountString As String
							Select Case li_ExModifier
								Case cEnumB.ExModifier.ExportCompleteData
									ls_AccountString = "Export Complete Data"
								Case cEnumB.ExModifier.ExportDataAssignJobOne
									ls_AccountString = "Export Net Pay Only"
								Case cEnumB.ExModifier.ExportNetPayBreakout
									ls_AccountString = "Export Net Pay by Department"
							End Select
							lo_g.DrawString(ls_AccountString, lr_BodyFont, lr_Brush, lo_Rate(0), lf_Top) 'Payroll
							lf_Top += li_LineHeight
							'Print name format setting
							ls_AccountString = cGenB.FormatNameAsString(CType(mo_Ex.GetSetting("Name Format", "4"), cEnum.FormatName))
							lo_g.DrawString("Name Format: " & ls_AccountString, lr_BodyFont, lr_Brush, lo_Rate(0), lf_Top) 'Payroll
							lf_Top += li_LineHeight
							'Print Date Format Setting
							Select Case CInt(mo_Ex.GetSetting("Date Format", "1"))
								' Date Format codes 0, 1 and 2 select the three printed patterns;
								' the setting's default argument is 1.
								Case 0
									ls_AccountString = "MM/DD/YY"
								Case 1
									ls_AccountString = "MM/DD/YYYY"
								Case 2
									ls_AccountString = "MM/DD/'YY"
							End Select
							lo_g.DrawString("Date Format: " & ls_AccountString, lr_BodyFont, lr_Brush, lo_Rate(0), lf_Top) 'Payroll
							' Two line heights leave a blank line before the payroll section.
							lf_Top += (li_LineHeight * 2)
					End Select
					' Moving to section 1 resets both position counters, so payroll starts at its
					' first account and first job.
					.PrintFamilyA += 1
					.PrintIndexA = 0
					.PrintIndexB = 0
				End If

				Dim li_CoTaxonId As Integer
				Dim lb_BJP As Boolean
				Dim li_Index As Integer

				'In this section we need to determine if the
				'Export Identifier is 17/18 and grab the
				'appropriate jobcode or breakout jobcodes
				'based on the export setting.

				'Get the Self-Job Jobcodes and then apply to adjust and net pay
				'The use of the jobs can differ depending upon setup for
				'job code based and breakout job code based.
				'Breakout is based upon the tag withholding that is a deduction

				Select Case mo_Ex.Identifier

					' Self-job balance file: every account row expands over the plain rows of the
					' chosen job table. Each row is tagged with the job-column caption and has all
					' four coordinates left at 1; PrintPage later places the row's IdJob into the
					' slot the modifier selects.
					Case cEnumB.ExIdentifier.SelfJobBalanceFile

						'-----------------  Get the Self-Job records ----------------------
						lo_ExJob = Nothing
						li_JobModifier = CType(mo_Ex.GetSetting("Export Job", "6"), cEnumB.ExModifier)
						Select Case li_JobModifier
							Case cEnumB.ExModifier.ByJobCodeDepartmentsA
								selectString = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
							Case cEnumB.ExModifier.ByJobCodeJob1CodesA
								selectString = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
							Case cEnumB.ExModifier.ByJobCodeJob2CodesA
								selectString = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
							Case cEnumB.ExModifier.ByJobCodeJob3CodesA
								selectString = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
						End Select
						' Runs on every page, so the list is rebuilt from the table on each call;
						' the reader is closed before the shared connection is used for the next
						' command.
						lo_Command = New OleDb.OleDbCommand(selectString, go_Company.Connection)
						lo_Reader = lo_Command.ExecuteReader
						mo_JobAL.Clear()
						While lo_Reader.Read
							lo_ExJob.IdJob = CType(lo_Reader("Id"), Integer)
							lo_ExJob.JobTitle = CType(lo_Reader("Title"), String)
							' Coordinates default to 1 for every slot the modifier does not
							' select.
							lo_ExJob.Dp = 1
							lo_ExJob.J1 = 1
							lo_ExJob.J2 = 1
							lo_ExJob.J3 = 1
							lo_ExJob.BreakoutTitle = ls_BreakToJobTitle
							mo_JobAL.Add(lo_ExJob)
						End While
						lo_Reader.Close()
						' Job positions are counted fresh on each page; any saved position lives
						' in PrintIndexB, not here.
						lb_SBGenerated = False

					' Self-job balance report: the job list is the breakout expansion built by
					' LoadBreakoutJobs. The remembered heading caption is cleared so the first
					' account with a captioned job can print its breakout heading.
					Case cEnumB.ExIdentifier.SelfJobBalance
						'-----------------  Get the breakout jobs ----------------------
						li_JobModifier = CType(mo_Ex.GetSetting("Export Job", "6"), cEnumB.ExModifier)
						LoadBreakoutJobs(li_JobModifier)
						ls_HeadJobTitle = ""
						lb_SBGenerated = False

				End Select

				'				A2. Payroll Begin
				' ------------------------
				If .PrintFamilyA = 1 Then

					' Section 1 runs only when Include Payroll is set (default argument "1");
					' otherwise the else branch marks it complete and moves to section 2.
					If CBool(mo_Ex.GetSetting("Include Payroll", "1")) = True Then


						Select Case mo_Ex.Identifier
							Case cEnumB.ExIdentifier.SelfJobBalanceFile, cEnumB.ExIdentifier.SelfJobBalance
								' Column captions for the job and account columns; the job caption
								' is drawn 75 units left of lo_Rate(3) to line up with the job
								' titles printed below it.
								lo_g.DrawString(ls_BreakToJobTitle, lr_HeadingFont, lr_Brush, lo_Rate(3) - 75, lf_Top) 'Payroll
								lo_g.DrawString("Account", lr_HeadingFont, lr_Brush, lo_Rate(7), lf_Top) 'Payroll
								lf_Top += li_HeadingHeight
						End Select

						lo_g.DrawString("Payroll Data Setup:", lr_HeadingFont, lr_Brush, lo_Rate(0), lf_Top) 'Payroll
						lf_Top += li_HeadingHeight
						lb_ContinuePrint = True
						' Fills mo_Ex.PyAL with the payroll accounts for this modifier; the loop
						' below walks that list starting at PrintIndexA.
						mo_Ex.FillAccounts(cEnumB.ExCategory.PyRecord, li_ExModifier)

						Select Case mo_Ex.Identifier
							Case cEnumB.ExIdentifier.SelfJobBalanceFile, cEnumB.ExIdentifier.SelfJobBalance
								' Must run while PrintFamilyA is 1, so GetAdjustNetPay loads the
								' payroll adjust and net-pay job ids and titles used by the two
								' rounding accounts and the net-pay lines below.
								GetAdjustNetPay(li_JobModifier)
								'-------Assigned to Private Module Variables ------

								If mo_Ex.Identifier = cEnumB.ExIdentifier.SelfJobBalance Then
									' For the breakout report, the one-job, multi-job and assign
									' lists come from payroll-specific settings. The assign list's
									' default argument is a single entry: a ppAssignOneDb value
									' followed by ",1:". Distinguish then appends the payroll
									' calculation codes that ParseStrings needs for All entries.
									ms_ValueAssign = mo_Ex.GetSetting("AssignOnePy", CInt(cEnumB.ppAssignOneDb.ExportIdJobOneAllJobs) & ",1:")
									ms_ValueOne = mo_Ex.GetSetting("OneJobPy", "")
									ms_ValueMulti = mo_Ex.GetSetting("MultiJobPy", "")

									'-----Distinguish between the One Job and Multiple Jobs-----
									Distinguish(cEnumB.ExCategory.PyRecord)

								End If

								' Appends a rounding-adjustment account to the payroll list. The
								' adjust job id goes into the coordinate slot chosen by the job
								' modifier and 1 into the other three; with the Job1 modifier and
								' adjust id 7, the coordinates are 1, 7, 1, 1. It is added after
								' FillAccounts, so it prints after the filled accounts.
								Select Case li_JobModifier
									Case cEnumB.ExModifier.ByJobCodeDepartmentsA
										lo_ExAcct = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																cEnum.ExFamily.NetPayAdjust, 1, ms_JobTitlePyAdjust,
																mi_IdJobPyAdjust, 1, 1, 1)
									Case cEnumB.ExModifier.ByJobCodeJob1CodesA
										lo_ExAcct = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																cEnum.ExFamily.NetPayAdjust, 1, ms_JobTitlePyAdjust,
																1, mi_IdJobPyAdjust, 1, 1)
									Case cEnumB.ExModifier.ByJobCodeJob2CodesA
										lo_ExAcct = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																cEnum.ExFamily.NetPayAdjust, 1, ms_JobTitlePyAdjust,
																1, 1, mi_IdJobPyAdjust, 1)
									Case cEnumB.ExModifier.ByJobCodeJob3CodesA
										lo_ExAcct = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																cEnum.ExFamily.NetPayAdjust, 1, ms_JobTitlePyAdjust,
																1, 1, 1, mi_IdJobPyAdjust)
								End Select
								' A modifier outside the four cases leaves lo_ExAcct holding
								' whatever it referenced before, and that object is what gets
								' added.
								mo_Ex.PyAL.Add(lo_ExAcct)

								' Second synthetic account: the offset line for the same adjust
								' job. It prints as a credit because NetPayAdjustOffset is not
								' among the payroll debit families.
								Select Case li_JobModifier
									Case cEnumB.ExModifier.ByJobCodeDepartmentsA
										lo_ExAcct = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																cEnum.ExFamily.NetPayAdjustOffset, 1, ms_JobTitlePyAdjust,
																mi_IdJobPyAdjust, 1, 1, 1)
									Case cEnumB.ExModifier.ByJobCodeJob1CodesA
										lo_ExAcct = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																cEnum.ExFamily.NetPayAdjustOffset, 1, ms_JobTitlePyAdjust,
																1, mi_IdJobPyAdjust, 1, 1)
									Case cEnumB.ExModifier.ByJobCodeJob2CodesA
										lo_ExAcct = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																cEnum.ExFamily.NetPayAdjustOffset, 1, ms_JobTitlePyAdjust,
																1, 1, mi_IdJobPyAdjust, 1)
									Case cEnumB.ExModifier.ByJobCodeJob3CodesA
										lo_ExAcct = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																cEnum.ExFamily.NetPayAdjustOffset, 1, ms_JobTitlePyAdjust,
																1, 1, 1, mi_IdJobPyAdjust)
								End Select
								mo_Ex.PyAL.Add(lo_ExAcct)

								' IdItem of the previously printed account, starting at 0 on each
								' page; the breakout heading test compares against it, so
								' consecutive accounts sharing an item id do not repeat the
								' heading.
								Dim li_NetPayIdItem As Integer = 0

								' Walks accounts from the saved PrintIndexA; each pass prints one
								' line or one line per job, depending on how the account is tied
								' to jobs.
								While .PrintIndexA <= mo_Ex.PyAL.Count - 1
									lo_ExAcct = CType(mo_Ex.PyAL(.PrintIndexA), clsExAccount)

									' A non-zero PrintIndexB means the previous page stopped
									' partway through this account's jobs, so the job loop starts
									' in skip mode until it reaches that position.
									If .PrintIndexB <> 0 Then lb_SBGenerated = True

									'Get the Jobs from Codes or Breakout
									'-----------------------------------------------------
									Dim li_IndexBJ As Integer = 0

									' Job loop for one account. The For Each variable is a copy of
									' the stored structure, so title changes below affect only the
									' printed line, not mo_JobAL. In skip mode, li_IndexBJ
									' advances at the bottom of the loop; in print mode, after
									' each drawn line. With PrintIndexB 3, jobs 0 to 2 are skipped
									' and printing resumes at job 3.
									For Each lo_ExJob In mo_JobAL
										lb_AssignJob = False

										' Reaching the saved position leaves skip mode and clears
										' PrintIndexB, so later accounts start at their first job.
										If lb_SBGenerated AndAlso li_IndexBJ = .PrintIndexB Then
											lb_SBGenerated = False
											.PrintIndexB = 0
										End If

										' Only jobs reached in print mode build a lookup account,
										' draw a line and count toward the page-full test.
										If lb_SBGenerated = False Then

											Select Case mo_Ex.Identifier
												Case cEnumB.ExIdentifier.SelfJobBalanceFile
													' Balance-file branch. Net-pay accounts print once,
													' under the net-pay job from GetAdjustNetPay.
													' Adjustment accounts already carry their job and
													' print once as built. Every other account prints
													' one line per job, with that job's id in the
													' modifier's slot and 1 elsewhere.
													If lo_ExAcct.Family = cEnum.ExFamily.NetPay Then
														Select Case li_JobModifier
															Case cEnumB.ExModifier.ByJobCodeDepartmentsA
																lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																			cEnum.ExFamily.NetPay, 1, ms_JobTitlePyNetPay,
																			mi_IdJobPyNetPay, 1, 1, 1)
															Case cEnumB.ExModifier.ByJobCodeJob1CodesA
																lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																			cEnum.ExFamily.NetPay, 1, ms_JobTitlePyNetPay,
																			1, mi_IdJobPyNetPay, 1, 1)
															Case cEnumB.ExModifier.ByJobCodeJob2CodesA
																lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																			cEnum.ExFamily.NetPay, 1, ms_JobTitlePyNetPay,
																			1, 1, mi_IdJobPyNetPay, 1)
															Case cEnumB.ExModifier.ByJobCodeJob3CodesA
																lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																			cEnum.ExFamily.NetPay, 1, ms_JobTitlePyNetPay,
																			1, 1, 1, mi_IdJobPyNetPay)
														End Select

														' The net-pay job's title replaces the row title for
														' this line only, because lo_ExJob is a copy.
														lo_ExJob.JobTitle = ms_JobTitlePyNetPay

														lb_AssignJob = True
													ElseIf lo_ExAcct.Family = cEnum.ExFamily.NetPayAdjust OrElse lo_ExAcct.Family = cEnum.ExFamily.NetPayAdjustOffset Then
														' Adjust and offset accounts were built with the
														' adjust job's coordinates, so they serve as their
														' own lookup object.
														lo_ExAcctSearch = lo_ExAcct
														lb_AssignJob = True
													Else
														Select Case li_JobModifier
															Case cEnumB.ExModifier.ByJobCodeDepartmentsA
																lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																			lo_ExAcct.Family, lo_ExAcct.IdItem,
																			lo_ExJob.JobTitle, lo_ExJob.IdJob, 1, 1, 1)
															Case cEnumB.ExModifier.ByJobCodeJob1CodesA
																lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																			lo_ExAcct.Family, lo_ExAcct.IdItem,
																			lo_ExJob.JobTitle, 1, lo_ExJob.IdJob, 1, 1)
															Case cEnumB.ExModifier.ByJobCodeJob2CodesA
																lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																			lo_ExAcct.Family, lo_ExAcct.IdItem,
																			lo_ExJob.JobTitle, 1, 1, lo_ExJob.IdJob, 1)
															Case cEnumB.ExModifier.ByJobCodeJob3CodesA
																lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																			lo_ExAcct.Family, lo_ExAcct.IdItem,
																			lo_ExJob.JobTitle, 1, 1, 1, lo_ExJob.IdJob)

														End Select

													End If
												' Breakout-report branch. Adjust and offset accounts
												' print once as built; other accounts ask
												' ParseStrings whether they belong to a single job
												' (1) or to every row of the breakout list (2).
												Case Else
													If lo_ExAcct.Family = cEnum.ExFamily.NetPayAdjust OrElse lo_ExAcct.Family = cEnum.ExFamily.NetPayAdjustOffset Then
														lo_ExAcctSearch = lo_ExAcct
														lb_AssignJob = True
													Else
														' Called for each job pass of an account, but its
														' arguments depend only on the account, so every job
														' of one account gets the same answer.
														li_MultiLineIncrement = ParseStrings(lo_ExAcct.Category, lo_ExAcct.Family, lo_ExAcct.IdItem)
														' A net-pay account tied to one job uses the payroll
														' net-pay job from GetAdjustNetPay instead of a
														' per-account setting.
														If lo_ExAcct.Family = cEnum.ExFamily.NetPay And li_MultiLineIncrement = 1 Then
															Select Case li_JobModifier
																Case cEnumB.ExModifier.ByJobCodeDepartmentsA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																				cEnum.ExFamily.NetPay, 1, ms_JobTitlePyNetPay,
																				mi_IdJobPyNetPay, 1, 1, 1)
																Case cEnumB.ExModifier.ByJobCodeJob1CodesA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																				cEnum.ExFamily.NetPay, 1, ms_JobTitlePyNetPay,
																				1, mi_IdJobPyNetPay, 1, 1)
																Case cEnumB.ExModifier.ByJobCodeJob2CodesA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																				cEnum.ExFamily.NetPay, 1, ms_JobTitlePyNetPay,
																				1, 1, mi_IdJobPyNetPay, 1)
																Case cEnumB.ExModifier.ByJobCodeJob3CodesA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																				cEnum.ExFamily.NetPay, 1, ms_JobTitlePyNetPay,
																				1, 1, 1, mi_IdJobPyNetPay)
															End Select

															lo_ExJob.JobTitle = ms_JobTitlePyNetPay

															lb_AssignJob = True
														ElseIf li_MultiLineIncrement = 1 Then
															'One job assigned to the account
															lo_Job = Nothing
															' Other single-job accounts read their job from a
															' setting keyed by family and item id. An account
															' whose family value is 4 and IdItem is 9 gives the
															' key suffix 4:9. The account then prints once,
															' under that job's title.
															lo_Job = GetOneJob(cEnumB.ExCategory.PyRecord, li_JobModifier, CInt(lo_ExAcct.Family) & ":" & lo_ExAcct.IdItem)
															Select Case li_JobModifier
																Case cEnumB.ExModifier.ByJobCodeDepartmentsA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																				lo_ExAcct.Family, lo_ExAcct.IdItem,
																				lo_Job.JobTitle, lo_Job.IdJob, 1, 1, 1)
																Case cEnumB.ExModifier.ByJobCodeJob1CodesA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																				lo_ExAcct.Family, lo_ExAcct.IdItem,
																				lo_Job.JobTitle, 1, lo_Job.IdJob, 1, 1)
																Case cEnumB.ExModifier.ByJobCodeJob2CodesA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																				lo_ExAcct.Family, lo_ExAcct.IdItem,
																				lo_Job.JobTitle, 1, 1, lo_Job.IdJob, 1)
																Case cEnumB.ExModifier.ByJobCodeJob3CodesA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																				lo_ExAcct.Family, lo_ExAcct.IdItem,
																				lo_Job.JobTitle, 1, 1, 1, lo_Job.IdJob)
															End Select

															lo_ExJob.JobTitle = lo_Job.JobTitle

															lb_AssignJob = True
														Else
															'Multiple jobs for the account
															Select Case li_JobModifier
																' Multi-job accounts print one line per breakout
																' row, keeping the row's breakout coordinates and
																' putting its IdJob in the modifier's slot. With the
																' Job2 modifier, a row with Dp 3, J1 1, J3 5 and
																' IdJob 8 yields coordinates 3, 1, 8, 5.
																Case cEnumB.ExModifier.ByJobCodeDepartmentsA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																				lo_ExAcct.Family, lo_ExAcct.IdItem,
																				lo_ExJob.JobTitle, lo_ExJob.IdJob, lo_ExJob.J1, lo_ExJob.J2, lo_ExJob.J3)
																Case cEnumB.ExModifier.ByJobCodeJob1CodesA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																				lo_ExAcct.Family, lo_ExAcct.IdItem,
																				lo_ExJob.JobTitle, lo_ExJob.Dp, lo_ExJob.IdJob, lo_ExJob.J2, lo_ExJob.J3)
																Case cEnumB.ExModifier.ByJobCodeJob2CodesA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																				lo_ExAcct.Family, lo_ExAcct.IdItem,
																				lo_ExJob.JobTitle, lo_ExJob.Dp, lo_ExJob.J1, lo_ExJob.IdJob, lo_ExJob.J3)
																Case cEnumB.ExModifier.ByJobCodeJob3CodesA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.PyRecord,
																				lo_ExAcct.Family, lo_ExAcct.IdItem,
																				lo_ExJob.JobTitle, lo_ExJob.Dp, lo_ExJob.J1, lo_ExJob.J2, lo_ExJob.IdJob)
															End Select
														End If
													End If

											End Select


											' Breakout headings are drawn only for the breakout
											' report and only for rows with a caption, which
											' LoadBreakoutJobs assigns when at least two breakouts
											' are active.
											If mo_Ex.Identifier = cEnumB.ExIdentifier.SelfJobBalance AndAlso lo_ExJob.BreakoutTitle <> "" Then
												'Do breakout header
												If Not ls_HeadJobTitle.Trim = lo_ExJob.BreakoutTitle.Trim And Not li_NetPayIdItem = lo_ExAcct.IdItem Then

													' A caption different from the last one printed, on
													' an account whose item id differs from the previous
													' account's, prints the heading and becomes the
													' remembered caption.
													ls_HeadJobTitle = lo_ExJob.BreakoutTitle.Trim

													lo_g.DrawString("Breakout: " & ls_HeadJobTitle, lr_HeadingFont, lr_Brush, lo_Rate(0), lf_Top)
													lf_Top += li_HeadingHeight
												ElseIf ls_HeadJobTitle.Trim = lo_ExJob.BreakoutTitle.Trim _
												And Not li_NetPayIdItem = lo_ExAcct.IdItem And li_MultiLineIncrement = 2 And li_IndexBJ = 0 Then
													' The same caption again is reprinted only at the
													' first job (index 0) of a multi-job account with a
													' new item id, so each multi-job block opens with
													' its heading even when the caption has not changed.
													ls_HeadJobTitle = lo_ExJob.BreakoutTitle.Trim

													lo_g.DrawString("Breakout: " & ls_HeadJobTitle, lr_HeadingFont, lr_Brush, lo_Rate(0), lf_Top)
													lf_Top += li_HeadingHeight
												End If
											End If

											'Print Company based accounts
											Select Case lo_ExAcct.Family
												' Adjust and offset lines print a fixed rounding
												' caption instead of the account title.
												Case cEnum.ExFamily.NetPayAdjust, cEnum.ExFamily.NetPayAdjustOffset
													lo_g.DrawString("Adjustment for Rounding", lr_BodyFont, lr_Brush, lo_Rate(1), lf_Top) 'Company
												Case Else
													lo_g.DrawString(lo_ExAcct.Title, lr_BodyFont, lr_Brush, lo_Rate(1), lf_Top) 'Company
											End Select


											Select Case lo_ExAcct.Family
												' NetPayAdjust is one of the payroll debit families,
												' so the rounding pair prints as one debit and one
												' credit line. The side text is drawn 50 units left
												' of lo_Rate(2) in this layout.
												Case cEnum.ExFamily.Income, cEnum.ExFamily.CoDeduction, cEnum.ExFamily.DirectSimple, cEnum.ExFamily.NetPayAdjust

													lo_g.DrawString(mo_Ex.DebitText, lr_BodyFont, lr_Brush, lo_Rate(2) - 50, lf_Top) 'Payroll
												Case Else
													lo_g.DrawString(mo_Ex.CreditText, lr_BodyFont, lr_Brush, lo_Rate(2) - 50, lf_Top) 'Payroll
											End Select


											'Print Job Title
											'------------------------------------------------
											Select Case lo_ExAcct.Family
												' Rounding lines print the adjust job's title rather
												' than the current row's, because they are not
												' expanded over jobs.
												Case cEnum.ExFamily.NetPayAdjust, cEnum.ExFamily.NetPayAdjustOffset
													lo_g.DrawString(ms_JobTitlePyAdjust, lr_BodyFont, lr_Brush, lo_Rate(3) - 75, lf_Top) 'Payroll
												Case Else
													lo_g.DrawString(lo_ExJob.JobTitle, lr_BodyFont, lr_Brush, lo_Rate(3) - 75, lf_Top) 'Payroll
											End Select

											'Print Account Data
											'-----------------------------------------------
											If lo_ExAcctSearch.Account.Trim = "" Then
												' The account string comes from the lookup object
												' built above for this job's coordinates, not from
												' the listed account; an empty or all-space string
												' prints as <Blank>.
												lo_g.DrawString("<Blank>", lr_BodyFont, lr_Brush, lo_Rate(7), lf_Top) 'Payroll
											Else
												lo_g.DrawString(lo_ExAcctSearch.Account, lr_BodyFont, lr_Brush, lo_Rate(7), lf_Top) 'Payroll
											End If
											' Each drawn line moves down one body line height.
											lf_Top += li_LineHeight

											' Counts this job as done; if the page fills now, this
											' count is the index of the next job to print.
											li_IndexBJ += 1

											' Page-full test, 75 units above PageBottom. On
											' overflow, the section stays current and the saved
											' position decides where the next page resumes.
											If lf_Top > go_RpController.PageBottom - 75 Then
												PArgs.HasMorePages = True
												lb_ContinuePrint = False
												' If jobs remain, a single-job account is already
												' complete, so PrintIndexA moves past it, while a
												' multi-job account saves the next job index in
												' PrintIndexB. If the last job was just printed,
												' PrintIndexA moves on. Exit While bypasses the
												' increment after the job loop, which is why
												' PrintIndexA is advanced here. Example: 10 jobs,
												' break after job 3 gives PrintIndexB 4.
												If mo_JobAL.Count <> li_IndexBJ Then
													If lb_AssignJob Then
														.PrintIndexA += 1
													Else
														.PrintIndexB = li_IndexBJ
													End If
												Else
													.PrintIndexA += 1
												End If
												Exit While
											End If

											' Single-job accounts stop after their one line.
											If lb_AssignJob Then Exit For 'Break when assigned to break job once finished
										End If

										' Counts skipped jobs, so the resume test at the top of
										' the loop can reach the saved index.
										If lb_SBGenerated Then li_IndexBJ += 1
									Next

									' The account finished on this page; the next account starts
									' from its first job.
									.PrintIndexA += 1
									' Remembered for the heading test of the next account.
									li_NetPayIdItem = lo_ExAcct.IdItem
								End While

							' Other identifiers list each payroll account once, in the
							' three-column layout, with no job expansion and no rounding lines.
							Case Else ' 1A1. Lookups


								' CoTaxons (1....x) for each Invoice
								' -----------------------------------
								While .PrintIndexA <= mo_Ex.PyAL.Count - 1
									' Income, CoDeduction and DirectSimple print as debits here;
									' every other family prints as a credit.
									lo_ExAcct = CType(mo_Ex.PyAL(.PrintIndexA), clsExAccount)
									'Print Company based accounts
									lo_g.DrawString(lo_ExAcct.Title, lr_BodyFont, lr_Brush, lo_Rate(1), lf_Top) 'Company
									Select Case lo_ExAcct.Family
										Case cEnum.ExFamily.Income, cEnum.ExFamily.CoDeduction, cEnum.ExFamily.DirectSimple
											lo_g.DrawString(mo_Ex.DebitText, lr_BodyFont, lr_Brush, lo_Rate(2), lf_Top) 'Payroll
										Case Else
											lo_g.DrawString(mo_Ex.CreditText, lr_BodyFont, lr_Brush, lo_Rate(2), lf_Top) 'Payroll
									End Select
									lo_g.DrawString(lo_ExAcct.Account, lr_BodyFont, lr_Brush, lo_Rate(3), lf_Top) 'Payroll
									lf_Top += li_LineHeight
									.PrintIndexA += 1
									' The index is already advanced, so after a page break the
									' next page starts at the following account.
									If lf_Top > go_RpController.PageBottom - 75 Then
										PArgs.HasMorePages = True
										lb_ContinuePrint = False
										Exit While
									End If
								End While
						End Select

						' Only a completed section advances PrintFamilyA and resets the row index;
						' an interrupted one keeps both, so the next call re-enters at the saved
						' row.
						If lb_ContinuePrint Then
							.PrintFamilyA += 1
							.PrintIndexA = 0
						End If

					Else
						' Payroll excluded: treated as complete and skipped without drawing.
						lb_ContinuePrint = True
						.PrintFamilyA += 1
						.PrintIndexA = 0
					End If
				End If

				'	3. Tax Deposits Begin
				'	---------------------
				If go_RpController.PrintFamilyA = 2 Then
					' Section 2, tax deposits, runs only when Include Tax Deposits is set (default
					' argument "0"); otherwise it is skipped the same way as an excluded payroll
					' section.
					If CBool(mo_Ex.GetSetting("Include Tax Deposits", "0")) = True Then
						' A blank line separates this section from whatever the page printed
						' before it.
						lf_Top += li_LineHeight

						' Self-job identifiers get an Account caption: over lo_Rate(7) in the
						' complete-data layout, over lo_Rate(3) otherwise, matching where the
						' account strings are drawn.
						Select Case mo_Ex.Identifier
							Case cEnumB.ExIdentifier.SelfJobBalanceFile, cEnumB.ExIdentifier.SelfJobBalance
								If li_ExModifier = cEnumB.ExModifier.ExportCompleteData Then
									lo_g.DrawString("Account", lr_HeadingFont, lr_Brush, lo_Rate(7), lf_Top) 'Account
								Else
									lo_g.DrawString("Account", lr_HeadingFont, lr_Brush, lo_Rate(3), lf_Top) 'Account
								End If
								lf_Top += li_HeadingHeight
						End Select

						lo_g.DrawString("Tax Deposit Data Setup:", lr_HeadingFont, lr_Brush, lo_Rate(0), lf_Top) 'Invoice TaxDeposits
						lf_Top += li_HeadingHeight

						lb_ContinuePrint = True

						' Fills mo_Ex.DpoTaxAL for this modifier; the loop reads it from
						' PrintIndexA.
						mo_Ex.FillAccounts(cEnumB.ExCategory.DpoTax, li_ExModifier)
						While .PrintIndexA <= mo_Ex.DpoTaxAL.Count - 1
							lo_ExAcct = CType(mo_Ex.DpoTaxAL.Item(.PrintIndexA), clsExAccount)
							Select Case mo_Ex.Identifier
								Case cEnumB.ExIdentifier.SelfJobBalanceFile, cEnumB.ExIdentifier.SelfJobBalance
									' For the self-job identifiers, an empty or all-space account
									' string is replaced with <Blank> before drawing.
									If lo_ExAcct.Account.Trim = "" Then lo_ExAcct.Account = "<Blank>"
							End Select
							' Accounts with NoFamily draw nothing but still advance PrintIndexA
							' and still pass through the page-full test.
							If lo_ExAcct.Family <> cEnum.ExFamily.NoFamily Then
								' The complete-data layout adds the deposit title in the first
								' column and moves title, side text and account into lo_Rate(5) to
								' lo_Rate(7). TaxDeposit and DedPayment families print as debits,
								' and all others as credits.
								If li_ExModifier = cEnumB.ExModifier.ExportCompleteData Then
									lo_g.DrawString(lo_ExAcct.DpoTitle, lr_BodyFont, lr_Brush, lo_Rate(4), lf_Top) 'TaxDeposits
									lo_g.DrawString(lo_ExAcct.Title, lr_BodyFont, lr_Brush, lo_Rate(5), lf_Top) 'TaxDeposits
									Select Case lo_ExAcct.Family
										Case cEnum.ExFamily.TaxDeposit, cEnum.ExFamily.DedPayment
											lo_g.DrawString(mo_Ex.DebitText, lr_BodyFont, lr_Brush, lo_Rate(6), lf_Top) 'TaxDeposits
										Case Else
											lo_g.DrawString(mo_Ex.CreditText, lr_BodyFont, lr_Brush, lo_Rate(6), lf_Top) 'TaxDeposits
									End Select
									lo_g.DrawString(lo_ExAcct.Account, lr_BodyFont, lr_Brush, lo_Rate(7), lf_Top) 'TaxDeposits
									lf_Top += li_LineHeight
								Else
									' Other modifiers use the three-column layout, without the
									' deposit title.
									lo_g.DrawString(lo_ExAcct.Title, lr_BodyFont, lr_Brush, lo_Rate(1), lf_Top) 'TaxDeposits
									Select Case lo_ExAcct.Family
										Case cEnum.ExFamily.TaxDeposit, cEnum.ExFamily.DedPayment
											lo_g.DrawString(mo_Ex.DebitText, lr_BodyFont, lr_Brush, lo_Rate(2), lf_Top) 'TaxDeposits
										Case Else
											lo_g.DrawString(mo_Ex.CreditText, lr_BodyFont, lr_Brush, lo_Rate(2), lf_Top) 'TaxDeposits
									End Select
									lo_g.DrawString(lo_ExAcct.Account, lr_BodyFont, lr_Brush, lo_Rate(3), lf_Top) 'TaxDeposits
									lf_Top += li_LineHeight
								End If
							End If
							' The index advances before the page test, so a break resumes at the
							' next account.
							.PrintIndexA += 1
							If lf_Top > go_RpController.PageBottom - 75 Then
								PArgs.HasMorePages = True
								lb_ContinuePrint = False
								Exit While
							End If
						End While

						If lb_ContinuePrint Then
							.PrintFamilyA += 1
							.PrintIndexA = 0
						End If

					Else
						lb_ContinuePrint = True
						.PrintFamilyA += 1
						.PrintIndexA = 0
					End If
				End If

				'	4. Deduction Payments Begin
				'	---------------------------
				If go_RpController.PrintFamilyA = 3 Then
					' Section 3, deduction payments, mirrors the tax deposit section over
					' mo_Ex.DpoDedAL. It has its own Include setting (default argument "0") but
					' the same captions, layouts, <Blank> rule and debit families.
					If CBool(mo_Ex.GetSetting("Include Deduction Payments", "0")) = True Then
						lf_Top += li_LineHeight

						Select Case mo_Ex.Identifier
							Case cEnumB.ExIdentifier.SelfJobBalanceFile, cEnumB.ExIdentifier.SelfJobBalance
								If li_ExModifier = cEnumB.ExModifier.ExportCompleteData Then
									lo_g.DrawString("Account", lr_HeadingFont, lr_Brush, lo_Rate(7), lf_Top) 'Account
								Else
									lo_g.DrawString("Account", lr_HeadingFont, lr_Brush, lo_Rate(3), lf_Top) 'Account
								End If
								lf_Top += li_HeadingHeight
						End Select

						lo_g.DrawString("Deduction Payment Data Setup:", lr_HeadingFont, lr_Brush, lo_Rate(0), lf_Top) 'Invoice DedPayments
						lf_Top += li_HeadingHeight

						lb_ContinuePrint = True

						' Fills mo_Ex.DpoDedAL for this modifier before the loop reads it.
						mo_Ex.FillAccounts(cEnumB.ExCategory.DpoDed, li_ExModifier)

						While .PrintIndexA <= mo_Ex.DpoDedAL.Count - 1
							lo_ExAcct = CType(mo_Ex.DpoDedAL.Item(.PrintIndexA), clsExAccount)
							Select Case mo_Ex.Identifier
								Case cEnumB.ExIdentifier.SelfJobBalanceFile, cEnumB.ExIdentifier.SelfJobBalance
									If lo_ExAcct.Account.Trim = "" Then lo_ExAcct.Account = "<Blank>"
							End Select
							If lo_ExAcct.Family <> cEnum.ExFamily.NoFamily Then
								If li_ExModifier = cEnumB.ExModifier.ExportCompleteData Then
									lo_g.DrawString(lo_ExAcct.DpoTitle, lr_BodyFont, lr_Brush, lo_Rate(4), lf_Top) 'DedPayments
									lo_g.DrawString(lo_ExAcct.Title, lr_BodyFont, lr_Brush, lo_Rate(5), lf_Top) 'DedPayments
									Select Case lo_ExAcct.Family
										Case cEnum.ExFamily.TaxDeposit, cEnum.ExFamily.DedPayment
											lo_g.DrawString(mo_Ex.DebitText, lr_BodyFont, lr_Brush, lo_Rate(6), lf_Top) 'DedPayments
										Case Else
											lo_g.DrawString(mo_Ex.CreditText, lr_BodyFont, lr_Brush, lo_Rate(6), lf_Top) 'DedPayments
									End Select
									lo_g.DrawString(lo_ExAcct.Account, lr_BodyFont, lr_Brush, lo_Rate(7), lf_Top) 'DedPayments
									lf_Top += li_LineHeight
								Else
									lo_g.DrawString(lo_ExAcct.Title, lr_BodyFont, lr_Brush, lo_Rate(1), lf_Top) 'DedPayments
									Select Case lo_ExAcct.Family
										Case cEnum.ExFamily.TaxDeposit, cEnum.ExFamily.DedPayment
											lo_g.DrawString(mo_Ex.DebitText, lr_BodyFont, lr_Brush, lo_Rate(2), lf_Top) 'DedPayments
										Case Else
											lo_g.DrawString(mo_Ex.CreditText, lr_BodyFont, lr_Brush, lo_Rate(2), lf_Top) 'DedPayments
									End Select
									lo_g.DrawString(lo_ExAcct.Account, lr_BodyFont, lr_Brush, lo_Rate(3), lf_Top) 'DedPayments
									lf_Top += li_LineHeight
								End If
							End If
							.PrintIndexA += 1
							If lf_Top > go_RpController.PageBottom - 75 Then
								PArgs.HasMorePages = True
								lb_ContinuePrint = False
								Exit While
							End If
						End While
						If lb_ContinuePrint Then
							.PrintFamilyA += 1
							.PrintIndexA = 0
						End If
					Else
						lb_ContinuePrint = True
						.PrintFamilyA += 1
						.PrintIndexA = 0
					End If
				End If

				'	6. Form 1099 Begin
				' 	---------------------------
				If go_RpController.PrintFamilyA = 4 Then
					' Section 4, Form 1099, mirrors payroll for company records: same job
					' expansion, resume logic and heading rules, but with PaAL, the Pa settings
					' and Pa adjust/net-pay jobs.
					If CBool(mo_Ex.GetSetting("Include Form 1099", "0")) = True Then
						lf_Top += li_LineHeight

						Select Case mo_Ex.Identifier
							Case cEnumB.ExIdentifier.SelfJobBalanceFile, cEnumB.ExIdentifier.SelfJobBalance
								lo_g.DrawString(ls_BreakToJobTitle, lr_HeadingFont, lr_Brush, lo_Rate(3) - 75, lf_Top) 'Payroll
								lo_g.DrawString("Account", lr_HeadingFont, lr_Brush, lo_Rate(7), lf_Top) 'Payroll
								lf_Top += li_HeadingHeight
						End Select

						lo_g.DrawString("Form 1099 Data Setup:", lr_HeadingFont, lr_Brush, lo_Rate(0), lf_Top) 'Company
						lf_Top += li_HeadingHeight
						lb_ContinuePrint = True
						' Fills mo_Ex.PaAL with the company accounts for this modifier.
						mo_Ex.FillAccounts(cEnumB.ExCategory.CmpRecord, li_ExModifier)

						Select Case mo_Ex.Identifier
							Case cEnumB.ExIdentifier.SelfJobBalanceFile, cEnumB.ExIdentifier.SelfJobBalance
								'----------Distinguish Whether to include only one or multiple job---------------------------------------
								If mo_Ex.Identifier = cEnumB.ExIdentifier.SelfJobBalance Then
									' For the breakout report, the company one-job, multi-job and
									' assign lists are read from the Pa settings, and Distinguish
									' appends the company calculation codes that ParseStrings uses
									' for All entries.
									ms_ValueAssign = mo_Ex.GetSetting("AssignOnePa", CInt(cEnumB.ppAssignOneDb.ExportIdJobOneAllJobs) & ",1:")
									ms_ValueOne = mo_Ex.GetSetting("OneJobPa", "")
									ms_ValueMulti = mo_Ex.GetSetting("MultiJobPa", "")
									Distinguish(cEnumB.ExCategory.CmpRecord)
								End If

								' PrintFamilyA is 4 here, so GetAdjustNetPay takes its non-payroll
								' branch and loads the Pa adjust and net-pay ids and titles used
								' just below.
								GetAdjustNetPay(li_JobModifier)

								Select Case li_JobModifier
									Case cEnumB.ExModifier.ByJobCodeDepartmentsA
										lo_ExAcct = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																cEnum.ExFamily.NetPayAdjust, 1, ms_JobTitlePaAdjust,
																mi_IdJobPaAdjust, 1, 1, 1)
									Case cEnumB.ExModifier.ByJobCodeJob1CodesA
										lo_ExAcct = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																cEnum.ExFamily.NetPayAdjust, 1, ms_JobTitlePaAdjust,
																1, mi_IdJobPaAdjust, 1, 1)
									Case cEnumB.ExModifier.ByJobCodeJob2CodesA
										lo_ExAcct = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																cEnum.ExFamily.NetPayAdjust, 1, ms_JobTitlePaAdjust,
																1, 1, mi_IdJobPaAdjust, 1)
									Case cEnumB.ExModifier.ByJobCodeJob3CodesA
										lo_ExAcct = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																cEnum.ExFamily.NetPayAdjust, 1, ms_JobTitlePaAdjust,
																1, 1, 1, mi_IdJobPaAdjust)
								End Select

								' The company rounding pair is appended to PaAL with the same slot
								' layout as the payroll pair: adjust id in the modifier's slot, 1
								' elsewhere.
								mo_Ex.PaAL.Add(lo_ExAcct)

								Select Case li_JobModifier
									Case cEnumB.ExModifier.ByJobCodeDepartmentsA
										lo_ExAcct = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																cEnum.ExFamily.NetPayAdjustOffset, 1, ms_JobTitlePaAdjust,
																mi_IdJobPaAdjust, 1, 1, 1)
									Case cEnumB.ExModifier.ByJobCodeJob1CodesA
										lo_ExAcct = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																cEnum.ExFamily.NetPayAdjustOffset, 1, ms_JobTitlePaAdjust,
																1, mi_IdJobPaAdjust, 1, 1)
									Case cEnumB.ExModifier.ByJobCodeJob2CodesA
										lo_ExAcct = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																cEnum.ExFamily.NetPayAdjustOffset, 1, ms_JobTitlePaAdjust,
																1, 1, mi_IdJobPaAdjust, 1)
									Case cEnumB.ExModifier.ByJobCodeJob3CodesA
										lo_ExAcct = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																cEnum.ExFamily.NetPayAdjustOffset, 1, ms_JobTitlePaAdjust,
																1, 1, 1, mi_IdJobPaAdjust)
								End Select
								mo_Ex.PaAL.Add(lo_ExAcct)
								' IdItem of the previous company account on this page, for the
								' breakout heading test.
								Dim li_NetPayIdItem As Integer = 0

								While .PrintIndexA <= mo_Ex.PaAL.Count - 1
									lo_ExAcct = CType(mo_Ex.PaAL(.PrintIndexA), clsExAccount)
									' Same skip-mode resume as payroll, counted in li_SBIndex.
									If .PrintIndexB <> 0 Then lb_SBGenerated = True
									' The job position restarts at 0 for each account, in both
									' printing and skipping.
									li_SBIndex = 0

									For Each lo_ExJob In mo_JobAL
										lb_AssignJob = False

										' Reaching the saved job index switches to printing and
										' clears PrintIndexB for later accounts.
										If lb_SBGenerated AndAlso li_SBIndex = .PrintIndexB Then
											lb_SBGenerated = False
											.PrintIndexB = 0
										End If

										If lb_SBGenerated = False Then
											Select Case mo_Ex.Identifier
												' Balance-file branch for company records: net-pay
												' accounts use the Pa net-pay job, adjust lines
												' print as built, and other accounts print once per
												' job row.
												Case cEnumB.ExIdentifier.SelfJobBalanceFile
													'Job codes
													If lo_ExAcct.Family = cEnum.ExFamily.NetPay Then
														Select Case li_JobModifier
															Case cEnumB.ExModifier.ByJobCodeDepartmentsA
																lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																			cEnum.ExFamily.NetPay, 1, ms_JobTitlePaNetPay,
																			mi_IdJobPaNetPay, 1, 1, 1)
															Case cEnumB.ExModifier.ByJobCodeJob1CodesA
																lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																			cEnum.ExFamily.NetPay, 1, ms_JobTitlePaNetPay,
																			1, mi_IdJobPaNetPay, 1, 1)
															Case cEnumB.ExModifier.ByJobCodeJob2CodesA
																lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																			cEnum.ExFamily.NetPay, 1, ms_JobTitlePaNetPay,
																			1, 1, mi_IdJobPaNetPay, 1)
															Case cEnumB.ExModifier.ByJobCodeJob3CodesA
																lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																			cEnum.ExFamily.NetPay, 1, ms_JobTitlePaNetPay,
																			1, 1, 1, mi_IdJobPaNetPay)
														End Select

														lo_ExJob.JobTitle = ms_JobTitlePaNetPay

														lb_AssignJob = True
													ElseIf lo_ExAcct.Family = cEnum.ExFamily.NetPayAdjust OrElse lo_ExAcct.Family = cEnum.ExFamily.NetPayAdjustOffset Then
														lo_ExAcctSearch = lo_ExAcct
														lb_AssignJob = True
													Else

														Select Case li_JobModifier
															Case cEnumB.ExModifier.ByJobCodeDepartmentsA
																lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																			lo_ExAcct.Family, lo_ExAcct.IdItem,
																			lo_ExJob.JobTitle, lo_ExJob.IdJob, 1, 1, 1)
															Case cEnumB.ExModifier.ByJobCodeJob1CodesA
																lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																			lo_ExAcct.Family, lo_ExAcct.IdItem,
																			lo_ExJob.JobTitle, 1, lo_ExJob.IdJob, 1, 1)
															Case cEnumB.ExModifier.ByJobCodeJob2CodesA
																lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																			lo_ExAcct.Family, lo_ExAcct.IdItem,
																			lo_ExJob.JobTitle, 1, 1, lo_ExJob.IdJob, 1)
															Case cEnumB.ExModifier.ByJobCodeJob3CodesA
																lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																			lo_ExAcct.Family, lo_ExAcct.IdItem,
																			lo_ExJob.JobTitle, 1, 1, 1, lo_ExJob.IdJob)

														End Select

													End If

												' Breakout branch. ParseStrings receives CmpRecord,
												' so company calculation codes decide the All
												' groups, and single-job accounts read their job
												' through GetOneJob's Pa setting keys.
												Case Else
													'Job breakout
													If lo_ExAcct.Family = cEnum.ExFamily.NetPayAdjust OrElse lo_ExAcct.Family = cEnum.ExFamily.NetPayAdjustOffset Then
														lo_ExAcctSearch = lo_ExAcct
														lb_AssignJob = True
													Else
														li_MultiLineIncrement = ParseStrings(lo_ExAcct.Category, lo_ExAcct.Family, lo_ExAcct.IdItem)
														If lo_ExAcct.Family = cEnum.ExFamily.NetPay And li_MultiLineIncrement = 1 Then
															Select Case li_JobModifier
																Case cEnumB.ExModifier.ByJobCodeDepartmentsA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																				cEnum.ExFamily.NetPay, 1, ms_JobTitlePaNetPay,
																				mi_IdJobPaNetPay, 1, 1, 1)
																Case cEnumB.ExModifier.ByJobCodeJob1CodesA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																				cEnum.ExFamily.NetPay, 1, ms_JobTitlePaNetPay,
																				1, mi_IdJobPaNetPay, 1, 1)
																Case cEnumB.ExModifier.ByJobCodeJob2CodesA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																				cEnum.ExFamily.NetPay, 1, ms_JobTitlePaNetPay,
																				1, 1, mi_IdJobPaNetPay, 1)
																Case cEnumB.ExModifier.ByJobCodeJob3CodesA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																				cEnum.ExFamily.NetPay, 1, ms_JobTitlePaNetPay,
																				1, 1, 1, mi_IdJobPaNetPay)
															End Select

															lo_ExJob.JobTitle = ms_JobTitlePaNetPay

															lb_AssignJob = True
														ElseIf li_MultiLineIncrement = 1 Then
															'One job assigned to the account
															lo_Job = Nothing
															' The key suffix is the family's numeric value, a
															' colon and the item id, just as in payroll.
															lo_Job = GetOneJob(cEnumB.ExCategory.CmpRecord, li_JobModifier, CInt(lo_ExAcct.Family) & ":" & lo_ExAcct.IdItem)
															Select Case li_JobModifier
																Case cEnumB.ExModifier.ByJobCodeDepartmentsA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																				lo_ExAcct.Family, lo_ExAcct.IdItem,
																				lo_Job.JobTitle, lo_Job.IdJob, 1, 1, 1)
																Case cEnumB.ExModifier.ByJobCodeJob1CodesA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																				lo_ExAcct.Family, lo_ExAcct.IdItem,
																				lo_Job.JobTitle, 1, lo_Job.IdJob, 1, 1)
																Case cEnumB.ExModifier.ByJobCodeJob2CodesA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																				lo_ExAcct.Family, lo_ExAcct.IdItem,
																				lo_Job.JobTitle, 1, 1, lo_Job.IdJob, 1)
																Case cEnumB.ExModifier.ByJobCodeJob3CodesA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																				lo_ExAcct.Family, lo_ExAcct.IdItem,
																				lo_Job.JobTitle, 1, 1, 1, lo_Job.IdJob)
															End Select

															lo_ExJob.JobTitle = lo_Job.JobTitle

															lb_AssignJob = True
														Else
															'Multiple jobs for the account
															Select Case li_JobModifier
																Case cEnumB.ExModifier.ByJobCodeDepartmentsA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																				lo_ExAcct.Family, lo_ExAcct.IdItem,
																				lo_ExJob.JobTitle, lo_ExJob.IdJob, lo_ExJob.J1, lo_ExJob.J2, lo_ExJob.J3)
																Case cEnumB.ExModifier.ByJobCodeJob1CodesA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																				lo_ExAcct.Family, lo_ExAcct.IdItem,
																				lo_ExJob.JobTitle, lo_ExJob.Dp, lo_ExJob.IdJob, lo_ExJob.J2, lo_ExJob.J3)
																Case cEnumB.ExModifier.ByJobCodeJob2CodesA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																				lo_ExAcct.Family, lo_ExAcct.IdItem,
																				lo_ExJob.JobTitle, lo_ExJob.Dp, lo_ExJob.J1, lo_ExJob.IdJob, lo_ExJob.J3)
																Case cEnumB.ExModifier.ByJobCodeJob3CodesA
																	lo_ExAcctSearch = New clsExAccount(mo_Ex.Identifier, cEnumB.ExCategory.CmpRecord,
																				lo_ExAcct.Family, lo_ExAcct.IdItem,
																				lo_ExJob.JobTitle, lo_ExJob.Dp, lo_ExJob.J1, lo_ExJob.J2, lo_ExJob.IdJob)
															End Select
														End If
													End If

											End Select


											' Same heading rules as payroll, with li_SBIndex
											' standing in for the job position.
											If mo_Ex.Identifier = cEnumB.ExIdentifier.SelfJobBalance AndAlso lo_ExJob.BreakoutTitle <> "" Then

												If Not ls_HeadJobTitle.Trim = lo_ExJob.BreakoutTitle.Trim And Not li_NetPayIdItem = lo_ExAcct.IdItem Then

													ls_HeadJobTitle = lo_ExJob.BreakoutTitle.Trim

													lo_g.DrawString("Breakout: " & ls_HeadJobTitle, lr_HeadingFont, lr_Brush, lo_Rate(0), lf_Top)
													lf_Top += li_HeadingHeight
												ElseIf ls_HeadJobTitle.Trim = lo_ExJob.BreakoutTitle.Trim _
												And Not li_NetPayIdItem = lo_ExAcct.IdItem And li_MultiLineIncrement = 2 And li_SBIndex = 0 Then
													ls_HeadJobTitle = lo_ExJob.BreakoutTitle.Trim

													lo_g.DrawString("Breakout: " & ls_HeadJobTitle, lr_HeadingFont, lr_Brush, lo_Rate(0), lf_Top)
													lf_Top += li_HeadingHeight
												End If
											End If

											'Print Company based accounts
											Select Case lo_ExAcct.Family
												Case cEnum.ExFamily.NetPayAdjust, cEnum.ExFamily.NetPayAdjustOffset
													lo_g.DrawString("Adjustment for Rounding", lr_BodyFont, lr_Brush, lo_Rate(1), lf_Top) 'Company
												Case Else
													lo_g.DrawString(lo_ExAcct.Title, lr_BodyFont, lr_Brush, lo_Rate(1), lf_Top) 'Company
											End Select

											Select Case lo_ExAcct.Family
												' Company debit families are Form1099, DirectSimple
												' and NetPayAdjust; NetPayAdjustOffset and all other
												' families print as credits.
												Case cEnum.ExFamily.Form1099, cEnum.ExFamily.DirectSimple, cEnum.ExFamily.NetPayAdjust

													lo_g.DrawString(mo_Ex.DebitText, lr_BodyFont, lr_Brush, lo_Rate(2) - 50, lf_Top) 'Payroll
												Case Else
													lo_g.DrawString(mo_Ex.CreditText, lr_BodyFont, lr_Brush, lo_Rate(2) - 50, lf_Top) 'Payroll
											End Select


											'Print Job Title
											'------------------------------------------------
											Select Case lo_ExAcct.Family
												Case cEnum.ExFamily.NetPayAdjust, cEnum.ExFamily.NetPayAdjustOffset
													lo_g.DrawString(ms_JobTitlePaAdjust, lr_BodyFont, lr_Brush, lo_Rate(3) - 75, lf_Top) 'Payroll
												Case Else
													lo_g.DrawString(lo_ExJob.JobTitle, lr_BodyFont, lr_Brush, lo_Rate(3) - 75, lf_Top) 'Payroll
											End Select

											'Print Account Data
											'-----------------------------------------------
											If lo_ExAcctSearch.Account.Trim = "" Then
												lo_g.DrawString("<Blank>", lr_BodyFont, lr_Brush, lo_Rate(7), lf_Top) 'Payroll
											Else
												lo_g.DrawString(lo_ExAcctSearch.Account, lr_BodyFont, lr_Brush, lo_Rate(7), lf_Top) 'Payroll
											End If
											lf_Top += li_LineHeight

											' Counts this printed job; on overflow it becomes the
											' next job to print.
											li_SBIndex += 1

											If lf_Top > go_RpController.PageBottom - 75 Then
												PArgs.HasMorePages = True
												lb_ContinuePrint = False

												' Same resume rule as payroll: a finished or
												' single-job account advances PrintIndexA, and a
												' multi-job account saves its next job in
												' PrintIndexB.
												If mo_JobAL.Count <> li_SBIndex Then
													If lb_AssignJob Then
														.PrintIndexA += 1
													Else
														.PrintIndexB = li_SBIndex
													End If
												Else
													.PrintIndexA += 1
												End If
												Exit While
											End If

											If lb_AssignJob Then Exit For 'Break when assigned to break job once finished
										End If

										' Skipped jobs are counted so the resume test can reach
										' the saved index.
										If lb_SBGenerated Then li_SBIndex += 1
									Next

									' The account finished, so the next one starts from its first
									' job.
									.PrintIndexA += 1
									li_NetPayIdItem = lo_ExAcct.IdItem
								End While
								' Runs after the loop ends, whether it finished or broke for a new
								' page; the next PrintPage call rebuilds the list before any
								' section reads it.
								mo_JobAL.Clear()
							' Other identifiers list company accounts once each in three columns,
							' with Form1099 and DirectSimple as debits.
							Case Else ' 1A1. Lookups

								While .PrintIndexA <= mo_Ex.PaAL.Count - 1
									lo_ExAcct = CType(mo_Ex.PaAL(.PrintIndexA), clsExAccount)
									'Print Company based accounts
									lo_g.DrawString(lo_ExAcct.Title, lr_BodyFont, lr_Brush, lo_Rate(1), lf_Top) 'Company
									Select Case lo_ExAcct.Family
										Case cEnum.ExFamily.Form1099, cEnum.ExFamily.DirectSimple
											lo_g.DrawString(mo_Ex.DebitText, lr_BodyFont, lr_Brush, lo_Rate(2), lf_Top) 'Payroll
										Case Else
											lo_g.DrawString(mo_Ex.CreditText, lr_BodyFont, lr_Brush, lo_Rate(2), lf_Top) 'Payroll
									End Select
									lo_g.DrawString(lo_ExAcct.Account, lr_BodyFont, lr_Brush, lo_Rate(3), lf_Top) 'Payroll
									lf_Top += li_LineHeight
									.PrintIndexA += 1
									If lf_Top > go_RpController.PageBottom - 75 Then
										PArgs.HasMorePages = True
										lb_ContinuePrint = False
										Exit While
									End If
								End While

						End Select

						' As in the other sections, only completion advances the section counter.
						If lb_ContinuePrint Then
							.PrintFamilyA += 1
							.PrintIndexA = 0
						End If
					Else
						lb_ContinuePrint = True
						.PrintFamilyA += 1
						.PrintIndexA = 0
					End If
				End If
				' Brush and pen are created on every permitted page, so they are released on every
				' permitted page.
				lr_Brush.Dispose()
				lr_Pen.Dispose()
				lo_g = Nothing
			End If
		End With
	End Sub
#End Region

#Region "GetPyAdjustJobTitle - Gets the Job Title for the Payroll Adjust ID in each category JobId "

	''' <summary>
	''' Loads the adjust and net-pay job ids for the current section from the export settings and
	''' looks up their titles in the job table chosen by the modifier. PrintFamilyA picks the set: 1
	''' fills the payroll (Py) fields and any other value the company (Pa) fields, so callers must
	''' invoke it while the section counter is set. Each key is a table prefix, Adjust or NetPay,
	''' and PyAcct or PaAcct, with default argument "1".
	''' </summary>
	Private Shared Sub GetAdjustNetPay(ByVal ae_JobModifier As cEnumB.ExModifier)
		Dim lo_Command As OleDb.OleDbCommand
		Dim selectString As String


		With go_RpController

			' Payroll branch: both ids are read first; then each title is looked up separately.
			If .PrintFamilyA = 1 Then
				'Set the Payroll Adjust record Lookup and initialize the Job Title

				Select Case ae_JobModifier
					Case cEnumB.ExModifier.ByJobCodeDepartmentsA
						mi_IdJobPyAdjust = CInt(mo_Ex.GetSetting("Dp Adjust PyAcct", "1"))
						mi_IdJobPyNetPay = CInt(mo_Ex.GetSetting("Dp NetPay PyAcct", "1"))
						selectString = "SELECT Title FROM aDp WHERE Id = " & mi_IdJobPyAdjust
					Case cEnumB.ExModifier.ByJobCodeJob1CodesA
						mi_IdJobPyAdjust = CInt(mo_Ex.GetSetting("J1 Adjust PyAcct", "1"))
						mi_IdJobPyNetPay = CInt(mo_Ex.GetSetting("J1 NetPay PyAcct", "1"))
						selectString = "SELECT Title FROM aJ1 WHERE Id = " & mi_IdJobPyAdjust
					Case cEnumB.ExModifier.ByJobCodeJob2CodesA
						mi_IdJobPyAdjust = CInt(mo_Ex.GetSetting("J2 Adjust PyAcct", "1"))
						mi_IdJobPyNetPay = CInt(mo_Ex.GetSetting("J2 NetPay PyAcct", "1"))
						selectString = "SELECT Title FROM aJ2 WHERE Id = " & mi_IdJobPyAdjust
					Case cEnumB.ExModifier.ByJobCodeJob3CodesA
						mi_IdJobPyAdjust = CInt(mo_Ex.GetSetting("J3 Adjust PyAcct", "1"))
						mi_IdJobPyNetPay = CInt(mo_Ex.GetSetting("J3 NetPay PyAcct", "1"))
						selectString = "SELECT Title FROM aJ3 WHERE Id = " & mi_IdJobPyAdjust
				End Select

				Try
					lo_Command = New OleDb.OleDbCommand(selectString, go_Company.Connection)
					' ExecuteScalar returns Nothing when no row matches, which gives a blank
					' title; the query runs a second time to read the value. Any exception sets
					' the title to ERROR, and that text then prints as the job title.
					If IsNothing(lo_Command.ExecuteScalar) Then
						ms_JobTitlePyAdjust = ""
					Else
						ms_JobTitlePyAdjust = CType(lo_Command.ExecuteScalar, String)
					End If

				Catch
					ms_JobTitlePyAdjust = "ERROR"
				End Try

				' The net-pay lookup has its own Try, so a failing adjust lookup does not prevent
				' it.
				Try
					'Set the Payroll Net Pay record Lookup and initialize the Job Title
					Select Case ae_JobModifier
						Case cEnumB.ExModifier.ByJobCodeDepartmentsA
							selectString = "SELECT Title FROM aDp WHERE Id = " & mi_IdJobPyNetPay
						Case cEnumB.ExModifier.ByJobCodeJob1CodesA
							selectString = "SELECT Title FROM aJ1 WHERE Id = " & mi_IdJobPyNetPay
						Case cEnumB.ExModifier.ByJobCodeJob2CodesA
							selectString = "SELECT Title FROM aJ2 WHERE Id = " & mi_IdJobPyNetPay
						Case cEnumB.ExModifier.ByJobCodeJob3CodesA
							selectString = "SELECT Title FROM aJ3 WHERE Id = " & mi_IdJobPyNetPay
					End Select

					lo_Command = New OleDb.OleDbCommand(selectString, go_Company.Connection)
					If IsNothing(lo_Command.ExecuteScalar) Then
						ms_JobTitlePyNetPay = ""
					Else
						ms_JobTitlePyNetPay = CType(lo_Command.ExecuteScalar, String)
					End If

				Catch
					ms_JobTitlePyNetPay = "ERROR"
				End Try
			Else
				' Company branch: same key pattern with the PaAcct suffix, filling the Pa fields.
				Select Case ae_JobModifier
					Case cEnumB.ExModifier.ByJobCodeDepartmentsA
						mi_IdJobPaAdjust = CInt(mo_Ex.GetSetting("Dp Adjust PaAcct", "1"))
						mi_IdJobPaNetPay = CInt(mo_Ex.GetSetting("Dp NetPay PaAcct", "1"))
						selectString = "SELECT Title FROM aDp WHERE Id = " & mi_IdJobPaAdjust
					Case cEnumB.ExModifier.ByJobCodeJob1CodesA
						mi_IdJobPaAdjust = CInt(mo_Ex.GetSetting("J1 Adjust PaAcct", "1"))
						mi_IdJobPaNetPay = CInt(mo_Ex.GetSetting("J1 NetPay PaAcct", "1"))
						selectString = "SELECT Title FROM aJ1 WHERE Id = " & mi_IdJobPaAdjust
					Case cEnumB.ExModifier.ByJobCodeJob2CodesA
						mi_IdJobPaAdjust = CInt(mo_Ex.GetSetting("J2 Adjust PaAcct", "1"))
						mi_IdJobPaNetPay = CInt(mo_Ex.GetSetting("J2 NetPay PaAcct", "1"))
						selectString = "SELECT Title FROM aJ2 WHERE Id = " & mi_IdJobPaAdjust
					Case cEnumB.ExModifier.ByJobCodeJob3CodesA
						mi_IdJobPaAdjust = CInt(mo_Ex.GetSetting("J3 Adjust PaAcct", "1"))
						mi_IdJobPaNetPay = CInt(mo_Ex.GetSetting("J3 NetPay PaAcct", "1"))
						selectString = "SELECT Title FROM aJ3 WHERE Id = " & mi_IdJobPaAdjust
				End Select

				Try
					lo_Command = New OleDb.OleDbCommand(selectString, go_Company.Connection)
					If IsNothing(lo_Command.ExecuteScalar) Then
						ms_JobTitlePaAdjust = ""
					Else
						ms_JobTitlePaAdjust = CType(lo_Command.ExecuteScalar, String)
					End If

				Catch
					ms_JobTitlePaAdjust = "ERROR"
				End Try


				'Money Adjust Net Pay
				Select Case ae_JobModifier
					' The net-pay select is built outside the Try that follows, which covers only
					' the command and its execution.
					Case cEnumB.ExModifier.ByJobCodeDepartmentsA
						selectString = "SELECT Title FROM aDp WHERE Id = " & mi_IdJobPaNetPay
					Case cEnumB.ExModifier.ByJobCodeJob1CodesA
						selectString = "SELECT Title FROM aJ1 WHERE Id = " & mi_IdJobPaNetPay
					Case cEnumB.ExModifier.ByJobCodeJob2CodesA
						selectString = "SELECT Title FROM aJ2 WHERE Id = " & mi_IdJobPaNetPay
					Case cEnumB.ExModifier.ByJobCodeJob3CodesA
						selectString = "SELECT Title FROM aJ3 WHERE Id = " & mi_IdJobPaNetPay
				End Select


				Try
					lo_Command = New OleDb.OleDbCommand(selectString, go_Company.Connection)
					If IsNothing(lo_Command.ExecuteScalar) Then
						ms_JobTitlePaNetPay = ""
					Else
						ms_JobTitlePaNetPay = CType(lo_Command.ExecuteScalar, String)
					End If

				Catch
					ms_JobTitlePaNetPay = "ERROR"
				End Try


			End If
		End With


	End Sub
#End Region


#Region "Data Strings Build and Substitution - determine od one job or multiple jobs per JE account"
	''' <summary>
	''' Appends to mo_IsTaxDedIncRatesAL one CalcInfoType per active company item the category can
	''' export, pairing family and item id with the code ParseStrings converts for All rules.
	''' Payroll adds incomes with their calculation code, company-paid deductions, a fixed net-pay
	''' entry, every active deduction as TotalCompTax, and state-flagged incomes as StateUnemp.
	''' Company records add company items as Form1099, the net-pay entry, company taxes and
	''' state-flagged company items.
	''' </summary>
	Private Shared Sub Distinguish(ByVal ae_Category As cEnumB.ExCategory)

		Select Case ae_Category
			Case cEnumB.ExCategory.PyRecord
				Dim lo_Command As New OleDb.OleDbCommand
				Dim lo_Adapter As OleDb.OleDbDataAdapter
				Dim lo_Row As DataRow
				Dim lo_Table As DataTable
				Dim lo_CalcInfo As CalcInfoType

				' One command, adapter and table are reused for every query in this branch.
				lo_Command.Connection = go_Company.Connection
				lo_Table = New DataTable
				lo_Adapter = New OleDb.OleDbDataAdapter

				'gather the payroll income calculation code for incomes, comp deductions and comp taxes
				'From aInc
				lo_Command.CommandText = "SELECT Id, Title, Calculation FROM aCoInc" _
				& " WHERE Status = " & cEnumB.Status.Active _
				& " ORDER BY ListPosition"
				' Active income rows in ListPosition order become Income entries carrying their
				' Calculation text.
				lo_Adapter.SelectCommand = lo_Command
				lo_Adapter.Fill(lo_Table)
				For Each lo_Row In lo_Table.Rows
					lo_CalcInfo = Nothing
					With lo_CalcInfo
						.Family = cEnum.ExFamily.Income
						.CoId = CType(lo_Row.Item("Id"), Integer)
						.DedTaxIncRate = CType(lo_Row.Item("Calculation"), String)
					End With
					mo_IsTaxDedIncRatesAL.Add(lo_CalcInfo)
				Next

				'From aDed
				lo_Command.CommandText = "SELECT Id, Title, TaxDed FROM aCoDed" _
				& " WHERE Status = " & cEnumB.Status.Active _
				& " AND Payer = " & cEnumB.PayerType.Company _
				& " ORDER BY ListPosition"
				' Only company-paid active deductions become Deduction entries, carrying their
				' TaxDed text.
				lo_Adapter.SelectCommand = lo_Command
				' Clearing the rows before the next Fill means each loop reads only its own
				' query's rows.
				lo_Table.Clear()
				lo_Adapter.Fill(lo_Table)
				For Each lo_Row In lo_Table.Rows
					lo_CalcInfo = Nothing
					With lo_CalcInfo
						.Family = cEnum.ExFamily.Deduction
						.CoId = CType(lo_Row.Item("Id"), Integer)
						.DedTaxIncRate = CType(lo_Row.Item("TaxDed"), String)
					End With
					mo_IsTaxDedIncRatesAL.Add(lo_CalcInfo)
				Next

				'Company Net Pay
				lo_CalcInfo = Nothing
				' Fixed net-pay entry with item id 1 and code text "1", so an All rule tested
				' against a net-pay account with IdItem 1 finds a code to convert.
				With lo_CalcInfo
					.Family = cEnum.ExFamily.NetPay
					.CoId = 1
					.DedTaxIncRate = "1"
				End With
				mo_IsTaxDedIncRatesAL.Add(lo_CalcInfo)

				'Taxes
				lo_Command.CommandText = "SELECT Id, Title, TaxDed FROM aCoDed" _
				& " WHERE Status = " & cEnumB.Status.Active _
				& " ORDER BY ListPosition"
				' All active deductions, with no payer filter, are added again under the
				' TotalCompTax family.
				lo_Adapter.SelectCommand = lo_Command
				lo_Table.Clear()
				lo_Adapter.Fill(lo_Table)
				For Each lo_Row In lo_Table.Rows
					lo_CalcInfo = Nothing
					With lo_CalcInfo
						.Family = cEnum.ExFamily.TotalCompTax
						.CoId = CType(lo_Row.Item("Id"), Integer)
						.DedTaxIncRate = CType(lo_Row.Item("TaxDed"), String)
					End With
					mo_IsTaxDedIncRatesAL.Add(lo_CalcInfo)
				Next

				'Get the state unemployment
				lo_Command.CommandText = "SELECT Id, Title, Calculation, ReportCode FROM aCoInc" _
				& " WHERE Status = " & cEnumB.Status.Active _
				& " ORDER BY ListPosition"
				lo_Adapter.SelectCommand = lo_Command
				lo_Table.Clear()
				lo_Adapter.Fill(lo_Table)
				For Each lo_Row In lo_Table.Rows
					' Bitwise test: a row counts as StateUnemp when its ReportCode has the State
					' flag set, whatever other bits it also carries.
					If (CType(lo_Row.Item("ReportCode"), Integer) And cEnumB.ppIncomeTaxReportCodes.State) = cEnumB.ppIncomeTaxReportCodes.State Then
						lo_CalcInfo = Nothing
						With lo_CalcInfo
							.Family = cEnum.ExFamily.StateUnemp
							.CoId = CType(lo_Row.Item("Id"), Integer)
							.DedTaxIncRate = CType(lo_Row.Item("Calculation"), String)
						End With
						mo_IsTaxDedIncRatesAL.Add(lo_CalcInfo)
					End If
				Next

			' Company branch: the same pattern over company items and company taxes.
			Case cEnumB.ExCategory.CmpRecord
				Dim lo_Command As New OleDb.OleDbCommand
				Dim lo_Adapter As OleDb.OleDbDataAdapter
				Dim lo_Row As DataRow
				Dim lo_Table As DataTable
				Dim lo_CalcInfo As CalcInfoType

				lo_Command.Connection = go_Company.Connection
				lo_Table = New DataTable
				lo_Adapter = New OleDb.OleDbDataAdapter

				'gather the company income calculation code for incomes and comp taxes
				'From aCmp
				lo_Command.CommandText = "SELECT Id, Title, Calculation FROM aCoCmp" _
				& " WHERE Status = " & cEnumB.Status.Active _
				& " ORDER BY ListPosition"
				' Active company items become Form1099 entries carrying their Calculation text.
				lo_Adapter.SelectCommand = lo_Command
				lo_Adapter.Fill(lo_Table)
				For Each lo_Row In lo_Table.Rows
					lo_CalcInfo = Nothing
					With lo_CalcInfo
						.Family = cEnum.ExFamily.Form1099
						.CoId = CType(lo_Row.Item("Id"), Integer)
						.DedTaxIncRate = CType(lo_Row.Item("Calculation"), String)
					End With
					mo_IsTaxDedIncRatesAL.Add(lo_CalcInfo)
				Next

				'Company Net Pay
				lo_CalcInfo = Nothing
				With lo_CalcInfo
					.Family = cEnum.ExFamily.NetPay
					.CoId = 1
					.DedTaxIncRate = "1"
				End With
				mo_IsTaxDedIncRatesAL.Add(lo_CalcInfo)

				'From aTax
				lo_Command.CommandText = "SELECT Id, Title, TaxDed FROM aCoTax" _
				& " WHERE Status = " & cEnumB.Status.Active _
				& " ORDER BY ListPosition"
				' Active company taxes become CompanyTax entries carrying their TaxDed text.
				lo_Adapter.SelectCommand = lo_Command
				lo_Table.Clear()
				lo_Adapter.Fill(lo_Table)

				For Each lo_Row In lo_Table.Rows
					lo_CalcInfo = Nothing
					With lo_CalcInfo
						.Family = cEnum.ExFamily.CompanyTax
						.CoId = CType(lo_Row.Item("Id"), Integer)
						.DedTaxIncRate = CType(lo_Row.Item("TaxDed"), String)
					End With
					mo_IsTaxDedIncRatesAL.Add(lo_CalcInfo)
				Next

				'Get the state unemployment from Income Record
				lo_Command.CommandText = "SELECT Id, Title, Calculation, ReportCode FROM aCoCmp" _
				& " WHERE Status = " & cEnumB.Status.Active _
				& " ORDER BY ListPosition"
				lo_Adapter.SelectCommand = lo_Command
				lo_Table.Clear()
				lo_Adapter.Fill(lo_Table)
				For Each lo_Row In lo_Table.Rows
					' The same State flag test, applied to company items.
					If (CType(lo_Row.Item("ReportCode"), Integer) And cEnumB.ppIncomeTaxReportCodes.State) = cEnumB.ppIncomeTaxReportCodes.State Then
						lo_CalcInfo = Nothing
						With lo_CalcInfo
							.Family = cEnum.ExFamily.StateUnemp
							.CoId = CType(lo_Row.Item("Id"), Integer)
							.DedTaxIncRate = CType(lo_Row.Item("Calculation"), String)
						End With
						mo_IsTaxDedIncRatesAL.Add(lo_CalcInfo)
					End If
				Next
		End Select

	End Sub


	''' <summary>
	''' Decides how an account expands in the breakout report: 1 means one line under a single job,
	''' 2 means one line per job. ms_ValueOne is searched first, and a match returns 1; then
	''' ms_ValueMulti, where a match returns 2; otherwise ms_ValueAssign is searched, a match
	''' returning 1 and no match 2. Each entry is either a family number and item id, or the word
	''' All and a ppExpandExport group number.
	''' </summary>
	Private Shared Function ParseStrings(ByVal ae_Category As cEnumB.ExCategory, _
							ByVal ae_Family As cEnum.ExFamily, _
							ByVal ai_IdItem As Integer) As Integer

		' Return MultiLine Increment: 1 = one job, 2 = multiple jobs

		Dim ls_ValueString As String

		' Codes for the account being tested, filled from mo_IsTaxDedIncRatesAL by All entries; as
		' locals they keep their last value across entries and passes within one call.
		Dim ldcd_Income As cEnum.IncCalculation
		Dim ldcd_Company As cEnum.CmpCalculation
		Dim ldcd_Deduction As cEnum.TaxDed
		Dim lo_CalcInfo As CalcInfoType
		Dim lb_Pass As Boolean = False
		Dim lo_FamilyA As cEnumB.ppExpandExport
		Dim la_ValueString As String()
		Dim la_ValueDetail As String()

		If lb_Pass = False Then
			ls_ValueString = ""
			' Chr(58) is the colon between entries. "5,7:All,3:" splits into "5,7", "All,3" and a
			' trailing empty entry that the Trim test skips.
			la_ValueString = ms_ValueOne.Split(Chr(58))
			For Each ls_ValueString In la_ValueString
				If ls_ValueString.Trim <> "" Then
					' Chr(44) splits an entry at its comma; index 1 is read for every non-empty
					' entry, so each entry is expected to have at least two parts.
					la_ValueDetail = ls_ValueString.Split(Chr(44))

					' Two numbers match one specific account: "5,7" passes when the family's
					' numeric value is 5 and IdItem is 7.
					If IsNumeric(la_ValueDetail(0).Trim) And IsNumeric(la_ValueDetail(1).Trim) Then
						If ae_Family = CInt(la_ValueDetail(0).Trim) AndAlso ai_IdItem = CInt(la_ValueDetail(1).Trim) Then
							lb_Pass = True
						End If

					ElseIf la_ValueDetail(0).Trim = "All" _
					AndAlso IsNumeric(la_ValueDetail(1).Trim) Then
						' All entries name a ppExpandExport group. The loop finds this account's
						' entry in the lookup list and converts its code text to the income or
						' company calculation enum, chosen by category, and to the tax/deduction
						' enum; the Select below tests family and codes against the group.
						lo_FamilyA = CInt(la_ValueDetail(1).Trim)
						For Each lo_CalcInfo In mo_IsTaxDedIncRatesAL
							If lo_CalcInfo.Family = ae_Family And lo_CalcInfo.CoId = ai_IdItem Then
								If lo_CalcInfo.Family = ae_Family And lo_CalcInfo.CoId = ai_IdItem Then
									If ae_Category = cEnumB.ExCategory.PyRecord Then
										ldcd_Income = CType(CInt(lo_CalcInfo.DedTaxIncRate), cEnum.IncCalculation)
									Else
										ldcd_Company = CType(CInt(lo_CalcInfo.DedTaxIncRate), cEnum.CmpCalculation)
									End If
									ldcd_Deduction = CType(CInt(lo_CalcInfo.DedTaxIncRate), cEnum.TaxDed)
								End If
							End If
						Next
						'Income Selections

						'Income Calculations
						Select Case lo_FamilyA
							' The first six groups pass on family alone; the groups after them
							' also need the account's code.
							Case cEnumB.ppExpandExport.AllIncCalcs
								If ae_Family = cEnum.ExFamily.Deduction Or ae_Family = cEnum.ExFamily.Income _
								Or ae_Family = cEnum.ExFamily.Form1099 Then lb_Pass = True

							Case cEnumB.ppExpandExport.AllCmpCalcs
								If ae_Family = cEnum.ExFamily.TotalCompTax Or ae_Family = cEnum.ExFamily.StateUnemp _
								Or ae_Family = cEnum.ExFamily.NetPay Or ae_Family = cEnum.ExFamily.CompanyTax Then lb_Pass = True

							Case cEnumB.ppExpandExport.IncomesHourly
								If ae_Family = cEnum.ExFamily.Income Or ae_Family = cEnum.ExFamily.Form1099 Then lb_Pass = True

							Case cEnumB.ppExpandExport.IncomesNoAmount
								If ae_Family = cEnum.ExFamily.StateUnemp Then lb_Pass = True

							Case cEnumB.ppExpandExport.Deductions
								If ae_Family = cEnum.ExFamily.Deduction Then lb_Pass = True

							Case cEnumB.ppExpandExport.TotalTaxes
								If ae_Family = cEnum.ExFamily.TotalCompTax Or ae_Family = cEnum.ExFamily.CompanyTax Then lb_Pass = True

							' CalculationString passes incomes with one of the three listed income
							' calculations, and Form1099 items with one of the three listed
							' company calculations.
							Case cEnumB.ppExpandExport.CalculationString
								If ae_Family = cEnum.ExFamily.Income Then
									If ldcd_Income = cEnum.IncCalculation.ByAllHrsByRate _
									Or ldcd_Income = cEnum.IncCalculation.OneRateByMultiHrs _
									Or ldcd_Income = cEnum.IncCalculation.ByMultiRateMultiHrs Then lb_Pass = True

								ElseIf ae_Family = cEnum.ExFamily.Form1099 Then
									If ldcd_Company = cEnum.CmpCalculation.ByAllHrsOneRate _
									Or ldcd_Company = cEnum.CmpCalculation.ByAllRateOneHrs _
									Or ldcd_Company = cEnum.CmpCalculation.ByAllHrsByAllRate Then lb_Pass = True
								End If

							' CalculationAmounts and RateString test only StateUnemp accounts,
							' choosing the income or the company calculation list by category.
							Case cEnumB.ppExpandExport.CalculationAmounts
								If ae_Category = cEnumB.ExCategory.PyRecord Then
									If ae_Family = cEnum.ExFamily.StateUnemp Then
										If ldcd_Income = cEnum.IncCalculation.ByAllHrsByRate _
										Or ldcd_Income = cEnum.IncCalculation.ByMultiRateMultiHrs _
										Or ldcd_Income = cEnum.IncCalculation.OneRateByMultiHrs _
										Or ldcd_Income = cEnum.IncCalculation.ByOneRateAllHrs Then lb_Pass = True
									End If
								Else
									If ae_Family = cEnum.ExFamily.StateUnemp Then
										If ldcd_Company = cEnum.CmpCalculation.ByAllHrsOneRate _
										Or ldcd_Company = cEnum.CmpCalculation.ByAllRateOneHrs _
										Or ldcd_Company = cEnum.CmpCalculation.ByAllHrsByAllRate Then lb_Pass = True
									End If
								End If

							' HoursString passes incomes with one of four income calculations and
							' Form1099 items with one of two company calculations.
							Case cEnumB.ppExpandExport.HoursString
								If ae_Family = cEnum.ExFamily.Income Then
									If ldcd_Income = cEnum.IncCalculation.ByAmount _
									Or ldcd_Income = cEnum.IncCalculation.FlatRate _
									Or ldcd_Income = cEnum.IncCalculation.AllNoRateNoHrs _
									Or ldcd_Income = cEnum.IncCalculation.ByPercent Then lb_Pass = True
								ElseIf ae_Family = cEnum.ExFamily.Form1099 Then
									If ldcd_Company = cEnum.CmpCalculation.ByAmount _
									Or ldcd_Company = cEnum.CmpCalculation.FlatRate Then lb_Pass = True
								End If

							Case cEnumB.ppExpandExport.RateString
								If ae_Category = cEnumB.ExCategory.PyRecord Then
									If ae_Family = cEnum.ExFamily.StateUnemp Then
										If ldcd_Income = cEnum.IncCalculation.ByAmount _
										Or ldcd_Income = cEnum.IncCalculation.FlatRate _
										Or ldcd_Income = cEnum.IncCalculation.AllNoRateNoHrs _
										Or ldcd_Income = cEnum.IncCalculation.ByPercent Then lb_Pass = True
									End If
								Else
									If ae_Family = cEnum.ExFamily.StateUnemp Then
										If ldcd_Company = cEnum.CmpCalculation.ByAmount _
										Or ldcd_Company = cEnum.CmpCalculation.FlatRate Then lb_Pass = True
									End If
								End If

							' The employee and employer groups compare the tax/deduction code: for
							' the Deduction family, or for the two tax families.
							Case cEnumB.ppExpandExport.DeductionsEmployee
								If ae_Family = cEnum.ExFamily.Deduction Then
									If ldcd_Deduction = cEnum.TaxDed.ByEmployee Then lb_Pass = True
								End If

							Case cEnumB.ppExpandExport.TotalTaxesByEmployee
								If ae_Family = cEnum.ExFamily.TotalCompTax _
								Or ae_Family = cEnum.ExFamily.CompanyTax Then
									If ldcd_Deduction = cEnum.TaxDed.ByEmployee Then lb_Pass = True
								End If

							Case cEnumB.ppExpandExport.DeductionsEmployer
								If ae_Family = cEnum.ExFamily.Deduction Then
									If ldcd_Deduction = cEnum.TaxDed.ByEmployer Then lb_Pass = True
								End If

							Case cEnumB.ppExpandExport.TotalTaxesByEmployer
								If ae_Family = cEnum.ExFamily.TotalCompTax _
								Or ae_Family = cEnum.ExFamily.CompanyTax Then
									If ldcd_Deduction = cEnum.TaxDed.ByEmployer Then lb_Pass = True
								End If

						End Select
					End If
				End If
			Next
		End If

		' A match in the one-job list settles the answer as 1 without reading the other lists.
		If lb_Pass Then
			' The job is set once for the account
			ParseStrings = 1
		Else
			If lb_Pass = False Then
				ls_ValueString = ""
				' Pass 2 applies the same parsing to the multi-job list. Its CalculationString
				' test also accepts ByOneRateAllHrs for incomes, which the other two passes do
				' not.
				la_ValueString = ms_ValueMulti.Split(Chr(58))
				For Each ls_ValueString In la_ValueString
					If ls_ValueString.Trim <> "" Then
						la_ValueDetail = ls_ValueString.Split(Chr(44))

						If IsNumeric(la_ValueDetail(0).Trim) And IsNumeric(la_ValueDetail(1).Trim) Then
							If ae_Family = CInt(la_ValueDetail(0).Trim) AndAlso ai_IdItem = CInt(la_ValueDetail(1).Trim) Then
								lb_Pass = True
							End If
						ElseIf la_ValueDetail(0).Trim = "All" _
						AndAlso IsNumeric(la_ValueDetail(1).Trim) Then
							lo_FamilyA = CInt(la_ValueDetail(1).Trim)
							For Each lo_CalcInfo In mo_IsTaxDedIncRatesAL
								If lo_CalcInfo.Family = ae_Family And lo_CalcInfo.CoId = ai_IdItem Then
									If ae_Category = cEnumB.ExCategory.PyRecord Then
										ldcd_Income = CType(CInt(lo_CalcInfo.DedTaxIncRate), cEnum.IncCalculation)
									Else
										ldcd_Company = CType(CInt(lo_CalcInfo.DedTaxIncRate), cEnum.CmpCalculation)
									End If
									ldcd_Deduction = CType(CInt(lo_CalcInfo.DedTaxIncRate), cEnum.TaxDed)
								End If
							Next
							'Income Selections

							'Income Calculations
							Select Case lo_FamilyA
								Case cEnumB.ppExpandExport.AllIncCalcs
									If ae_Family = cEnum.ExFamily.Deduction Or ae_Family = cEnum.ExFamily.Income _
									Or ae_Family = cEnum.ExFamily.Form1099 Then lb_Pass = True

								Case cEnumB.ppExpandExport.AllCmpCalcs
									If ae_Family = cEnum.ExFamily.TotalCompTax Or ae_Family = cEnum.ExFamily.StateUnemp _
									Or ae_Family = cEnum.ExFamily.NetPay Or ae_Family = cEnum.ExFamily.CompanyTax Then lb_Pass = True

								Case cEnumB.ppExpandExport.IncomesHourly
									If ae_Family = cEnum.ExFamily.Income Or ae_Family = cEnum.ExFamily.Form1099 Then lb_Pass = True

								Case cEnumB.ppExpandExport.IncomesNoAmount
									If ae_Family = cEnum.ExFamily.StateUnemp Then lb_Pass = True

								Case cEnumB.ppExpandExport.Deductions
									If ae_Family = cEnum.ExFamily.Deduction Then lb_Pass = True

								Case cEnumB.ppExpandExport.TotalTaxes
									If ae_Family = cEnum.ExFamily.TotalCompTax Or ae_Family = cEnum.ExFamily.CompanyTax Then lb_Pass = True

								Case cEnumB.ppExpandExport.CalculationString
									If ae_Family = cEnum.ExFamily.Income Then
										If ldcd_Income = cEnum.IncCalculation.ByAllHrsByRate _
										Or ldcd_Income = cEnum.IncCalculation.OneRateByMultiHrs _
										Or ldcd_Income = cEnum.IncCalculation.ByMultiRateMultiHrs _
										Or ldcd_Income = cEnum.IncCalculation.ByOneRateAllHrs Then lb_Pass = True

									ElseIf ae_Family = cEnum.ExFamily.Form1099 Then
										If ldcd_Company = cEnum.CmpCalculation.ByAllHrsOneRate _
										Or ldcd_Company = cEnum.CmpCalculation.ByAllRateOneHrs _
										Or ldcd_Company = cEnum.CmpCalculation.ByAllHrsByAllRate Then lb_Pass = True
									End If

								Case cEnumB.ppExpandExport.CalculationAmounts
									If ae_Category = cEnumB.ExCategory.PyRecord Then
										If ae_Family = cEnum.ExFamily.StateUnemp Then
											If ldcd_Income = cEnum.IncCalculation.ByAllHrsByRate _
											Or ldcd_Income = cEnum.IncCalculation.ByMultiRateMultiHrs _
											Or ldcd_Income = cEnum.IncCalculation.OneRateByMultiHrs _
											Or ldcd_Income = cEnum.IncCalculation.ByOneRateAllHrs Then lb_Pass = True
										End If
									Else
										If ae_Family = cEnum.ExFamily.StateUnemp Then
											If ldcd_Company = cEnum.CmpCalculation.ByAllHrsOneRate _
											Or ldcd_Company = cEnum.CmpCalculation.ByAllRateOneHrs _
											Or ldcd_Company = cEnum.CmpCalculation.ByAllHrsByAllRate Then lb_Pass = True
										End If
									End If

								Case cEnumB.ppExpandExport.HoursString
									If ae_Family = cEnum.ExFamily.Income Then
										If ldcd_Income = cEnum.IncCalculation.ByAmount _
										Or ldcd_Income = cEnum.IncCalculation.FlatRate _
										Or ldcd_Income = cEnum.IncCalculation.AllNoRateNoHrs _
										Or ldcd_Income = cEnum.IncCalculation.ByPercent Then lb_Pass = True
									ElseIf ae_Family = cEnum.ExFamily.Form1099 Then
										If ldcd_Company = cEnum.CmpCalculation.ByAmount _
										Or ldcd_Company = cEnum.CmpCalculation.FlatRate Then lb_Pass = True
									End If

								Case cEnumB.ppExpandExport.RateString
									If ae_Category = cEnumB.ExCategory.PyRecord Then
										If ae_Family = cEnum.ExFamily.StateUnemp Then
											If ldcd_Income = cEnum.IncCalculation.ByAmount _
											Or ldcd_Income = cEnum.IncCalculation.FlatRate _
											Or ldcd_Income = cEnum.IncCalculation.AllNoRateNoHrs _
											Or ldcd_Income = cEnum.IncCalculation.ByPercent Then lb_Pass = True
										End If
									Else
										If ae_Family = cEnum.ExFamily.StateUnemp Then
											If ldcd_Company = cEnum.CmpCalculation.ByAmount _
											Or ldcd_Company = cEnum.CmpCalculation.FlatRate Then lb_Pass = True
										End If
									End If

								Case cEnumB.ppExpandExport.DeductionsEmployee
									If ae_Family = cEnum.ExFamily.Deduction Then
										If ldcd_Deduction = cEnum.TaxDed.ByEmployee Then lb_Pass = True
									End If

								Case cEnumB.ppExpandExport.TotalTaxesByEmployee
									If ae_Family = cEnum.ExFamily.TotalCompTax _
									Or ae_Family = cEnum.ExFamily.CompanyTax Then
										If ldcd_Deduction = cEnum.TaxDed.ByEmployee Then lb_Pass = True
									End If

								Case cEnumB.ppExpandExport.DeductionsEmployer
									If ae_Family = cEnum.ExFamily.Deduction Then
										If ldcd_Deduction = cEnum.TaxDed.ByEmployer Then lb_Pass = True
									End If

								Case cEnumB.ppExpandExport.TotalTaxesByEmployer
									If ae_Family = cEnum.ExFamily.TotalCompTax _
									Or ae_Family = cEnum.ExFamily.CompanyTax Then
										If ldcd_Deduction = cEnum.TaxDed.ByEmployer Then lb_Pass = True
									End If
							End Select
						End If
					End If
				Next
			End If

			' A match in the multi-job list returns 2.
			If lb_Pass Then
				' The job causes a multiline loop (add to each tag value)
				ParseStrings = 2
			Else
				' Pass 3 tests the assign list with its own flag: a match ties the account to one
				' job, and anything unmatched falls back to 2. With empty one and multi lists and
				' an account missing from the assign list, the result is 2.
				Dim lb_FoundAssignId As Boolean = False
				ls_ValueString = ""
				la_ValueString = ms_ValueAssign.Split(Chr(58))

				If lb_Pass = False Then
					For Each ls_ValueString In la_ValueString

						If ls_ValueString.Trim <> "" Then
							la_ValueDetail = ls_ValueString.Split(Chr(44))
							If IsNumeric(la_ValueDetail(0).Trim) And IsNumeric(la_ValueDetail(1).Trim) Then
								If ae_Family = CInt(la_ValueDetail(0).Trim) AndAlso ai_IdItem = CInt(la_ValueDetail(1).Trim) Then
									lb_FoundAssignId = True
								End If

							ElseIf la_ValueDetail(0).Trim = "All" _
							AndAlso IsNumeric(la_ValueDetail(1).Trim) Then
								lo_FamilyA = CInt(la_ValueDetail(1).Trim)
								For Each lo_CalcInfo In mo_IsTaxDedIncRatesAL
									If lo_CalcInfo.Family = ae_Family And lo_CalcInfo.CoId = ai_IdItem Then
										If lo_CalcInfo.Family = ae_Family And lo_CalcInfo.CoId = ai_IdItem Then
											If ae_Category = cEnumB.ExCategory.PyRecord Then
												ldcd_Income = CType(CInt(lo_CalcInfo.DedTaxIncRate), cEnum.IncCalculation)
											Else
												ldcd_Company = CType(CInt(lo_CalcInfo.DedTaxIncRate), cEnum.CmpCalculation)
											End If
											ldcd_Deduction = CType(CInt(lo_CalcInfo.DedTaxIncRate), cEnum.TaxDed)
										End If
									End If
								Next
								'Income Selections

								'Income Calculations
								Select Case lo_FamilyA
									Case cEnumB.ppExpandExport.AllIncCalcs
										If ae_Family = cEnum.ExFamily.Deduction Or ae_Family = cEnum.ExFamily.Income _
										Or ae_Family = cEnum.ExFamily.Form1099 Then lb_FoundAssignId = True

									Case cEnumB.ppExpandExport.AllCmpCalcs
										If ae_Family = cEnum.ExFamily.TotalCompTax Or ae_Family = cEnum.ExFamily.StateUnemp _
										Or ae_Family = cEnum.ExFamily.NetPay Or ae_Family = cEnum.ExFamily.CompanyTax Then lb_FoundAssignId = True

									Case cEnumB.ppExpandExport.IncomesHourly
										If ae_Family = cEnum.ExFamily.Income Or ae_Family = cEnum.ExFamily.Form1099 Then lb_FoundAssignId = True

									Case cEnumB.ppExpandExport.IncomesNoAmount
										If ae_Family = cEnum.ExFamily.StateUnemp Then lb_FoundAssignId = True

									Case cEnumB.ppExpandExport.Deductions
										If ae_Family = cEnum.ExFamily.Deduction Then lb_FoundAssignId = True

									Case cEnumB.ppExpandExport.TotalTaxes
										If ae_Family = cEnum.ExFamily.TotalCompTax Or ae_Family = cEnum.ExFamily.CompanyTax Then lb_FoundAssignId = True

									Case cEnumB.ppExpandExport.CalculationString
										If ae_Family = cEnum.ExFamily.Income Then
											If ldcd_Income = cEnum.IncCalculation.ByAllHrsByRate _
											Or ldcd_Income = cEnum.IncCalculation.OneRateByMultiHrs _
											Or ldcd_Income = cEnum.IncCalculation.ByMultiRateMultiHrs Then lb_FoundAssignId = True

										ElseIf ae_Family = cEnum.ExFamily.Form1099 Then
											If ldcd_Company = cEnum.CmpCalculation.ByAllHrsOneRate _
											Or ldcd_Company = cEnum.CmpCalculation.ByAllRateOneHrs _
											Or ldcd_Company = cEnum.CmpCalculation.ByAllHrsByAllRate Then lb_FoundAssignId = True
										End If

									Case cEnumB.ppExpandExport.CalculationAmounts
										If ae_Category = cEnumB.ExCategory.PyRecord Then
											If ae_Family = cEnum.ExFamily.StateUnemp Then
												If ldcd_Income = cEnum.IncCalculation.ByAllHrsByRate _
												Or ldcd_Income = cEnum.IncCalculation.ByMultiRateMultiHrs _
												Or ldcd_Income = cEnum.IncCalculation.OneRateByMultiHrs _
												Or ldcd_Income = cEnum.IncCalculation.ByOneRateAllHrs Then lb_FoundAssignId = True
											End If
										Else
											If ae_Family = cEnum.ExFamily.StateUnemp Then
												If ldcd_Company = cEnum.CmpCalculation.ByAllHrsOneRate _
												Or ldcd_Company = cEnum.CmpCalculation.ByAllRateOneHrs _
												Or ldcd_Company = cEnum.CmpCalculation.ByAllHrsByAllRate Then lb_FoundAssignId = True
											End If
										End If

									Case cEnumB.ppExpandExport.HoursString
										If ae_Family = cEnum.ExFamily.Income Then
											If ldcd_Income = cEnum.IncCalculation.ByAmount _
											Or ldcd_Income = cEnum.IncCalculation.FlatRate _
											Or ldcd_Income = cEnum.IncCalculation.AllNoRateNoHrs _
											Or ldcd_Income = cEnum.IncCalculation.ByPercent Then lb_FoundAssignId = True
										ElseIf ae_Family = cEnum.ExFamily.Form1099 Then
											If ldcd_Company = cEnum.CmpCalculation.ByAmount _
											Or ldcd_Company = cEnum.CmpCalculation.FlatRate Then lb_FoundAssignId = True
										End If

									Case cEnumB.ppExpandExport.RateString
										If ae_Category = cEnumB.ExCategory.PyRecord Then
											If ae_Family = cEnum.ExFamily.StateUnemp Then
												If ldcd_Income = cEnum.IncCalculation.ByAmount _
												Or ldcd_Income = cEnum.IncCalculation.FlatRate _
												Or ldcd_Income = cEnum.IncCalculation.AllNoRateNoHrs _
												Or ldcd_Income = cEnum.IncCalculation.ByPercent Then lb_FoundAssignId = True
											End If
										Else
											If ae_Family = cEnum.ExFamily.StateUnemp Then
												If ldcd_Company = cEnum.CmpCalculation.ByAmount _
												Or ldcd_Company = cEnum.CmpCalculation.FlatRate Then lb_FoundAssignId = True
											End If
										End If

									Case cEnumB.ppExpandExport.DeductionsEmployee
										If ae_Family = cEnum.ExFamily.Deduction Then
											If ldcd_Deduction = cEnum.TaxDed.ByEmployee Then lb_FoundAssignId = True
										End If

									Case cEnumB.ppExpandExport.TotalTaxesByEmployee
										If ae_Family = cEnum.ExFamily.TotalCompTax _
										Or ae_Family = cEnum.ExFamily.CompanyTax Then
											If ldcd_Deduction = cEnum.TaxDed.ByEmployee Then lb_FoundAssignId = True
										End If

									Case cEnumB.ppExpandExport.DeductionsEmployer
										If ae_Family = cEnum.ExFamily.Deduction Then
											If ldcd_Deduction = cEnum.TaxDed.ByEmployer Then lb_FoundAssignId = True
										End If

									Case cEnumB.ppExpandExport.TotalTaxesByEmployer
										If ae_Family = cEnum.ExFamily.TotalCompTax _
										Or ae_Family = cEnum.ExFamily.CompanyTax Then
											If ldcd_Deduction = cEnum.TaxDed.ByEmployer Then lb_FoundAssignId = True
										End If
								End Select
							End If
						End If
					Next
				End If

				If lb_FoundAssignId Then
					ParseStrings = 1
				Else
					ParseStrings = 2
				End If
			End If
		End If

	End Function

#End Region

#Region "LoadBreakoutjobs - Load the breakout data into a New ArrayList"
	''' <summary>
	''' Rebuilds mo_JobAL as the cross product of up to three active breakout tables with the base
	''' job table chosen by the modifier, outermost breakout first and base jobs innermost. Each
	''' entry keeps the base job's id and title, holds breakout ids in its Dp/J1/J2/J3 slots (1
	''' where no breakout applies), and carries a caption such as "Dept = x ; Class = y" for the
	''' heading.
	''' </summary>
	Private Shared Sub LoadBreakoutJobs(ByVal ae_Modifier As cEnumB.ExModifier)

		Dim lo_Reader As OleDb.OleDbDataReader
		Dim lo_Command As OleDb.OleDbCommand
		Dim lo_Job As JobType

		Dim la_TempAL As New ArrayList
		Dim la_FirstBreakoutJobAL As New ArrayList
		Dim la_SecondBreakoutJobAL As New ArrayList
		Dim la_ThirdBreakoutJobAL As New ArrayList

		' Note: Breakout loader does not currently distinguish between Company code types, 
		' only between computer (index=-1 on input) and user defined (index values given on input).
		'             Company code types must necessarily differ between types of companies
		'             as well as possibly changing as user versions change.

		mo_JobAL.Clear()
		' A fresh controller built for BreakoutGLEntries supplies the breakout definitions in
		' BreakoutAL.
		Dim lo_RpController As New clsRpController(cEnumR.RpIdentifier.BreakoutGLEntries, "**", 0, Nothing)

		Dim li_Index As Integer = 0
		Dim li_ListPosition As Integer = 0
		Dim li_IndexBJ As Integer = 0
		Dim lo_Breakout As clsRpBreakout

		' Active breakouts are renumbered in list order, ListPosition 0, 1, 2 and Index 1, 2, 3,
		' so li_Index ends as the count of active breakouts. The Status checks below keep inactive
		' ones out even if their old ListPosition matches.
		For Each lo_Breakout In lo_RpController.BreakoutAL
			'  Only load active breakouts
			If lo_Breakout.Status = cEnum.Status.Active Then
				lo_Breakout.ListPosition = li_ListPosition
				li_Index += 1
				lo_Breakout.Index = li_Index
				li_ListPosition += 1
			End If
		Next
		Dim lo_SecondJobType As JobType
		Dim lo_ThirdJobType As JobType
		Dim lo_FourthJobType As JobType

		Dim ls_Select As String

		'Establish the Base Data AL to breakout from

		Dim lo_FirstAllJob As JobType

		' Base rows keep only IdJob and JobTitle; their BreakoutTitle is never set, so the label
		' Selects below match no case for them, and the base id travels only in IdJob.
		lo_FirstAllJob = Nothing

		lo_SecondJobType = Nothing
		lo_ThirdJobType = Nothing
		lo_FourthJobType = Nothing

		la_FirstBreakoutJobAL.Clear()
		la_SecondBreakoutJobAL.Clear()
		la_ThirdBreakoutJobAL.Clear()

		' The base table follows the modifier and is read in ListPosition order.
		Select Case ae_Modifier
			Case cEnumB.ExModifier.ByJobCodeDepartmentsA
				ls_Select = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
				lo_Command = New OleDb.OleDbCommand(ls_Select, go_Company.Connection)
				lo_Reader = lo_Command.ExecuteReader
			Case cEnumB.ExModifier.ByJobCodeJob1CodesA
				ls_Select = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
				lo_Command = New OleDb.OleDbCommand(ls_Select, go_Company.Connection)
				lo_Reader = lo_Command.ExecuteReader
			Case cEnumB.ExModifier.ByJobCodeJob2CodesA
				ls_Select = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
				lo_Command = New OleDb.OleDbCommand(ls_Select, go_Company.Connection)
				lo_Reader = lo_Command.ExecuteReader
			Case cEnumB.ExModifier.ByJobCodeJob3CodesA
				ls_Select = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
				lo_Command = New OleDb.OleDbCommand(ls_Select, go_Company.Connection)
				lo_Reader = lo_Command.ExecuteReader
		End Select

		While lo_Reader.Read
			lo_FirstAllJob.IdJob = CType(lo_Reader("Id"), Integer)
			lo_FirstAllJob.JobTitle = CType(lo_Reader("Title"), String)
			la_TempAL.Add(lo_FirstAllJob)
		End While
		lo_Reader.Close()

		'Fill the breakout data tables
		For Each lo_Breakout In lo_RpController.BreakoutAL
			' The breakout at ListPosition 0 fills la_FirstBreakoutJobAL from its table. Each row
			' is labelled Dept, Class, Category or Code to record which slot its id belongs in;
			' any breakout value other than the three named ones reads the Job1 table with label
			' Code.
			If lo_Breakout.Status = cEnum.Status.Active And lo_Breakout.ListPosition = 0 Then
				'Initialize and Fill the Headings
				lo_SecondJobType = Nothing
				Select Case lo_Breakout.Breakout
					Case cEnumB.Breakout.Departments
						ls_Select = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
						lo_Command = New OleDb.OleDbCommand(ls_Select, go_Company.Connection)
						lo_Reader = lo_Command.ExecuteReader
						lo_SecondJobType.BreakoutTitle = "Dept"
					Case cEnumB.Breakout.Classes
						ls_Select = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
						lo_Command = New OleDb.OleDbCommand(ls_Select, go_Company.Connection)
						lo_Reader = lo_Command.ExecuteReader
						lo_SecondJobType.BreakoutTitle = "Class"
					Case cEnumB.Breakout.JobCategories
						ls_Select = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
						lo_Command = New OleDb.OleDbCommand(ls_Select, go_Company.Connection)
						lo_Reader = lo_Command.ExecuteReader
						lo_SecondJobType.BreakoutTitle = "Category"
					Case Else
						ls_Select = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
						lo_Command = New OleDb.OleDbCommand(ls_Select, go_Company.Connection)
						lo_Reader = lo_Command.ExecuteReader
						lo_SecondJobType.BreakoutTitle = "Code"
				End Select

				While lo_Reader.Read
					lo_SecondJobType.IdJob = CType(lo_Reader("Id"), Integer)
					lo_SecondJobType.JobTitle = CType(lo_Reader("Title"), String)
					la_FirstBreakoutJobAL.Add(lo_SecondJobType)
				End While
				lo_Reader.Close()
			End If

			' ListPosition 1 fills the second list the same way.
			If lo_Breakout.Status = cEnum.Status.Active And lo_Breakout.ListPosition = 1 Then
				'Initialize and Fill the Headings
				lo_ThirdJobType = Nothing
				Select Case lo_Breakout.Breakout
					Case cEnumB.Breakout.Departments
						ls_Select = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
						lo_Command = New OleDb.OleDbCommand(ls_Select, go_Company.Connection)
						lo_Reader = lo_Command.ExecuteReader
						lo_ThirdJobType.BreakoutTitle = "Dept"
					Case cEnumB.Breakout.Classes
						ls_Select = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
						lo_Command = New OleDb.OleDbCommand(ls_Select, go_Company.Connection)
						lo_Reader = lo_Command.ExecuteReader
						lo_ThirdJobType.BreakoutTitle = "Class"
					Case cEnumB.Breakout.JobCategories
						ls_Select = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
						lo_Command = New OleDb.OleDbCommand(ls_Select, go_Company.Connection)
						lo_Reader = lo_Command.ExecuteReader
						lo_ThirdJobType.BreakoutTitle = "Category"
					Case Else
						ls_Select = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
						lo_Command = New OleDb.OleDbCommand(ls_Select, go_Company.Connection)
						lo_Reader = lo_Command.ExecuteReader
						lo_ThirdJobType.BreakoutTitle = "Code"
				End Select

				While lo_Reader.Read
					lo_ThirdJobType.IdJob = CType(lo_Reader("Id"), Integer)
					lo_ThirdJobType.JobTitle = CType(lo_Reader("Title"), String)
					la_SecondBreakoutJobAL.Add(lo_ThirdJobType)
				End While
				lo_Reader.Close()
			End If

			' ListPosition 2 fills the third list the same way.
			If lo_Breakout.Status = cEnum.Status.Active And lo_Breakout.ListPosition = 2 Then
				'Initialize and Fill the Headings
				lo_FourthJobType = Nothing
				Select Case lo_Breakout.Breakout
					Case cEnumB.Breakout.Departments
						ls_Select = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
						lo_Command = New OleDb.OleDbCommand(ls_Select, go_Company.Connection)
						lo_Reader = lo_Command.ExecuteReader
						lo_FourthJobType.BreakoutTitle = "Dept"
					Case cEnumB.Breakout.Classes
						ls_Select = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
						lo_Command = New OleDb.OleDbCommand(ls_Select, go_Company.Connection)
						lo_Reader = lo_Command.ExecuteReader
						lo_FourthJobType.BreakoutTitle = "Class"
					Case cEnumB.Breakout.JobCategories
						ls_Select = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
						lo_Command = New OleDb.OleDbCommand(ls_Select, go_Company.Connection)
						lo_Reader = lo_Command.ExecuteReader
						lo_FourthJobType.BreakoutTitle = "Category"
					Case Else
						ls_Select = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
						lo_Command = New OleDb.OleDbCommand(ls_Select, go_Company.Connection)
						lo_Reader = lo_Command.ExecuteReader
						lo_FourthJobType.BreakoutTitle = "Code"
				End Select

				While lo_Reader.Read
					lo_FourthJobType.IdJob = CType(lo_Reader("Id"), Integer)
					lo_FourthJobType.JobTitle = CType(lo_Reader("Title"), String)
					la_ThirdBreakoutJobAL.Add(lo_FourthJobType)
				End While
				lo_Reader.Close()
			End If
		Next


		' Expansion depth follows the active count: 0 or 1 gives the base jobs alone with no
		' caption, 2 uses the first list, 3 the first two lists, and 4 or more the first three.
		' With 2 active breakouts, a first list of 3 departments and 4 base jobs give 12 entries:
		' the 4 jobs repeated under each department.
		Select Case li_Index

			Case 0, 1
				'Headings
				For Each lo_FirstAllJob In la_TempAL
					lo_Job = Nothing
					lo_Job.Dp = 1
					lo_Job.J1 = 1
					lo_Job.J2 = 1
					lo_Job.J3 = 1
					lo_Job.JobTitle = lo_FirstAllJob.JobTitle
					lo_Job.IdJob = lo_FirstAllJob.IdJob
					lo_Job.BreakoutTitle = ""
					' Labels route a row's id to its slot: Dept to Dp, Code to J1, Class to J2,
					' Category to J3.
					Select Case lo_FirstAllJob.BreakoutTitle
						Case "Dept"
							lo_Job.Dp = lo_FirstAllJob.IdJob
						Case "Class"
							lo_Job.J2 = lo_FirstAllJob.IdJob
						Case "Category"
							lo_Job.J3 = lo_FirstAllJob.IdJob
						Case "Code"
							lo_Job.J1 = lo_FirstAllJob.IdJob
					End Select

					mo_JobAL.Add(lo_Job)
				Next

			Case 2
				For Each lo_SecondJobType In la_FirstBreakoutJobAL
					For Each lo_FirstAllJob In la_TempAL
						lo_Job = Nothing
						lo_Job.Dp = 1
						lo_Job.J1 = 1
						lo_Job.J2 = 1
						lo_Job.J3 = 1
						lo_Job.JobTitle = lo_FirstAllJob.JobTitle
						lo_Job.IdJob = lo_FirstAllJob.IdJob
						' The caption joins a label and a title, for example "Dept = " followed by
						' the department title; deeper levels append further pairs separated by "
						' ; ".
						lo_Job.BreakoutTitle = lo_SecondJobType.BreakoutTitle & " = " & lo_SecondJobType.JobTitle
						Select Case lo_FirstAllJob.BreakoutTitle
							Case "Dept"
								lo_Job.Dp = lo_FirstAllJob.IdJob
							Case "Class"
								lo_Job.J2 = lo_FirstAllJob.IdJob
							Case "Category"
								lo_Job.J3 = lo_FirstAllJob.IdJob
							Case "Code"
								lo_Job.J1 = lo_FirstAllJob.IdJob
						End Select
						' The breakout's id overwrites the default 1 in its labelled slot.
						Select Case lo_SecondJobType.BreakoutTitle
							Case "Dept"
								lo_Job.Dp = lo_SecondJobType.IdJob
							Case "Class"
								lo_Job.J2 = lo_SecondJobType.IdJob
							Case "Category"
								lo_Job.J3 = lo_SecondJobType.IdJob
							Case "Code"
								lo_Job.J1 = lo_SecondJobType.IdJob
						End Select

						mo_JobAL.Add(lo_Job)
					Next
				Next

			Case 3
				For Each lo_SecondJobType In la_FirstBreakoutJobAL
					For Each lo_ThirdJobType In la_SecondBreakoutJobAL
						For Each lo_FirstAllJob In la_TempAL
							lo_Job = Nothing
							lo_Job.Dp = 1
							lo_Job.J1 = 1
							lo_Job.J2 = 1
							lo_Job.J3 = 1
							lo_Job.JobTitle = lo_FirstAllJob.JobTitle
							lo_Job.IdJob = lo_FirstAllJob.IdJob
							lo_Job.BreakoutTitle = lo_SecondJobType.BreakoutTitle & " = " & lo_SecondJobType.JobTitle & _
							" ; " & lo_ThirdJobType.BreakoutTitle & " = " & lo_ThirdJobType.JobTitle
							Select Case lo_FirstAllJob.BreakoutTitle
								Case "Dept"
									lo_Job.Dp = lo_FirstAllJob.IdJob
								Case "Class"
									lo_Job.J2 = lo_FirstAllJob.IdJob
								Case "Category"
									lo_Job.J3 = lo_FirstAllJob.IdJob
								Case "Code"
									lo_Job.J1 = lo_FirstAllJob.IdJob
							End Select
							' Lists are applied outer to inner, so if two levels share a label,
							' the later level's id is the one kept.
							Select Case lo_SecondJobType.BreakoutTitle
								Case "Dept"
									lo_Job.Dp = lo_SecondJobType.IdJob
								Case "Class"
									lo_Job.J2 = lo_SecondJobType.IdJob
								Case "Category"
									lo_Job.J3 = lo_SecondJobType.IdJob
								Case "Code"
									lo_Job.J1 = lo_SecondJobType.IdJob
							End Select

							Select Case lo_ThirdJobType.BreakoutTitle
								Case "Dept"
									lo_Job.Dp = lo_ThirdJobType.IdJob
								Case "Class"
									lo_Job.J2 = lo_ThirdJobType.IdJob
								Case "Category"
									lo_Job.J3 = lo_ThirdJobType.IdJob
								Case "Code"
									lo_Job.J1 = lo_ThirdJobType.IdJob
							End Select

							mo_JobAL.Add(lo_Job)
						Next lo_FirstAllJob
					Next lo_ThirdJobType
				Next lo_SecondJobType

			Case Else
				For Each lo_SecondJobType In la_FirstBreakoutJobAL
					For Each lo_ThirdJobType In la_SecondBreakoutJobAL
						For Each lo_FourthJobType In la_ThirdBreakoutJobAL
							For Each lo_FirstAllJob In la_TempAL
								lo_Job = Nothing
								lo_Job.Dp = 1
								lo_Job.J1 = 1
								lo_Job.J2 = 1
								lo_Job.J3 = 1
								lo_Job.JobTitle = lo_FirstAllJob.JobTitle
								lo_Job.IdJob = lo_FirstAllJob.IdJob
								lo_Job.BreakoutTitle = lo_SecondJobType.BreakoutTitle & " = " & lo_SecondJobType.JobTitle & " ; " & lo_ThirdJobType.BreakoutTitle & " = " & lo_ThirdJobType.JobTitle & " ; " & lo_FourthJobType.BreakoutTitle & " = " & lo_FourthJobType.JobTitle
								Select Case lo_FirstAllJob.BreakoutTitle
									Case "Dept"
										lo_Job.Dp = lo_FirstAllJob.IdJob
									Case "Class"
										lo_Job.J2 = lo_FirstAllJob.IdJob
									Case "Category"
										lo_Job.J3 = lo_FirstAllJob.IdJob
									Case "Code"
										lo_Job.J1 = lo_FirstAllJob.IdJob
								End Select
								Select Case lo_SecondJobType.BreakoutTitle
									Case "Dept"
										lo_Job.Dp = lo_SecondJobType.IdJob
									Case "Class"
										lo_Job.J2 = lo_SecondJobType.IdJob
									Case "Category"
										lo_Job.J3 = lo_SecondJobType.IdJob
									Case "Code"
										lo_Job.J1 = lo_SecondJobType.IdJob
								End Select
								Select Case lo_ThirdJobType.BreakoutTitle
									Case "Dept"
										lo_Job.Dp = lo_ThirdJobType.IdJob
									Case "Class"
										lo_Job.J2 = lo_ThirdJobType.IdJob
									Case "Category"
										lo_Job.J3 = lo_ThirdJobType.IdJob
									Case "Code"
										lo_Job.J1 = lo_ThirdJobType.IdJob
								End Select
								Select Case lo_FourthJobType.BreakoutTitle
									Case "Dept"
										lo_Job.Dp = lo_FourthJobType.IdJob
									Case "Class"
										lo_Job.J2 = lo_FourthJobType.IdJob
									Case "Category"
										lo_Job.J3 = lo_FourthJobType.IdJob
									Case "Code"
										lo_Job.J1 = lo_FourthJobType.IdJob
								End Select

								mo_JobAL.Add(lo_Job)
							Next
						Next lo_FourthJobType
					Next lo_ThirdJobType
				Next lo_SecondJobType
		End Select
	End Sub
#End Region

#Region "GetOneJob - Fetch and return the JEWrite One Job from String"
	''' <summary>
	''' Finds the single job assigned to an account. The job id comes from a setting whose key is
	''' the table prefix, AcctPa for company records or AcctPy otherwise, a colon, and the
	''' family:item value; the title is then looked up. With the department modifier, a payroll
	''' account and as_ExpandValue "4:9", the key is DpAcctPy:4:9. A missing row gives a blank title
	''' and a failed lookup gives ERROR.
	''' </summary>
	Private Shared Function GetOneJob(ByVal ae_Category As cEnumB.ExCategory, ByVal ae_JobModifier As cEnumB.ExModifier, _
													 ByVal as_ExpandValue As String) As JobType
		Dim lo_Command As OleDb.OleDbCommand
		' Starting values are returned unchanged, id 1 and a blank title, when the modifier
		' matches none of the four cases.
		Dim li_OneJobId As Integer = 1
		Dim ls_JobTitle As String = ""
		Dim lo_OneJob As JobType
		Dim ls_SelectString As String
		lo_OneJob = Nothing

		'get singular job lookups
		'Get the JobCode title
		Select Case ae_JobModifier
			Case cEnumB.ExModifier.ByJobCodeDepartmentsA
				If ae_Category = cEnumB.ExCategory.CmpRecord Then
					' The setting's default argument is "1", so an account with no stored
					' assignment resolves to job id 1.
					li_OneJobId = CInt(mo_Ex.GetSetting("DpAcctPa:" & as_ExpandValue, "1"))
				Else
					li_OneJobId = CInt(mo_Ex.GetSetting("DpAcctPy:" & as_ExpandValue, "1"))
				End If
				ls_SelectString = "SELECT Title FROM aDp WHERE ID = " & li_OneJobId
				Try
					lo_Command = New OleDb.OleDbCommand(ls_SelectString, go_Company.Connection)
					' Same lookup pattern as GetAdjustNetPay: Nothing gives a blank title, and the
					' second ExecuteScalar reads the value.
					If IsNothing(lo_Command.ExecuteScalar) Then
						ls_JobTitle = ""
					Else
						ls_JobTitle = CType(lo_Command.ExecuteScalar, String)
					End If
				Catch
					ls_JobTitle = "ERROR"
				End Try
			Case cEnumB.ExModifier.ByJobCodeJob1CodesA
				If ae_Category = cEnumB.ExCategory.CmpRecord Then
					li_OneJobId = CInt(mo_Ex.GetSetting("J1AcctPa:" & as_ExpandValue, "1"))
				Else
					li_OneJobId = CInt(mo_Ex.GetSetting("J1AcctPy:" & as_ExpandValue, "1"))
				End If
				ls_SelectString = "SELECT Title FROM aJ1 WHERE ID = " & li_OneJobId
				Try
					lo_Command = New OleDb.OleDbCommand(ls_SelectString, go_Company.Connection)
					If IsNothing(lo_Command.ExecuteScalar) Then
						ls_JobTitle = ""
					Else
						ls_JobTitle = CType(lo_Command.ExecuteScalar, String)
					End If
				Catch
					ls_JobTitle = "ERROR"
				End Try
			Case cEnumB.ExModifier.ByJobCodeJob2CodesA
				If ae_Category = cEnumB.ExCategory.CmpRecord Then
					li_OneJobId = CInt(mo_Ex.GetSetting("J2AcctPa:" & as_ExpandValue, "1"))
				Else
					li_OneJobId = CInt(mo_Ex.GetSetting("J2AcctPy:" & as_ExpandValue, "1"))
				End If
				ls_SelectString = "SELECT Title FROM aJ2 WHERE ID = " & li_OneJobId
				Try
					lo_Command = New OleDb.OleDbCommand(ls_SelectString, go_Company.Connection)
					If IsNothing(lo_Command.ExecuteScalar) Then
						ls_JobTitle = ""
					Else
						ls_JobTitle = CType(lo_Command.ExecuteScalar, String)
					End If
				Catch
					ls_JobTitle = "ERROR"
				End Try
			Case cEnumB.ExModifier.ByJobCodeJob3CodesA
				If ae_Category = cEnumB.ExCategory.CmpRecord Then
					li_OneJobId = CInt(mo_Ex.GetSetting("J3AcctPa:" & as_ExpandValue, "1"))
				Else
					li_OneJobId = CInt(mo_Ex.GetSetting("J3AcctPy:" & as_ExpandValue, "1"))
				End If
				ls_SelectString = "SELECT Title FROM aJ3 WHERE ID = " & li_OneJobId
				Try
					lo_Command = New OleDb.OleDbCommand(ls_SelectString, go_Company.Connection)
					If IsNothing(lo_Command.ExecuteScalar) Then
						ls_JobTitle = ""
					Else
						ls_JobTitle = CType(lo_Command.ExecuteScalar, String)
					End If
				Catch
					ls_JobTitle = "ERROR"
				End Try
		End Select

		' Only IdJob and JobTitle are filled; the caller places IdJob into the modifier's
		' coordinate slot itself.
		lo_OneJob.IdJob = li_OneJobId
		lo_OneJob.JobTitle = ls_JobTitle

		Return lo_OneJob

	End Function

#End Region

End Class
