Option Strict Off
Option Explicit On
Imports RenbeTix.Support
Imports RenbeTix.DB
Imports RenbeTix.FORM
Imports RenbeTix.Forms

Partial Public Class frmMMProcess
	Inherits System.Windows.Forms.Form

  Private Function Process_ICESA_F() As Text.StringBuilder
    Dim ls_Record As Text.StringBuilder
    Dim ls_Field As String
    Dim li_Quarter As Integer
    Dim ls_Quarter As String
    Dim ldec_GrossPayroll As Decimal
    Dim de_Penalty As Decimal

    li_Quarter = cGen.Quarter(go_RpController.DateEnd)
    ls_Quarter = "Qtr" & " " & li_Quarter & " "
    ldec_GrossPayroll = 0
    de_Penalty = 0
    ' Each Insert pushes the 275 starting spaces right instead of overwriting them. So every
    ' position below must equal the previous position plus the previous field's width. The closing
    ' Length cut removes the spaces pushed past the end.
    ls_Record = New Text.StringBuilder(Space(275))

    'ID = 'F'
    ls_Record.Insert(0, "F")

    'Quarter column 2 characeters
    Select Case go_RpController.Identifier

      Case cEnumR.RpIdentifier.MM_1017MIUA
        ' A blank field keeps its full width so that every later position stays fixed.
        ls_Field = Strings.StrDup(10, " ")

      Case Else
        ls_Field = CStr(mu_FTotals.SCount).PadLeft(10, "0"c)

    End Select

    ls_Record.Insert(1, ls_Field)

    'Number of Employees column 3 characeter
    'make sure the columns are lined up with the spreadsheet guide
    '10 characters

    Select Case go_RpController.Identifier

      Case cEnumR.RpIdentifier.MM_1017MIUA
        ls_Field = Strings.StrDup(10, " ")

      Case Else
        ls_Field = CStr(mu_FTotals.ECount).PadLeft(10, "0"c)

    End Select

    ls_Record.Insert(11, ls_Field)

    'Tax ID column 4 characeters must be there but can be BLANK, depending on the state
    Select Case go_RpController.Identifier

      Case cEnumR.RpIdentifier.MM_1017MIUA
        'MITUA I supposed this should never happen but it's MICHIGAN
        ls_Field = Strings.StrDup(4, " ")

      Case Else
        ls_Field = "UTAX"

    End Select

    ls_Record.Insert(21, ls_Field)


    'Gross Payroll
    'make sure the columns are lined up with the spreadsheet guide
    '13 characters
    Select Case go_RpController.Identifier

      Case cEnumR.RpIdentifier.MM_1245WIUI, _
          cEnumR.RpIdentifier.MM_1017MIUA, _
          cEnumR.RpIdentifier.MM_1430UI

        ' These layouts leave gross payroll blank, but the width stays 15 so the UI wage field
        ' still starts at 40.
        ls_Field = Strings.StrDup(15, " ")

      Case cEnumR.RpIdentifier.MM_1455OKUI
        '1455 Oklahoma
        'positions 24-38 Gross Payroll
        'make sure the columns are lined up with the spreadsheet guide
        '14 characters

        ls_Field = Strings.StrDup(15, " ")

      Case cEnumR.RpIdentifier.MM_1330KSUI
        'when position 25-39 do not use leave at blanks blanks are the same as zeros
        'make sure the columns are lined up with the spreadsheet guide
        '13 characters
        ls_Field = Strings.StrDup(15, "0")

      Case Else
        'make sure the columns are lined up with the spreadsheet guide
        '14 characters
        ls_Field = Format(mu_FTotals.GrossWages, "0.00")
        ' Dollars become implied cents: 1234.5 formats as "1234.50", loses the point to give
        ' "123450", and pads to "000000000123450". PadLeft never shortens, so a value over 15
        ' digits moves every later field right, and the Length cut drops characters from the end.
        ls_Field = ls_Field.Replace(".", "").PadLeft(15, "0"c)

    End Select

    ls_Record.Insert(25, ls_Field)

    'UI WAGES Dollars and Cents (include tips as well as wages)
    'make sure the columns are lined up with the spreadsheet guide
    '13 characters
    Select Case go_RpController.Identifier

      Case cEnumR.RpIdentifier.MM_1308ARFD, _
          cEnumR.RpIdentifier.MM_1017MIUA
        'note the state will consider a blank as '0'

        ls_Field = Strings.StrDup(15, " ")

      Case Else
        'UI-Taxable Wages include tips - without decimals
        'make sure the columns are lined up with the spreadsheet guide
        '13 characters
        ls_Field = Format(mu_FTotals.UISubjectWages, "0.00")
        ls_Field = ls_Field.Replace(".", "").PadLeft(15, "0"c)

    End Select

    ls_Record.Insert(40, ls_Field)

    'UI Excess wages

    Select Case go_RpController.Identifier

      Case cEnumR.RpIdentifier.MM_1308ARFD, _
          cEnumR.RpIdentifier.MM_1017MIUA, _
          cEnumR.RpIdentifier.MM_1430UI

        ls_Field = Strings.StrDup(15, " ")

      Case Else
        'UI Excess Wages
        'make sure the columns are lined up with the spreadsheet guide
        '13 characters
        ls_Field = Format(mu_FTotals.UIExcessWages, "0.00")
        ls_Field = ls_Field.Replace(".", "").PadLeft(15, "0"c)

    End Select

    ls_Record.Insert(55, ls_Field)

    'UI Taxable Wages
    'make sure the columns are lined up with the spreadsheet guide
    Select Case go_RpController.Identifier

      Case cEnumR.RpIdentifier.MM_1308ARFD, _
          cEnumR.RpIdentifier.MM_1017MIUA

        ls_Field = Strings.StrDup(15, " ")

      Case Else
        ls_Field = Format(mu_FTotals.UITaxableWages, "0.00")
        ls_Field = ls_Field.Replace(".", "").PadLeft(15, "0"c)

    End Select

    ls_Record.Insert(70, ls_Field)

    'UI Tax paid
    '1308 arkansas if position 85-99 do not use leave at spaces

    Select Case go_RpController.Identifier

      Case cEnumR.RpIdentifier.MM_1308ARFD, _
          cEnumR.RpIdentifier.MM_1017MIUA, _
          cEnumR.RpIdentifier.MM_1430UI

        ls_Field = Strings.StrDup(15, " ")

      Case Else

        ls_Field = Strings.StrDup(15, "0")

    End Select

    'Place the data in the record
    ls_Record.Insert(85, ls_Field)

    'UI Tax paid
    Select Case go_RpController.Identifier

      Case cEnumR.RpIdentifier.MM_1308ARFD, _
          cEnumR.RpIdentifier.MM_1017MIUA, _
          cEnumR.RpIdentifier.MM_1430UI

        ls_Field = Strings.StrDup(15, " ")

      Case Else

        ls_Field = Strings.StrDup(15, "0")

    End Select

    'Place the data in the record
    ls_Record.Insert(100, ls_Field)


    'Month 1 employees

    Select Case go_RpController.Identifier

      Case cEnumR.RpIdentifier.MM_1280TXUI, _
          cEnumR.RpIdentifier.MM_1308ARFD, _
          cEnumR.RpIdentifier.MM_1017MIUA, _
          cEnumR.RpIdentifier.MM_1430UI

        ls_Field = Strings.StrDup(8, " ")

      Case Else
        'RD SERVICE GROUP GOT A LIST OF STATES THAT WOULD TAKE A BLANK OR '0'
        'ONLY THESE STATES WILL ACCEPT A BLANK OR '0' IN OTHER STATES  DO NOT

        ls_Field = CStr(mu_FTotals.Month1).PadLeft(8, "0"c)

    End Select

    'Place the data into the record
    ls_Record.Insert(115, ls_Field)

    'Month 2
    Select Case go_RpController.Identifier

      Case cEnumR.RpIdentifier.MM_1280TXUI, _
          cEnumR.RpIdentifier.MM_1308ARFD, _
          cEnumR.RpIdentifier.MM_1017MIUA, _
          cEnumR.RpIdentifier.MM_1430UI

        ls_Field = Strings.StrDup(8, " ")

      Case Else
        'RD SERVICE GROUP GOT A LIST OF STATES THAT WOULD TAKE A BLANK OR '0'
        'ONLY THESE STATES WILL ACCEPT A BLANK OR '0' IN OTHER STATES  DO NOT
        ls_Field = CStr(mu_FTotals.Month2).PadLeft(8, "0"c)

    End Select

    'Place the data into the record
    ls_Record.Insert(123, ls_Field)

    'Month 3
    Select Case go_RpController.Identifier

      Case cEnumR.RpIdentifier.MM_1280TXUI, _
          cEnumR.RpIdentifier.MM_1308ARFD, _
          cEnumR.RpIdentifier.MM_1017MIUA, _
          cEnumR.RpIdentifier.MM_1430UI

        ls_Field = Strings.StrDup(8, " ")

      Case Else
        'RD SERVICE GROUP GOT A LIST OF STATES THAT WOULD TAKE A BLANK OR '0'
        'ONLY THESE STATES WILL ACCEPT A BLANK OR '0' IN OTHER STATES DONNOT
        ls_Field = CStr(mu_FTotals.Month3).PadLeft(8, "0"c)

    End Select

    'Place the data into the record
    ls_Record.Insert(131, ls_Field)

    ' Both branches end at position 275. Oklahoma writes 4 + 8 + 124 characters from 139, and all
    ' other layouts write 136 blanks.
    Select Case go_RpController.Identifier

        'Place the data from the batch header into the record
      Case cEnumR.RpIdentifier.MM_1455OKUI
        'position 140-143 must be spaces per NEW EMPLOYER QUESTION
        'make sure the columns are lined up with the spreadsheet guide
        ls_Record.Insert(139, Strings.StrDup(4, " "))
        ls_Record.Insert(143, "10012004")
        ls_Record.Insert(151, Strings.StrDup(124, " "))

      Case Else
        'position 140-144 must be spaces per NEW EMPLOYER QUESTION
        ls_Field = Strings.StrDup(136, " ")
        ls_Record.Insert(139, ls_Field)

    End Select

    ' The blank lands right after the 275 built characters, ahead of the leftover starting spaces,
    ' so only the TX length below keeps it.
    ls_Record.Insert(275, " ") 'adds one blank to the end of the string

    Select Case go_RpController.Identifier

      Case cEnumR.RpIdentifier.MM_1280TXUI
        ' TX records keep the extra blank as a 276th character; every other layout is cut back to
        ' 275.
        ls_Record.Length = 276

      Case Else
        ls_Record.Length = 275

    End Select

    Return ls_Record
  End Function

  Private Function Process_AL_T(ByVal au_RTTotals As clsRpTX_FormW2.W2Type, ByVal ai_Count As Integer) As Text.StringBuilder
    Dim ls_Record As Text.StringBuilder
    Dim ls_Field As String

    ' The count is 7 digits at 1-7 and the wages are 13 digits of implied cents at 8-20. Blanks
    ' fill the record out to 275.
    ls_Record = New Text.StringBuilder(Space(275))

    'ID = 'T'
    ls_Record.Insert(0, "T")

    'Number of Employees column 2 characeter
    ls_Field = CStr(ai_Count).PadLeft(7, "0"c)
    ls_Record.Insert(1, ls_Field)

    'AL Wages
    ls_Field = Format(au_RTTotals.UITotalWages, "0.00")
    ls_Field = ls_Field.Replace(".", "")
    ls_Field = ls_Field.PadLeft(13, "0"c)
    ls_Record.Insert(8, ls_Field)

    'AL Wages
    ' note: remember always in most cases for the T record leave the rest of record at default spaces
    ls_Record.Insert(21, Strings.StrDup(254, " "))

    ls_Record.Length = 275

    Return ls_Record
  End Function

  Private Function Process_AL_F(ByVal ai_Count As Integer) As Text.StringBuilder
    Dim ls_Record As Text.StringBuilder
    Dim ls_Field As String

    ' Only the ID and a 7-digit count are filled; 8 + 267 = 275 leaves the rest blank.
    ls_Record = New Text.StringBuilder(Space(275))

    'ID = 'F'
    ls_Record.Insert(0, "F")

    'Number of Employees column 2 characeter
    ls_Field = CStr(ai_Count).PadLeft(7, "0"c)
    ls_Record.Insert(1, ls_Field)

    ' note: remember always in most cases for the F record leave the rest of record at default spaces
    ls_Record.Insert(8, Strings.StrDup(267, " "))

    ls_Record.Length = 275

    Return ls_Record
  End Function

  Private Function Process_CA_RST() As Text.StringBuilder
    Dim ls_Record As Text.StringBuilder
    Dim ls_Field As String

    ' Each money value is 14 digits of implied cents, and each field is followed by a one-space
    ' separator at the next position.
    ls_Record = New Text.StringBuilder(Space(512))

    'ID = 'RST'
    ls_Record.Insert(0, "RST")

    'Employee count
    ls_Field = CStr(mu_StateData.Employees)
    ls_Field = ls_Field.PadLeft(7, "0"c)
    ls_Record.Insert(3, ls_Field)

    '  returns to employer
    ls_Record.Insert(10, " ")

    '  last return to employer,  others have none
    ls_Record.Insert(11, "06")

    '  2 digits yr last,  others have none
    ls_Record.Insert(13, " ")

    'Total UI taxable wages
    ls_Field = Format(mu_StateData.UISubjectWages, "0.00")
    ls_Field = ls_Field.Replace(".", "")
    ls_Field = ls_Field.PadLeft(14, "0"c)
    ls_Record.Insert(14, ls_Field)

    'other uses,  insert a space
    ls_Record.Insert(28, " ")

    'withheld from remuneration
    ls_Field = Format(mu_StateData.WHWages, "0.00")
    ls_Field = ls_Field.Replace(".", "")
    ls_Field = ls_Field.PadLeft(14, "0"c)
    ls_Record.Insert(29, ls_Field)

    '  insert a space
    ls_Record.Insert(43, " ")

    'cowwps two decinal digits separated by a decimal point
    ls_Field = Format(mu_StateData.WHTax, "0.00")
    ls_Field = ls_Field.Replace(".", "")
    ls_Field = ls_Field.PadLeft(14, "0"c)
    ls_Record.Insert(44, ls_Field)

    '  insert a space
    ls_Record.Insert(58, " ")

    'Total employees first month of quarter
    ls_Field = CStr(mu_StateData.Month1)
    ls_Field = ls_Field.PadLeft(7, "0"c)
    ls_Record.Insert(59, ls_Field)

    ' insert a space
    ls_Record.Insert(66, " ")

    'Total employees second month of quarter
    ls_Field = CStr(mu_StateData.Month2)
    ls_Field = ls_Field.PadLeft(7, "0"c)
    ls_Record.Insert(67, ls_Field)

    ' insert a space
    ls_Record.Insert(74, " ")

    'Total employees third month of quarter
    ls_Field = CStr(mu_StateData.Month3)
    ls_Field = ls_Field.PadLeft(7, "0"c)
    ls_Record.Insert(75, ls_Field)

    ' default to spaces the rest
    ls_Record.Insert(82, Strings.StrDup(430, " "))
    ' 82 + 430 = 512, so this cut removes only the starting spaces pushed past the end.
    ls_Record.Length = 512

    Return ls_Record
  End Function

  Private Function Process_GA_N() As Text.StringBuilder
    Dim ls_Record As Text.StringBuilder
    Dim ls_Field As String
    Dim ls_Account As String

    ls_Record = New Text.StringBuilder(Space(80))

    'ID = 'N'
    ls_Record.Insert(0, "N")

    '  UI account number
    ls_Account = ""
    ls_Field = clsCoState.GetAccountUI("GA").Replace("-", "")
    ls_Field = ls_Field.Replace(" ", "")
    ' Only the first 8 characters of the account, after dashes and spaces are removed, are kept.
    ' An account shorter than 8 characters writes nothing here.
    If ls_Field.Length >= 8 Then
      ls_Account = ls_Field.Substring(0, 8)
    End If
    ls_Record.Insert(1, ls_Account)

    '  Quarter ending in bsmt
    ls_Field = CStr(cGen.Quarter(go_RpController.DateEnd) + 1)
    ls_Record.Insert(9, ls_Field)

    '  year
    ls_Record.Insert(10, "2006")

    '  months,  leaving a space at end of last one
    ls_Field = CStr(mu_StateData.Month1)
    ls_Field = ls_Field.PadLeft(5, "0"c)
    ls_Record.Insert(14, ls_Field)
    ls_Field = (CStr(mu_StateData.Month2))
    ls_Field = ls_Field.PadLeft(5, "0"c)
    ls_Record.Insert(19, ls_Field)
    ls_Field = (CStr(mu_StateData.Month3))
    ls_Field = ls_Field.PadLeft(5, "0"c)
    ls_Record.Insert(24, ls_Field)

    'Total UI employee wages - 2 decimal in dollars w/trailing zeros
    ls_Field = Format(mu_StateData.UISubjectWages, "0.00")
    ls_Field = ls_Field.Replace(".", "")
    ls_Field = ls_Field.PadLeft(11, "0"c)
    ' 11 digits of implied cents: 2500 becomes "00000250000".
    ls_Record.Insert(29, ls_Field)

    '  Exempt wages
    ls_Field = Format(mu_StateData.UIExemptWages, "0.00")
    ls_Field = ls_Field.Replace(".", "")
    ls_Field = ls_Field.PadLeft(11, "0"c)
    ls_Record.Insert(40, ls_Field)

    '  Taxable wages
    ls_Field = Format(mu_StateData.UITaxableWages, "0.00")
    ls_Field = ls_Field.Replace(".", "")
    ls_Field = ls_Field.PadLeft(11, "0"c)
    ls_Record.Insert(51, ls_Field)

    '  Taxdue
    ls_Field = Format(mu_StateData.TaxDue, "0.00")
    ls_Field = ls_Field.Replace(".", "")
    ls_Field = ls_Field.PadLeft(9, "0"c)
    ' Tax due is only 9 digits wide, narrower than the wage fields.
    ls_Record.Insert(62, ls_Field)

    '  insert trailing reserved spaces
    ls_Record.Insert(71, Strings.StrDup(9, " "))
    ls_Record.Length = 80

    Return ls_Record
  End Function

  Private Function Process_GA_Y(ByVal au_W2 As clsRpTX_FormW2.W2Type) As Text.StringBuilder
    Dim ls_Record As Text.StringBuilder
    Dim ls_Field As String
    Dim ls_Account As String

    ls_Record = New Text.StringBuilder(Space(80))

    'ID = 'Y'
    ls_Record.Insert(0, "Y")

    '  UI account number
    ls_Account = ""
    ' Same 8-character account rule as the N record.
    ls_Field = clsCoState.GetAccountUI("GA").Replace("-", "")
    ls_Field = ls_Field.Replace(" ", "")
    If ls_Field.Length >= 8 Then
      ls_Account = ls_Field.Substring(0, 8)
    End If
    ls_Record.Insert(1, ls_Account)

    ' year worked
    ls_Record.Insert(9, "2006")

    '  Quarter ending in bsmt
    ls_Field = CStr(cGen.Quarter(go_RpController.DateEnd) + 1)
    ls_Record.Insert(13, ls_Field)

    '  SSAN
    ls_Field = au_W2.SSAN.Replace("-", "").Trim
    ' An empty SSAN, or one failing SSANCheck, is written as 9 blanks so the last name still
    ' starts at 23.
    If ls_Field = "" Or Not SSANCheck(ls_Field) Then
      ls_Record.Insert(14, Strings.StrDup(9, " "))
    Else
      ls_Record.Insert(14, ls_Field)
    End If

    '  last name
    ls_Field = au_W2.LastName.ToUpper.PadRight(16, " "c)
    ls_Record.Insert(23, ls_Field)

    '  first name initial
    ls_Field = au_W2.FirstName.ToUpper.PadLeft(1, " "c)
    ls_Record.Insert(35, ls_Field)

    '  middle name
    ls_Field = au_W2.MiddleName.ToUpper.PadLeft(1, " "c)
    ls_Record.Insert(36, ls_Field)

    '  wages
    ls_Field = Format(au_W2.UITotalWages, "0.00")
    ls_Field = ls_Field.Replace(".", "").PadLeft(9, "0"c)
    ls_Record.Insert(37, ls_Field)

    '  reduced/full registration form
    If au_W2.DateOfBirth = #1/1/1753# Then
      ls_Field = "N"
    ElseIf DateDiff(DateInterval.Month, au_W2.DateOfBirth, go_RpController.DateEnd) >= 216 Then
      ls_Field = "N"
    Else
      ls_Field = "Y"
    End If
    ' Y only when the birth date is less than 216 months (18 years) before the period end. Older
    ' birth dates and 1/1/1753 both give N.
    ls_Record.Insert(46, ls_Field)

    '  reserved - used for more name
    ls_Record.Insert(47, Strings.StrDup(30, " "))

    '  reserved
    ls_Record.Insert(77, "006")
    ls_Record.Length = 80

    Return ls_Record
  End Function

  Private Function Process_GA_Aux() As Text.StringBuilder
    Dim ls_Record As Text.StringBuilder
    Dim ls_Field As String
    Dim ls_Account As String

    ls_Record = New Text.StringBuilder(Space(72))

    '  UI account number
    ls_Account = ""
    ls_Field = clsCoState.GetAccountUI("GA").Replace("-", "")
    ls_Field = ls_Field.Replace(" ", "")
    ' Same 8-character account rule as the N and Y records.
    If ls_Field.Length >= 8 Then
      ls_Account = ls_Field.Substring(0, 8)
    End If
    ls_Record.Insert(0, ls_Account)

    '  company name
    ls_Field = go_Company.Name.Trim
    ' The name is capped at 30 characters so it ends by position 38, before the FEIN.
    If ls_Field.Length > 30 Then
      ls_Field = ls_Field.Substring(0, 30)
    End If
    ls_Record.Insert(8, ls_Field)

    '  FEIN
    ls_Field = go_Company.GetSetting("Federal", "EIN", "")
    ' When the account and name come to fewer than 39 characters, index 39 falls inside the
    ' leftover starting spaces. The gap stays blank and the FEIN still starts at 39.
    ls_Record.Insert(39, ls_Field)
    ls_Record.Length = 80

    Return ls_Record
  End Function

  Private Function Process_MI_E() As Text.StringBuilder
    Dim ls_Record As Text.StringBuilder
    Dim ls_Field As String
    Dim ls_Account As String

    ls_Record = New Text.StringBuilder(Space(72))

    'ID = 'E'
    ls_Record.Insert(0, "E")

    '  UI account (employer code)  and sub-ID
    ls_Account = clsCoState.GetAccountUI("MI").Replace("-", "")
    ls_Account = ls_Account.Replace(" ", "")
    ' The stripped account splits into a 7-character employer code and a 3-character sub-ID:
    ' "1234567-890" gives "1234567" and "890". Any length other than 10 sends sub-ID "000".
    If ls_Account.Length >= 7 Then
      ls_Field = ls_Account.Substring(0, 7)
    End If
    ls_Record.Insert(1, ls_Field)
    If ls_Account.Length = 10 Then
      ls_Field = ls_Account.Substring(7, 3)
    Else
      ls_Field = "000"
    End If
    ls_Record.Insert(8, ls_Field)

    '  year
    ls_Record.Insert(11, "2006")

    '  Quarter
    ls_Field = CStr(cGen.Quarter(go_RpController.DateEnd) + 1)
    ls_Record.Insert(15, ls_Field)

    '  insert reserved spaces
    ls_Record.Insert(16, Strings.StrDup(24, " "))

    '  Employee count
    ls_Field = CStr(clsRpTX_State_MI_UA1017.EmployeeCount()).PadLeft(7, "0"c)
    ' The count and wages come from clsRpTX_State_MI_UA1017, not from mu_StateData.
    ls_Record.Insert(40, ls_Field)

    '  wages 
    ls_Field = Format(clsRpTX_State_MI_UA1017.TotalWages(), "0.00")
    ls_Field = ls_Field.Replace(".", "").PadLeft(13, "0"c)
    ls_Record.Insert(47, ls_Field)

    '  insert reserved and unused spaces
    ls_Record.Insert(60, Strings.StrDup(12, " "))

    ls_Record.Length = 72
    Return ls_Record
  End Function

  Private Function Process_MI_S(ByVal au_W2 As clsRpTX_FormW2.W2Type) As Text.StringBuilder
    Dim ls_Record As Text.StringBuilder
    Dim ls_Field As String
    Dim ls_Account As String

    ls_Record = New Text.StringBuilder(Space(72))

    'ID = 'S'
    ls_Record.Insert(0, "S")

    '  UI account (employer code)  and sub-ID
    ls_Account = clsCoState.GetAccountUI("MI").Replace("-", "")
    ls_Account = ls_Account.Replace(" ", "")
    ' Same split as the E record, so the S and E records carry the same employer code and sub-ID.
    If ls_Account.Length >= 7 Then
      ls_Field = ls_Account.Substring(0, 7)
    End If
    ls_Record.Insert(1, ls_Field)
    If ls_Account.Length = 10 Then
      ls_Field = ls_Account.Substring(7, 3)
    Else
      ls_Field = "000"
    End If
    ls_Record.Insert(8, ls_Field)

    '  year
    ls_Record.Insert(11, "2006")

    '  Quarter
    ls_Field = CStr(cGen.Quarter(go_RpController.DateEnd) + 1)
    ls_Record.Insert(15, ls_Field)

    '  SSAN
    ls_Field = au_W2.SSAN.Replace("-", "").Trim
    ' An empty or failing SSAN becomes 9 blanks so the reserved field still starts at 25.
    If ls_Field = "" Or Not SSANCheck(ls_Field) Then
      ls_Record.Insert(16, Strings.StrDup(9, " "))
    Else
      ls_Record.Insert(16, ls_Field)
    End If

    '  insert reserved and unused spaces, but are blanks
    ls_Record.Insert(25, Strings.StrDup(7, " "))

    '  last name
    ls_Field = au_W2.LastName.ToUpper.PadRight(16, " "c)
    ls_Record.Insert(32, ls_Field)

    '  first name
    ls_Field = au_W2.FirstName.ToUpper.PadRight(12, " "c)
    ls_Record.Insert(48, ls_Field)

    '  middle name
    ls_Field = au_W2.MiddleName.ToUpper.PadLeft(1, " "c)
    ls_Record.Insert(60, ls_Field)


    '  wages
    ls_Field = Format(au_W2.UITotalWages, "0.00")
    ' Wages are 10 digits here, compared with 13 on the E record.
    ls_Field = ls_Field.Replace(".", "").PadLeft(10, "0"c)
    ls_Record.Insert(61, ls_Field)

    '  registration code
    If au_W2.Family Then
      ls_Field = "F"
    Else
      ls_Field = " "
    End If
    ls_Record.Insert(71, ls_Field)

    ls_Record.Length = 72
    Return ls_Record
  End Function

  Private Function Process_NC_N() As Text.StringBuilder
    Dim ls_Record As Text.StringBuilder
    Dim ls_Field As String

    ' Each company opens its log section with a blank line and then the company name, so errors
    ' logged later fall under that name. mi_LogIndex is the last slot used, and ReDim Preserve
    ' grows the array by one each time.
    mi_LogIndex += 1
    ReDim Preserve ms_Log(mi_LogIndex)
    ms_Log(mi_LogIndex) = ""
    mi_LogIndex += 1
    ReDim Preserve ms_Log(mi_LogIndex)
    ms_Log(mi_LogIndex) = go_Company.Name

    ls_Record = New Text.StringBuilder(Space(512))

    '  id = n
    ls_Record.Insert(0, "N")

    '  ui account no
    ls_Field = clsCoState.GetAccountUI("NC").Replace("-", "")
    ls_Field = ls_Field.Replace(" ", "")
    ' An account of 7 or more characters is cut to 7; a shorter one is written whole.
    If ls_Field.Length >= 7 Then
      ls_Field = ls_Field.Substring(0, 7)
    End If
    ls_Record.Insert(1, ls_Field)

    ' Quarter
    ls_Field = CStr(cGen.Quarter(go_RpController.DateEnd) + 1)
    ls_Record.Insert(8, ls_Field)

    '  year
    ls_Record.Insert(9, "2006")

    '  total employees month 1
    ls_Field = (CStr(mu_StateData.Month1))
    ls_Field = ls_Field.PadLeft(5, "0"c)
    ls_Record.Insert(13, ls_Field)
    '  total employees month 2
    ls_Field = (CStr(mu_StateData.Month2))
    ls_Field = ls_Field.PadLeft(5, "0"c)
    ls_Record.Insert(18, ls_Field)
    '  total employees month 3
    ls_Field = (CStr(mu_StateData.Month3))
    ls_Field = ls_Field.PadLeft(5, "0"c)
    ls_Record.Insert(23, ls_Field)


    '  total ui wages
    ls_Field = Format(mu_StateData.UISubjectWages, "0.00")
    ls_Field = ls_Field.Replace(".", "")
    ls_Field = ls_Field.PadLeft(11, "0"c)
    ls_Record.Insert(28, ls_Field)

    '  excess wages
    ls_Field = Format(mu_StateData.UIExemptWages, "0.00")
    ls_Field = ls_Field.Replace(".", "")
    ls_Field = ls_Field.PadLeft(11, "0"c)
    ' This field takes UIExemptWages, the same source the GA N record uses for its exempt wages.
    ls_Record.Insert(39, ls_Field)

    '  taxable wages
    ls_Field = Format(mu_StateData.UITaxableWages, "0.00")
    ls_Field = ls_Field.Replace(".", "")
    ls_Field = ls_Field.PadLeft(11, "0"c)
    ls_Record.Insert(50, ls_Field)

    '  submitter no
    ls_Field = go_Program.GetSetting("Mag Media Submitter", "NC Remitter", "999996")
    ls_Record.Insert(61, ls_Field)

    '  final return indicator
    ls_Record.Insert(67, "F")

    ' insert reserved 
    ls_Record.Insert(68, Strings.StrDup(444, " "))

    ' 68 + 444 = 512, so only the starting spaces are cut.
    ls_Record.Length = 512

    Return ls_Record
  End Function

  Private Function Process_NJ_M(ByVal ai_EmCount As Integer) As Text.StringBuilder
    Dim ls_Record As Text.StringBuilder
    Dim ls_Field As String
    Dim lu_Address As cAddress
    Dim li_Quarter As Integer

    ' Same log header as the NC record. The FEIN and authorization checks below add their errors
    ' under it.
    mi_LogIndex += 1
    ReDim Preserve ms_Log(mi_LogIndex)
    ms_Log(mi_LogIndex) = ""
    mi_LogIndex += 1
    ReDim Preserve ms_Log(mi_LogIndex)
    ms_Log(mi_LogIndex) = go_Company.Name

    ls_Record = New Text.StringBuilder(Space(512))

    '  id = m
    ls_Record.Insert(0, "M")

    '  ui account no
    ls_Field = clsCoState.GetAccountUI("NJ").Replace("-", "")
    ls_Field = ls_Field.Replace("/", "")
    ls_Field = ls_Field.Replace(" ", "")
    ' Slashes are removed as well as dashes and spaces before the 12-character cut.
    If ls_Field.Length >= 12 Then
      ls_Field = ls_Field.Substring(0, 12)
    End If
    ls_Record.Insert(1, ls_Field)

    ls_Record.Insert(13, "  ")

    '  company name
    ls_Field = go_Company.Name.ToUpper.PadRight(36, " "c)
    ' PadRight then the cut makes the name exactly 36 characters, positions 15-50. Address and
    ' city follow the same pad-then-cut rule at 35 and 20.
    If ls_Field.Length > 36 Then
      ls_Field = ls_Field.Substring(0, 36)
    End If
    ls_Record.Insert(15, ls_Field)


    '  company address
    lu_Address = go_Company.Address
    ls_Field = lu_Address.Street1.ToUpper & " " & lu_Address.Street2.ToUpper
    ls_Field = ls_Field.PadRight(35, " "c)
    If ls_Field.Length > 35 Then
      ls_Field = ls_Field.Substring(0, 35)
    End If
    ls_Record.Insert(51, ls_Field)

    '  company city
    ls_Field = lu_Address.City.ToUpper.PadRight(20, " "c)
    If ls_Field.Length > 20 Then
      ls_Field = ls_Field.Substring(0, 20)
    End If
    ls_Record.Insert(86, ls_Field)

    '  company state
    ls_Field = lu_Address.State.PadRight(5, " "c)
    ls_Record.Insert(106, ls_Field)

    '  insert 3 spaces
    ls_Record.Insert(108, "   ")

    '  company zip
    ls_Field = lu_Address.PostalCode
    ls_Field = ls_Field.Replace("-", "") 'Address should already be dashless
    ls_Field = ls_Field.PadRight(9, " "c)
    ls_Record.Insert(111, ls_Field)

    '  quarter/year
    li_Quarter = cGen.Quarter(go_RpController.DateEnd) + 1
    ' The quarter digit is followed by the fourth character of go_Program.Year; a Year of "2006"
    ' gives "6".
    ls_Field = CStr(li_Quarter) & go_Program.Year.Substring(3, 1)
    ls_Record.Insert(120, ls_Field)

    '  employee count
    ls_Field = ai_EmCount.ToString
    ls_Field = ls_Field.PadLeft(6, "0"c)
    ls_Record.Insert(122, ls_Field)

    '  total wages
    ls_Field = Format(mu_StateData.GrossWages, "0.00")
    ls_Field = ls_Field.Replace(".", "")
    ls_Field = ls_Field.PadLeft(14, "0"c)
    ls_Record.Insert(128, ls_Field)

    '  company FEIN
    ls_Field = go_Company.GetSetting("Federal", "EIN", "").Replace("-", "")
    ' An invalid FEIN is only logged; the value is still written.
    If Not EINCheck(ls_Field, False) Then
      mi_LogIndex += 1
      ReDim Preserve ms_Log(mi_LogIndex)
      ms_Log(mi_LogIndex) = "  Error: Missing or invalid company FEIN."
    End If
    ls_Record.Insert(142, ls_Field)

    '  submitter (Transmitter) number
    ls_Field = go_Program.GetSetting("Mag Media Submitter", "NJ Magnetic Authorization", "")
    ' The authorization must be exactly 4 characters after trimming, filling 151-154. A wrong
    ' length is logged, but the value is still written.
    If ls_Field.Trim.Length <> 4 Then
      mi_LogIndex += 1
      ReDim Preserve ms_Log(mi_LogIndex)
      ms_Log(mi_LogIndex) = "  Error: Authorization number missing."
    End If
    ls_Record.Insert(151, ls_Field)

    'figure the end of the record postition
    'field was chosen that's why we're left with this dead space
    'it has to be this way or the state program won't work

    ls_Record.Insert(155, (Strings.StrDup(5, " ")))


    ' The buffer starts at 512 but M records are 160 characters; 155 + 5 ends exactly there.
    ls_Record.Length = 160

    Return ls_Record
  End Function

  Private Function Process_NJ_B(ByVal au_W2 As clsRpTX_FormW2.W2Type) As Text.StringBuilder
    Dim ls_Record As Text.StringBuilder
    Dim ls_Field As String

    ls_Record = New Text.StringBuilder(Space(72))

    '  id = b
    ls_Record.Insert(0, "B")

    '  ssan
    ls_Field = au_W2.SSAN.Replace("-", "").Trim
    ' An empty or failing SSAN becomes 9 blanks so the name still starts at 10.
    If ls_Field = "" Or Not SSANCheck(ls_Field) Then
      ls_Record.Insert(1, Strings.StrDup(9, " "))
    Else
      ls_Record.Insert(1, ls_Field)
    End If

    '  name
    ls_Field = au_W2.LastName.ToUpper & " "
    ls_Field &= au_W2.FirstName.ToUpper & " "
    Dim ls_tmp As String = au_W2.MiddleName 'Second initial, not full length name
    If ls_tmp.Length > 0 Then
      ls_tmp = ls_tmp.Substring(0, 1)
    End If
    ls_Field &= ls_tmp
    ' The name is "LAST FIRST M", capped at 30 characters to fit before the wages at 40.
    If ls_Field.Length > 30 Then
      ls_Field = ls_Field.Substring(0, 30)
    End If
    ls_Record.Insert(10, ls_Field)


    '  total wages and sick payments for this employee
    ls_Field = Format(au_W2.UITotalWages, "0.00")
    ls_Field = ls_Field.Replace(".", "").PadLeft(12, "0"c)
    ls_Record.Insert(40, ls_Field)

    '  weeks of leave without wages taken
    ls_Field = au_W2.UIWeeks.ToString
    ' Weeks take two digits: 5 becomes "05".
    ls_Field = ls_Field.PadLeft(2, "0"c)
    ls_Record.Insert(52, ls_Field)

    '  reserved - must be spaces
    ls_Field = Strings.StrDup(6, " ")
    ls_Record.Insert(54, ls_Field)

    ' B records are 60 characters; the rest of the 72 starting spaces are dropped.
    ls_Record.Length = 60

    Return ls_Record
  End Function

  Private Function Process_NY_RU(ByVal ai_RSCount As Integer) As Text.StringBuilder
    Dim ls_Record As Text.StringBuilder
    Dim ls_Field As String

    ls_Record = New Text.StringBuilder(Space(512))

    '  id = "RU"
    ls_Record.Insert(0, "RU")

    '  count of RS + NS records
    ls_Field = CStr(ai_RSCount).PadLeft(7, "0"c)
    ' The count is 7 digits: 12 becomes "0000012".
    ls_Record.Insert(2, ls_Field)

    'reserved field - set to default spaces
    ls_Record.Insert(9, Strings.StrDup(503, " "))

    ls_Record.Length = 512

    Return ls_Record
  End Function

  ''' <summary>
  ''' An ai_5or4 of 5 returns the first five characters, or the whole value if it is shorter. An
  ''' ai_5or4 of 4 returns "" for a 5-character ZIP and the last four characters of a 10-character
  ''' one, so "12345-6789" gives "6789". Any other length comes back unchanged. Any other ai_5or4
  ''' returns Nothing.
  ''' </summary>
  Private Function ZipSplit(ByVal ai_5or4 As Integer, ByVal as_Zip As String) As String
    Select Case ai_5or4
      Case 5
        If as_Zip.Length >= 5 Then
          ZipSplit = as_Zip.Substring(0, 5)
        Else
          ZipSplit = as_Zip
        End If
      Case 4
        If as_Zip.Length = 5 Then
          ZipSplit = ""
        ElseIf as_Zip.Length = 10 Then
          ZipSplit = as_Zip.Substring(6, 4)
        Else
          ZipSplit = as_Zip
        End If
    End Select
  End Function

End Class
