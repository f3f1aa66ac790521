' Maps a state code to the withholding-entry layout for that state. The layout says whether one or
' two exemption or allowance fields apply, gives each field's caption, and lists the filing-status
' choices. All the work happens once, in the constructor, which picks a branch by state code and
' fills the private fields. The read-only properties afterwards only return those fields, so an
' instance never changes after construction. A code that matches no branch, or that falls in the
' no-status group, leaves both flags False, the count at 0 and the status array as Nothing.
' Callers should therefore test the flags or the count before reading the captions or the array.
#Region " Imports "
Option Strict On
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports RenbeTix.Support
#End Region

''' <summary>
''' Collection of State Tax information
''' </summary>
Public Class clsSpStateTaxInfo

#Region " Declarations "
	''' <summary>
	''' Holds the code as passed in, kept unchanged and read again by StateName.
	''' </summary>
	Private ms_State As String
	''' <summary>
	''' Number of filing-status choices; whenever it is above zero it equals the length of
	''' ms_MaritalStatusText.
	''' </summary>
	Private mi_MaritalStatusCount As Integer
	''' <summary>
	''' Stays Nothing when the count is 0, because only the branches that set a non-zero count run
	''' ReDim.
	''' </summary>
	Private ms_MaritalStatusText() As String

	''' <summary>
	''' True when the state takes a first exemption-type entry; ms_ExemptionsAText is assigned only
	''' in branches that set this True.
	''' </summary>
	Private mb_IsExemptionsA As Boolean
	Private ms_ExemptionsAText As String
	''' <summary>
	''' Only CA, GA, IL, IN, LA, PR and VA set this True, and only those branches assign
	''' ms_ExemptionsBText.
	''' </summary>
	Private mb_IsExemptionsB As Boolean
	Private ms_ExemptionsBText As String

#End Region

