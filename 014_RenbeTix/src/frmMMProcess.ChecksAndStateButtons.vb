' Validates tax identification numbers, maps state abbreviations to two-digit codes, estimates how
' many records fit on a disk, and handles buttons that open reports or a state forms dialog. The
' report buttons all follow the same order: save the form, push it onto the shared form stack,
' build a report controller, generate it, then display it. Saving and pushing come before the
' report opens, so the form's data is stored and the form can be returned to afterwards. The two
' structures and the enum at the end hold totals, per-state figures and report source numbers.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support

Partial Public Class frmMMProcess
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Returns False for any identifier shorter than two characters. Otherwise the first two
	''' characters decide the result. Non-submitters use the same rejected prefixes as submitters,
	''' plus "00". For example, "00123" passes for a submitter and fails for a non-submitter.
	''' </summary>
	Private Function EINCheck(ByVal as_EIN As String, ByVal ab_IsSubmitter As Boolean) As Boolean

		If as_EIN.Length > 1 Then
			If ab_IsSubmitter Then
				Select Case as_EIN.Substring(0, 2)
					Case "07", "08", "09", "17", "18", "19", "28", "29", "49", "69", "70", "78", "79", "89"
						EINCheck = False
					Case Else
						EINCheck = True
				End Select
			Else
				Select Case as_EIN.Substring(0, 2)
					Case "00", "07", "08", "09", "17", "18", "19", "28", "29", "49", "69", "70", "78", "79", "89"
						EINCheck = False
					Case Else
						EINCheck = True
				End Select
			End If
		Else
			EINCheck = False
		End If

	End Function

	''' <summary>
	''' The leading-digit tests run before the length test, so "8123" fails on its first character.
	''' Any value that is not exactly nine characters fails. Of the nine-character values, only the
	''' three listed strings are rejected.
	''' </summary>
	Private Function SSANCheck(ByVal as_SSAN As String) As Boolean

		If as_SSAN.Length = 0 Then
			SSANCheck = False
		ElseIf as_SSAN.Substring(0, 1) = "8" Then
			SSANCheck = False
		ElseIf as_SSAN.Substring(0, 1) = "9" Then
			SSANCheck = False
		ElseIf as_SSAN.Length = 9 Then
			Select Case as_SSAN
				Case "111111111", "333333333", "123456789"
					SSANCheck = False
				Case Else
					SSANCheck = True
			End Select
		Else
			SSANCheck = False
		End If

	End Function

	''' <summary>
	''' The match is exact and case-sensitive, so "ca" or "PR" matches no case and the function
	''' returns Nothing.
	''' </summary>
	Private Function StateCode(ByVal as_State As String) As String

		Select Case as_State

			Case "AL"
				StateCode = "01"
			Case "AK"
				StateCode = "02"
			Case "AZ"
				StateCode = "04"
			Case "AR"
				StateCode = "05"
			Case "CA"
				StateCode = "06"
			Case "CO"
				StateCode = "08"
			Case "CT"
				StateCode = "09"
			Case "DE"
				StateCode = "10"
			Case "DC"
				StateCode = "11"
			Case "FL"
				StateCode = "12"
			Case "GA"
				StateCode = "13"
			Case "HI"
				StateCode = "15"
			Case "ID"
				StateCode = "16"
			Case "IL"
				StateCode = "17"
			Case "IN"
				StateCode = "18"
			Case "IA"
				StateCode = "19"
			Case "KS"
				StateCode = "20"
			Case "KY"
				StateCode = "21"
			Case "LA"
				StateCode = "22"
			Case "ME"
				StateCode = "23"
			Case "MD"
				StateCode = "24"
			Case "MA"
				StateCode = "25"
			Case "MI"
				StateCode = "26"
			Case "MN"
				StateCode = "27"
			Case "MS"
				StateCode = "28"
			Case "MO"
				StateCode = "29"
			Case "MT"
				StateCode = "30"
			Case "NE"
				StateCode = "31"
			Case "NV"
				StateCode = "32"
			Case "NH"
				StateCode = "33"
			Case "NJ"
				StateCode = "34"
			Case "NM"
				StateCode = "35"
			Case "NY"
				StateCode = "36"
			Case "NC"
				StateCode = "37"
			Case "ND"
				StateCode = "38"
			Case "OH"
				StateCode = "39"
			Case "OK"
				StateCode = "40"
			Case "OR"
				StateCode = "41"
			Case "PA"
				StateCode = "42"
			Case "RI"
				StateCode = "44"
			Case "SC"
				StateCode = "45"
			Case "SD"
				StateCode = "46"
			Case "TN"
				StateCode = "47"
			Case "TX"
				StateCode = "48"
			Case "UT"
				StateCode = "49"
			Case "VT"
				StateCode = "50"
			Case "VA"
				StateCode = "51"
			Case "WA"
				StateCode = "53"
			Case "WV"
				StateCode = "54"
			Case "WI"
				StateCode = "55"
			Case "WY"
				StateCode = "56"

		End Select

	End Function

	''' <summary>
	''' Keeps only the first two characters of the path (for example "A:\data" becomes "A:"). It
	''' divides the reported space by the record length plus two using integer division, so 1000
	''' with a length of 98 gives 10.
	''' </summary>
	Private Function AvailableRecordSpace(ByVal as_Disk As String, ByVal ai_RecordLength As Integer) As Long

		Do

			AvailableRecordSpace = PGeneral.GetDiskSpace(as_Disk.Substring(0, 2)) \ (ai_RecordLength + 2)

			' A result of zero shows the prompt. OK repeats the measurement, for example after a
			' new disk is inserted. Cancel exits the loop, and the function returns 0.
			If AvailableRecordSpace = 0 Then
				If MessageBox.Show("There is either no disk in the drive or no space available " & _
				 "on the disk.  If you are using a removable disk then insert a clean disk.", _
				 "Disk Not Available", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.OK Then
					'User pressed Cancel button.
					Exit Do
				End If
			End If

		Loop While AvailableRecordSpace = 0

	End Function

	''' <summary>
	''' Maps the current report's RS identifier to its matching QA identifier, for each of the seven
	''' State, Local, StateUI and Combo variants.
	''' </summary>
	Private Sub btnXX_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnXX.Click

		Save()
		go_FormStack.Push(Me)

		Dim lrc As clsRpController
		Select Case go_RpController.Identifier
			Case cEnumR.RpIdentifier.pp_RS_State0
				lrc = New clsRpController(cEnumR.RpIdentifier.pp_QA_State0, "", 0, Nothing)
			Case cEnumR.RpIdentifier.pp_RS_State1
				lrc = New clsRpController(cEnumR.RpIdentifier.pp_QA_State1, "", 0, Nothing)
			Case cEnumR.RpIdentifier.pp_RS_Local0
				lrc = New clsRpController(cEnumR.RpIdentifier.pp_QA_Local0, "", 0, Nothing)
			Case cEnumR.RpIdentifier.pp_RS_Local1
				lrc = New clsRpController(cEnumR.RpIdentifier.pp_QA_Local1, "", 0, Nothing)
			Case cEnumR.RpIdentifier.pp_RS_StateUI
				lrc = New clsRpController(cEnumR.RpIdentifier.pp_QA_StateUI, "", 0, Nothing)
			Case cEnumR.RpIdentifier.pp_RS_Combo0
				lrc = New clsRpController(cEnumR.RpIdentifier.pp_QA_Combo0, "", 0, Nothing)
			Case cEnumR.RpIdentifier.pp_RS_Combo1
				lrc = New clsRpController(cEnumR.RpIdentifier.pp_QA_Combo1, "", 0, Nothing)

		End Select

		' The controller is passed to its own Generate call.
		lrc.Generate(lrc)
		lrc.Display()

    End Sub


    ''' <summary>
    ''' Saves and pushes the form, then generates and shows one fixed report.
    ''' </summary>
    Private Sub btnCA_DE166_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCA_DE166.Click

        Save()
        go_FormStack.Push(Me)

        Dim lrc As clsRpController
        lrc = New clsRpController(cEnumR.RpIdentifier.pp_CA_DE166, "", 0, Nothing)

        lrc.Generate(lrc)
        lrc.Display()

    End Sub

    Private Sub btnVA_VEC_MM_001_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnVA_VEC_MM_001.Click

        Save()
        go_FormStack.Push(Me)

        Dim lrc As clsRpController
        lrc = New clsRpController(cEnumR.RpIdentifier.pp_VA_VEC_MM_001, "", 0, Nothing)

        lrc.Generate(lrc)
        lrc.Display()

    End Sub

	''' <summary>
	''' Opens the state forms dialog modally. This handler does not save the form or push it onto
	''' the stack.
	''' </summary>
	Private Sub btnState_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnState.Click

		Dim lfrm As New frmMMStateTransmittalForms
		lfrm.ShowDialog()

	End Sub

	''' <summary>
	''' Holds counts, wage totals and three monthly figures.
	''' </summary>
	Private Structure FTotalsType
		Public SCount As Integer
		Public ECount As Integer
		Public GrossWages As Decimal
		Public UISubjectWages As Decimal
		Public UIExcessWages As Decimal
		Public UITaxableWages As Decimal
		Public Month1 As Integer
		Public Month2 As Integer
		Public Month3 As Integer
	End Structure

	''' <summary>
	''' Holds one state's wages, each tax's rate and amount, three monthly figures and an employee
	''' count.
	''' </summary>
	Private Structure StateDataType
		Public GrossWages As Decimal
		Public TaxDue As Decimal
		Public Month1 As Integer
		Public Month2 As Integer
		Public Month3 As Integer
		Public UISubjectWages As Decimal
		Public UIExcessWages As Decimal
		Public UIExemptWages As Decimal
		Public UITaxableWages As Decimal
		Public UIRate As Decimal
		Public UITax As Decimal
		Public AuxRate As Decimal
		Public AuxTax As Decimal
		Public AuxRate2 As Decimal
		Public AuxTax2 As Decimal
		Public WHWages As Decimal
		Public WHTax As Decimal
		Public Employees As Integer
	End Structure

	''' <summary>
	''' Numbers 1 to 7 follow the same order as the seven RS identifiers handled in btnXX_Click.
	''' </summary>
	Private Enum ppRSSource As Integer
		State0 = 1
		State1 = 2
		Local0 = 3
		Local1 = 4
		StateUI = 5
		Combo0 = 6
		Combo1 = 7
	End Enum

End Class
