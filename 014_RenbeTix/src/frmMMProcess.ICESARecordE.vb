' Builds one fixed-width ICESA employer (E) record, choosing each field's content by the state
' held in go_RpController.Identifier and reading company, program and state-account settings. The
' buffer starts as 275 spaces, and every field is inserted in ascending offset order. Each insert
' pushes the filler rightward, so the record grows at the front, and the final Length assignment
' cuts off the displaced filler. Validation problems do not stop the build: they are appended to
' the form's ms_Log array, advancing mi_LogIndex, and the record is still returned.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support

Partial Public Class frmMMProcess
	Inherits System.Windows.Forms.Form
	
#Region "State Processing Functions" 

#Region "ICESA" 

	''' <summary>
	''' Because Insert shifts text rather than overwriting it, each field value must be exactly as
	''' long as the gap to the next insert offset; a shorter or longer value moves every later
	''' field. The 275-space seed keeps every insert index within the builder's current length,
	''' which StringBuilder.Insert requires.
	''' </summary>
	Private Function Process_ICESA_E() As System.Text.StringBuilder
		'Purpose:   Create E records
		'Notes:
		
		Dim lo_Data As New System.Text.StringBuilder(New String(" ", 275))
		Dim lo_Co As Support.cAddress
		Dim ls_Value As String
		Dim li_Value As Integer
		
		' The record type code occupies position 0, and the four-character year field follows at
		' 1-4.
		lo_Data.Insert(0, "E")
		
		'Record year
		Select Case go_RpController.Identifier
			' Alabama and Pennsylvania get the period-end month plus a two-digit suffix: a DateEnd
			' in March gives 3, then "03", then "0306". Every other state gets the fixed
			' four-character literal.
			Case cEnumR.RpIdentifier.Alabama, cEnumR.RpIdentifier.Pennsylvania
				li_Value = go_RpController.DateEnd.Month
				ls_Value = li_Value.ToString.PadLeft(2, "0")
				lo_Data.Insert(1, ls_Value & "06")
			Case Else
				lo_Data.Insert(1, "2006")
		End Select
		
		'EIN
		Select Case go_RpController.Identifier
			Case cEnumR.RpIdentifier.Kentucky
				' Kentucky leaves the nine-character EIN field blank and skips the EIN check
				' entirely.
				ls_Value = New String(" ", 9)
			Case Else
				' Dashes are stripped, so a formatted value such as 12-3456789 becomes nine digits
				' for positions 5-13. A failed check is logged, but the value is still written.
				ls_Value = go_Company.GetSetting("Federal", "EIN", "").Replace("-", "")
				If Not (EINCheck(ls_Value, True)) Then
					' Log entries are appended by growing ms_Log by one slot and writing at the
					' new mi_LogIndex. The same pattern repeats for each validation below.
					mi_LogIndex = mi_LogIndex + 1
					ReDim Preserve ms_Log(mi_LogIndex)
					ms_Log(mi_LogIndex) = "Error: Missing or invalid company FEIN."
				End If
		End Select
		lo_Data.Insert(5, ls_Value)
		
		
		'State name control
		Select Case go_RpController.Identifier
			' Massachusetts splits positions 14-22 into two blanks, a resubmission flag from the
			' program setting, and six blanks. The setting's default "0" gives "N". Other states
			' blank all nine positions.
			Case cEnumR.RpIdentifier.Massachusetts
				lo_Data.Insert(14, "  ")
				If CBool(go_Program.GetSetting("Mag Media Submitter", "Is Resubmission", "0")) = True Then
					ls_Value = "Y"
				Else
					ls_Value = "N"
				End If
				lo_Data.Insert(16, ls_Value)
				lo_Data.Insert(17, New String(" ", 6))
			Case Else
				lo_Data.Insert(14, New String(" ", 9))
		End Select
		
		
		'Company name
		ls_Value = go_Company.Name.ToUpper.PadRight(50, " ")
		' Padding and then truncating guarantees exactly 50 characters for positions 23-72; for
		' example, a 60-character name loses its last 10.
		If ls_Value.Length > 50 Then
			ls_Value = ls_Value.Substring(0, 50)
		End If
		lo_Data.Insert(23, ls_Value)
		lo_Co = go_Company.Address
		
		
		'Company street address
		Select Case go_RpController.Identifier
			' These three states blank the whole address block (street, city, state, ZIP). Other
			' states take it from the company address and log each missing part.
			Case cEnumR.RpIdentifier.Alabama, cEnumR.RpIdentifier.Kentucky, cEnumR.RpIdentifier.Oklahoma
				ls_Value = New String(" ", 40)
			Case Else
				ls_Value = lo_Co.Street1.ToUpper.PadRight(40, " ")
				If ls_Value.Length > 40 Then
					ls_Value = ls_Value.Substring(0, 40)
				End If
				If ls_Value.Trim.Length = 0 Then
					mi_LogIndex = mi_LogIndex + 1
					ReDim Preserve ms_Log(mi_LogIndex)
					ms_Log(mi_LogIndex) = "  Error: Company address is missing."
				End If
		End Select
		lo_Data.Insert(73, ls_Value)
		
		'Company city
		Select Case go_RpController.Identifier
			Case cEnumR.RpIdentifier.Alabama, cEnumR.RpIdentifier.Kentucky, cEnumR.RpIdentifier.Oklahoma
				ls_Value = New String(" ", 25)
			Case Else
				ls_Value = lo_Co.City.ToUpper.PadRight(25, " ")
				If ls_Value.Length > 25 Then
					ls_Value = ls_Value.Substring(0, 25)
				End If
				If ls_Value.Trim.Length = 0 Then
					mi_LogIndex = mi_LogIndex + 1
					ReDim Preserve ms_Log(mi_LogIndex)
					ms_Log(mi_LogIndex) = "  Error: Company city is missing."
				End If
		End Select
		lo_Data.Insert(113, ls_Value)
		
		'Company state
		Select Case go_RpController.Identifier
			Case cEnumR.RpIdentifier.Alabama, cEnumR.RpIdentifier.Kentucky, cEnumR.RpIdentifier.Oklahoma
				ls_Value = New String(" ", 2)
			Case Else
				' The state is padded to at least two characters to fill positions 138-139.
				ls_Value = lo_Co.State.ToUpper.PadRight(2)
				If ls_Value.Trim.Length = 0 Then
					mi_LogIndex = mi_LogIndex + 1
					ReDim Preserve ms_Log(mi_LogIndex)
					ms_Log(mi_LogIndex) = "  Error: Company state is missing."
				End If
		End Select
		lo_Data.Insert(138, ls_Value)
		
		'Unused space
		lo_Data.Insert(140, New String(" ", 8))
		
		'Company Zip Code
		Select Case go_RpController.Identifier
			Case cEnumR.RpIdentifier.Alabama, cEnumR.RpIdentifier.Kentucky, cEnumR.RpIdentifier.Oklahoma
				ls_Value = New String(" ", 5)
			' Missouri puts the five-digit ZIP at 148-152 and the dashed extension at 153-157. The
			' other non-blank states reverse the two, writing the extension first.
			Case cEnumR.RpIdentifier.Missouri
				ls_Value = ZipSplit(5, lo_Co.PostalCode)
				If ls_Value.Trim.Length <> 5 Then
					mi_LogIndex = mi_LogIndex + 1
					ReDim Preserve ms_Log(mi_LogIndex)
					ms_Log(mi_LogIndex) = "Error: Company postal code is missing or invalid."
				End If
			Case Else
				ls_Value = ZipSplit(4, lo_Co.PostalCode)
				' A dash is added only when ZipSplit returns exactly four characters, turning
				' "1234" into the five-character "-1234".
				If ls_Value.Length = 4 Then
					ls_Value = "-" & ls_Value
				End If
		End Select
		lo_Data.Insert(148, ls_Value)
		
		'Last Four Charaters of Zip Code
		Select Case go_RpController.Identifier
			Case cEnumR.RpIdentifier.Alabama, cEnumR.RpIdentifier.Kentucky, cEnumR.RpIdentifier.Oklahoma
				ls_Value = New String(" ", 5)
			Case cEnumR.RpIdentifier.Missouri
				ls_Value = ZipSplit(4, lo_Co.PostalCode)
				If ls_Value.Length = 4 Then
					ls_Value = "-" & ls_Value
				End If
			Case Else
				ls_Value = ZipSplit(5, lo_Co.PostalCode)
				If ls_Value.Trim.Length <> 5 Then
					mi_LogIndex = mi_LogIndex + 1
					ReDim Preserve ms_Log(mi_LogIndex)
					ms_Log(mi_LogIndex) = "Error: Company postal code is missing or invalid."
				End If
		End Select
		lo_Data.Insert(153, ls_Value)
		
		'Zip Code Indicator
		Select Case go_RpController.Identifier
			Case cEnumR.RpIdentifier.Alabama, cEnumR.RpIdentifier.Pennsylvania
				ls_Value = "S"
			Case Else
				ls_Value = " "
		End Select
		lo_Data.Insert(158, ls_Value)
		
		'Reporting Format Indicator
		Select Case go_RpController.Identifier
			Case cEnumR.RpIdentifier.Illinois, cEnumR.RpIdentifier.Kentucky, cEnumR.RpIdentifier.Massachusetts, cEnumR.RpIdentifier.Ohio, cEnumR.RpIdentifier.Pennsylvania, cEnumR.RpIdentifier.Tennessee, cEnumR.RpIdentifier.Texas, cEnumR.RpIdentifier.Washington
				ls_Value = " "
				
			Case cEnumR.RpIdentifier.Iowa, cEnumR.RpIdentifier.Oklahoma
				' We are fileing these as reimbursing employers
				ls_Value = "R"
				
			Case Else
				' The Company Type setting defaults to 0. A value of 1 gives "A" and 2 gives "H";
				' 0 or any other number falls to "R".
				Select Case CInt(go_Company.GetSetting("Federal", "Company Type", 0))
					Case 1
						ls_Value = "A"
					Case 2
						ls_Value = "H"
					Case Else
						ls_Value = "R"
				End Select
				
		End Select
		lo_Data.Insert(159, ls_Value)
		
		'Delq codes
		Select Case go_RpController.Identifier
			Case cEnumR.RpIdentifier.Tennessee
				' The delinquency code field is two characters wide, at positions 160-161.
				lo_Data.Insert(160, "25")
			Case Else
				lo_Data.Insert(160, "  ")
		End Select
		
		
		
		'Transmitters Establishment Number
		Select Case go_RpController.Identifier
			Case cEnumR.RpIdentifier.Alabama, cEnumR.RpIdentifier.Iowa, cEnumR.RpIdentifier.Illinois, cEnumR.RpIdentifier.Kentucky, cEnumR.RpIdentifier.Massachusetts, cEnumR.RpIdentifier.Ohio, cEnumR.RpIdentifier.Oklahoma, cEnumR.RpIdentifier.Pennsylvania, cEnumR.RpIdentifier.Tennessee, cEnumR.RpIdentifier.Texas, cEnumR.RpIdentifier.Washington
				ls_Value = New String(" ", 4)
			Case Else
				' Only states outside the list above read the establishment number, from
				' clsRpTX_FormW3, to fill positions 162-165.
				ls_Value = clsRpTX_FormW3.GetSetting("Establishment Number").ToUpper
		End Select
		lo_Data.Insert(162, ls_Value)
		
		
		'State reporting code
		Select Case go_RpController.Identifier
			' Pennsylvania lays out positions 166-186 itself. It writes a blank, "B", the PA state
			' code, and five blanks. The UI account goes at 175 and needs nine characters to reach
			' 184. Three blanks follow.
			Case cEnumR.RpIdentifier.Pennsylvania
				lo_Data.Insert(166, " ")
				lo_Data.Insert(167, "B")
				
				'These are PA-specific values
				ls_Value = StateCode("PA")
				lo_Data.Insert(168, ls_Value)
				ls_Value = New String(" ", 5)
				lo_Data.Insert(170, ls_Value)
				ls_Value = clsCoState.GetAccountUI("PA")
				lo_Data.Insert(175, ls_Value)
				lo_Data.Insert(184, " ")
				lo_Data.Insert(185, "  ")
				
			Case Else
				' For every other state, positions 166-169 hold "UTAX", except for Alabama and
				' Kentucky, which leave them blank. Then come a two-character state code at 170
				' and a 15-character UI account at 172, ending at 187.
				Select Case go_RpController.Identifier
					Case cEnumR.RpIdentifier.Alabama, cEnumR.RpIdentifier.Kentucky
						ls_Value = New String(" ", 4)
					Case Else
						ls_Value = "UTAX"
				End Select
				lo_Data.Insert(166, ls_Value)
				
				
				'State code
				Select Case go_RpController.Identifier
					Case cEnumR.RpIdentifier.Alabama, cEnumR.RpIdentifier.Kentucky
						ls_Value = New String(" ", 2)
						
					Case cEnumR.RpIdentifier.D_DOL_Status
						ls_Value = StateCode("DC")
					Case cEnumR.RpIdentifier.Iowa
						ls_Value = StateCode("IA")
					Case cEnumR.RpIdentifier.Illinois
						ls_Value = StateCode("IL")
					Case cEnumR.RpIdentifier.Massachusetts
						ls_Value = StateCode("MA")
					Case cEnumR.RpIdentifier.Missouri
						ls_Value = StateCode("MO")
					Case cEnumR.RpIdentifier.Ohio
						ls_Value = StateCode("OH")
					Case cEnumR.RpIdentifier.Oklahoma
						ls_Value = StateCode("OK")
					Case cEnumR.RpIdentifier.Tennessee
						ls_Value = StateCode("TN")
					Case cEnumR.RpIdentifier.Texas
						ls_Value = StateCode("TX")
					Case cEnumR.RpIdentifier.Washington
						ls_Value = StateCode("WA")
					Case Else
						ls_Value = "  "
				End Select
				lo_Data.Insert(170, ls_Value)
				
				
				'UI Account Number
				Select Case go_RpController.Identifier
					Case cEnumR.RpIdentifier.Alabama
						ls_Value = New String(" ", 15)
					Case cEnumR.RpIdentifier.D_DOL_Status
						ls_Value = clsCoState.GetAccountUI("DC").Replace("-", "")
						ls_Value = ls_Value.Replace(" ", "")
						ls_Value = ls_Value.PadRight(15, " ")
					Case cEnumR.RpIdentifier.Iowa
						ls_Value = clsCoState.GetAccountUI("IA").Replace("-", "")
						ls_Value = ls_Value.Replace(" ", "")
						' Iowa keeps at most the first six characters after removing dashes and
						' spaces, then pads to 15.
						If ls_Value.Length > 6 Then
							ls_Value = ls_Value.Substring(0, 6)
						End If
						ls_Value = ls_Value.PadRight(15, " ")
					Case cEnumR.RpIdentifier.Illinois
						ls_Value = clsCoState.GetAccountUI("IL").Replace("-", "")
						If ls_Value.Length > 7 Then
							ls_Value = ls_Value.Substring(0, 7)
						End If
						ls_Value = ls_Value.PadRight(15, " ")
					Case cEnumR.RpIdentifier.Kentucky
						ls_Value = clsCoState.GetAccountUI("KY").Replace("-", "")
						ls_Value = ls_Value.Replace(" ", "")
						' A Kentucky number shorter than eight characters gets two leading zeros
						' before padding, e.g. "123456" becomes "00123456".
						If ls_Value.Length < 8 Then
							ls_Value = "00" & ls_Value
						End If
						ls_Value = ls_Value.PadRight(15, " ")
					Case cEnumR.RpIdentifier.Missouri
						' Missouri, Ohio and Oklahoma values are inserted without padding, so
						' their length decides where the reporting month lands.
						ls_Value = clsCoState.GetAccountUI("MO").Replace("-", "")
					Case cEnumR.RpIdentifier.Ohio
						ls_Value = clsCoState.GetAccountUI("OH").Replace("-", "")
					Case cEnumR.RpIdentifier.Oklahoma
						ls_Value = clsCoState.GetAccountUI("OK").Replace("-", "")
					Case cEnumR.RpIdentifier.Tennessee
						ls_Value = clsCoState.GetAccountUI("TN").Replace("-", "")
						ls_Value = ls_Value.Replace(" ", "").PadRight(15, " ")
					Case cEnumR.RpIdentifier.Texas
						ls_Value = clsCoState.GetAccountUI("TX").Replace("-", "")
						' Texas takes exactly nine account characters and then appends the NAICS
						' setting, which must supply six characters to complete the 15-character
						' field.
						ls_Value = ls_Value.Replace(" ", "").PadRight(9, " ").Substring(0, 9)
						ls_Value &= go_Company.GetSetting("State Additional TX", "NAICS Code", "")
					Case cEnumR.RpIdentifier.Washington
						ls_Value = clsCoState.GetAccountUI("WA").Replace("-", "")
						ls_Value = ls_Value.PadRight(15, " ")
					Case Else
						ls_Value = New String(" ", 15)
				End Select
				lo_Data.Insert(172, ls_Value)
		End Select
		
		'Reporting month
		Select Case go_RpController.Identifier
			Case cEnumR.RpIdentifier.Alabama, cEnumR.RpIdentifier.Pennsylvania
				ls_Value = "  "
			Case Else
				' The reporting month at 187-188 is the period-end month zero-padded, so 9 becomes
				' "09"; Alabama and Pennsylvania leave it blank.
				li_Value = go_RpController.DateEnd.Month
				ls_Value = li_Value.ToString.PadLeft(2, "0")
		End Select
		lo_Data.Insert(187, ls_Value)
		
		
		'Type of return
		Select Case go_RpController.Identifier
			Case cEnumR.RpIdentifier.Alabama, cEnumR.RpIdentifier.Kentucky, cEnumR.RpIdentifier.Massachusetts, cEnumR.RpIdentifier.Pennsylvania, cEnumR.RpIdentifier.Tennessee
				ls_Value = " "
			Case Else
				ls_Value = "1"
		End Select
		lo_Data.Insert(189, ls_Value)
		
		'Illinois Employer Type
		Select Case go_RpController.Identifier
			Case cEnumR.RpIdentifier.Illinois
				' The setting defaults to "Taxable", so only an exact "Reimbursable" yields "R".
				If (go_Program.GetSetting("Mag Media Submitter", "IL Employer Type", "Taxable") = "Reimbursable") = True Then
					ls_Value = "R"
				Else
					ls_Value = "T"
				End If
			Case Else
				ls_Value = " "
		End Select
		lo_Data.Insert(190, ls_Value)
		
		'Unused space
		lo_Data.Insert(191, New String(" ", 5))
		
		lo_Data.Insert(196, New String(" ", 7))
		
		'West Virginia Code
		lo_Data.Insert(203, New String(" ", 5))
		
		
		'Contact name
		Select Case go_RpController.Identifier
			' Missouri fills 208-254 with the contact name (30 characters) and a digits-only phone
			' (10 characters), e.g. "(555) 123-4567" becomes "5551234567". The inserts at 248 and
			' 252 leave one filler space between them and one after.
			Case cEnumR.RpIdentifier.Missouri
				ls_Value = go_Company.GetSetting("Contact", "Name", "").ToUpper.PadRight(30, " ")
				lo_Data.Insert(208, ls_Value)
				
				'Contact telephone
				ls_Value = go_Company.GetSetting("Contact", "Telephone", "").Replace("(", "")
				ls_Value = ls_Value.Replace(")", "")
				ls_Value = ls_Value.Replace(" ", "")
				ls_Value = ls_Value.Replace("-", "").PadRight(10, " ")
				lo_Data.Insert(238, ls_Value)
				
				lo_Data.Insert(248, "   ")
				lo_Data.Insert(252, "  ")
			Case Else
				lo_Data.Insert(208, New String(" ", 47))
		End Select
		
		
		'Foreign address
		Select Case go_RpController.Identifier
			Case cEnumR.RpIdentifier.Alabama, cEnumR.RpIdentifier.Illinois, cEnumR.RpIdentifier.Kentucky, cEnumR.RpIdentifier.Massachusetts, cEnumR.RpIdentifier.Ohio, cEnumR.RpIdentifier.Oklahoma, cEnumR.RpIdentifier.Pennsylvania, cEnumR.RpIdentifier.Tennessee, cEnumR.RpIdentifier.Texas
				ls_Value = " "  '" " = American = Do not use a specific location code
			Case Else
				' Other states flag a foreign company address with "X" at 255 when the address's
				' UseCountryCode is set.
				If lo_Co.UseCountryCode = True Then
					ls_Value = "X"
				Else
					ls_Value = " "
				End If
		End Select
		lo_Data.Insert(255, ls_Value)
		
		'Spaces-importer org code
		lo_Data.Insert(256, " ")
		
		'Washington employee self insurance number
		Select Case go_RpController.Identifier
			Case cEnumR.RpIdentifier.Washington
				' Washington writes a 12-character account at 257-268, leaving 269-274 as filler.
				' Other states blank 257-274 in two nine-character pieces.
				ls_Value = clsCoState.GetAccountWH("WA").Replace("-", "")
				ls_Value = ls_Value.Replace(" ", "").PadRight(12, " ")
				lo_Data.Insert(257, ls_Value)
			Case Else
				lo_Data.Insert(257, New String(" ", 9))
				lo_Data.Insert(266, New String(" ", 9))
		End Select
		
		
		'Unused spaces
		lo_Data.Insert(275, " ")
		
		' The trailing space inserted at 275 survives only for Illinois, whose record is cut to
		' 276 characters. All other states are cut to 275, which discards that space along with
		' the pushed filler.
		Select Case go_RpController.Identifier
			Case cEnumR.RpIdentifier.Illinois
				lo_Data.Length = 276
			Case Else
				lo_Data.Length = 275
		End Select
		
		' The method returns the builder itself rather than a string, so the caller receives the
		' mutable buffer.
		Process_ICESA_E = lo_Data
		
	End Function
	
#End Region 
	
#End Region 
	
End Class