#Region " Constructors "

	''' <summary>
	''' Initialized a State type
	''' </summary>
	''' <param name="as_State"></param>
	Public Sub New(ByVal as_State As String)

		' Stored before the Select so that State returns exactly what was given, even when no
		' branch matches.
		ms_State = as_State

		' There is no Case Else, so an unlisted code matches nothing and keeps the field defaults:
		' both flags False, count 0, captions and status array Nothing.
		Select Case ms_State
			' States having no Status
			Case "", "AK", "FL", "NV", "NH", "PA", "SD", "TN", "TX"
				' The empty-string label also catches a Nothing code, because Visual Basic
				' compares Nothing as equal to an empty string; these states get no entry fields
				' and no status list.
				mb_IsExemptionsA = False
				mb_IsExemptionsB = False
				mi_MaritalStatusCount = 0

			' One exemption field but no status list, so MaritalStatusText stays Nothing for these
			' codes.
			Case "AR", "KY", "MI", "OH", "SC"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Exemptions:"
				mb_IsExemptionsB = False
				mi_MaritalStatusCount = 0

			Case "ID", "NY", "RI", "UT", "WI"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Exemptions:"
				mb_IsExemptionsB = False
				mi_MaritalStatusCount = 2
				' ReDim takes the upper bound, hence count minus one; a count of 2 gives ReDim(1),
				' leaving slots 0 and 1 for the two labels below.
				ReDim ms_MaritalStatusText(mi_MaritalStatusCount - 1)
				ms_MaritalStatusText(0) = "Single"
				ms_MaritalStatusText(1) = "Married"

			' Same two statuses as the group above; only the caption differs.
			Case "CO", "KS", "MN", "ND", "NE", "NM", "OR", "VT"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Allowances:"
				mb_IsExemptionsB = False
				mi_MaritalStatusCount = 2
				ReDim ms_MaritalStatusText(mi_MaritalStatusCount - 1)
				ms_MaritalStatusText(0) = "Single"
				ms_MaritalStatusText(1) = "Married"

			' Four entries, so ReDim(3) gives indices 0 to 3, matching the assignments below;
			' adding a label means raising the count first, or the new index falls out of range.
			Case "AL"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Dependents:"
				mb_IsExemptionsB = False
				mi_MaritalStatusCount = 4
				ReDim ms_MaritalStatusText(mi_MaritalStatusCount - 1)
				ms_MaritalStatusText(0) = "Status 'S' Claiming $1500"
				ms_MaritalStatusText(1) = "Status 'M' Claiming $3000"
				ms_MaritalStatusText(2) = "Status '0'"
				ms_MaritalStatusText(3) = "Head of Family"

			' Only a first field, captioned as a percentage, and no statuses.
			Case "AZ"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "% of Federal:"
				mb_IsExemptionsB = False
				mi_MaritalStatusCount = 0

			' Has both entry fields as well as a status list.
			Case "CA"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Allowances:"
				mb_IsExemptionsB = True
				ms_ExemptionsBText = "Additional:"
				mi_MaritalStatusCount = 3
				ReDim ms_MaritalStatusText(mi_MaritalStatusCount - 1)
				ms_MaritalStatusText(0) = "Single"
				ms_MaritalStatusText(1) = "Married"
				ms_MaritalStatusText(2) = "Head of Household"

			' The only branch with a status list but neither entry field, so both captions stay
			' Nothing.
			Case "CT"
				mb_IsExemptionsA = False
				mb_IsExemptionsB = False
				mi_MaritalStatusCount = 6
				ReDim ms_MaritalStatusText(mi_MaritalStatusCount - 1)
				ms_MaritalStatusText(0) = "Filing Status A"
				ms_MaritalStatusText(1) = "Filing Status B"
				ms_MaritalStatusText(2) = "Filing Status C"
				ms_MaritalStatusText(3) = "Filing Status D"
				ms_MaritalStatusText(4) = "Filing Status E"
				ms_MaritalStatusText(5) = "Filing Status F"

			Case "DC"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Allowances:"
				mb_IsExemptionsB = False
				mi_MaritalStatusCount = 4
				ReDim ms_MaritalStatusText(mi_MaritalStatusCount - 1)
				ms_MaritalStatusText(0) = "Single"
				ms_MaritalStatusText(1) = "Head of Household"
				ms_MaritalStatusText(2) = "Married Filing Jointly"
				ms_MaritalStatusText(3) = "Married Filing Separately"

			Case "DE"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Allowances:"
				mb_IsExemptionsB = False
				mi_MaritalStatusCount = 3
				ReDim ms_MaritalStatusText(mi_MaritalStatusCount - 1)
				ms_MaritalStatusText(0) = "Single"
				ms_MaritalStatusText(1) = "Married Filing Jointly"
				ms_MaritalStatusText(2) = "Married Filing Separately"

			Case "GA"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Emp/Spouse:"
				mb_IsExemptionsB = True
				ms_ExemptionsBText = "Dependent:"
				mi_MaritalStatusCount = 5
				ReDim ms_MaritalStatusText(mi_MaritalStatusCount - 1)
				ms_MaritalStatusText(0) = "Single"
				ms_MaritalStatusText(1) = "Married Filing Separately"
				ms_MaritalStatusText(2) = "Married Joint One Income"
				ms_MaritalStatusText(3) = "Married Joint Two Incomes"
				ms_MaritalStatusText(4) = "Head of Household"

			Case "HI"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Allowances:"
				mb_IsExemptionsB = False
				mi_MaritalStatusCount = 4
				ReDim ms_MaritalStatusText(mi_MaritalStatusCount - 1)
				ms_MaritalStatusText(0) = "Single"
				ms_MaritalStatusText(1) = "Married"
				ms_MaritalStatusText(2) = "Married, Single Rate"
				ms_MaritalStatusText(3) = "Certified Disabled"

			Case "IA"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Allowances"
				mb_IsExemptionsB = False
				mi_MaritalStatusCount = 0

			' Two entry fields but no status list; IN, LA and VA follow the same shape with
			' different captions.
			Case "IL"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "IL-W-4 Line 1:"
				mb_IsExemptionsB = True
				ms_ExemptionsBText = "IL-W-4 Line 2:"
				mi_MaritalStatusCount = 0

			Case "IN"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Exemptions:"
				mb_IsExemptionsB = True
				ms_ExemptionsBText = "Dependents:"
				mi_MaritalStatusCount = 0

			Case "LA"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Exemptions:"
				mb_IsExemptionsB = True
				ms_ExemptionsBText = "Dependents:"
				mi_MaritalStatusCount = 0

			Case "MA"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Exemptions:"
				mb_IsExemptionsB = False
				mi_MaritalStatusCount = 4
				ReDim ms_MaritalStatusText(mi_MaritalStatusCount - 1)
				ms_MaritalStatusText(0) = "Regular"
				ms_MaritalStatusText(1) = "Head of Household"
				ms_MaritalStatusText(2) = "Blind"
				ms_MaritalStatusText(3) = "Head of Household and Blind"

			Case "ME"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Allowances:"
				mb_IsExemptionsB = False
				mi_MaritalStatusCount = 3
				ReDim ms_MaritalStatusText(mi_MaritalStatusCount - 1)
				ms_MaritalStatusText(0) = "Single"
				ms_MaritalStatusText(1) = "Married"
				ms_MaritalStatusText(2) = "Married with 2 Incomes"

			' Here the status list holds place names rather than filing statuses, 26 of them, so
			' ReDim(25); callers still read them through MaritalStatusText.
			Case "MD"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Exemptions"
				mb_IsExemptionsB = False
				mi_MaritalStatusCount = 26
				ReDim ms_MaritalStatusText(mi_MaritalStatusCount - 1)
				ms_MaritalStatusText(0) = "Allegany"
				ms_MaritalStatusText(1) = "Anne Arundel"
				ms_MaritalStatusText(2) = "Baltimore City"
				ms_MaritalStatusText(3) = "Baltimore County"
				ms_MaritalStatusText(4) = "Calvert"
				ms_MaritalStatusText(5) = "Caroline"
				ms_MaritalStatusText(6) = "Carroll"
				ms_MaritalStatusText(7) = "Cecil"
				ms_MaritalStatusText(8) = "Charles"
				ms_MaritalStatusText(9) = "Dorchester"
				ms_MaritalStatusText(10) = "Frederick"
				ms_MaritalStatusText(11) = "Garrett"
				ms_MaritalStatusText(12) = "Harford"
				ms_MaritalStatusText(13) = "Howard"
				ms_MaritalStatusText(14) = "Kent"
				ms_MaritalStatusText(15) = "Montgomery"
				ms_MaritalStatusText(16) = "Prince George's"
				ms_MaritalStatusText(17) = "Queen Anne's"
				ms_MaritalStatusText(18) = "St. Mary's"
				ms_MaritalStatusText(19) = "Somerset"
				ms_MaritalStatusText(20) = "Talbot"
				ms_MaritalStatusText(21) = "Washington"
				ms_MaritalStatusText(22) = "Wicomico"
				ms_MaritalStatusText(23) = "Worcester"
				ms_MaritalStatusText(24) = "Non Residents"
				ms_MaritalStatusText(25) = "Deleware"

			Case "MO"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Allowances:"
				mb_IsExemptionsB = False
				mi_MaritalStatusCount = 4
				ReDim ms_MaritalStatusText(mi_MaritalStatusCount - 1)
				ms_MaritalStatusText(0) = "Single"
				ms_MaritalStatusText(1) = "Married and Spouse Works"
				ms_MaritalStatusText(2) = "Married and Spouse Does Not Work"
				ms_MaritalStatusText(3) = "Head of Household"

			Case "MS"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Exemption:"
				mb_IsExemptionsB = False
				mi_MaritalStatusCount = 4
				ReDim ms_MaritalStatusText(mi_MaritalStatusCount - 1)
				ms_MaritalStatusText(0) = "Single"
				ms_MaritalStatusText(1) = "Married"
				ms_MaritalStatusText(2) = "Married Both Spouses Employed"
				ms_MaritalStatusText(3) = "Head of Family"

			Case "MT"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Allowances"
				mb_IsExemptionsB = False
				mi_MaritalStatusCount = 0

			Case "NC"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Allowances:"
				mb_IsExemptionsB = False
				mi_MaritalStatusCount = 3
				ReDim ms_MaritalStatusText(mi_MaritalStatusCount - 1)
				ms_MaritalStatusText(0) = "Single"
				ms_MaritalStatusText(1) = "Married or Qualified Widow(er)"
				ms_MaritalStatusText(2) = "Head of Household"

			Case "NJ"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Allowances:"
				mb_IsExemptionsB = False
				mi_MaritalStatusCount = 5
				ReDim ms_MaritalStatusText(mi_MaritalStatusCount - 1)
				ms_MaritalStatusText(0) = "Rate 'A'"
				ms_MaritalStatusText(1) = "Rate 'B'"
				ms_MaritalStatusText(2) = "Rate 'C'"
				ms_MaritalStatusText(3) = "Rate 'D'"
				ms_MaritalStatusText(4) = "Rate 'E'"

			Case "OK"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Exemptions:"
				mb_IsExemptionsB = False
				mi_MaritalStatusCount = 4
				ReDim ms_MaritalStatusText(mi_MaritalStatusCount - 1)
				ms_MaritalStatusText(0) = "Single"
				ms_MaritalStatusText(1) = "Married Joint/Head of Household"
				ms_MaritalStatusText(2) = "Married Dual Income"
				ms_MaritalStatusText(3) = "Married Separate"

			' Both entry fields plus five statuses; the first caption is Dependents and the second
			' is Allowances.
			Case "PR"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Dependents:"
				mb_IsExemptionsB = True
				ms_ExemptionsBText = "Allowances:"
				mi_MaritalStatusCount = 5
				ReDim ms_MaritalStatusText(mi_MaritalStatusCount - 1)
				ms_MaritalStatusText(0) = "Single/Married Not Living w/Spouse"
				ms_MaritalStatusText(1) = "Married-Joint Claiming All Exemptions"
				ms_MaritalStatusText(2) = "Married-Joint Claiming Half"
				ms_MaritalStatusText(3) = "Married-Separate Claiming All"
				ms_MaritalStatusText(4) = "Married-Joint Claiming None"


			Case "VA"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Exemptions:"
				mb_IsExemptionsB = True
				ms_ExemptionsBText = "Age 65/Blind:"
				mi_MaritalStatusCount = 0

			' The two choices name withholding methods rather than marital statuses.
			Case "WV"
				mb_IsExemptionsA = True
				ms_ExemptionsAText = "Exemptions:"
				mb_IsExemptionsB = False
				mi_MaritalStatusCount = 2
				ReDim ms_MaritalStatusText(mi_MaritalStatusCount - 1)
				ms_MaritalStatusText(0) = "Standard Withholding"
				ms_MaritalStatusText(1) = "Optional Two Earner Withholding"

		End Select

	End Sub

#End Region

#Region " Properties "

	''' <summary>
	''' Get a State code
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property State() As String
		Get
			' Returns the constructor argument unchanged, even for codes that no branch
			' recognised.
			Return ms_State
		End Get
	End Property

	''' <summary>
	''' Get State name
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property StateName() As String
		Get
			' Computed on every read by cGenB.StateName from the stored code; nothing is cached
			' here.
			Return cGenB.StateName(ms_State)
		End Get
	End Property

	''' <summary>
	''' Exemption/Allowance
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property IsExemptionsA() As Boolean
		Get
			' When False, ExemptionsAText was never assigned and is Nothing.
			Return mb_IsExemptionsA
		End Get
	End Property

	''' <summary>
	''' Type of Exemptions/Allowances
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property ExemptionsAText() As String
		Get
			' Nothing for states where IsExemptionsA is False.
			Return ms_ExemptionsAText
		End Get
	End Property

	''' <summary>
	''' Exemption/Allowance
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property IsExemptionsB() As Boolean
		Get
			' Check this before using ExemptionsBtext, which is Nothing when this is False.
			Return mb_IsExemptionsB
		End Get
	End Property

	''' <summary>
	''' Type of Exemptions/Allowances
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property ExemptionsBtext() As String
		Get
			Return ms_ExemptionsBText
		End Get
	End Property

	''' <summary>
	''' Number of Marital Statuses
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property MaritalStatusCount() As Integer
		Get
			' Zero means MaritalStatusText returns Nothing, not an empty array.
			Return mi_MaritalStatusCount
		End Get
	End Property

	''' <summary>
	''' Available Marital Statuses
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property MaritalStatusText() As String()
		Get
			' Hands out the object's own array, so a caller that changes an element changes what
			' later reads see.
			Return ms_MaritalStatusText
		End Get
	End Property
#End Region

End Class
