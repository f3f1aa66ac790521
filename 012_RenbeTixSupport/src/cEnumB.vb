''' <summary>
''' The enum types are shared and referenced through the class as cEnumB.&lt;enum&gt;. Every member
''' outside Encoding and NewCoStatus has an explicit value, so those values stay fixed when members
''' are added or moved.
''' </summary>
Public Class cEnumB
  Inherits cEnum

  '--- TERMS, shared.  REMEMBER to "=1" to make where clauses valid...

#Region "Integer Valued Terms (VB 6)"

  ''' <summary>
  ''' Only the first seven members carry numbers of their own, 1 to 7. Every later member names one
  ''' of them, so eAccountPayable = c reads 4, and ePayRoll and Filler both read a, which is 2.
  ''' Stored and compared values are only the number, so eLoan and one are the same choice. In a
  ''' Select Case with a branch for each of two such names, only the first branch is ever entered.
  ''' For a number with several names, Enum.ToString may return any of those names.
  ''' </summary>
  Public Enum AddSuffix As Integer
    Void = 1
    a = 2
    b = 3
    c = 4
    one = 5
    two = 6
    three = 7
    ''' <summary>
    ''' An alias is resolved at compile time from the member it names. Renumbering c to 9 would
    ''' carry eAccountPayable and Pen with it, while a value already stored as 4 would then match no
    ''' member.
    ''' </summary>
    eAccountPayable = c
    eAccountReceivable = Void
    eInterFund = two
    eInventory = b
    eLoan = one
    ePayableProcess = three
    ePayRoll = a
    Filler = a
    Grim = b
    None = Void
    Pen = c
  End Enum

  ''' <summary>
  ''' Members 1 to 7 are the base breakouts. The aliases after Classes reuse those numbers: D, Dp,
  ''' CoDepartment and ppbDepartment are all Department 3. The plural and numbered names carry
  ''' numbers of their own: Departments 12, Detail3 13, EmployeesOrRecipients 17, Job1 to Job3 22 to
  ''' 24, JobCategories 25 and Project_1 to Project_3 31 to 33. So Departments and Department are
  ''' different values, and an equality test for one never matches the other.
  ''' </summary>
  Public Enum Breakout As Integer
    Employee = 1
    Recipient = 2
    Department = 3
    JobCode = 4
    JobClass = 5
    JobCategory = 6
    Classes = 7
    CoDepartment = Department
    CoJobCategory = JobCategory
    CoJobClass = JobClass
    D = Department
    Departments = 12
    Detail3 = 13
    Dp = Department
    EmployeesOrRecipients = 17
    Entity = Recipient
    ''' <summary>
    ''' J1, J2 and J3 follow the order of JobCode 4, JobClass 5 and JobCategory 6. Job1 22 to Job3
    ''' 24 keep the same order among themselves, but as separate values.
    ''' </summary>
    J1 = JobCode
    J2 = JobClass
    J3 = JobCategory
    Job1 = 22
    Job2 = 23
    Job3 = 24
    JobCategories = 25
    JobNumber = JobCode
    ''' <summary>
    ''' PayID and JobNumber also read JobCode 4, so a stored 4 cannot tell JobCode, J1, JobNumber
    ''' and PayID apart.
    ''' </summary>
    PayID = JobCode
    ppbCHJ2 = JobClass
    ppbCHJ3 = JobCategory
    ppbDepartment = Department
    Project_1 = 31
    Project_2 = 32
    Project_3 = 33
  End Enum

  ''' <summary>
  ''' There are four distinct values. Payable is declared as Independant and so reads 4.
  ''' Independant, spelled that way, is the identifier other code must use.
  ''' </summary>
  Public Enum BreakoutFamily As Integer
    Report = 1
    Export = 2
    Group = 3
    Independant = 4
    Payable = Independant
  End Enum

  ''' <summary>
  ''' Values 3 and 5 are not assigned, and Short storage caps values at 32767.
  ''' </summary>
  Public Enum CkBlock As Short  '--- blocks of 4, aligned on 256-boundary
    ''' <summary>
    ''' The base block kinds are Check 1, Stub 2, Message 4, ZStub 6, ZCheck 7, ZAddress 8, Data 9,
    ''' CheckHandwritten 10 and StubHandwritten 11. Every later name either copies one of those or
    ''' takes a number of its own from 15 up: Backup_Standard 15, FederalW_22 24, Journal_Standard
    ''' 25, Personal_Voucher 31, SalesOrder_Standard 36, Statement_365 42, StatementW_22 43,
    ''' Voucher_Compact 50 and Voucher_Standard 51.
    ''' </summary>
    Check = 1
    Stub = 2
    Message = 4
    ZStub = 6
    ZCheck = 7
    ZAddress = 8
    Data = 9
    CheckHandwritten = 10
    StubHandwritten = 11
    ''' <summary>
    ''' LeftBlock, TopBlock01, Payroll_Standard, CentralDecBody and AddrToMemoPrimary all resolve to
    ''' Check 1, so a stored 1 cannot say which of them was meant.
    ''' </summary>
    AddrToMemoPrimary = Check
    AddrToMemoUser = ZAddress
    AmountUS = ZCheck
    Backup_Standard = 15
    CentralDecBody = Check
    CentralDecHand = CheckHandwritten
    CentralDecHead = Stub
    ''' <summary>
    ''' The ZFold names split over the three fold kinds by the block they copy. CheckAddressZFold
    ''' and ZFoldStandard08 are ZAddress 8, CheckBuisZFold and ZFoldStandard07 are ZCheck 7, and
    ''' StubZFold and TopZFoldBlock06 are ZStub 6.
    ''' </summary>
    CheckAddressZFold = ZAddress
    CheckBuisZFold = ZCheck
    Desc = Message
    EchoRight = ZStub
    EchoTop = Stub
    FederalW_22 = 24
    Journal_Standard = 25
    LeftBlock = Check
    Payroll_Standard = Check
    Personal_Bank_Standard = ZCheck
    Personal_Voucher = 31
    Print_Standard = Stub
    Report_Standard = ZStub
    SalesOrder_Standard = 36
    SSTLeftBlock = ZCheck
    SSTMiddleBlock = Message
    SSTRightBlock = ZAddress
    StandardStubX = Stub
    Statement_365 = 42
    StatementW_22 = 43
    ''' <summary>
    ''' StatementW_24 takes Data 9 rather than a number of its own next to StatementW_22 43. It is
    ''' therefore the same value as the setup data block and as CkLayoutBlockType.StdSetupData.
    ''' </summary>
    StatementW_24 = Data
    StubSection = Stub
    StubZFold = ZStub
    TopBlock01 = Check
    TopZFoldBlock06 = ZStub
    Voucher = ZAddress
    Voucher_Compact = 50
    Voucher_Standard = 51
    ''' <summary>
    ''' WageTaxLeftBlock and WageTaxRightblock reuse the handwritten blocks 10 and 11, the same
    ''' values CkLayoutBlockType names HandCk and HandStub.
    ''' </summary>
    WageTaxLeftBlock = CheckHandwritten
    WageTaxRightblock = StubHandwritten
    ZFoldStandard07 = ZCheck
    ZFoldStandard08 = ZAddress
  End Enum

  ''' <summary>
  ''' Values are grouped by element kind in blocks of hundreds, with the SETUP options from 1000 up.
  ''' A new element keeps the grouping by taking a free value in its block. The names the editor,
  ''' the built-in styles, the check printer and the style converter give an element take that
  ''' element's value, as do the block editor's items for the blocks the block picker adds and the
  ''' elements a new setup data block comes with (MULTISSLOT*: SETUP_Payee..SETUP_J1 in the order
  ''' they are added); its items of other block kinds follow the SETUP options.
  ''' </summary>
  Public Enum CkElement As Integer

    '--- Regular checks
    CHECK_CheckNumber = 1
    ''' <summary>
    ''' The regular check block holds CHECK_CheckNumber 1 through CHECK_CheckNumberWithLabel 11 with
    ''' no gaps. That leaves 12 to 99 unused before the MICR block at 100.
    ''' </summary>
    CHECK_AmountInWords = 2
    CHECK_AmountWithDollarSign = 3
    CHECK_AmountWithoutDollarSign = 4
    CHECK_DateOfCheck = 5
    CHECK_Payee = 6
    CHECK_PayeeNameAndAddress = 7
    CHECK_CompanyNameAndAddress = 8
    CHECK_Memo = 9
    CHECK_SignatureBlock = 10
    CHECK_CheckNumberWithLabel = 11
    '--- MICR checks
    CHECKMICR_BankNameAndAddress = 100
    ''' <summary>
    ''' The MICR check elements run 100 to 108, and the MICR line elements below start at 150 inside
    ''' the same hundred. CHECKMICR_DollarSign 153 sits among the Line members.
    ''' </summary>
    CHECKMICR_Dollars = 101
    CHECKMICR_PayTo2Lines = 102
    CHECKMICR_PayTo4Lines = 103
    CHECKMICR_Memo = 104
    CHECKMICR_Date = 105
    CHECKMICR_Amount = 106
    CHECKMICR_CheckNumber = 107
    CHECKMICR_SignatureLine = 108
    '--- MICR Line
    CHECKMICR_Line_PayTo = 150
    CHECKMICR_Line_AmountNumber = 151
    CHECKMICR_Line_AmountScript = 152
    CHECKMICR_DollarSign = 153
    CHECKMICR_Line_Date = 154
    CHECKMICR_Line_Memo = 155

    '--- Stubs
    STUB_CheckNumber = 200
    ''' <summary>
    ''' Plain stub elements take 200 to 212, and the MICR stub elements take 220 to 222 and 250 to
    ''' 253, all inside the 200 block. The STUB and STUBMICR prefixes, not the hundreds, tell the
    ''' two sets apart.
    ''' </summary>
    STUB_Payee = 201
    STUB_SSAN = 202
    STUB_EmNumber = 203
    STUB_Date = 204
    STUB_IncList = 205
    STUB_DedList = 206
    STUB_FedStatus = 207
    STUB_FedExemptions = 208
    STUB_StateStatus = 209
    STUB_StateExemptionsA = 210
    STUB_StateExemptionsB = 211
    STUB_Department = 212
    STUBMICR_CompanyName = 220
    STUBMICR_CompanyNameAndAddress = 221
    STUBMICR_CompanyFEIN = 222
    STUBMICR_Date = 250
    STUBMICR_To = 251
    STUBMICR_Amount = 252
    STUBMICR_Memo = 253

    '--- ZFold
    ZFOLD_CompanyNameAndAddress = 300
    ''' <summary>
    ''' The ZFold block holds only 300 and 301, and the message block below holds only
    ''' MSG_StandardMessage 400.
    ''' </summary>
    ZFOLD_PayeeNameAndAddress = 301

    '--- Messages
    MSG_StandardMessage = 400

    '-----------------------------------------SETUP Options
    SETUP_Payee = 1000  'my.emNumber & Payee.Name.Combine
    SETUP_PayeeNameAndAddress = 1001  'my.emNumber & Payeename.Combine

    '--- Employee Contact
    SETUP_EmNumber = 1002
    ''' <summary>
    ''' The employee contact options run 1002 to 1006 and then 1010 to 1015. 1007 to 1009 and 1016
    ''' to 1019 are not assigned, so the setup options group by tens from 1000.
    ''' </summary>
    SETUP_SSAN = 1003
    SETUP_DateOfBirth = 1004
    SETUP_Sex = 1005
    SETUP_Race = 1006

    SETUP_HomePhone = 1010
    SETUP_SpouseName = 1011
    SETUP_EmergencyPhone = 1012
    SETUP_ContactName = 1013
    SETUP_MobilePhone = 1014
    SETUP_EMailAddress = 1015

    '--- Employee Custom
    SETUP_Custom0 = 1020
    ''' <summary>
    ''' SETUP_Custom0 to SETUP_Custom7 are eight consecutive values, 1020 to 1027. Custom field n,
    ''' for n from 0 to 7, is 1020 + n; field 5 gives 1025, which is SETUP_Custom5.
    ''' </summary>
    SETUP_Custom1 = 1021
    SETUP_Custom2 = 1022
    SETUP_Custom3 = 1023
    SETUP_Custom4 = 1024
    SETUP_Custom5 = 1025
    SETUP_Custom6 = 1026
    SETUP_Custom7 = 1027

    ''' <summary>
    ''' SETUP_Dp and SETUP_J1 to SETUP_J3 are 1030 to 1033. The aliases below tie J1 to the job
    ''' code, J2 to the job class and J3 to the job category, as LabeledPrimaryJobCode,
    ''' LabeledPrimaryJobClass and LabeledPrimaryJobCategory show.
    ''' </summary>
    SETUP_Dp = 1030
    SETUP_J1 = 1031
    SETUP_J2 = 1032
    SETUP_J3 = 1033

    SETUP_JobTitle = 1040
    SETUP_Badge = 1041
    SETUP_DateHired = 1042
    SETUP_DateRehired = 1043
    SETUP_DateEval = 1044
    SETUP_DateRaise = 1045

    SETUP_Frequency = 1050
    SETUP_CkMemo = 1051
    SETUP_RetireAccount = 1060
    SETUP_RetireDateEligible = 1061
    SETUP_RetireDateEnrolled = 1062
    ''' <summary>
    ''' The federal and state tax status options 1070 to 1074 follow the stub elements
    ''' STUB_FedStatus 207 to STUB_StateExemptionsB 211 in the same order, 863 higher. For example,
    ''' 208 + 863 = 1071, which is SETUP_FedExemptions.
    ''' </summary>
    SETUP_FedStatus = 1070
    SETUP_FedExemptions = 1071
    SETUP_StateStatus = 1072
    SETUP_StateExemptionsA = 1073
    SETUP_StateExemptionsB = 1074
    ''' <summary>
    ''' From Account on, the members are alternative names in alphabetical order. Each either points
    ''' at an element above, and so reads that element's number (Account = CHECKMICR_Dollars reads
    ''' 101), or carries a plain number from 1077 up. No element above uses those plain numbers, so
    ''' each one stands for an element of its own.
    ''' </summary>
    Account = CHECKMICR_Dollars
    AdditionalInfo = CHECK_SignatureBlock
    ''' <summary>
    ''' Each plain number in this alphabetical list equals 1074 plus the member's position, counting
    ''' Account as 1. Addr1, third, is 1077, and Name, 273rd, is 1347. A position taken by an alias
    ''' leaves its number unused.
    ''' </summary>
    Addr1 = 1077
    Addr2 = 1078
    AddressIDX = CHECK_PayeeNameAndAddress
    AddressIDX1001 = SETUP_PayeeNameAndAddress
    AddressIDX301 = ZFOLD_PayeeNameAndAddress
    AddrName = CHECK_Payee
    AdviceToLeft = CHECK_AmountInWords
    Amount = CHECK_AmountWithDollarSign
    Amount2 = CHECKMICR_Line_AmountNumber
    AmountAsNumber = CHECK_AmountWithoutDollarSign
    ''' <summary>
    ''' AmountCurrency reads CHECK_CheckNumber 1 and AmountTypeCurrency reads CHECK_DateOfCheck 5. A
    ''' Select Case on the value sends them down those elements' branches.
    ''' </summary>
    AmountCurrency = CHECK_CheckNumber
    AmountInWords = CHECK_AmountInWords
    AmountInWordsLine = CHECKMICR_Line_AmountScript
    AmountLabel = CHECKMICR_Amount
    AmountLeft = CHECK_AmountWithDollarSign
    AmountLine = CHECKMICR_Line_AmountNumber
    AmountLineMicr = CHECKMICR_Memo
    AmountMicr = CHECKMICR_PayTo4Lines
    AmountNoCent = 1095
    AmountNoCurrency = CHECKMICR_Amount
    AmountNoCurrency60 = CHECK_AmountWithDollarSign
    AmountNonNum = CHECK_SignatureBlock
    AmountRt = CHECK_AmountWithoutDollarSign
    AmountTypeCurrency = CHECK_DateOfCheck
    AmountUs = CHECK_AmountWithDollarSign
    AmountWords = CHECK_AmountInWords
    AmountWrd = CHECK_AmountInWords
    BankName = CHECKMICR_BankNameAndAddress
    BankNameAddress = CHECKMICR_BankNameAndAddress
    BkNmAd = CHECKMICR_BankNameAndAddress
    BkNmAd300 = ZFOLD_CompanyNameAndAddress
    BoxSecUS = CHECKMICR_BankNameAndAddress
    Chase = CHECKMICR_BankNameAndAddress
    ''' <summary>
    ''' A name here ending in a three- or four-digit number ends in the value of the element it
    ''' copies. BkNmAd300 is ZFOLD_CompanyNameAndAddress 300, CkNumChNo200 is STUB_CheckNumber 200,
    ''' Date250 is STUBMICR_Date 250 and MiscFedExem207 is STUB_FedStatus 207.
    ''' </summary>
    ChDateCkNoDt204 = STUB_Date
    ChDateText = CHECK_DateOfCheck
    CheckNo = CHECKMICR_CheckNumber
    CheckNumber = CHECK_CheckNumber
    CheckNumberLabeled = CHECK_CheckNumberWithLabel
    CheckSerialNumber = CHECK_CheckNumberWithLabel
    CkNoLbl = CHECK_CheckNumber
    CkNoLblChNo107 = CHECKMICR_CheckNumber
    CkNoText = CHECK_CheckNumberWithLabel
    CkNumChNo200 = STUB_CheckNumber
    Class_ = CHECKMICR_PayTo4Lines
    CmRcFederalEIN222 = STUBMICR_CompanyFEIN
    ''' <summary>
    ''' The COD group is one unbroken run of eighteen plain numbers, 1122 to 1139. These elements
    ''' are distinct from each other and from every setup option.
    ''' </summary>
    CODACCOUNTNO = 1122
    CODACCOUNTNOLABEL = 1123
    CODAMOUNT = 1124
    CODAMOUNTLABEL = 1125
    CODBANKTRANSIT = 1126
    CODCENTSCODE = 1127
    CODCHECKDATE = 1128
    CODCHECKDATELABEL = 1129
    CODCHECKNO = 1130
    CODCLIENT = 1131
    CODCLIENTLABEL = 1132
    CODDISCOUNT = 1133
    CODDOLLARSCODE = 1134
    CODGROSSAMOUNT = 1135
    CODINVOICENO = 1136
    CODNETAMOUNT = 1137
    CODPAYTO = 1138
    CODVOID = 1139
    CoFEIN = STUBMICR_CompanyFEIN
    CoName = STUBMICR_CompanyName
    CoNameAddress = CHECK_CompanyNameAndAddress
    CoNm220 = STUBMICR_CompanyName
    CoNmAd = CHECK_CompanyNameAndAddress
    CoNmAd221 = STUBMICR_CompanyNameAndAddress
    ''' <summary>
    ''' The CustomLabelText names carry their target's value in the name: CustomLabelText1020 =
    ''' SETUP_Custom0 = 1020, through CustomLabelText1027 = SETUP_Custom7.
    ''' </summary>
    CustomLabelText1020 = SETUP_Custom0
    CustomLabelText1021 = SETUP_Custom1
    CustomLabelText1022 = SETUP_Custom2
    CustomLabelText1023 = SETUP_Custom3
    CustomLabelText1024 = SETUP_Custom4
    CustomLabelText1025 = SETUP_Custom5
    CustomLabelText1026 = SETUP_Custom6
    CustomLabelText1027 = SETUP_Custom7
    [Date] = CHECK_DateOfCheck
    Date2 = CHECKMICR_Line_Date
    Date250 = STUBMICR_Date
    Date_ = CHECKMICR_Date
    Dated = CHECK_DateOfCheck
    DateLabel = CHECKMICR_Date
    DateLblChNo105 = CHECKMICR_Date
    DateLine = CHECKMICR_Line_Date
    DedSectionBox = STUB_DedList
    DeductionCode = CHECKMICR_DollarSign
    Department = STUB_Department
    DepartmentID = CHECKMICR_Line_AmountScript
    DeptJobCodeCat1030 = SETUP_Dp
    DeptJobCodeCat1031 = SETUP_J1
    DeptJobCodeCat1032 = SETUP_J2
    DeptJobCodeCat1033 = SETUP_J3
    Dollars = CHECKMICR_Dollars
    DollarSign = CHECKMICR_DollarSign
    DollarSignLbl = CHECKMICR_DollarSign
    DollarsLblChNo101 = CHECKMICR_Dollars
    EarningCode = CHECKMICR_Line_Memo
    EchAddr1 = ZFOLD_CompanyNameAndAddress
    EchAddr2 = ZFOLD_PayeeNameAndAddress
    EchBoxCur = STUB_EmNumber
    EchBoxNum = STUB_SSAN
    EchCur = STUB_IncList
    EchLogo = STUB_Payee
    EchNum = STUB_Date
    EchTtl = STUB_DedList
    ''' <summary>
    ''' Each ElementLabel name copies a setup option, so ElementLabelEmpNo reads SETUP_EmNumber
    ''' 1002. The Labeled names further down copy the same options, so LabeledEmployeeNumber gives
    ''' that number too.
    ''' </summary>
    ElementLabelBD = SETUP_DateOfBirth
    ElementLabelContact = SETUP_ContactName
    ElementLabelDEV = SETUP_DateEval
    ElementLabelDH = SETUP_DateHired
    ElementLabelDLR = SETUP_DateRaise
    ElementLabelDRH = SETUP_DateRehired
    ElementLabelEMail = SETUP_EMailAddress
    ElementLabelEmpNo = SETUP_EmNumber
    ElementLabelEPhone = SETUP_EmergencyPhone
    ElementLabelFrequency = SETUP_Frequency
    ElementLabelHomePhone = SETUP_HomePhone
    ElementLabelMemo = SETUP_CkMemo
    ElementLabelMobilePh = SETUP_MobilePhone
    ElementLabelRace = SETUP_Race
    ElementLabelSex = SETUP_Sex
    ElementLabelSpouse = SETUP_SpouseName
    ElementLabelSSAN = SETUP_SSAN
    EmIdCmTxNm203 = STUB_EmNumber
    EmployeeAddress = CHECK_PayeeNameAndAddress
    EmployeeName = CHECK_Payee
    EmployeeNameW60 = CHECKMICR_Date
    EmployeeNumber = STUB_EmNumber
    EmployerAcctNo = CHECKMICR_BankNameAndAddress
    EmployerCityStateZp = CHECKMICR_SignatureLine
    EmployerDate = CHECK_CompanyNameAndAddress
    EmployerName = CHECK_Memo
    ''' <summary>
    ''' The Federal group takes plain numbers 1209 to 1224, except FederalExemptions and
    ''' FederalStatus, which copy the stub elements 208 and 207. As a result, 1218 and 1222, the
    ''' numbers their positions would have given, are not used.
    ''' </summary>
    FederalBegDate = 1209
    FederalBegNumeric = 1210
    FederalBegString = 1211
    FederalBiPfinBox = 1212
    FederalDayNumeric = 1213
    FederalDayString = 1214
    FederalEndDate = 1215
    FederalEndNumeric = 1216
    FederalEndString = 1217
    FederalExemptions = STUB_FedExemptions
    FederalMonthNumeric = 1219
    FederalMonthString = 1220
    FederalOptional = 1221
    FederalStatus = STUB_FedStatus
    FederalYearNumeric = 1223
    FederalYearString = 1224
    FinAcctNum = 1225
    Form = CHECKMICR_PayTo2Lines
    IfString = CHECK_CheckNumber
    IncomeLeaveCompensationList = STUB_IncList
    InfoPayee = SETUP_Payee
    InfoPayeeNameAddress = SETUP_PayeeNameAndAddress
    ''' <summary>
    ''' JournalAccount 1231 to JournalTransType 1237 are seven consecutive plain numbers, so each
    ''' journal element is its own value.
    ''' </summary>
    JournalAccount = 1231
    JournalAmount = 1232
    JournalChangeName = 1233
    JournalDate = 1234
    JournalMemo = 1235
    JournalName = 1236
    JournalTransType = 1237
    LabelAmount252 = STUBMICR_Amount
    LabeledBadgeNumber = SETUP_Badge
    LabeledContactName = SETUP_ContactName
    LabeledCustomField1 = SETUP_Custom0
    LabeledCustomField2 = SETUP_Custom1
    LabeledCustomField3 = SETUP_Custom2
    LabeledCustomField4 = SETUP_Custom3
    LabeledCustomField5 = SETUP_Custom4
    LabeledCustomField6 = SETUP_Custom5
    LabeledCustomField7 = SETUP_Custom6
    LabeledCustomField8 = SETUP_Custom7
    LabeledDateEvaluation = SETUP_DateEval
    LabeledDateHired = SETUP_DateHired
    LabeledDateLastRaise = SETUP_DateRaise
    LabeledDateRehired = SETUP_DateRehired
    LabeledDepartment = SETUP_Dp
    LabeledDOB = SETUP_DateOfBirth
    LabeledEmailAddress = SETUP_EMailAddress
    LabeledEmergencyPhone = SETUP_EmergencyPhone
    LabeledEmployeeNumber = SETUP_EmNumber
    LabeledFedExemptions = SETUP_FedExemptions
    LabeledFedStatus = SETUP_FedStatus
    LabeledFrequency = SETUP_Frequency
    LabeledHomePhone = SETUP_HomePhone
    LabeledJobTitle = SETUP_JobTitle
    LabeledMemo = SETUP_CkMemo
    LabeledMobilePhone = SETUP_MobilePhone
    LabeledPrimaryJobCategory = SETUP_J3
    LabeledPrimaryJobClass = SETUP_J2
    LabeledPrimaryJobCode = SETUP_J1
    LabeledRace = SETUP_Race
    LabeledRAEligibilityDate = SETUP_RetireDateEligible
    LabeledRAEnrollmentDate = SETUP_RetireDateEnrolled
    LabeledRANumber = SETUP_RetireAccount
    LabeledSex = SETUP_Sex
    LabeledSpouse = SETUP_SpouseName
    LabeledSSAN = SETUP_SSAN
    LabeledStateAllowances = SETUP_StateExemptionsB
    LabeledStateExemptions = SETUP_StateExemptionsA
    LabeledStateStatus = SETUP_StateStatus
    LabelMemo253 = STUBMICR_Memo
    LabelTo251 = STUBMICR_To
    LegalName = CHECKMICR_Memo
    ''' <summary>
    ''' The LINE names copy stub elements, for example LINERIGHT reads STUB_CheckNumber 200 and
    ''' LINEMICR reads STUBMICR_CompanyNameAndAddress 221. Code testing for a stub element by number
    ''' also matches these names.
    ''' </summary>
    LINEBOTTOMLEFT = STUB_IncList
    LINEBOTTOMRIGHT = STUB_DedList
    LINEMICR = STUBMICR_CompanyNameAndAddress
    LINERIGHT = STUB_CheckNumber
    LINEVERTLEFT = STUB_Payee
    LINEVERTPERF = STUB_SSAN
    LINEVERTRIGHT = STUB_Date
    LINEVERTTEAR = STUB_EmNumber
    Logo = CHECKMICR_PayTo4Lines
    MailerCoNameAddress = ZFOLD_CompanyNameAndAddress
    MailerPayeeNameAddress = ZFOLD_PayeeNameAndAddress
    Memo = CHECK_Memo
    Memo5 = CHECKMICR_Memo
    MemoLabel = CHECKMICR_Memo
    MemoLblChNo104 = CHECKMICR_Memo
    MemoLine = CHECKMICR_Line_Memo
    MemoText = CHECK_Memo
    MESSAGE = MSG_StandardMessage
    MessageBox = MSG_StandardMessage
    MessageSection = MSG_StandardMessage
    MICRLarge = CHECKMICR_Line_PayTo
    MICRMed = CHECKMICR_Line_Memo
    MICRSigLines = CHECKMICR_SignatureLine
    MICRSmall = CHECKMICR_Line_Date
    MICRXLarge = CHECKMICR_Line_AmountNumber
    MICRXXLarge = CHECKMICR_Line_AmountScript
    MisBadge1041 = SETUP_Badge
    MiscFedExem207 = STUB_FedStatus
    MiscJobTitle212 = STUB_Department
    MiscSSANCmRc202 = STUB_SSAN
    MiscStateExem210 = STUB_StateExemptionsA
    MiscStateExem211 = STUB_StateExemptionsB
    MiscStateStatus209 = STUB_StateStatus
    MisEligible1061 = SETUP_RetireDateEligible
    MisEnrolled1062 = SETUP_RetireDateEnrolled
    MisFedEx1071 = SETUP_FedExemptions
    MisFedStatus1070 = SETUP_FedStatus
    MiskFedExem208 = STUB_FedExemptions
    MisRetAcct1060 = SETUP_RetireAccount
    MisStateEx1073 = SETUP_StateExemptionsA
    MisStateEx1074 = SETUP_StateExemptionsB
    MisStateStatus1072 = SETUP_StateStatus
    MultCur = CHECK_CheckNumberWithLabel
    MULTISSLOT1 = SETUP_Payee
    MULTISSLOT10 = SETUP_EmergencyPhone
    MULTISSLOT11 = SETUP_ContactName
    MULTISSLOT11ZFOLD = SETUP_EMailAddress
    MULTISSLOT12 = SETUP_MobilePhone
    MULTISSLOT13 = SETUP_Custom0
    MULTISSLOT14 = SETUP_Custom1
    MULTISSLOT15 = SETUP_Custom2
    MULTISSLOT16 = SETUP_Custom3
    MULTISSLOT17 = SETUP_Custom4
    MULTISSLOT18 = SETUP_Custom5
    MULTISSLOT2 = SETUP_PayeeNameAndAddress
    MULTISSLOT21 = SETUP_Custom6
    MULTISSLOT22 = SETUP_Custom7
    MULTISSLOT23 = SETUP_Dp
    MULTISSLOT24 = SETUP_J1
    MULTISSLOT3 = SETUP_EmNumber
    MULTISSLOT4 = SETUP_SSAN
    MULTISSLOT5 = SETUP_DateOfBirth
    MULTISSLOT6 = SETUP_Sex
    MULTISSLOT7 = SETUP_Race
    MULTISSLOT8 = SETUP_HomePhone
    MULTISSLOT9 = SETUP_SpouseName
    ''' <summary>
    ''' Name is a plain 1347, while EmployeeName reads CHECK_Payee 6, so the two compare unequal.
    ''' </summary>
    Name = 1347
    NameSSANCmRc201 = STUB_Payee
    Offer = CHECK_PayeeNameAndAddress
    PaidTo = CHECKMICR_PayTo2Lines
    Payee = CHECK_Payee
    Payee2 = CHECKMICR_Line_PayTo
    PayeeNameAddress = CHECK_PayeeNameAndAddress
    Payer = CHECK_CompanyNameAndAddress
    PayToLine = CHECKMICR_Line_PayTo
    PaytoText = CHECK_Payee
    PaytoText1000 = SETUP_Payee
    PayToTheOrderOf2Lines = CHECKMICR_PayTo2Lines
    PayToTheOrderOf4Lines = CHECKMICR_PayTo4Lines
    PayToTheOrdLblChNo102 = CHECKMICR_PayTo2Lines
    PayToTheOrdLblChNo103 = CHECKMICR_PayTo4Lines
    PrintAcct = STUBMICR_CompanyNameAndAddress
    PrintAmount = STUB_SSAN
    PrintAnyDate = STUB_IncList
    PrintAsterisk1 = STUB_FedStatus
    PrintAsterisk4 = STUB_FedExemptions
    PrintBiPfinBoxFromMargin = STUB_Department
    PrintBiPfinOfficeBoxFromMargin = 1368
    PrintBoxFromLeft = STUB_StateExemptionsA
    PrintBoxFromMargin = STUB_StateExemptionsB
    PrintCheckNo = STUBMICR_CompanyFEIN
    PrintLine = STUB_StateStatus
    PrintMemo = STUB_Payee
    PrintNumericDate = STUB_EmNumber
    PrintRT1 = STUBMICR_CompanyName
    PrintStringDate = STUB_Date
    PrintText = STUB_CheckNumber
    PrintX = STUB_DedList
    PyCtJobTitle1040 = SETUP_JobTitle
    REAmount = STUBMICR_Amount
    REDate = STUBMICR_Date
    REMemo = STUBMICR_Memo
    REPayee = STUBMICR_To
    ''' <summary>
    ''' SalesCustomerID 1384 to SalesTotal 1392 are nine consecutive plain numbers.
    ''' </summary>
    SalesCustomerID = 1384
    SalesDate = 1385
    SalesDescription = 1386
    SalesDueDate = 1387
    SalesItem = 1388
    SalesNumber = 1389
    SalesPrice = 1390
    SalesQty = 1391
    SalesTotal = 1392
    Serial = CHECKMICR_CheckNumber
    Signature = CHECK_SignatureBlock
    SignatureLine = CHECKMICR_SignatureLine
    SpelledAmount = CHECK_AmountInWords
    SSAN = STUB_SSAN
    StateAllowances = STUB_StateExemptionsB
    StateExemptions = STUB_StateExemptionsA
    ''' <summary>
    ''' The Statement names reuse setup option numbers instead of taking plain ones; the exception
    ''' is StatementBiPfinBox 1405. For example, StatementBegNumeric reads 1000, which is also
    ''' SETUP_Payee and MULTISSLOT1.
    ''' </summary>
    StatementAsterisk1 = SETUP_Dp
    StatementAsterisk4 = SETUP_J1
    StatementBegDate = SETUP_EmNumber
    StatementBegNumeric = SETUP_Payee
    StatementBegString = SETUP_PayeeNameAndAddress
    StatementBiPfinBox = 1405
    StatementDayNumeric = SETUP_SpouseName
    StatementDayString = SETUP_MobilePhone
    StatementEndDate = SETUP_Sex
    StatementEndNumeric = SETUP_SSAN
    StatementEndString = SETUP_DateOfBirth
    StatementLine = SETUP_Custom7
    StatementMonthNumeric = SETUP_HomePhone
    StatementMonthString = SETUP_ContactName
    StatementOptional = SETUP_EMailAddress
    StatementOther = SETUP_Custom5
    StatementPTax = SETUP_Custom0
    StatementQTaxCalendar = SETUP_Custom1
    StatementQTaxFiscal = SETUP_Custom2
    StatementWC = SETUP_Custom6
    StatementYearNumeric = SETUP_Race
    StatementYearString = SETUP_EmergencyPhone
    StatementYTaxCalendar = SETUP_Custom3
    StatementYTaxFiscal = SETUP_Custom4
    StateStatus = STUB_StateStatus
    StubCheckNo = STUB_CheckNumber
    StubCoNameAddress = STUBMICR_CompanyNameAndAddress
    StubDate = STUB_Date
    StubPayee = STUB_Payee
    TaxDeductionSummaryList = STUB_DedList
    TaxSectionBox = STUB_IncList
    TopPrfEch = STUB_CheckNumber
    TopStubLine = STUBMICR_CompanyNameAndAddress
    Transaction = CHECKMICR_SignatureLine
    Transit = CHECKMICR_Amount
    TransitLong = CHECKMICR_Date
    ''' <summary>
    ''' The Voucher group is the longest plain run in the list, VoucherAccount 1436 to
    ''' VoucherSetNoMICR 1456. It has twenty-one members and no alias among them.
    ''' </summary>
    VoucherAccount = 1436
    VoucherAmountNumeric = 1437
    VoucherBankName = 1438
    VoucherBatchNoMICR = 1439
    VoucherBegDate = 1440
    VoucherBegNumeric = 1441
    VoucherBegString = 1442
    VoucherCheckNoMICR = 1443
    VoucherCompactCheckNoNumeric = 1444
    VoucherCompactCheckNoString = 1445
    VoucherEndDate = 1446
    VoucherEndNumeric = 1447
    VoucherEndString = 1448
    VoucherMemo = 1449
    VoucherPayee = 1450
    VoucherPayor = 1451
    VoucherRT1MICR = 1452
    VoucherRT2MICR = 1453
    VoucherRT3MICR = 1454
    VoucherRT4MICR = 1455
    VoucherSetNoMICR = 1456
    ''' <summary>
    ''' The Z names close the list by copying stub and ZFold elements, such as ZTopCenter STUB_Payee
    ''' 201 and ZUpLeftHidden ZFOLD_CompanyNameAndAddress 300.
    ''' </summary>
    ZBtmCenterBr = STUB_EmNumber
    ZBtmCentertr = STUB_SSAN
    ZBtmDark = STUB_DedList
    ZBtmLeft = STUB_IncList
    ZLoRightHidden = ZFOLD_PayeeNameAndAddress
    ZTopCenter = STUB_Payee
    ZTopRight = STUB_Date
    ZUpLeftHidden = ZFOLD_CompanyNameAndAddress

  End Enum

  ''' <summary>
  ''' Payroll 1 to Blank 7 are the base families. Bill 11, Invoice 21, LaserBlank 22 and RC 36 carry
  ''' plain numbers, each equal to the member's position counting Payroll as 1. Every other name
  ''' copies a base family, so EFTPS, PyTaxDeposit, CoDpoTax and PMT_38 all read Deposit 3.
  ''' </summary>
  Public Enum CkFamily As Integer
    Payroll = 1
    Form1099 = 2
    Deposit = 3
    Payment = 4
    MICRAlignment = 5
    Test = 6
    Blank = 7
    _1099 = Form1099
    AccountsPayable = Deposit
    AccountsPayableManual = Payment
    Bill = 11
    ''' <summary>
    ''' Form1099 2 has the most second names here: _1099, CkPA, Contractor, P1099, PA, Pay and
    ''' Payables. AccountsPayable and Payable read Deposit 3 instead.
    ''' </summary>
    CkPA = Form1099
    CkPM1 = Deposit
    CkPM2 = Payment
    CkPY = Payroll
    CoDpoDed = Payment
    CoDpoTax = Deposit
    Contractor = Form1099
    Deposits = Deposit
    Disbursement = Payment
    Invoice = 21
    LaserBlank = 22
    P1099 = Form1099
    PA = Form1099
    Pay = Form1099
    Payable = Deposit
    Payables = Form1099
    Payments = Payment
    Pmt = Payment
    PMT_38 = Deposit
    PMT_Refund = Payment
    PY = Payroll
    PyDeductDeposit = Payment
    PyRoll = Payroll
    PyTaxDeposit = Deposit
    RC = 36
    EFTPS = Deposit
  End Enum

  Public Enum CkStyleAnchor As Integer
    '---Custom is equal 0 and Solvino Item that was Int Not Null with default of 0
    '---Custom allows user defined independent items and anchors.
    Custom = 0
    ''' <summary>
    ''' The numbered styles run 1 to 10, each _1Stub variant one above its parent: No876 1 and
    ''' No876_1Stub 2, No877 3 and No877_1Stub 4.
    ''' </summary>
    No876 = 1
    No876_1Stub = 2
    No877 = 3
    No877_1Stub = 4
    No878_MICR = 5
    No879_MICR = 6
    No880_ZFold = 7
    PDS_MICR = 8
    PDS_Standard = 9
    StubOnly = 10
    ''' <summary>
    ''' The short names copy numbered styles, for example X reads No876 1 and Z reads No879_MICR 6.
    ''' No alias reads 0, so Custom has no second name.
    ''' </summary>
    PDS = PDS_Standard
    PDSMicr = PDS_MICR
    Stub = StubOnly
    W = No877
    WS = No878_MICR
    X = No876
    Y = No877_1Stub
    Z = No879_MICR
    ZS = No880_ZFold
  End Enum

  ''' <summary>
  ''' The message and date options take 1 to 5 and the company and global choices 100 to 106. There
  ''' are no aliases, so each name is its own value and a zero-initialized CoOpt matches none.
  ''' </summary>
  Public Enum CoOpt As Integer
    Msg = 1
    MsgDate = 2
    MsgNum = 3
    MsgNumDate = 4
    NumDate = 5
    UseGlobal = 100
    UseCompany = 101
    NoInvNum = 102
    GlobalSelect = 103
    Niche = 104
    Number = 105
    Yes = 106
  End Enum

  ''' <summary>
  ''' A CoType field that is never set holds 0, so it reads as Regular.
  ''' </summary>
  Public Enum CoType As Integer
    Regular = 0 'Zero is the key, so avoid None and start with Regular
    Agricultural = 1
    Household = 2
    Annual = 3
    ''' <summary>
    ''' The form-number names pair with the base kinds: Type941 reads Regular 0, Type943 reads
    ''' Agricultural 1 and Type944 reads Annual 3, the same value as Agent. Household 2 has only
    ''' ScheduleH as a second name.
    ''' </summary>
    Agent = Annual
    Company = Regular
    Farm = Agricultural
    ScheduleH = Household
    Type941 = Regular
    Type943 = Agricultural
    Type944 = Annual
  End Enum

  ''' <summary>
  ''' There are only two values. Current and CurrentCompany read One 1, and Multiple reads Many 2; 0
  ''' is no member.
  ''' </summary>
  Public Enum DDCoOption As Integer
    One = 1
    Many = 2
    Current = One
    CurrentCompany = One
    Multiple = Many
  End Enum

  ''' <summary>
  ''' Byte storage keeps values within 0 to 255. The Use options 4 to 6 list the same three
  ''' identifiers as EIN 1, DUNS 2 and Assigned 3 in reverse order, but as separate numbers. Code
  ''' that must treat EIN and UseEIN_TIN alike therefore has to test for both.
  ''' </summary>
  Public Enum DDCompanyIdOption As Byte
    EIN = 1
    DUNS = 2
    Assigned = 3
    UseAssigned = 4
    UseDUNS = 5
    UseEIN_TIN = 6
  End Enum

  ''' <summary>
  ''' Byte storage; there is no 0 member, so a field that was never set matches neither Intercept
  ''' nor ExtendedName.
  ''' </summary>
  Public Enum DDDiscretionaryField As Byte
    Intercept = 1
    ExtendedName = 2
  End Enum

  ''' <summary>
  ''' The e_ options 6 to 10 repeat the plain options 1 to 5 in the same order, five higher;
  ''' e_Right9 10 pairs with FEIN_Right9 5. NoValue is 11 rather than 0, so a zero-initialized Byte
  ''' matches no member.
  ''' </summary>
  Public Enum DDOriginatorOption As Byte
    ACH = 1
    FEIN_LeftSpace = 2
    FEIN_Right1 = 3
    FEIN_RightSpace = 4
    FEIN_Right9 = 5
    e_ACH = 6
    e_FEIN_LeftSpace = 7
    e_FEIN_Right1 = 8
    e_FEIN_RightSpace = 9
    e_Right9 = 10
    NoValue = 11
    ''' <summary>
    ''' The Originator names all point at the e_ set. OriginatorACH reads e_ACH 6, not ACH 1, and
    ''' OriginatorFEINWithLeadingNine reads e_Right9 10.
    ''' </summary>
    OriginatorACH = e_ACH
    OriginatorACHWithPrefix = e_FEIN_LeftSpace
    OriginatorFEINWithLeadingNine = e_Right9
    OriginatorFEINWithLeadingOne = e_FEIN_Right1
    OriginatorFEINWithLeadingSpace = e_FEIN_RightSpace
  End Enum

  ''' <summary>
  ''' Unknown is 0, so an unset source reads as Unknown.
  ''' </summary>
  Public Enum DataSource As Integer
    Unknown = 0
    Solvino = 1
    Nemesis = 2
    ''' <summary>
    ''' Database 3 has no second name, while Unknown, Solvino and Nemesis each have one or more.
    ''' </summary>
    Database = 3
    NoSource = Unknown
    ' The setup program stores a source under these names and compares it under the ones above.
    SrcNemesis = Nemesis
    SrcSolvino = Solvino
  End Enum

  ''' <summary>
  ''' Both 3 equals Credit 1 Or Debit 2, so a test with And against Credit or Debit also matches
  ''' Both.
  ''' </summary>
  Public Enum DebitOrCredit As Integer
    Neither = 0
    Credit = 1
    Debit = 2
    Both = 3
    ''' <summary>
    ''' Total 4 shares no bit with Credit 1 or Debit 2. Both 4 And Credit and 4 And Debit are 0, so
    ''' an And test treats Total like Neither.
    ''' </summary>
    Total = 4
  End Enum

  ''' <summary>
  ''' Values are powers of two, so options combine with Or and are tested with And. 32 is not
  ''' assigned.
  ''' </summary>
  Public Enum DedModCodeC As Integer
    ''' <summary>
    ''' Unrestricted 1 through ModifyCoRate 64 each hold a single bit. For example, ModifyDpo Or
    ''' ModifyCalculation gives 20, and 20 And ModifyW2Other gives 0.
    ''' </summary>
    Unrestricted = 1
    NoModification = 2
    ModifyDpo = 4
    ModifyW2Other = 8
    ModifyCalculation = 16
    ModifyCoRate = 64
    ''' <summary>
    ''' From AddAsIfTaxYes on, members are numbered 65 to 77 one after another, and each sets bit 64
    ''' along with lower bits. So 65 tests true with And against both ModifyCoRate and Unrestricted,
    ''' and 65 is also what Unrestricted Or ModifyCoRate produces.
    ''' </summary>
    AddAsIfTaxYes = 65
    Allowed = 66
    Allowed2 = 67
    Both = 68
    Equal = 69
    FlagIfNoWageOrVacation = 70
    FlagTaxable = 71
    Local_OR_County = 72
    LocalTax = 73
    States = 74
    States_Special = 75
    UseNoCalcSetupAmnt = 76
    WA_IndustrialIns = 77

  End Enum

  ''' <summary>
  ''' Values are powers of two from 1 to 8, so options combine with Or and are tested with And.
  ''' </summary>
  Public Enum DedModCodeE As Integer
    Unrestricted = 1
    NoModification = 2
    ModifyRate = 4
    ModifyCoRate = 8
    ''' <summary>
    ''' Allowed 9 to Workbook_Only 17 are numbered one after another, not as single bits. Allowed 9
    ''' is the same number as Unrestricted 1 Or ModifyCoRate 8, and Taxable 16 sets bit 16 alone.
    ''' </summary>
    Allowed = 9
    Always = 10
    Field_Only = 11
    NotTaxable = 12
    [Protected] = 13
    ReduceEtpPreview = 14
    SkipCk = 15
    Taxable = 16
    Workbook_Only = 17
  End Enum

  '--- common dedPatternType levels, not necessarily equal to pyfactor.
  Public Enum DedPatternType As Integer
    ''' <summary>
    ''' None is 0, followed by one bit per pattern from Federal 1 up to StateNJAux 131072, the
    ''' eighteenth bit. Patterns combine with Or, and a value with no bits set reads as None or
    ''' NoType. The largest value, 131094, fits easily in Integer.
    ''' </summary>
    None = 0
    Federal = 1
    FedOtherC = 2
    FedOtherE = 4
    FedAux = 8
    State = 16
    StateTaxExemptC = 32
    StateTaxExemptE = 64
    StateTaxNotExemptC = 128
    StateTaxNotExemptE = 256
    StateAux = 512
    LocalTax = 1024
    ForeignTax = 2048
    DeductionE = 4096
    DeductionC = 8192
    StateNoCafe = 16384
    StateNoRetire = 32768
    StateNJ = 65536
    StateNJAux = 131072
    Alternative_005 = StateNJ
    Alternative_006 = StateNJAux
    ''' <summary>
    ''' Anchor and the other plain numbers from 131075 to 131094 equal 131072 plus the member's
    ''' position counting Alternative_005 as 1. Each sets several bits at once: Anchor 131075 is
    ''' StateNJAux Or FedOtherC Or Federal, so an And test for Federal also matches it.
    ''' </summary>
    Anchor = 131075
    Base = 131076
    ''' <summary>
    ''' The lettered names copy single bits: C_004 is State 16, E_005 is StateTaxExemptC 32, G_007
    ''' is StateTaxNotExemptC 128 and K_009 is StateAux 512. Fica_Company and Fica_Employee are
    ''' FedOtherC 2 and FedOtherE 4.
    ''' </summary>
    C_004 = State
    COMPANY_PAID_PREMIUM = 131078
    E_005 = StateTaxExemptC
    Fica_Company = FedOtherC
    Fica_Employee = FedOtherE
    G_007 = StateTaxNotExemptC
    Gross = 131083
    K_009 = StateAux
    MONADIC = 131085
    NoType = None
    PAY_FIRST_0 = 131087
    RetirementMatch = 131088
    Standard = 131089
    StateDefined = 131090
    Tax_Federal = Federal
    Tax_FixedRate = FedAux
    tpx_Local = 131093
    tpx_State = 131094
  End Enum

  ''' <summary>
  ''' These are Byte values 0 to 30 with no aliases. Never is 0, so a zero-initialized status reads
  ''' as Never. None is 16, so a test against None does not catch an unset value.
  ''' </summary>
  Public Enum EditStatus As Byte
    Never = 0
    Possible = 1
    Always = 2
    Active = 3
    Add_New = 4
    Calculated = 5
    DisallowCell = 6
    Edit = 7
    Editable = 8
    EditAlways = 9
    Editing = 10
    Enterable = 11
    ForceCell = 12
    Immutable = 13
    Inactive = 14
    NoEdit = 15
    None = 16
    NonEditable = 17
    Normal = 18
    NotAllowed = 19
    NotEditable = 20
    NotEmpty = 21
    NumericNegativeAllowed = 22
    Off = 23
    [Optional] = 24
    [ReadOnly] = 25
    Text = 26
    TimeEditable = 27
    UnEnterable = 28
    Update = 29
    ViewOnly = 30
  End Enum

  ''' <summary>
  ''' There are two base values, Employee 1 and Recipient 2, and every other name copies one of them
  ''' except EmLabor. EmLabor is a plain 11, so a test for Employee or Recipient alone does not
  ''' match it.
  ''' </summary>
  Public Enum EmRc As Integer
    Employee = 1
    Recipient = 2
    Accounts = Recipient
    cCustom = Recipient
    Custom_Tab_Item = Recipient
    CustomComment = Recipient
    CustomField = Recipient
    E = Employee
    EM = Employee
    EmLabor = 11
    eRc = Recipient
    lCustomCust = Employee
    lCustomIrs = Recipient
    Master = Employee
    Payroll = Employee
    RC = Recipient
    Reconciliation = Recipient
    TaxForms = Recipient
  End Enum

  ''' <summary>
  ''' Anonymous and None are both 0. A stored 0, which is also what an unset field holds, cannot say
  ''' which of the two was chosen.
  ''' </summary>
  Public Enum EmailAuthentication As Integer
    None = 0
    Basic = 1
    NTLM = 2
    Anonymous = 0
  End Enum

  ''' <summary>
  ''' None is 0, so an unset limit reads as None rather than as any cap.
  ''' </summary>
  Public Enum EmployeeLimit As Integer
    None = 0
    Max50 = 1
    Max100 = 2
    Max250 = 3
    Max500 = 4
    Unlimited = 5
    ''' <summary>
    ''' Fifty and One_Hundred repeat Max50 1 and Max100 2 as plain numbers, so renumbering Max50
    ''' would leave Fifty at 1. One 6, Ten 7 and Twentyfive 8 come after Unlimited 5, so numeric
    ''' order does not follow the size of the cap. A test such as value &gt;= Unlimited also holds
    ''' for them.
    ''' </summary>
    Fifty = 1
    One = 6
    One_Hundred = 2
    Ten = 7
    Twentyfive = 8
  End Enum

  ''' <summary>
  ''' Inside cEnumB this name hides System.Text.Encoding, so code in the class must qualify the
  ''' framework type. Only Encode_None is numbered and the rest take 1 to 4 in order. Inserting or
  ''' reordering a member renumbers every one after it.
  ''' </summary>
  Public Enum Encoding As Integer
    Encode_None = 0
    Encode_ASCII
    Encode_Unicode
    Encode_UTF7
    Encode_UTF8
  End Enum

  Public Enum ExCategory As Integer
    ''' <summary>
    ''' Payroll 1, TaxDeposit 2, DeductionPayment 3 and Form1099 4 are the categories most names
    ''' copy. Plain numbers such as AP_UserDef 7, Company 18 and Recipients 68 equal the member's
    ''' position counting Payroll as 1. No member takes the number an alias's position would have
    ''' given.
    ''' </summary>
    Payroll = 1
    TaxDeposit = 2
    DeductionPayment = 3
    Form1099 = 4
    _Pay = Payroll
    Accounts = Payroll
    AP_UserDef = 7
    ''' <summary>
    ''' cebExDeductions and cebExTaxes name members declared further down, and Visual Basic resolves
    ''' these forward references. cebExDeductions reads Deductions, which is DeductionPayment 3, and
    ''' cebExTaxes reads Deposits, which is TaxDeposit 2.
    ''' </summary>
    cebExDeductions = Deductions
    cebExForms = Form1099
    cebExPayroll = Payroll
    cebExTaxes = Deposits
    cExCatCoDpo = TaxDeposit
    cExCatDedPay = DeductionPayment
    cExCatEm = Payroll
    cExCatRc = Form1099
    CHK = Payroll
    CmpRecord = Form1099
    Company = 18
    Customer = Payroll
    DED_DPO = DeductionPayment
    DedPayments = DeductionPayment
    Deduction = 22
    Deductions = DeductionPayment
    Deposits = TaxDeposit
    DpoDed = DeductionPayment
    DpoTax = TaxDeposit
    Employee = Payroll
    Employee_Payroll_Deductions = 28
    Employees = 29
    EX_EMPLOYEE = 30
    Expand = 31
    Expand_Payroll = Payroll
    Expand_Personnel = Form1099
    Expense = 34
    Expense_Form1099 = 35
    Expense_Payroll = Payroll
    ExpenseAccount = 37
    ''' <summary>
    ''' ExpImportAccount, Receivable and Wages go through Py, declared later as Payroll, so all
    ''' three read 1.
    ''' </summary>
    ExpImportAccount = Py
    FileFormatD = Payroll
    FormBox = Form1099
    Income = 41
    Invoice = Form1099
    kCategory1 = Payroll
    kCategory2 = TaxDeposit
    kCategory3 = DeductionPayment
    kCategory4 = Form1099
    LiabilityAccount = 47
    Misc_Adjustments = 48
    OtherAccount = 49
    Pa = Form1099
    PA_CMP = Form1099
    PaComp = Form1099
    PAY1099 = Form1099
    PAY_DED_PMT = DeductionPayment
    PAY_TAX_DEP = TaxDeposit
    Payables = Form1099
    Payment = 57
    Payments = TaxDeposit
    PMT_DPO = TaxDeposit
    PmtDed = DeductionPayment
    PmtTax = TaxDeposit
    Py = Payroll
    PY_EMS = Payroll
    PyDeductions = DeductionPayment
    PyRecord = Payroll
    PyTaxDed = TaxDeposit
    Receivable = Py
    Recipients = 68
    Reportable = Form1099
    Tax = 70
    Taxes = TaxDeposit
    Wages = Py
    IncomeType = Payroll
    Compensation = Form1099
    PmtLine = TaxDeposit
    PmtDedLine = DeductionPayment
  End Enum

  ''' <summary>
  ''' Values are not in name order. Export formats use 1 to 22 and the Employee and Recipient
  ''' entries use 100 to 105, so a new format takes the next free number in its range.
  ''' </summary>
  Public Enum ExIdentifier As Integer
    None = 0
    Business = 1
    Charter = 2
    CompUFloor = 3
    Custom = 4
    GeneralLedger = 5
    GeneralLedger_Dept = 6
    MicrosoftMoney = 7
    MoneyManager = 8
    PeachTree = 9
    P21_Acclaim = 10
    QuickBooks = 11
    Quicken = 12
    SoftwareTechnology = 13
    GenericGLS_Summary = 14
    YesICan = 15
    GenericGLS_Detail = 16
    CMiSolutions = 17
    Expand = 18
    QBDirect = 19
    CompUFloor_Orders = 20
    Quicken_QFX = 21
    Juris = 22
    Employee = 100
    Recipient = 101
    LegacyEmployeeComp = 102
    LegacyRecipientComp = 103
    LegacyEmployeeLtd = 104
    LegacyRecipientLtd = 105
    Accrualink = 106
    ''' <summary>
    ''' From Acct_Generic on, names are alternatives. Most copy a format or entry above, so
    ''' CustomFormat reads Custom 4. The plain numbers from ADP 115 to XP 193 equal 100 plus the
    ''' member's position counting Employee as 0. They lie above both ranges, so none equals a
    ''' format or entry above.
    ''' </summary>
    Acct_Generic = Custom
    Acct_IIF = QuickBooks
    Acct_List = P21_Acclaim
    Acct_QB_Desktop = QBDirect
    Acct_QB_Online = Quicken_QFX
    Acct_Rusty = MoneyManager
    Acct_Sage50 = PeachTree
    Acct_Zero = Quicken
    ADP = 115
    ''' <summary>
    ''' AutoProfitCenter refers forward to GeneralLedgerDepartmental, a plain 145. It reads 145, as
    ''' do GL_Department, GL_Report_JobCode and Pd.
    ''' </summary>
    AutoProfitCenter = GeneralLedgerDepartmental
    AX_Basic = Expand
    C_StoreBooks_GL = CMiSolutions
    Charter2000 = Charter
    CharterGL = Charter
    CheckPeachtree = Business
    CMi = CMiSolutions
    CMi_MultiJob = Expand
    CMI_Solutions = CMiSolutions
    Company = QuickBooks
    CompUFloor_Batches = CompUFloor
    CompUFloor_Payroll_Accounting = CompUFloor_Orders
    CompUFloor_Store = CompUFloor_Orders
    CompUFloorOrders = CompUFloor_Orders
    CompUFloorPayroll = CompUFloor
    CUF = 131
    Cust_Cartito = CMiSolutions
    Cust_PenLobb = Juris
    Cust_PenPage = CompUFloor
    Cust_TaxoStor = Charter
    CustomFormat = Custom
    Department = 137
    Et_Employee = Employee
    Et_Recipient = Recipient
    EX_DEDUCTION = 140
    Expand_User = 141
    Family = 142
    GA = 143
    General = 144
    GeneralLedgerDepartmental = 145
    GenericGLSDetail = GenericGLS_Detail
    GL_Department = GeneralLedgerDepartmental
    GL_Peachtree = GeneralLedger
    GL_Report_Dept = 149
    GL_Report_FilePath = GeneralLedger
    GL_Report_JobCode = GeneralLedgerDepartmental
    Greenshades_EasyAudit = 152
    hEmployee = Employee
    hRecipient = Recipient
    iQuickBooks = 155
    JobBalanceFile = 156
    Milestone = 157
    Money = MicrosoftMoney
    MS_IIF = CMiSolutions
    OpenPayroll = 160
    OpenProduction = 161
    Pay_Bank_ACH = Business
    PayrollDeduction = GeneralLedger
    Pd = GeneralLedgerDepartmental
    PD_GeneralLedger1099 = 165
    PD_GeneralLedgerByDept1099 = 166
    Penpay = CMiSolutions
    ProfitPro = P21_Acclaim
    ProfitStar = CMiSolutions
    Prophet21 = P21_Acclaim
    Prophet21Acclaim = P21_Acclaim
    Pyroll = 172
    QB_Desktop_Direct = QBDirect
    QBXML = 174
    Quickbooks_Direct = QBDirect
    QuickBooksDirect = QBDirect
    QuickBooksV1 = 177
    QuickenWindows = 178
    ReceiptLog = 179
    RenbeTix = CompUFloor
    Rep_Excel_Columns = GenericGLS_Detail
    Rep_Excel_Flat = GenericGLS_Summary
    RptGLDeptRound = 183
    SelfJobBalance = 184
    SelfJobBalanceFile = 185
    SelfJobPaBalanceFile = 186
    STIDetail = SoftwareTechnology
    STISummary = GenericGLS_Summary
    TotalClient_Charter = Charter
    Universal_Export = Expand
    Vend_CSV = SoftwareTechnology
    Vend_IBank = CompUFloor_Orders
    XP = 193
    YesICanDetail = YesICan
    ''' <summary>
    ''' PayCodeNonTaxable is written as a plain 3, the value of CompUFloor, not as a reference. It
    ''' stays 3 even if CompUFloor is renumbered.
    ''' </summary>
    PayCodeNonTaxable = 3
  End Enum

  Public Enum ExModifier As Integer
    ''' <summary>
    ''' Full 1 to UseJ3Title 8 are the base modifiers. The many job names below copy UseJ1Title 6,
    ''' UseJ2Title 7 or UseJ3Title 8; for example, ByJobClass, CMi_Class, Job_Class and j2 all read
    ''' 7.
    ''' </summary>
    Full = 1
    NetOnly = 2
    NetByDepartment = 3
    UseSetup = 4
    UseDpTitle = 5
    UseJ1Title = 6
    UseJ2Title = 7
    UseJ3Title = 8
    Account = UseSetup
    AllData = Full
    BankAccount = 11
    ByAccount = UseSetup
    ByCategory = Full
    ByDepartment = UseDpTitle
    Byemployee = NetOnly
    ByJob = UseJ1Title
    ByJobCategory = UseJ3Title
    ByJobClass = UseJ2Title
    ByJobCode = UseJ1Title
    ByJobCodeDepartmentsA = 20
    ByJobCodeJob1CodesA = 21
    ByJobCodeJob2CodesA = 22
    ByJobCodeJob3CodesA = 23
    CMi_Category = UseJ3Title
    CMi_Class = UseJ2Title
    CMi_Department = UseDpTitle
    CMi_Job = UseJ1Title
    Department = UseDpTitle
    DEPOSIT = UseDpTitle
    DeptSum = UseDpTitle
    dp = UseDpTitle
    EMPLOYEE = UseSetup
    ExportCompleteData = 33
    ExportData_Both = 34
    ExportDataAssignJobOne = 35
    ExportNetPayBreakout = 36
    FullAccountStructure = Full
    j1 = UseJ1Title
    j2 = UseJ2Title
    j3 = UseJ3Title
    JOB1 = UseJ1Title
    JOB2 = UseJ2Title
    JOB3 = UseJ3Title
    Job_Category = UseJ3Title
    Job_Class = UseJ2Title
    Job_Code = UseJ1Title
    JobCategory = UseJ3Title
    JobCatgSum = UseJ3Title
    JobClass = UseJ2Title
    JobClassSum = UseJ2Title
    JobCode = UseJ1Title
    JobCodeSum = UseJ1Title
    Line = 53
    None = 0
    ''' <summary>
    ''' ppmCheckJob goes through dp to UseDpTitle 5.
    ''' </summary>
    ppmCheckJob = dp
    QBOL = 55
  End Enum

  Public Enum ExResult As Integer
    ''' <summary>
    ''' There are only six values here: Qualified 3, FailedHard 4, Failure1 18, Failure3 19, Success
    ''' 43 and SuccessAndFailure 44. Every other name copies one of them, several by forward
    ''' reference; Successful reads Success 43 and Failed reads Failure3 19. No name is 0, so an
    ''' unset result matches none.
    ''' </summary>
    Successful = Success
    Failed = Failure3
    Qualified = 3
    FailedHard = 4
    ACCOUNT_MISSING = SuccessAndFailure
    CANT_WRITE_DATA = Failure3
    cMissingAccount = SuccessAndFailure
    cNothing = Failure1
    Complete = Success
    Completed = Success
    cOSError = Failure3
    CriticalError = Failure3
    cSuccess = Success
    [Error] = Failure3
    Exception = Failure3
    ExportError = Failure3
    Failure = Failure3
    ''' <summary>
    ''' Failure1 18 is shared by Halted, NoData, NothingFound, Warning, Zero and others, so a test
    ''' against Failure1 is also a test against Warning. Failure3 19 is shared by Error, Exception,
    ''' IOerror and the other error names.
    ''' </summary>
    Failure1 = 18
    Failure3 = 19
    FileError = Failure3
    Halted = Failure1
    Incomplete = SuccessAndFailure
    InstallationError = Failure1
    IOerror = Failure3
    kAccountInfoMissing = SuccessAndFailure
    kError = Failure3
    kNothingFound = Failure1
    kSuccess = Success
    LoggedNoAction = Success
    Missing = SuccessAndFailure
    MissingAccounts = SuccessAndFailure
    NoAccount = SuccessAndFailure
    NoAction = Failure1
    NoData = Failure1
    NotApplicable = Failure1
    NotComplete = SuccessAndFailure
    [Nothing] = Failure1
    NOTHING_IN_RANGE = Failure1
    NothingFound = Failure1
    OK = Success
    Problem = SuccessAndFailure
    SomeMissingAccounts = SuccessAndFailure
    Success = 43
    SuccessAndFailure = 44
    SystemError = Failure3
    UnknownError = Failure3
    Warning = Failure1
    Zero = Failure1
    SuccessWithMissingAccounts = SuccessAndFailure
  End Enum

  ''' <summary>
  ''' Fill-blank options use 1 to 6 and copies use 10 to 18.
  ''' </summary>
  Public Enum Form1099Option As Integer
    FillBlankA = 1
    FillBlankB = 2
    FillBlankC = 3
    FillBlankD = 4
    FillBlank1 = 5
    FillBlank2 = 6

    CopyA = 10
    CopyB = 11
    ''' <summary>
    ''' Each _Reverse member is one above its copy: CopyB 11 and CopyB_Reverse 12, up to CopyD 15
    ''' and CopyD_Reverse 16.
    ''' </summary>
    CopyB_Reverse = 12
    CopyC = 13
    CopyC_Reverse = 14
    CopyD = 15
    CopyD_Reverse = 16
    Copy1 = 17
    Copy2 = 18
    ''' <summary>
    ''' Most underscore names map onto the Copy members: _MaroonColor_CopyB reads CopyB 11 and
    ''' _MaroonCarbonB_CopyB reads CopyB_Reverse 12. The _Printer, _Plain and _Standard names read
    ''' the fill-blank values 1 to 6 instead, so _Printer_CopyA is FillBlankB 2, not CopyA 10.
    ''' </summary>
    _BlackCarbonD_CopyD = CopyD_Reverse
    _BlackColor_CopyD = CopyD
    _BW_Copy1 = Copy1
    _BW_Copy2 = Copy2
    _MaroonCarbonB_CopyB = CopyB_Reverse
    _MaroonColor_CopyB = CopyB
    _Plain_Original = FillBlankD
    _Printer_CopyA = FillBlankB
    _Printer_CopyD = FillBlank2
    _Printer_Original = FillBlankA
    _RedCarbonC_CopyC = CopyC_Reverse
    _RedColor_CopyC = CopyC
    _Standard_Original = FillBlankC
    _Standard_Void = FillBlank1
  End Enum

  Public Enum FormW2Option As Integer
    ''' <summary>
    ''' FillBlank is 1, the 2-Up copies take 2 to 9 and the 4-Up forms take 10 and 11. Two more
    ''' reverse copies follow at 12 and 13, so CopyD_2Up_Reverse is not next to CopyD_2Up 7.
    ''' </summary>
    FillBlank = 1
    '------------------------2-Up variations
    CopyA_2Up = 2
    CopyB_2Up = 3
    CopyB_2Up_Reverse = 4
    CopyC_2Up = 5
    CopyC_2Up_Reverse = 6
    CopyD_2Up = 7
    Copy1_2Up = 8
    Copy2_2Up = 9
    '------------------------4-Up variations
    Employee_4Up = 10
    Company_4Up = 11
    '------------------------Reverse values modification for 03
    CopyD_2Up_Reverse = 12
    Copy2_2Up_Reverse = 13
    ''' <summary>
    ''' The _N names copy the reverse members, so CopyB_2Up_N is 4 and Copy2_2Up_N is 13. Info_2Up,
    ''' Sick_2Up and Sick_4Up reuse FillBlank 1, Employee_4Up 10 and Company_4Up 11.
    ''' </summary>
    Copy2_2Up_N = Copy2_2Up_Reverse
    CopyB_2Up_N = CopyB_2Up_Reverse
    CopyC_2Up_N = CopyC_2Up_Reverse
    CopyD_2Up_N = CopyD_2Up_Reverse
    Info_2Up = FillBlank
    Sick_2Up = Employee_4Up
    Sick_4Up = Company_4Up
  End Enum

  Public Enum ImExistingRecordOption As Integer
    ''' <summary>
    ''' There are only two values, Skip 1 and DoubleUp 2. _Add and Replace both read DoubleUp, so
    ''' code that branches on the value cannot treat a replace apart from a double-up.
    ''' </summary>
    Skip = 1
    DoubleUp = 2
    _Add = DoubleUp
    Replace = DoubleUp
  End Enum

  Public Enum ImIdentifier As Integer
    'Comma Separated Files 1 to 99 is currently captured in cEnumP
    '----------------------------------Legacy
    Legacy_PyStandard = 1
    ''' <summary>
    ''' The legacy formats take 1 to 6 and the XML files take multiples of ten from 10 to 50. The
    ''' aliases below copy one of those, except PayrollLegacy, a plain 56 that matches no format
    ''' above.
    ''' </summary>
    Legacy_PyAdvanced = 2
    Legacy_EmLimited = 3
    Legacy_EmComplete = 4
    Legacy_RcLimited = 5
    Legacy_RcComplete = 6
    'XML files        
    Payroll_XML_File = 10
    Form1099_XML_File = 20
    Timesheet_XML_File = 30
    Employee_XML_File = 40
    Recipient_XML_File = 50
    Employees = Employee_XML_File
    Form1099 = Form1099_XML_File
    Pa = Form1099_XML_File
    Payroll = Payroll_XML_File
    PayrollAdvanced = Legacy_PyAdvanced
    PayrollLegacy = 56
    PayrollStandard = Legacy_PyStandard
    Py = Payroll_XML_File
    Py_LegacyAdvanced = Legacy_PyAdvanced
    Py_LegacyStandard = Legacy_PyStandard
    Recipients = Recipient_XML_File
    Timesheet = Timesheet_XML_File
    Tm = Timesheet_XML_File
  End Enum

  Public Enum InputMode As Byte
    ''' <summary>
    ''' Byte values. AlphaNumeric is 0, so an unset mode reads as AlphaNumeric, the same value as
    ''' _Text. 2 and 5 are not assigned, and standard is 6.
    ''' </summary>
    AlphaNumeric = 0
    DatePicker = 1
    _Text = AlphaNumeric
    Alpha = 3
    Both = 4
    BWUDate = DatePicker ' the date mode of CustomInput; custom field types store 1 for Date
    standard = 6
  End Enum

  Public Enum InvActivity As Integer
    ''' <summary>
    ''' There are three distinct values and no 0 member. NonActive 2 and NotActive 3 are separate,
    ''' so a test for one does not match the other.
    ''' </summary>
    Active = 1
    NonActive = 2
    NotActive = 3
  End Enum

  Public Enum InvActivitySort As Integer
    ''' <summary>
    ''' CoDateInvNum and NumericOrder read CoByDateByNum 1 and InvNum 2. InvDate 3 has no second
    ''' name.
    ''' </summary>
    CoByDateByNum = 1
    InvNum = 2
    InvDate = 3
    CoDateInvNum = CoByDateByNum
    NumericOrder = InvNum
  End Enum

  Public Enum InvCalc As Integer
    ''' <summary>
    ''' The base values are the line fee kinds 1 to 9, the per-record fees 10 to 13 and 20 to 22,
    ''' the previous-balance kinds 30 to 33, the employee line kinds 100 to 102 and Individual
    ''' 99999.
    ''' </summary>
    Fixed = 1
    Variable = 2
    Hourly = 3
    BlkLine = 4
    TitleOnly = 5
    InvPeriod = 6  'Determines the period from current setup
    PeriodBegDate = 7
    PeriodEndDate = 8
    ManualCount = 9
    ''' <summary>
    ''' The pay record fee types 10 to 12 have 1099 counterparts at 20 to 22, in the same order and
    ''' ten higher, for example AmtPerPayDD 12 and AmtPer1099DD 22.
    ''' </summary>
    AmtPerPayRec = 10
    AmtPerPayChkPnt = 11
    AmtPerPayDD = 12
    FixedCount = 13 'Used to set equal the auto count
    AmtPer1099Rec = 20
    AmtPer1099ChkPnt = 21
    AmtPer1099DD = 22
    BalForward = 30
    PreBalCredit = 31
    PreBalAdj = 32
    PreBalRemainder = 33
    EmployeeHoursZeroRate = 100 'zero hours with no headers
    EmployeeHoursZeroAmount = 101 'zero amounts
    EmployeeTitleOnly = 102 'title with no em number
    ''' <summary>
    ''' The plain numbers from AutoPU 100007 to TxPreBal 100150 all lie above Individual 99999, so
    ''' none of them equals a base value.
    ''' </summary>
    Individual = 99999
    ''' <summary>
    ''' Most names after Individual copy a base kind: BBF and BalFwd read BalForward 30, and PyCount
    ''' reads AmtPerPayRec 10. None reads BlkLine 4, not 0. No member here is 0, so an unset value
    ''' matches none.
    ''' </summary>
    Add_Crdt = Variable
    Addendum = PreBalCredit
    AdjustedBbf = PreBalRemainder
    Amount = Fixed
    AmtFIFOParlimitSplit = Fixed
    AmtPlusParlimitSplit = Variable
    AutoPD = InvPeriod
    AutoPU = 100007
    AutoPY = 100008
    BalFwd = BalForward
    BasicService = Fixed
    BBF = BalForward
    BegBalPercRecRate = InvPeriod
    BeginBalGrowthRatePercent = TitleOnly
    BeginBalRatePercent = PeriodEndDate
    BeginDate = PeriodBegDate
    Blank = BlkLine
    BlankLine = BlkLine
    Burial = PeriodEndDate
    CalcHeader = InvPeriod
    ClProp = PeriodBegDate
    ClSqFt = FixedCount
    ClTerr = PeriodEndDate
    Conference = Fixed
    ConstHrRate = Hourly
    Contingency = PeriodBegDate
    CreditBbf = PreBalCredit
    CreditMinus = PreBalRemainder
    Cremation = FixedCount
    CrVanishing = 100029
    CtyTAX = Variable
    Custom = 100031
    DateFrom = PeriodBegDate
    DateTo = PeriodEndDate
    DebitBbf = PreBalAdj
    Description = EmployeeTitleOnly
    Discount = 100036
    EmpRcpAuto = PeriodBegDate
    EmpRcpFixTm = PeriodEndDate
    EmRcAmt = EmployeeTitleOnly
    EmRcFixTm = EmployeeHoursZeroAmount
    EmRcHrs = EmployeeHoursZeroRate
    EndBalRatePercent = PeriodBegDate
    EndingDate = PeriodEndDate
    Eqp = FixedCount
    Expert = Variable
    ExpReimbursement = Fixed
    FeeAmount = PreBalCredit
    Fix = FixedCount
    FixAmt = InvPeriod
    Fixed_Amount = FixedCount
    FixedAmount = Fixed
    FixedAmt = Fixed
    ''' <summary>
    ''' The Form1099, Forms1099, Pa and PerForm1099 names read AmtPer1099Rec 20 to AmtPer1099DD 22.
    ''' The Payroll, Py and PerPayroll names read AmtPerPayRec 10 to AmtPerPayDD 12.
    ''' </summary>
    Form1099Check = AmtPer1099ChkPnt
    Form1099DirectDeposit = AmtPer1099DD
    Form1099Record = AmtPer1099Rec
    Forms1099ChecksPrinted = AmtPer1099ChkPnt
    Forms1099DDProcessed = AmtPer1099DD
    Forms1099Processed = AmtPer1099Rec
    Formula = FixedCount
    FormulaMinRateAmt = BalForward
    FriendService = PreBalRemainder
    GenDep = BlkLine
    GeneralCredit = Variable
    GovtTax = PreBalCredit
    Grave = Variable
    HeaderText = BalForward
    HeaderYR = PeriodEndDate
    HourlyRate = Hourly
    IncludeList = Variable
    InputAmount = EmployeeHoursZeroAmount
    InputRate = EmployeeHoursZeroRate
    InvoicePeriod = InvPeriod
    LessAmtLess = PreBalCredit
    login = TitleOnly
    Manual = ManualCount
    Material = BalForward
    Memo = BalForward
    MemoOnly = InvPeriod
    Memorial = PreBalAdj
    MergedBalance = 100080
    MergedPvsBalance = 100081
    MergedPvsLateFee = 100082
    MergedPvsPayments = 100083
    MergedWith = 100084
    Misc = 100085
    MortFee = BlkLine
    MortFor = InvPeriod
    MOTAX = Fixed
    NetInvLine = 100089
    NoCalc = 100090
    NoCharge = PeriodEndDate
    None = BlkLine
    NotTaxableAmount = PreBalAdj
    NotUsed = PeriodBegDate
    Only1item = PreBalRemainder
    Pa1099DDCount = AmtPer1099DD
    PaCkCount = AmtPer1099ChkPnt
    PaCount = AmtPer1099Rec
    PayrollCheck = AmtPerPayChkPnt
    PayrollChecksPrinted = AmtPerPayChkPnt
    PayrollDDProcessed = AmtPerPayDD
    PayrollDirectDeposit = AmtPerPayDD
    PayrollRecord = AmtPerPayRec
    PayrollRecordsProcessed = AmtPerPayRec
    PctDisc = 100104
    PctINC = 100105
    PctSub = 100106
    PerForm1099CheckPrinted = AmtPer1099ChkPnt
    PerForm1099DirectDeposit = AmtPer1099DD
    PerForm1099Record = AmtPer1099Rec
    PeriodBegin = PeriodBegDate
    PeriodEnd = PeriodEndDate
    PerPayrollCheckPrinted = AmtPerPayChkPnt
    PerPayrollDirectDeposit = AmtPerPayDD
    PerPayrollRecord = AmtPerPayRec
    Personnel = InvPeriod
    PhotoCopyBW = BlkLine
    PhotoCopyColor = TitleOnly
    PhotoCopyRemarks = PreBalRemainder
    PlusAmtPlus = PreBalAdj
    PreAdjCredit = PreBalCredit
    PreAdjDebit = PreBalAdj
    PreAdjTotal = PreBalRemainder
    PreBalCr = PreBalCredit
    PreInvoice = BalForward
    PreTaxInvLine = 100125
    PrevBalAdjC = PreBalCredit
    PrevBalAdjD = PreBalAdj
    PrevBalAdjTot = PreBalRemainder
    PrevBalMs = 100129
    PrevBalSelInv = BalForward
    PyCkCount = AmtPerPayChkPnt
    PyCount = AmtPerPayRec
    PyDdCount = AmtPerPayDD
    Rate = 100134
    Rate_Per100Qt = 100135
    RateRanges = FixedCount
    Remarks = TitleOnly
    Selection = InvPeriod
    Service = PeriodBegDate
    ShadeCondition = BalForward
    StaffList = PreBalRemainder
    StdRateLessBegBal = BlkLine
    StoneFee = TitleOnly
    Sum = 100144
    TaxableAmount = PreBalCredit
    TaxBase = FixedCount
    Taxes = 100147
    Title = TitleOnly
    TravelAmount = PreBalAdj
    TxPreBal = 100150
    UnitLog = PreBalAdj
    Units = ManualCount
    UnitsFixed = FixedCount
  End Enum

  Public Enum InvFrmRtn As Integer
    ''' <summary>
    ''' Thirteen distinct values, 1 to 13, with no aliases and no 0 member.
    ''' </summary>
    MainFrm = 1
    CoOptFrm = 2
    CoSetFrm = 3
    InvLstFrm = 4
    CoInvSetup = 5
    Def = 6
    FrmPrev = 7
    GlublInv = 8
    InvList = 9
    InvoiceForm = 10
    ItmMnt = 11
    ListForm = 12
    SetupForm = 13
  End Enum

  '--- Ranges start at 35000 to avoid conflicts with user labels
  Public Enum InvIdentRL As Integer
    ''' <summary>
    ''' Each member's name matches the string in its trailing comment, so ToString on the member
    ''' yields that text. Renaming a member changes the string.
    ''' </summary>
    Inv_DefaultSetup = 35000  '"Inv_DefaultSetup"
    Inv_Email = 35001  '"Inv_Email"
    Inv_Paper = 35002  '"Inv_Paper"
    Inv_DisplayOnly = 35003 '"Inv_DisplayOnly"
    Inv_Dates = 35004  '"Inv_Dates"
    Inv_GlbPrintInvNum = 35005 '"Inv_GlbPrintInvNum"
    Inv_CoPrintInvNum = 35006 '"Inv_CoPrintInvNum"
    Inv_PrintNote = 35007 '"Inv_PrintNote"
    ''' <summary>
    ''' BR and the names below copy the Inv_ members, and several share one: Display, DisplayOnScrn,
    ''' Form1096Print, Print and one more all read Inv_Paper 35002. For a value with several names,
    ''' Enum.ToString may return any of them, so the text produced for 35002 need not be Inv_Paper.
    ''' </summary>
    BR = Inv_PrintNote
    CoInvActivity = Inv_CoPrintInvNum
    Display = Inv_Paper
    DisplayOnScrn = Inv_Paper
    Email = Inv_Email
    Form1096 = Inv_CoPrintInvNum
    Form1096Print = Inv_Paper
    Form1099 = Inv_GlbPrintInvNum
    Form1099Print = Inv_Email
    GlbInvActivity = Inv_GlbPrintInvNum
    ''' <summary>
    ''' The one plain number among the aliases, 35018, lies above Inv_PrintNote 35007 and names no
    ''' Inv_ member. It equals 35000 plus the member's position counting Inv_DefaultSetup as 0.
    ''' </summary>
    LabelAvery4170CheckPrint = 35018
    LabelAvery8160LetterPrint = Inv_Paper
    Print = Inv_Paper
  End Enum

  Public Enum InvLevel As Integer
    ''' <summary>
    ''' Three distinct values; GlobalLevel 2 and GlobalInv 3 are separate, and 0 is no member.
    ''' </summary>
    CompanyLevel = 1
    GlobalLevel = 2
    GlobalInv = 3
  End Enum

  Public Enum InvMemoTerms As Integer
    ''' <summary>
    ''' Ten distinct values, 1 to 10, with no aliases. [Default] needs brackets because Default is a
    ''' Visual Basic keyword.
    ''' </summary>
    InvCo = 1
    InvDef = 2
    Manual = 3
    EditMemo = 4
    EditTerms = 5
    Modified = 6
    [Default] = 7
    Original = 8
    Standard = 9
    Terms = 10
  End Enum

  ''' <summary>
  ''' From 20 to 31 the sorts come in pairs. The ascending member is even and its descending partner
  ''' is one higher, for example AmtAsc 28 and AmtDec 29.
  ''' </summary>
  Public Enum InvSort As Integer
    ''' <summary>
    ''' NoEffect is 0, so an unset sort reads as NoEffect. The single sorts InvAlphaNum 1 to
    ''' InvAmount 3 stand apart from the paired sorts from 20.
    ''' </summary>
    NoEffect = 0
    InvAlphaNum = 1
    InvDateNum = 2
    InvAmount = 3
    AlphaNumAsc = 20
    AlphaNumDec = 21
    NumAsc = 22
    NumDec = 23
    DateAlphaNumAsc = 24
    DateAlphaNumDec = 25
    DateNumAsc = 26
    DateNumDec = 27
    AmtAsc = 28
    AmtDec = 29
    ActualOrderAsc = 30
    ActualOrderDec = 31
    ''' <summary>
    ''' The aliases map onto the pairs: InvIdNumericAsc reads NumAsc 22, InvDateNew reads
    ''' DateAlphaNumDec 25 and CoSeq reads ActualOrderAsc 30. Current, Staff and InvNumberLoHi all
    ''' read AlphaNumAsc 20.
    ''' </summary>
    ActOrderAsc = ActualOrderAsc
    ActOrderDesc = ActualOrderDec
    AmountAsc = AmtAsc
    AmountDesc = AmtDec
    CoRevSeq = ActualOrderDec
    CoSeq = ActualOrderAsc
    Current = AlphaNumAsc
    DateInvIdAlphaAsc = DateAlphaNumAsc
    DateInvIdAlphaDesc = DateAlphaNumDec
    DateInvIdNumericAsc = DateNumAsc
    DateInvIdNumericDesc = DateNumDec
    InvDateNew = DateAlphaNumDec
    InvDateNewP = DateNumDec
    InvDateOld = DateAlphaNumAsc
    InvDateOldP = DateNumAsc
    InvIdAlphaAsc = AlphaNumAsc
    InvIdAlphaDesc = AlphaNumDec
    InvIdNumericAsc = NumAsc
    InvIdNumericDesc = NumDec
    InvNumberHiLo = AlphaNumDec
    InvNumberLoHi = AlphaNumAsc
    InvNumberRevP = NumDec
    NumericOrder = NumAsc
    Staff = AlphaNumAsc
    TotAmtHiLo = AmtAsc
    TotAmtLoHi = AmtDec
  End Enum

  '--- Defines the default titles for the various fee, being the repetative text
  Public Enum InvTitles As Integer
    PeriodCov = 1
    PeriodBeg = 2
    PeriodEnd = 3
    BalForward = 4
    HourlyRate = 5  '--- Predominantly for warning messages.
    BasicService = 6
    ''' <summary>
    ''' PayRecProc 7 through PayDDProc 9 line up with Frm1099RecProc 10 through Frm1099DDProc 12,
    ''' three higher.
    ''' </summary>
    PayRecProc = 7
    PayChkPrint = 8
    PayDDProc = 9
    Frm1099RecProc = 10
    Frm1099ChkPrint = 11
    Frm1099DDProc = 12
    Credit = 13
    PaymentRecd = 14
    BlankLine = 15
    BasicSvc = BasicService
    BBF = BalForward
    ''' <summary>
    ''' Blank is a plain 14, the value of PaymentRecd, while BlankLine is 15. BasicSvc, BBF,
    ''' PeriodCovered and PrRecProc are references to their base titles.
    ''' </summary>
    Blank = 14
    PeriodCovered = PeriodCov
    PrRecProc = PayRecProc
  End Enum

  ''' <summary>
  ''' TimeOrNumber 3 equals TimeCalc 1 Or NumberCalc 2, so a test with And against either single
  ''' action also matches it.
  ''' </summary>
  Public Enum KeyAction As Byte
    None = 0
    TimeCalc = 1
    NumberCalc = 2
    TimeOrNumber = 3
    ArrowHorizontal = 4
    CalcEndAmount = 5
    CalcEndHours = 6
    ''' <summary>
    ''' Calculator and Enter refer forward to CalculatorTime 8, and T10Key to CalculatorUnits 9. 7,
    ''' 11 and 14 are left unused, so plain numbers such as KeySkip 12 and Tab 15 equal the member's
    ''' position counting None as 0. [Stop] needs brackets because Stop is a keyword.
    ''' </summary>
    Calculator = CalculatorTime
    CalculatorTime = 8
    CalculatorUnits = 9
    ColumnDown = 10
    Enter = CalculatorTime
    KeySkip = 12
    [Stop] = 13
    T10Key = CalculatorUnits
    Tab = 15
  End Enum

  Public Enum MMCoOption As Integer
    ''' <summary>
    ''' Include_Multiple_Companies and Include_Only_Current_Company refer forward to MultiCo 8 and
    ''' SingleCo 10. These are separate values from Many 2 and One 1, so a value set through one
    ''' pair does not equal the other.
    ''' </summary>
    One = 1
    Many = 2
    All = 3
    Combine = 4
    Current = 5
    Include_Multiple_Companies = MultiCo
    Include_Only_Current_Company = SingleCo
    MultiCo = 8
    Separate = 9
    SingleCo = 10
    TaxCaddieName = 11
  End Enum

  Public Enum MMNotification As Integer
    ''' <summary>
    ''' There are two values and no 0 member, so a notification that was never set matches neither
    ''' Email nor Postal.
    ''' </summary>
    Email = 1
    Postal = 2
  End Enum

  Public Enum MMPreparerCode As Integer
    ''' <summary>
    ''' Five distinct values, 1 to 5, with Other last at 5 and no 0 member.
    ''' </summary>
    AccountingFirm = 1
    SelfPrepared = 2
    ServiceBureau = 3
    ParentCompany = 4
    Other = 5
  End Enum

  ''' <summary>
  ''' Only OK is numbered, and the others count up from it, NoName 1 through DBExists 12. Inserting
  ''' a member shifts every later code, so new ones go at the end.
  ''' </summary>
  Public Enum NewCoStatus As Integer
    OK = 0
    NoName
    NoFile
    FileExists
    CantCreateFile
    NewDirRefused
    NewDirFailed
    NoIdFound
    NoSeedFile
    NoDatabaseName
    UnanticipatedError
    InvalidDBName
    DBExists
    ''' <summary>
    ''' BadCompanyName is given 13 explicitly, one past DBExists 12, and the members below mix
    ''' references with plain numbers. Several fall on the implicit codes above: JetFileExists 3 is
    ''' FileExists, JetFileCreateFailure 4 is CantCreateFile and DbDirectorySetupFailure 6 is
    ''' NewDirFailed.
    ''' </summary>
    BadCompanyName = 13
    BadCoName = BadCompanyName
    BadDatabaseFileSpec = 15
    BadDataBaseName = IllegalCharInName
    BadDataFileSpec = BadJetFileSpec
    BadJetFileSpec = 18
    BadName = 19
    BadSqlDatabase = 20
    Blank = 21
    ''' <summary>
    ''' DataBaseExists goes through DatabaseAlreadyExists to JetFileExists, so both read 3.
    ''' BadDataBaseName and ErrorInvalidDBName read IllegalCharInName 25, not InvalidDBName 11.
    ''' </summary>
    DatabaseAlreadyExists = JetFileExists
    DatabaseError = 22
    DataBaseExists = DatabaseAlreadyExists
    DbDirectorySetupFailure = 6
    ErrorInvalidDBName = IllegalCharInName
    IllegalCharInName = 25
    JetFileCreateFailure = 4
    JetFileExists = 3
    MissingDataBase = BadSqlDatabase
    MissingName = BadCompanyName
    ''' <summary>
    ''' NoError and Success are 0, like OK, so a status variable that was never assigned reads as
    ''' success.
    ''' </summary>
    NoError = 0
    Success = NoError
  End Enum

  Public Enum OpenCoCaller As Integer
    ''' <summary>
    ''' LastOpen 1 to DirectDeposit 10 and PreviouslyOpen 11 onward are numbered one by one.
    ''' DataRestore refers forward to OpenCoRestore 38, so 20, between coSelSQL 19 and
    ''' DirectDepositFile 21, is unused.
    ''' </summary>
    LastOpen = 1
    LastFour = 2
    CommandLine = 3
    Selection = 4
    IsNew = 5

    Menu = 6
    Browse = 7
    Restore = 8
    Permission = 9
    DirectDeposit = 10

    PreviouslyOpen = 11
    InternalProcess = 12
    ArcList = 13
    ChngPassword = 14
    Closing = 15
    CoNew = 16
    CoSel = 17
    coSelJET = 18
    coSelSQL = 19
    DataRestore = OpenCoRestore
    DirectDepositFile = 21
    eCoFind = 22
    FileOpen = 23
    flagormain = 24
    FrmUserPermissions = 25
    Generic = 26
    LogOnOff = 27
    MagMedia = 28
    MagMediaReturn = 29
    Menu_Company_NewCo = 30
    MMProcess = 31
    MMProcessDone = 32
    ''' <summary>
    ''' None is 0 and declared among the aliases, so an unset caller reads as None. The numbering
    ''' resumes at OpenCoConvert 33, right after MMProcessDone 32.
    ''' </summary>
    None = 0
    OpenCoConvert = 33
    OpenCoCreate = 34
    OpenCoInstall = 35
    OpenCoOpenFile = 36
    OpenCoOpenFileNT = 37
    OpenCoRestore = 38
    OpenCoSelect = 39
    OpenCoUtils = 40
    otherfromuserpermissions = 41
    Report = 42
    StackSet = 43
    StackSetReturn = 44
    UserSettings = 45
    Whatever = 46
  End Enum

  Public Enum OpenCoResults As Integer
    ''' <summary>
    ''' AlreadyOpen 1 to VersionConflict 6 are the base results. Success, Found, NewMasterFileOK,
    ''' NormalOK, NormalOpen and OpenedOK all come back to OK 2, directly or through Success.
    ''' Canceled, Empty, NoBackup and ReusingCurrent read AlreadyOpen 1, so those outcomes and an
    ''' already-open company give the same number.
    ''' </summary>
    AlreadyOpen = 1
    OK = 2
    BadPassword = 3
    OpenFailed = 4
    NoPermission = 5
    VersionConflict = 6
    Canceled = AlreadyOpen
    CompanyPasswordRefused = BadPassword
    Empty = AlreadyOpen
    ''' <summary>
    ''' Plain numbers from Fail 10 to SuccessCreated 33 equal the member's position counting
    ''' AlreadyOpen as 1. There is no 0 member, so an unset result matches none.
    ''' </summary>
    Fail = 10
    FileNotFound = Fail
    Found = Success
    IllegalVersion = 13
    IsOK = 14
    MissingSQLProgFiles = 15
    NewMasterFileOK = Success
    NoBackup = AlreadyOpen
    NoPeriod = 18
    NoPrivileges = PermissionLevel
    Normal = 20
    NormalOK = Success
    NormalOpen = Success
    OkInsufficientAccess = 23
    Open = 24
    Opened = 25
    OpenedOK = OK
    Opening = 27
    PermissionLevel = 28
    ReOpened = 29
    ReusingCurrent = AlreadyOpen
    SetupIncomplete = 31
    Success = OK
    SuccessCreated = 33
  End Enum

  Public Enum Orientation As Integer
    ''' <summary>
    ''' Twenty-one distinct values, 0 to 20, with no aliases. None is 0 and Undefined is 12, so an
    ''' unset orientation reads as None. Pairs such as Up 1 and North 10 are separate values.
    ''' </summary>
    None = 0
    Up = 1
    Down = 2
    Left = 3
    Right = 4
    Down_Right = 5
    East = 6
    Horizontal = 7
    lDown = 8
    lUp = 9
    North = 10
    South = 11
    Undefined = 12
    Up_Left = 13
    Vertical = 14
    vertical2 = 15
    vertical_down = 16
    vertical_up = 17
    VerticalDown = 18
    VerticalUP = 19
    West = 20
  End Enum

  ''' <summary>
  ''' None is 1, not 0. A variable of this type that is never assigned holds 0, which matches no
  ''' member.
  ''' </summary>
  Public Enum PasswordOption As Integer
    None = 1
    Required = 2
    Logon = 3
    ''' <summary>
    ''' Password and UserPassword are second names for Required 2 and Logon 3.
    ''' </summary>
    Password = Required
    UserPassword = Logon
  End Enum

  Public Enum PasswordType As Integer
    ''' <summary>
    ''' System 1 to User 4 are the base types. Logon and Modify refer forward to UserPassword, a
    ''' plain 13, so they do not equal User 4. AdministratorPassword reads User 4 rather than
    ''' Administrator 3. Temporary 12 and UserPassword 13 are the only plain numbers among the
    ''' aliases.
    ''' </summary>
    System = 1
    Company = 2
    Administrator = 3
    User = 4
    AdministratorPassword = User
    AppAccess = System
    CompanyPassword = Company
    Logon = UserPassword
    MainPassword = System
    Modify = UserPassword
    Program = System
    Temporary = 12
    UserPassword = 13
  End Enum

  Public Enum PayrollFactor As Integer
    ''' <summary>
    ''' Income 1 to CompensationR 7 and Tax1099 10 to LeaveType 14 are the base factors, with 8 and
    ''' 9 unused. The Co names copy these. The Rc names copy AddCompanyCompensation1099DIV 15 to
    ''' AddCompanyCompensation1099R 18 and AddCompanyTax 20. AddCompanyDeduction reads Deduction 3,
    ''' leaving 19 unused.
    ''' </summary>
    Income = 1
    Tax = 2
    Deduction = 3
    CompensationMISC = 4
    CompensationDIV = 5
    CompensationINT = 6
    CompensationR = 7
    Tax1099 = 10
    Deduction1099 = 11
    CheckingAccount = 12
    DepositType = 13
    LeaveType = 14
    AddCompanyCompensation1099DIV = 15
    AddCompanyCompensation1099INT = 16
    AddCompanyCompensation1099MISC = 17
    AddCompanyCompensation1099R = 18
    AddCompanyDeduction = Deduction
    AddCompanyTax = 20
    AddEmployeeDeduction = 21
    AddEmployeeTax = 22
    Co1099DIV = CompensationDIV
    Co1099INT = CompensationINT
    Co1099MISC = CompensationMISC
    Co1099R = CompensationR
    CoCkAct = CheckingAccount
    CoDed = Deduction
    CoInc = Income
    CoLv = LeaveType
    Compensation = 31
    CompensationAmount = 32
    CoReportRDed = Deduction1099
    CoRp = Tax1099
    CoTax = Tax
    Deductions = Deduction
    Hour = 37
    Leave = LeaveType
    RcCompensationDiv = AddCompanyCompensation1099DIV
    RcCompensationInt = AddCompanyCompensation1099INT
    RcCompensationMisc = AddCompanyCompensation1099MISC
    RcCompensationR = AddCompanyCompensation1099R
    RcTax = AddCompanyTax
    TaxDed = 44
    Wage = 45
  End Enum

  Public Enum PayrollSequence As Integer
    ''' <summary>
    ''' Cancel is 0, so an unset sequence reads as Cancel, and Close and Exit_ also read 0.
    ''' </summary>
    Cancel = 0
    MoveNext = 1
    MoveBack = 2
    ''' <summary>
    ''' Continue is a Visual Basic keyword, so the declaration needs brackets. After the dot,
    ''' PayrollSequence.Continue can be written without them.
    ''' </summary>
    [Continue] = 3
    Void = 4
    Delete = 5
    ''' <summary>
    ''' ActualDelete refers forward to Duplicate 12, so it does not equal Delete 5. Forward, GoNext
    ''' and NextRc read [Next] 17, and Proceed reads Success 23. [Next] needs brackets in the
    ''' declaration and in unqualified references inside the enum because Next is a keyword.
    ''' </summary>
    ActualDelete = Duplicate
    Back = 7
    BackRc = Back
    Cancelled = 9
    Close = Cancel
    DeleteAll = 11
    Duplicate = 12
    Exit_ = Cancel
    Forward = [Next]
    GoBack = Back
    GoNext = [Next]
    [Next] = 17
    NextRc = [Next]
    NoChoice = 19
    Proceed = Success
    Replacement = 21
    Same = 22
    Success = 23
    Unknown = 24
    Voided = 25
    VoidReDo = Replacement
  End Enum

  Public Enum ProgramFeature As Integer
    '---------Localized Features (simple) X.1
    MultipleUsers = 1
    Form1099Mode = 2
    Departments = 3
    DirectDeposit = 4
    ShiftDifferential = 5
    MagMediaW2 = 6
    MagMedia1099 = 7
    Invoicing = 8
    MICRChecks = 9
    TimeSheet = 10
    CertifiedPayroll = 11
    ConsolidatedReports = 12
    Prophet21 = 13
    CustomFields = 14
    EducationData = 15
    ArchiveCompanies = 16
    CompanyLabels = 17
    ThirdPartyDesignee = 18
    TaxFormPreparer = 19
    ReportStackSets = 20
    '---------Tertiary Level Features (Complex) (X.3)
    MultipleCompanies = 30
    ExportData = 31
    ImportData = 32
    CombinedReports = 33
    ReportStacks = 34
    WorkSheets = 35
    AccountsPayable = 36
    Activity = 37
    AF_1099 = 38
    AllowStacks = 39
    ApplicantTracking = 40
    ''' <summary>
    ''' Archive, CertPayroll, Custom_Fields, DataExport, DataImport, Department, Education,
    ''' Form1099, Invoices, Multi_Users, MultiCompany, Third_Party_Designee and UseMICR repeat
    ''' earlier features as plain numbers (Archive 16 is ArchiveCompanies) rather than as
    ''' references. Renumbering the earlier member would leave them behind.
    ''' </summary>
    Archive = 16
    Attendance = 41
    Audit = 42
    Backup = 43
    Benefits = 44
    BiPfinBox = 45
    Bookkeeping = 46
    Buinessman = 47
    CertPayroll = 11
    cfCommonDesignee = 48
    ChequeNbManual = 49
    ClockingInOut = 50
    CoCustomRc = 51
    Codes = 52
    Commercial = 53
    Company_Add = 54
    CompanyStatus = 55
    Contracts = 56
    CrossReferenceDownloading = 57
    CurrentIntegration = 58
    Custom = 59
    Custom2 = 60
    Custom_Fields = 14
    CustomEmployeeLabels = 61
    CustomReports = 62
    DataExport = 31
    DataImport = 32
    Department = 3
    DepartmentPayroll = 63
    Ed_Archives = 64
    Ed_Labels = 65
    EditableCustomFields = 66
    Education = 15
    ElecPayroll = 67
    ExpenseManagement = 68
    FeatureCompanyStatus = 69
    FeatureJobCost = 70
    FeaturePayroll = 71
    FederalComplete941943W2 = 72
    filer = 73
    Form1099 = 2
    Form1099Pa = 74
    FormW2 = 75
    HPCp6xx = 76
    Include1099 = 77
    Invoices = 8
    JobCosting = 78
    Jobs = 79
    lCustomData = 80
    MagMedia = 81
    MagneticMediaReporting = 82
    Misc = 83
    Multi_Users = 1
    MultiCompany = 30
    MultipleCheck = 84
    Paid_Preparer = 85
    PayRoll = 86
    PayrollSheets = 87
    PerformanceReviews = 88
    PowerLoader = 89
    Prepare_Pgm_Files = 90
    PrevailingWage = 91
    Project = 92
    PY04All = 93
    rc_5ManagementItems = 94
    Reciprocity = 95
    Recruiting = 96
    Register_Transaction = 97
    ResourceManagement = 98
    Restore = 99
    Retail = 100
    S112_Period = 101
    Scheduling = 102
    ShowsCustom = 103
    ShowsTrackHours = 104
    stl = 105
    TaxesCcDa = 106
    Third_Party_Designee = 18
    TimeAndAttendance = 107
    TimesheetMgmt = 108
    Tips = 109
    ToolAcro36 = 110
    Training = 111
    UseDefTx = 112
    UseMICR = 9
    UserLogon = 113
    X_Com_NET = 114
    X_Com_POP_Mail = 115
    X_Com_Web = 116
    X_Prepare_EFT_Files = 117
    EmplPlus = 118
  End Enum

  ''' <summary>
  ''' Unknown is 0, so an unset provider reads as Unknown.
  ''' </summary>
  Public Enum Provider As Integer
    Unknown = 0
    JET = 1
    SQL = 2
    IBM_DB2_ODBC = 3
    ' The setup program stores a provider under one name and compares it under another (and
    ' cProgram under JET and SQL), so the names of each engine share its value.
    JetOLEDB_4_0 = JET
    JETProvider = JET
    Microsoft_Jet_OLEDB_4_0 = JET
    MSSQL = SQL
    None = Unknown
    SQLOLEDB = SQL
    SQLOLEDB_1 = SQL
    SQLProvider = SQL
    SQLServer = SQL
    ''' <summary>
    ''' Text is a plain 13, apart from the four engine values 0 to 3, so no engine name reads as
    ''' Text.
    ''' </summary>
    Text = 13
  End Enum

  Public Enum RegisterSort As Integer
    ByNumber = 1 '--- default
    ByDate = 2
    ByPayee = 3
    ByType = 4
    ''' <summary>
    ''' The Acct names take the sort named by their second word: AcctDateTypePayee reads ByDate 2
    ''' and AcctNumDateTypePayee reads ByNumber 1. [Date] needs brackets because Date is a Visual
    ''' Basic keyword.
    ''' </summary>
    AcctDateTypePayee = ByDate
    AcctNumDateTypePayee = ByNumber
    AcctPayeeTypeDate = ByPayee
    AcctTypeDatePayee = ByType
    CheckNumber = ByNumber
    [Date] = ByDate
    Payee = ByPayee
    Type = ByType
  End Enum

  ''' <summary>
  ''' Checks and deposits use 1 to 8, and the account rows start at 100.
  ''' </summary>
  Public Enum RegisterSource As Integer
    '--- checks
    PayrollCheck = 1
    ''' <summary>
    ''' Each check kind pairs with an electronic kind one higher, from PayrollCheck 1 and PayrollDD
    ''' 2 up to DeductionPaymentCheck 7 and DeductionPaymentDD 8. In 1 to 8, odd values are checks
    ''' and even values their electronic partners.
    ''' </summary>
    PayrollDD = 2
    Form1099Check = 3
    Form1099DD = 4
    TaxDepositCheck = 5
    TaxDepositEFTPS = 6
    DeductionPaymentCheck = 7
    DeductionPaymentDD = 8

    '--- debits
    Account = 100  '--- debit or credit
    Total = 101
    ''' <summary>
    ''' No name here is an alias. CheckAdjustment 102 to PayrollDrctDep 117 carry their own numbers,
    ''' so PayrollDrctDep 117 is a different value from PayrollDD 2.
    ''' </summary>
    CheckAdjustment = 102
    CheckDepositPayment = 103
    DepositCheck = 104
    DepositEFTPS = 105
    DirectDeposit = 106
    EFTPS = 107
    Form1099_Check = 108
    Form1099_DrctDep = 109
    Header = 110
    Pay1099 = 111
    Pay1099DD = 112
    PayEmployee = 113
    PayEmployeeDD = 114
    PaymentCheck = 115
    PaymentDrctDep = 116
    PayrollDrctDep = 117
  End Enum

  Public Enum RpAllowableDates As Integer
    ''' <summary>
    ''' Twenty-eight distinct values, 1 to 28, with no aliases and no 0 member. All 1 and
    ''' AllowAllDates 8 are separate values.
    ''' </summary>
    All = 1
    Month = 2
    Quarter = 3
    PayDate = 4
    UpToQuarter = 5
    QuarterAndAnnual = 6
    TimeDate = 7
    AllowAllDates = 8
    AllowCheckMonth = 9
    AllowFiscYearEnd = 10
    AllowNoDates = 11
    AllowPayDateOnly = 12
    AllowQuarterDate = 13
    AllowQuarterOnly = 14
    AnyDate = 15
    AsOfDate = 16
    CheckDate = 17
    Day_Incremental = 18
    Month_Incremental = 19
    Monthly12 = 20
    Period = 21
    Quarter2 = 22
    QUARTERLY_ONLY = 23
    StartEndAll = 24
    StartEndAnyDay = 25
    StartEndAnyEOM = 26
    StartEndBegEOY = 27
    StartEndOnlyEOM = 28
  End Enum

  Public Enum RpContributionItem As Short
    ''' <summary>
    ''' Short storage. Income 1 to CombinedContributionYTD 10 alternate a period item and its YTD
    ''' partner, odd then even, as with Contribution 5 and ContributionYTD 6. Every other name
    ''' copies one of these ten.
    ''' </summary>
    Income = 1
    IncomeYTD = 2
    Hours = 3
    HoursYTD = 4
    Contribution = 5
    ContributionYTD = 6
    Match = 7
    MatchYTD = 8
    CombinedContribution = 9
    CombinedContributionYTD = 10
    ''' <summary>
    ''' The aliases do not keep the odd-even pairing: BeginBal reads Income 1 and EndBal reads
    ''' ContributionYTD 6.
    ''' </summary>
    BeginBal = Income
    CNC_Accident = Contribution
    CNC_Recovered = ContributionYTD
    CNC_To_Recover = Income
    Earnings = IncomeYTD
    EmerContrib = Hours
    EmerInterest = HoursYTD
    EmerWithdraw = Contribution
    EndBal = ContributionYTD
    ItdContrib = Match
    ItdEarnings = MatchYTD
    ItdInterest = CombinedContribution
    ItdWithdraw = CombinedContributionYTD
    ULO_Accident = Match
    ULO_Recovered = MatchYTD
    ULO_To_Recover = IncomeYTD
  End Enum

  Public Enum RpDefaultDates As Integer
    ''' <summary>
    ''' Month 1 to TimeDate 6 are the base defaults. Plain numbers such as JanBeg2PrevEnd 11,
    ''' NoDates 17 and Today 20 equal the member's position counting Month as 1, and no member is 0.
    ''' </summary>
    Month = 1
    Quarter = 2
    PayDate = 3
    Range = 4
    Annual = 5
    TimeDate = 6
    AllPayDate = PayDate
    CurrentMonth = Month
    CurrentObject = PayDate
    CurrentQuarter = Quarter
    JanBeg2PrevEnd = 11
    LastMonth = 12
    MonthBeg2PrevEnd = 13
    MonthBegCurrYear = 14
    MonthEndCurrYear = 15
    ''' <summary>
    ''' NewestPayDate, AllPayDate and CurrentObject all read PayDate 3, so a stored 3 cannot tell
    ''' them apart.
    ''' </summary>
    NewestPayDate = PayDate
    NoDates = 17
    SAME_AS_LAST_REPORT = 18
    ThisMonth = Month
    Today = 20
  End Enum

  ''' <summary>
  ''' Byte storage limits values to 0 through 255. Tab is 0, so a zero-initialized value reads as
  ''' Tab.
  ''' </summary>
  Public Enum RpDelimiter As Byte
    Tab = 0
    Comma = 1
    Semicolon = 2
    Space = 3
    ''' <summary>
    ''' The S_ names copy the four base delimiters one for one. Semi_Colon is a plain 8, not
    ''' Semicolon 2, so the two spellings are different values. 4 to 7 are unused.
    ''' </summary>
    S_comma = Comma
    S_semicolon = Semicolon
    S_space = Space
    S_tab = Tab
    Semi_Colon = 8
  End Enum

  Public Enum RpFormOption As Integer
    ''' <summary>
    ''' One hundred and five distinct values, 0 to 104, with no aliases; None is 0, so an unset
    ''' option reads as None. Similar names are separate values, such as Blank 12 and BlankForm 16.
    ''' [AS] and [Partial] need brackets because they are keywords.
    ''' </summary>
    None = 0
    GenerateForm = 1
    GenerateBlank = 2
    FillInForm = 3
    FillInPreaddressed = 4
    WorkSheet = 5
    GenerateFacsimile = 6
    AllSelected = 7
    Archive = 8
    [AS] = 9
    AsInput = 10
    Backs = 11
    Blank = 12
    Blank_Form_Only = 13
    Blank_NoData = 14
    Blank_PrintData = 15
    BlankForm = 16
    BlankNoForm = 17
    BlankPaperWithForm = 18
    Blue = 19
    Both = 20
    CANCEL = 21
    CONTINUOUS = 22
    CoSummaryShort = 23
    Data = 24
    DataOnly = 25
    Digital = 26
    eBoth = 27
    eDataAndTotals = 28
    eDataOnly = 29
    eFormOnly = 30
    eManual = 31
    ePlain = 32
    ePrinter = 33
    eSemiAuto = 34
    Facsimile = 35
    FaxOnForm = 36
    Fillin = 37
    FillinFORMS = 38
    FillPreAddressed = 39
    Form = 40
    Form_n = 41
    Form_nc = 42
    Form_slash = 43
    FormAndData = 44
    FormOnly = 45
    FormOV = 46
    Forms = 47
    FreeSizeForm = 48
    FS = 49
    Full = 50
    FullForm = 51
    FullPageLaser = 52
    MS = 53
    Multi_Form_Blank = 54
    NoOption = 55
    OneTimeFull = 56
    OneTimeQuick = 57
    Other = 58
    Out = 59
    OutputBlank = 60
    OutputDataOnly = 61
    OutputFormAndData = 62
    OutputFormOnly = 63
    OVERLAY = 64
    PageEject = 65
    [Partial] = 66
    Plain = 67
    PlainPaper = 68
    Pre = 69
    PreAddressed = 70
    PreaddressedFORMS = 71
    Preprint = 72
    Preprinted = 73
    Preprinted_NoData = 74
    Preprinted_PrintData = 75
    PreprintedForm = 76
    PreprintedForm_Inverted = 77
    PreprintedPaper = 78
    PreprintNoForm = 79
    PreprintWithForm = 80
    PrimaryAndStub = 81
    Print = 82
    PrintBlankForm = 83
    PrintBoth = 84
    PrintEmployeeOverLimits = 85
    ProcessOnly = 86
    Reconciliation = 87
    rp_fo_Both = 88
    rp_fo_Data_on_Plain = 89
    rp_fo_Data_Only = 90
    rp_fo_Form_Only = 91
    Selected = 92
    SELECTIVE = 93
    Show = 94
    ShowData = 95
    Single_Form_Printed = 96
    Summary = 97
    TWEAK = 98
    TwoBot = 99
    Void = 100
    Voids = 101
    WithoutPageEject = 102
    Work = 103
    rpfoLaser = 104
  End Enum

  Public Enum RpItemFamily As Integer
    ''' <summary>
    ''' None is 0, and the families are grouped in blocks: employee items 1 to 15, 1099 recipient
    ''' items 50 to 54 and Contribution 60, worksheet items 100 to 116, batch items 200 to 213 and
    ''' certified items 300 to 302.
    ''' </summary>
    None = 0

    '--- PyPayRec items
    '--Employee input screens
    Predefined = 1
    CustomEm = 2

    '--- numeric items
    Income = 3
    IncomeHours = 4
    Tax = 5
    Deduction = 6
    LeaveEarned = 7
    LeaveUsed = 8
    LeaveType = 9
    CustomRc = 10
    Pot = 11
    Management = 12
    Label = 13
    PredefinedText = 14
    Blank = 15

    '--- Form 1099 recipient editing screens only
    Compensation = 50
    CompensationHours = 51
    Tax1099 = 52
    Deduction1099 = 53
    Box1099 = 54

    Contribution = 60

    '--- worksheet items
    WSIncome = 100
    WSIncomeRate = 101
    WSDeduction = 102
    WSDeductionRate = 103
    WSLeaveEarned = 104
    WSLeaveUsed = 105
    WSLeaveRate = 106
    WSOther = 107
    WSOtherRate = 108
    WSCompensation = 109
    WSCompensationRate = 110
    WSTax = 111
    WSTaxRate = 112
    WSCustomEm = 113
    WSCustomEmRate = 114
    WSCustomRc = 115
    WSCustomRcRate = 116

    '--- batch items
    BatchIncomeAmount = 200
    BatchIncomeHours = 201
    BatchIncomeRate = 202
    BatchCompensationAmount = 203
    BatchCompensationHours = 204
    BatchCompensationRate = 205
    BatchLeaveEarned = 206
    BatchLeaveUsed = 207
    BatchTaxAmount = 208
    BatchTaxRate = 209
    BatchDeductionAmount = 210
    BatchDeductionRate = 211
    BatchIncomePieces = 212
    BatchIncomeSales = 213

    '--- certified items
    CertBlank = 300
    CertDeduction = 301
    CertCombined = 302
    ''' <summary>
    ''' From _1099 on, every name either copies a family above, directly or through another alias,
    ''' or carries a plain number from 303 to 514. Those plain numbers lie above every block, so
    ''' none equals a family above.
    ''' </summary>
    _1099 = 303
    _Blank = 304
    _Ded = 305
    _Tax = 306
    Address = Label
    Amount = BatchIncomeAmount
    Amounts = BatchCompensationAmount
    bat_Ded_Calculation = 310
    bat_Ded_Condition = 311
    bat_Va_Condition = 312
    bat_VaryVacation = 313
    Benefit = 314
    [Boolean] = 315
    Boxes = Box1099
    CanDed = Deduction
    Check = PredefinedText
    Check_Totals = Predefined
    CheckDate = 320
    CheckNumber = 321
    Closing_Accounts = WSOther
    CmpHr = BatchCompensationHours
    Co = 324
    ' The 1099 batch window reads the tax and deduction amounts frmPaBatchSet places as Taxes and Deductions.
    CoDedicated = Taxes
    CoDeduction = Deduction
    CoHours = IncomeHours
    CoInc = Income
    Com = BatchCompensationAmount
    Company = Compensation
    Company_Hours = CompensationHours
    CompanyCopy = 332
    CompanyDed = Deduction
    CompanyHoursCoCmp = CompensationHours
    CompanyInclude = Income
    CompanyLv = Leave
    CompanyPaidCoCmp = Compensation
    CompensationHoursPieces = CompensationHours
    CompensationRate = 339
    Compensations = Compensation
    Constants = Predefined
    Contact = Management
    ContributionPlan = Predefined
    CoTax = Tax
    Cumulative = Compensation
    Custom = 347
    Custom1099 = 348
    Custom_Exp_Warning = CustomRc
    CustomComp = CustomRc
    CustomDir = CustomEm
    CustomField = 352
    CustomPy = 353
    CustomQuestionnaire = 354
    DateRange = LeaveType
    Ded = Deduction
    ' The payroll batch window reads the taxes and deductions frmPyBatchSet places as Tax and Ded.
    DedAfterTax = Deduction
    DedAfterTaxRate = BatchDeductionRate
    DedBeforeTax = Tax
    DedBeforeTaxRate = BatchTaxRate
    DedConCan = Deduction
    DedRates = WSTaxRate
    Deductions = Deduction1099
    DeductionsRate = Deduction
    ''' <summary>
    ''' DHourly, DPiece and DSales refer forward to the Incomes_ names, which in turn read the batch
    ''' income members; DHourly resolves to BatchIncomeHours 201. Chains like this are resolved at
    ''' compile time, and a chain that loops back on itself does not compile.
    ''' </summary>
    DHourly = Incomes_Hourly
    DPiece = Incomes_Piecework
    DSales = Incomes_Sales
    DynamicAverage = Deduction
    Earn = BatchIncomeAmount
    EarnHours = BatchIncomeHours
    EarnRate = BatchIncomeRate
    Em = Management
    EmCustom = 374
    EmData = Management
    EmField = WSCustomEm
    EmFieldRate = WSCustomEmRate
    Employee = Management
    Employee_Custom = WSCustomEmRate
    EmployeeNonTaxableLv = LeaveEarned
    EmployeeTaxableLv = LeaveUsed
    EmployeeTaxDed = Tax
    EmployerCost = 383
    EmployerCostLimit = 384
    EmployerHoursCoInc = IncomeHours
    EmployerPaidCoDed = Deduction
    EmployerPaidCoInc = Income
    EmReportChecksFrDN = Contribution
    eRcCmp = 389
    eRcCmpRate = 390
    eRcCustom = 391
    eRcCustomRate = 392
    eRcDed = 393
    eRcDedRate = 394
    eRcHr = 395
    eRcNgpRate = 396
    FieldQuestionnaire = 397
    FmTotals = Summary
    Form1099Box = Box1099
    Form1099CoPaidTax = Deduction1099
    Form1099CoTax = Tax1099
    ' The 1099 Management report's aCoTax taxes and deductions, as its setup places them.
    Form1099Tax = Tax1099
    Form1099Withholding = Deduction1099
    General = 404
    Header = 405
    Holiday = LeaveEarned
    Hours = IncomeHours
    ID_Address = Label
    ID_Company = Management
    ID_Custom = 410
    IdCodeOther = 411
    IdNumber = 412
    IncHours = IncomeHours
    Incomes = Income
    ''' <summary>
    ''' Incomes_Amount, Incomes_Hourly, Incomes_Piecework and Incomes_Sales are BatchIncomeAmount
    ''' 200, BatchIncomeHours 201, BatchIncomePieces 212 and BatchIncomeSales 213. The Tm_ names
    ''' copy the last three.
    ''' </summary>
    Incomes_Amount = BatchIncomeAmount
    Incomes_Hourly = BatchIncomeHours
    Incomes_Piecework = BatchIncomePieces
    Incomes_Sales = BatchIncomeSales
    IncomesRate = Income
    Increasing = Income
    JournalCumulative = Compensation
    JournalIncreasing = Income
    JournalManagement = Management
    JournalMediumCumulative = Compensation
    JournalMediumIncreasing = Income
    Leave = LeaveType
    Leave_Earn = LeaveEarned
    Leave_Used = LeaveUsed
    LeaveE = BatchLeaveEarned
    LeaveRate = Leave
    LeaveU = BatchLeaveUsed
    LP1099MISC = Box1099
    lRpCoCustCust = 433
    lRpCoCustIrs = 434
    lRpLabelItem = Label
    lRpManagementItem = Management
    LvEarned = LeaveEarned
    LvReconcileAccrual = 438
    LvReconcileAccrualRate = 439
    LvUsed = LeaveUsed
    LvWithdrawAccrual = BatchLeaveUsed
    LvWithdrawAccrualBalance = 442
    LvWithdrawAdvance = 443
    Management_Custom = CustomRc
    MediumCumulative = Compensation
    MediumHoliday = LeaveUsed
    MediumIncreasing = Income
    Misc = Label
    MuDedicated = TaxRates
    NewStateTaxes = 451
    NonQual457 = 452
    [Nothing] = 453
    Number = 454
    Other = WSOther
    OtherDP = Predefined
    ''' <summary>
    ''' OtherRate goes through Employee to Management 12, the same value as Contact, EmData and
    ''' RpMngr.
    ''' </summary>
    OtherRate = Employee
    Others = Predefined
    PaBox = Box1099
    PaCmp = Compensation
    PaCmpH = CompensationHours
    PaTaxEe = Tax1099
    PaTaxEr = Deduction1099
    ''' <summary>
    ''' The PayrollSummary names go through the Pa aliases. PayrollSummaryCmp reaches Compensation
    ''' 50, PayrollSummaryTax Tax1099 52 and PayrollSummaryDed Deduction1099 53. PayrollSummaryOther
    ''' is a plain 467.
    ''' </summary>
    PayrollSummaryCmp = PaCmp
    PayrollSummaryDed = PaTaxEr
    PayrollSummaryHrs = PaCmpH
    PayrollSummaryOther = 467
    PayrollSummaryTax = PaTaxEe
    Pension = Pot
    ''' <summary>
    ''' The Py names go through Co aliases: PyDedEe to Deduction 6, PyDedEr to Tax 5, PyInc to
    ''' Income 3 and PyIncH to IncomeHours 4.
    ''' </summary>
    PyDedEe = CoDeduction
    PyDedEr = CoTax
    PyInc = CoInc
    PyIncH = CoHours
    PyLvEarn = LvEarned
    PyLvOffset = LvUsed
    QTD = 476
    Quantity = BatchIncomeHours
    RateD = BatchDeductionRate
    RateI = BatchIncomeRate
    Rates = BatchCompensationRate
    RateT = BatchTaxRate
    Rc = 482
    RecipientCustom = 483
    RepFamilyMonthlyPages = 484
    RepFamilyPage = 485
    RpCust = CustomDir
    RpManagementItem = Management
    RpMngr = Management
    RpOther = PredefinedText
    sections = BatchCompensationHours
    StateTaxes = 491
    Summary = Predefined
    Taxes = Tax1099
    TaxesAndDeductions = Tax
    ' The 1099 batch's tax and deduction rates: an aCoTax item's rate, as clsRpItem heads WSTaxRate.
    TaxRates = WSTaxRate
    Tm_Hourly = Incomes_Hourly
    Tm_Piece = Incomes_Piecework
    Tm_Sales = Incomes_Sales
    Total = 499
    UI = 500
    Undefined = 501
    Vacation = 502
    Wage = 503
    wks_Condition = 504
    wks_Ded_Calculation = 505
    wks_Ded_Condition = 506
    wks_IRSTaxes = 507
    wks_Leave = 508
    wks_Sale_Calculation = 509
    wks_Sale_Limit = 510
    wks_TaxWage = 511
    wks_Total = 512
    wks_Va_Calculation = 513
    wks_Va_Condition = 514
    ''' <summary>
    ''' Ytd goes through OtherDP to Predefined 1, the same value as Summary, Constants and
    ''' Check_Totals.
    ''' </summary>
    Ytd = OtherDP
  End Enum

  Public Enum RpLabelItem As Short
    ''' <summary>
    ''' Short storage. Blank is 0, so an unset label item reads as Blank. LabelItem at the end of
    ''' the class repeats these three names and numbers as plain numbers, not references.
    ''' </summary>
    Blank = 0
    AddressFull = 1
    Code_Name = 2
  End Enum

  Public Enum RpManagementItem As Short
    ''' <summary>
    ''' Short storage. Items group by tens: identity 1 to 7, address 10 to 16, birth and name parts
    ''' 20 to 28, contact 30 to 37, job and dates 40 to 50, pay defaults 60 to 65, retirement 70 to
    ''' 72, 1099 items 80 to 83, company contact 100 to 102 and Blank 103. No item is 0.
    ''' </summary>
    Id = 1
    Name = 2
    SSAN = 3
    EmNumber = 4
    Status = 5
    FederalEIN = 6
    Form1099Type = 7

    Street1 = 10
    Street2 = 11
    City = 12
    State = 13
    PostalCode = 14
    Country = 15
    StreetCombined = 16

    DateOfBirth = 20
    Age = 21
    BirthdayReminder = 22
    BirthDay = 23
    Title = 24
    Suffix = 25
    FirstName = 26
    MIddleName = 27
    LastName = 28

    HomePhone = 30
    EmergencyPhone = 31
    SpouseName = 32
    ContactName = 33
    MobilePhone = 34
    EmailAddress = 35
    Race = 36
    Sex = 37

    JobTitle = 40
    Badge = 41
    DateHired = 42
    DateRehired = 43
    DateRaise = 44
    DateEval = 45
    DateTerminated = 46
    TerminationReason = 47
    PeriodSinceRaise = 48
    PeriodSinceEval = 49
    Seniority = 50

    Frequency = 60
    DefaultDepartment = 61
    DefaultJobCode = 62
    DefaultJobClass = 63
    DefaultJobCategory = 64
    NoPay = 65

    RetireAccount = 70
    RetireDateEligible = 71
    RetireDateEnrollment = 72

    Contract = 80
    Account = 81
    DateStart = 82
    DistributionCodes = 83

    TelephoneNumber = 100
    FaxNumber = 101
    LegalName = 102

    '--- common blank line
    Blank = 103
    ''' <summary>
    ''' From AcaCoverage on, the names are alternatives in alphabetical order, and most copy an item
    ''' above. Several copy an item with a different name: AccountNumber and Address_Line_2 read
    ''' ContactName 33. Code that switches on the number handles them as that item.
    ''' </summary>
    AcaCoverage = RetireDateEnrollment
    AcaPlanType = RetireAccount
    AcaStatus = RetireDateEligible
    AcaYear = DateEval
    AccountNumber = ContactName
    ActiveInactive = Status
    Address_Line_1 = SpouseName
    Address_Line_2 = ContactName
    addressadress1 = Race
    AddressAll = StreetCombined
    AddressCi = SpouseName
    AddressCity = City
    AddressCityState = SpouseName
    AddressCityStateZip = BirthDay
    ''' <summary>
    ''' The plain numbers among the aliases, such as AddressCombined 119, CoCode 131,
    ''' Employee_Custom1 192, Employee_Dummy 205 and TrackNumOne 332, lie above Blank 103, so none
    ''' equals an item above.
    ''' </summary>
    AddressCombined = 119
    AddressCountry = Country
    AddressLine = Age
    AddressLine1 = 122
    AddressLine2 = 123
    AddressOne = Street1
    AddressSt = Sex
    AddressState = State
    AddressTwo = Street2
    AddressZip = PostalCode
    BaseDays = SSAN
    BatchId = RetireDateEnrollment
    CoCode = 131
    Company = SSAN
    CompanyName = TerminationReason
    ContactEmail = 134
    ContactFax = Sex
    ContactFirstName = DefaultJobCode
    ContactLastName = DefaultDepartment
    ContactPerson = ContactName
    ContactPhone = EmergencyPhone
    CountyCodeFour = 140
    CountyCodeOne = 141
    CountyCodeThree = 142
    CountyCodeTwo = 143
    CurrentDate = EmNumber
    CurrentPositionItem = Frequency
    CurrentSalary = RetireAccount
    CurrentTime = Status
    CurrentUnionRate = RetireDateEnrollment
    CurrentWage = RetireDateEligible
    CustomBit = EmailAddress
    CustomField = ContactName
    DateBirth = DateOfBirth
    DateHire = DateHired
    DateOfHire = DateHired
    DateOfTerm = DateTerminated
    DateTermination = DateTerminated
    Department = DefaultDepartment
    Disability = Name
    EeDepartment = Name
    EeDeptReportsTo = Race
    EeDeptTitle = Sex
    EeDivision = SSAN
    EeJob = EmNumber
    EeLocation = Status
    EePosition = Badge
    EePositions = DateEval
    EePosReportsTo = DateHired
    EePosTitle = DateRehired
    EePosUnion = DateRaise
    EeReportsTo = DateOfBirth
    EeSupervisor = DateTerminated
    EeTitle = HomePhone
    EeUnion = EmergencyPhone
    EeUserDefinedA = SpouseName
    EeUserDefinedB = ContactName
    EeUserDefinedC = MobilePhone
    EicCertification = Badge
    Ein = FederalEIN
    EmpFirstOne2 = HomePhone
    EmpFirstTwo = EmergencyPhone
    EmpLast2 = MobilePhone
    ''' <summary>
    ''' The Employee_ names copy items one each, for example Employee_Address_City reads City 12 and
    ''' Employee_Name_First reads FirstName 26. Employee_Custom1, Employee_Custom30 and
    ''' Employee_Dummy are the exceptions with plain numbers.
    ''' </summary>
    Employee_Address = StreetCombined
    Employee_Address_City = City
    Employee_Address_Country = Country
    Employee_Address_PostalCode = PostalCode
    Employee_Address_State = State
    Employee_Address_Street1 = Street1
    Employee_Address_Street2 = Street2
    Employee_Age = Age
    Employee_Badge = Badge
    Employee_Custom1 = 192
    Employee_Custom30 = 193
    Employee_DateHired = DateHired
    Employee_DateLastEval = DateEval
    Employee_DateLastRaise = DateRaise
    Employee_DateOfBirth = DateOfBirth
    Employee_DateOfBirth_Month = BirthDay
    Employee_DateOfBirth_MonthDay = BirthdayReminder
    Employee_DateRehired = DateRehired
    Employee_DateTerminated = DateTerminated
    Employee_Dept = Race
    Employee_Div = DateTerminated
    Employee_Dp = DefaultDepartment
    Employee_Dummy = 205
    Employee_Email = EmailAddress
    Employee_FEIN = FederalEIN
    Employee_ID = FederalEIN
    Employee_J1 = DefaultJobCode
    Employee_J2 = DefaultJobClass
    Employee_J3 = DefaultJobCategory
    Employee_JobTitle = JobTitle
    Employee_Loc = Sex
    Employee_Name = Name
    Employee_Name_First = FirstName
    Employee_Name_Last = LastName
    Employee_Name_Middle = MIddleName
    Employee_Name_Prefix = Title
    Employee_Name_Suffix = Suffix
    Employee_NameContact = ContactName
    Employee_NameSpouse = SpouseName
    Employee_Number = EmNumber
    Employee_PayFrequency = Frequency
    Employee_PeriodEval = PeriodSinceEval
    Employee_PeriodHired = Seniority
    Employee_PeriodRaise = PeriodSinceRaise
    Employee_PhoneEmergency = EmergencyPhone
    Employee_PhoneHome = HomePhone
    Employee_PhoneMobile = MobilePhone
    Employee_POS = MobilePhone
    Employee_Race = Race
    Employee_Retirement_Account = RetireAccount
    Employee_Retirement_DateEligible = RetireDateEligible
    Employee_Retirement_DateEnrollment = RetireDateEnrollment
    Employee_Sex = Sex
    Employee_SSAN = SSAN
    Employee_StatusCurrent = Status
    Employee_TerminationReason = TerminationReason
    EmployeeCode = EmNumber
    EmployeeDepartment = MobilePhone
    EmployeeName = Name
    EmployeeNumber = EmNumber
    EmpName = Name
    EmpNumber = EmNumber
    EndWorkReason = DateHired
    Ethnicity = Race
    Exempt = DateOfBirth
    ExemptFica = EmNumber
    ExemptFwt = Status
    ExemptIndexA = DateRehired
    ExemptIndexB = DateRaise
    ExemptIndexC = DateEval
    ExemptIndexD = Frequency
    ExemptIndexE = RetireAccount
    ExemptIndexF = RetireDateEligible
    ExemptLifeInsurance = EmergencyPhone
    ExemptMedical = ContactName
    ExemptState = HomePhone
    ExemptWC = MobilePhone
    FfiName = DateStart
    FfiNumber = Contract
    FfiTotalNumber = TerminationReason
    FfiType = DistributionCodes
    FileEquipment = DateTerminated
    FirmCode_2 = DateTerminated
    FirmName = SSAN
    First_Name = Name
    FolderDirection = State
    FolderLevel = PostalCode
    FolderUnit = City
    Form1099_Account = Account
    Form1099_Codes = DistributionCodes
    Form1099_Contract = Contract
    Form1099_DateStart = DateStart
    Form1099_FormType = Form1099Type
    FullTime = DefaultJobCategory
    Gender = Sex
    GrossRate = Form1099Type
    HireDate = Name
    JobCode = DefaultJobCode
    Last_Name = SSAN
    Location = JobTitle
    MaritalStatus = SpouseName
    MiddleInitial = Title
    Month = RetireDateEligible
    NameFirst = FirstName
    NameFullCo = Title
    NameLast = LastName
    NameLastFirst = Suffix
    NameMiddle = MIddleName
    NameSuffix = Suffix
    OtherEmployeeChequeAmount = EmNumber
    OtherEmployeeChequeNumber = DefaultDepartment
    OtherEmployeeDueAmount = Frequency
    OtherEmployeeGrossAmount = SSAN
    OtherEmployeeHourlyRate = Badge
    OtherEmployeeUnionChequeNumber = DefaultJobCategory
    OtherEmployerChequeNumber = DefaultJobCode
    OtherEmployerCurrentDueAmount = DateHired
    OtherEmployerDueChequeNumber = DefaultJobClass
    PayDate = DateOfBirth
    PayerId = Account
    Payfrequency = Frequency
    PayPeriods = EmergencyPhone
    PayrollCategory = NoPay
    PayType = Frequency
    PeriodBeginDate = HomePhone
    PeriodEndDate = DateHired
    PeriodId = DateRehired
    Phone = HomePhone
    PhoneNumber = HomePhone
    Position = Age
    PS = EmergencyPhone
    Qualification = BirthDay
    Quarter = RetireAccount
    RatingGroup1 = PeriodSinceRaise
    ReceiverDescriptor = Race
    ReceiverFax = MobilePhone
    ReceiverName = EmailAddress
    ReceiverPhone = HomePhone
    ReleaseDate = Status
    RemainingHours = Blank
    ReportGroup = RetireDateEnrollment
    Soc = SSAN
    SS = SSAN
    SSeq = Seniority
    SSoc = SSAN
    TerminationType = TerminationReason
    Tid = Frequency
    TrackNumOne = 332
    TrackNumTwo = 333
    TrackProjectOne = 334
    TrackProjectTwo = 335
    TwoDed = Age
    TwoDedNonTax = BirthdayReminder
    TwoDedTax = BirthDay
    Unit = StreetCombined
    VeteranStatus = SSAN
    WorkCompCode = DefaultJobClass
    Year = DateTerminated
    Zip = PostalCode
    ZipExt = DateOfBirth
  End Enum

  Public Enum RpPredefinedItem As Short
    '--- Em/Rc totals
    TotalIncome = 1
    ''' <summary>
    ''' Employee and recipient totals take 1 to 21, and check, deposit and payment items take 100 to
    ''' 114, with 107 unused. IdItem near the end of the class copies fourteen of the totals and
    ''' CheckNumber by reference, so renumbering one of those here moves its IdItem name too.
    ''' </summary>
    TotalIncomeLessFringe = 2
    TotalIncomeLessReimbursemnts = 3
    NetPay = 4
    TotalHours = 5
    TotalPieces = 6
    TotalSales = 7
    TotalTaxes = 8
    TotalDeductions = 9
    TotalTaxesAndDeductions = 10
    TotalLeaveEarned = 11
    TotalLeaveUsed = 12
    CheckAmount = 13
    DirectDepositAmount = 14
    TotalCompensation = 15
    TotalCompensationMISC = 16
    TotalCompensationDIV = 17
    TotalCompensationINT = 18
    TotalCompensationR = 19
    TotalTaxes_Employee = 20
    TotalTaxes_Company = 21

    '---- checks, deposits, payments
    CheckNumber = 100
    PayDate = 101
    BeginDate = 102
    EndDate = 103
    Code_Name = 104
    ''' <summary>
    ''' CoEmTaxes, DividendCompensation, EmployeeTaxes, InterestCompensation, LeaveEarned,
    ''' LeaveUsed, MISCCompensation, RCompensation, TaxDeductions and TotalTax repeat totals as
    ''' plain numbers; CoEmTaxes 21 is TotalTaxes_Company. They do not follow a renumbered total.
    ''' Fiscal_Monthly, TotalIncomeUc and TotalIncomeWdf are references.
    ''' </summary>
    CoEmTaxes = 21
    Description = 105
    DividendCompensation = 17
    EmployeeTaxes = 20
    FirmCode = 106
    Fiscal_Monthly = TotalCompensation
    InterestCompensation = 18
    LeaveEarned = 11
    LeaveUsed = 12
    MISCCompensation = 16
    Param_Deductions_ContributionPlan = 108
    Param_Deductions_Offset_IRPEF_Employee = 109
    Param_Deductions_Offset_IRPEF_Employer = 110
    Param_Deductions_Reimbursing_Release = 111
    Param_Deductions_VariationFund_Contribution = 112
    RCompensation = 19
    Remarks = 113
    TaxDeductions = 10
    ThirteenthMonth_Frequency = 114
    TotalIncomeUc = TotalIncomeLessReimbursemnts
    TotalIncomeWdf = TotalIncomeLessFringe
    TotalTax = 8
  End Enum

  Public Enum SelectFrom As Byte
    ''' <summary>
    ''' Byte values 0 to 13 with no aliases; None is 0. Employees 1 and Employee 11 are separate
    ''' values. DepositsOrPayments is 10, not Deposits 5 Or Payments 6, which would give 7.
    ''' </summary>
    None = 0
    Employees = 1
    Recipients = 2
    Payroll = 3
    Form1099 = 4
    Deposits = 5
    Payments = 6
    EmW2Item = 7  '--- used to verify items for fill-in forms
    Checks = 8
    Agency = 9
    DepositsOrPayments = 10
    Employee = 11
    Other = 12
    Vendor = 13
  End Enum

  Public Enum Selection As Byte
    ''' <summary>
    ''' The By members take 1 to 6 and the plain group names 7 to 14. EmpGroup and RcGroups refer
    ''' forward to EmployeeGroup 9 and RecipientGroup 14, leaving 8 and 13 unused. ByDepartment 3
    ''' and Department 7 are different values, and no member is 0.
    ''' </summary>
    ByEmployeeGroup = 1
    ByRecipientGroup = 2
    ByDepartment = 3
    ByJobCode = 4
    ByJobClass = 5
    ByJobCategory = 6
    Department = 7
    EmpGroup = EmployeeGroup
    EmployeeGroup = 9
    JobCategory = 10
    JobClass = 11
    JobCode = 12
    RcGroups = RecipientGroup
    RecipientGroup = 14
  End Enum

  Public Enum StackCoverOptions As Short
    ''' <summary>
    ''' Short storage. The Include options 1 to 5 and the upper-case names 6 to 10 are all distinct,
    ''' so ADDRESS 6 does not equal IncludeCompanyAddress 5.
    ''' </summary>
    IncludeCompanyName = 1
    IncludeStackName = 2
    IncludePeriod = 3
    IncludeListOfReorts = 4
    IncludeCompanyAddress = 5
    ADDRESS = 6
    COMPANY = 7
    PERIOD = 8
    STACKLIST = 9
    STACKNAME = 10
  End Enum

  ''' <summary>
  ''' IncludeAll sits at 100, apart from the numbered sets 1 to 3.
  ''' </summary>
  Public Enum StateSet As Integer
    IncludeUS = 1
    IncludeCanada = 2
    IncludeUSPlusMU = 3 '--- US plus additional territories 
    IncludeAll = 100
    ' The names the forms give their state lists take the set StateNames fills for them.
    Abbreviation = IncludeAll
    Both = IncludeAll
    Company_Level = IncludeUS
    Defined = IncludeAll
    eUnassigned1 = IncludeUS
    Low48 = IncludeUS
    OwnerState = IncludeUS
    Payroll = IncludeUS
    standard = IncludeAll
    States = IncludeUS
    UnitedStates = IncludeUS
    USA = IncludeUS
    ''' <summary>
    ''' USAInclOther is the only second name of IncludeUSPlusMU 3. Every other alias reads IncludeUS
    ''' 1 or IncludeAll 100.
    ''' </summary>
    USAInclOther = IncludeUSPlusMU
  End Enum

  ''' <summary>
  ''' These are not bit flags. PyModifyEmployee 24 equals PyViewEmployee 16 Or ExportData 8, so
  ''' combining permissions with Or yields another member. Each Pa value is its Py counterpart plus
  ''' 112, for example PaViewRecipient 128 = 16 + 112 and PaListReports 177 = 65 + 112.
  ''' </summary>
  Public Enum UserPermission As Integer
    '----------------------------------------------Global Level
    OpenCompany = 1
    ''' <summary>
    ''' The global permissions take 1 to 8 one by one. The payroll ones step by 8 from
    ''' PyViewEmployee 16 to PyAgReports 64, with PyListReports 65 one past the last step.
    ''' </summary>
    ModifyCompany = 2
    BackupData = 3
    ViewDeposits = 4  '--- will include access to billing list
    ModifyDeposits = 5
    PrintDepositChecks = 6
    ImportData = 7
    ExportData = 8

    '---------------------------payroll permissions
    PyViewEmployee = 16
    PyModifyEmployee = 24
    PyEnterData = 32
    PyPrintChecks = 40
    PyProcessDD = 48
    PyEmployeeReports = 56
    PyAgReports = 64
    PyListReports = 65

    '---------------------------Paymemt Form
    PaViewRecipient = 128
    PaModifyRecipient = 136
    PaEnterData = 144
    PaPrintChecks = 152
    PaProcessDD = 160
    PaRecipientReports = 168
    PaAgReports = 176
    PaListReports = 177
    ''' <summary>
    ''' From _UseReports on, names mostly copy a Py or Pa member. PyAgReports 64 has the most second
    ''' names, so a check against it also passes for Payroll, W2, Taxes and the other names sharing
    ''' 64. Plain numbers such as ACH_Process 182 and ProgramOptions 279 lie above PaListReports 177
    ''' and match no base permission.
    ''' </summary>
    _UseReports = PaAgReports
    AccessPD = PyAgReports
    AccessPM = PaAgReports
    AccountsPayable = PaListReports
    ACH_Process = 182
    All_Groups = PaViewRecipient
    Allow_Reports_1099 = PaAgReports
    AP_Invoice = PaProcessDD
    Backup_Access = BackupData
    CanDelete = PaModifyRecipient
    CanModify = ModifyCompany
    CanModifyCompany = ModifyCompany
    CanReport = PyAgReports
    CanUseReports = 191
    CanViewSetup = PaViewRecipient
    Certified = PyAgReports
    CertifiedPayroll = PyAgReports
    ChangeSecureTaxTables = PyAgReports
    chCanModify = ModifyCompany
    Checks = PyAgReports
    CliCompanies = 198
    ClientPayrollTaxReports = PyAgReports
    CO_RpTX_Form1096 = PaAgReports
    Coa1099Reports = PaAgReports
    CoaReports = PyAgReports
    CoNotes = PyListReports
    CoReportTaxFederal941C1 = PyAgReports
    COSetup = ModifyCompany
    DD_Orig = PyProcessDD
    Delete = PyModifyEmployee
    Deletion = PyModifyEmployee
    Deposit = PyAgReports
    DirectDep = PyAgReports
    EditEmDetail = PyAgReports
    EFT = PaProcessDD
    EmEmployee = PyViewEmployee
    EmEmployeeChange = PyModifyEmployee
    EmNotes = PyListReports
    Employee = PyListReports
    EmployeeBalances = PyAgReports
    EmployeePersonalAccess = PyListReports
    EmployerResidents = 219
    EmProfileRead = PyAgReports
    ePrEMDelete = 221
    ePrEMEdit = 222
    ePrEMEntries = 223
    ePrEMPostingFrom = 224
    ePrEMPostingTo = 225
    ePrEMReports = 226
    ePrReDelete = 227
    ePrReEdit = 228
    ePrReExpenses = 229
    ePrRePostingFrom = 230
    ePrRePostingTo = 231
    ePrReReports = 232
    File_Modify = 233
    Form1099 = 234
    Form_1099_Data = PaAgReports
    Form_1099_Processing = PaAgReports
    FORMS = PyAgReports
    FundsTransfer = 238
    FUTA_Forms = PyAgReports
    FUTA_Lists = PyAgReports
    HRS_IsEditActive = 241
    LeaveView = PyAgReports
    ManagementEditEmployees = PyEmployeeReports
    ManPayrollCount = PyAgReports
    Modify = PyEnterData
    P_01_3_Employees = PaAgReports
    PaAggregateReports = PaAgReports
    PaDeposit1099Report = PaAgReports
    PaEnterDataGroupA = PaEnterData
    PaModifyRecipientGroupA = PaModifyRecipient
    PaPrintChecksGroupA = PaPrintChecks
    PaProcessDDGroupA = PaProcessDD
    PaRecipientReportsGroupA = PaRecipientReports
    PaViewRecipientGroupA = PaViewRecipient
    Pay = ViewDeposits
    Pay_Pay = PyProcessDD
    PayBillsWizard = ModifyDeposits
    Paychecks = PyListReports
    PayDates = PaAgReports
    PayModification = PaEnterData
    Payroll = PyAgReports
    Payroll_Can_View_Reports = PyAgReports
    Payroll_Data = PyAgReports
    Payroll_Processing = PyAgReports
    PayrollData = PaEnterData
    PayrollDelete = PaEnterData
    PayrollRecord_Delete = PyEnterData
    PayrollDDAH = PyAgReports
    PayrollEditPayroll = PyAgReports
    PayrollPaychecks = PyListReports
    PayrollViewReports = PyAgReports
    PermissionRecipientDelete = PaModifyRecipient
    PermissionRecipientModify0 = PaModifyRecipient
    PermissionRecipientView0 = PaViewRecipient
    PrintChecks = PaRecipientReports
    PrintDCEOCheck = PrintDepositChecks
    PrintForm1099Check = PaPrintChecks
    PrintPayrollCheck = PyPrintChecks
    ProgramOptions = 279
    PY = PyEnterData
    py_mod = PyEnterData
    PyAggregateReports = PyAgReports
    PyEmployeeReportsGroupA = PyEmployeeReports
    PyEnterDataGroupA = PyEnterData
    PyModifyEmployeeGroupA = PyModifyEmployee
    PyPrintChecksGroupA = PyPrintChecks
    PyProcessDDGroupA = PyProcessDD
    PyViewEmployeeGroupA = PyViewEmployee
    RcDD = PaProcessDD
    RcNotes = PaListReports
    RcProfileRead = PaAgReports
    ReadPayroll = PyAgReports
    Recipients_Group_A_Modify_Disabled = PaModifyRecipient
    Recipients_Group_A_Report_Disabled = PaRecipientReports
    RemotePayroll = PyAgReports
    Report_Form_940 = PyAgReports
    Report_Form_Descriptions = PyAgReports
    Report_ViewAll = PyListReports
    ReportAll = PyAgReports
    ReportDN_Retirement = PyAgReports
    ReportFinishChange = PyAgReports
    ReportPayroll = PyAgReports
    ReportProcessView = PyAgReports
    Reports_Check_AP = PaPrintChecks
    Reports_Check_Payroll = PyPrintChecks
    Reports_Management = PyListReports
    Reports_Management1099 = PaListReports
    Reports_Other_Payment = PrintDepositChecks
    ReportsEmployees = PaAgReports
    ReportSetupChange = PyAgReports
    ReportsTaxForms = PyAgReports
    ReportsTaxState = PyAgReports
    ReportTaxes = PyAgReports
    RepSummariesIndividual = PyEmployeeReports
    RepSummariesIndividual1099 = PaRecipientReports
    RepSummariesMulti = PyAgReports
    RepSummariesMulti1099 = PaAgReports
    RpLvSummary = PyAgReports
    RpOT_Notes = PyListReports
    rprt_pay_tax_reports = PyAgReports
    RpTX_Maintenance = PyAgReports
    RpTX_W2_Display = PyAgReports
    RpTxLoc = PyAgReports
    UpdateAndDelete = PyEnterData
    Taxes = PyAgReports
    Time = PyAgReports
    TM_Summary_Report = PyAgReports
    tmdailydetail = PyAgReports
    tmemployeedetail = PyAgReports
    Transactions = PyAgReports
    TX_Form945 = PyAgReports
    UP_SETUP_PRINTING = PyAgReports
    UP_SETUP_REPORTS = PyAgReports
    UpClientData = PaListReports
    UseForms1099 = PaAgReports
    UserPermissionCanEditCompany = ModifyCompany
    View = PyViewEmployee
    View_Detail = PyViewEmployee
    View_Form1099DIV = PaProcessDD
    View_Only = ModifyDeposits
    W = ModifyCompany
    W1099_Process_Magnetic_Media = PaAgReports
    W2 = PyAgReports
    ''' <summary>
    ''' RpPayroll is a plain 64, the value of PyAgReports, written as a number rather than a
    ''' reference.
    ''' </summary>
    RpPayroll = 64
  End Enum

  Public Enum UserSetting As Integer
    ''' <summary>
    ''' Twelve distinct values, 1 to 12, with no 0 member, so an unset setting matches none.
    ''' </summary>
    Administrator = 1
    AddUser = 2
    AddCompany = 3
    RestoreData = 4
    TabOnEnter = 5
    UseSound = 6
    AutoCapitals = 7
    ShowPrintDialog = 8
    ModifyDDOriginator = 9
    AutoTelephone = 10
    UseAntiAlias = 11
    DirectExport = 12
  End Enum

  ''' <summary>
  ''' Groups are spaced by hundreds, date options start at 8000 and comparisons at 9001. The
  ''' delimiter members 500 to 505 share no values with RpDelimiter, where Comma is 1, so converting
  ''' between the two needs an explicit mapping.
  ''' </summary>
  Enum ppExpandExport As Integer
    '--------------------------Shared starting integer 1000
    PayDate = 1
    PayrollItem = 2
    Hours = 3
    Pieces = 4
    Rate = 5
    Debit = 6
    Credit = 7
    CreditNeg = 8
    Debit_Credit = 9
    AccountNo = 10
    CheckNum = 11
    BeginDate = 12
    EndDate = 13
    Frequency = 14
    Weeks = 15
    RecordNumber = 16
    ExportStartDate = 17
    ExportEndDate = 18
    SystemDate = 19

    FullName = 100
    FirstName = 101
    MiddleName = 102
    MiddleInitial = 103
    LastName = 104
    Suffix = 105
    Street1 = 106
    Street2 = 107
    AddressCombined = 108
    City = 109
    State = 110
    PostalCode = 111
    CityStateZip = 112
    Country = 113
    EmNumber = 114
    SSAN = 115
    FEIN = 116
    FormType = 117
    RcAccountNo = 118
    ContractTitle = 119
    Badge = 120
    Custom0 = 121
    Custom1 = 122
    Custom2 = 123
    Custom3 = 124
    Custom4 = 125
    Custom5 = 126
    Custom6 = 127
    Custom7 = 128
    Custom8 = 129

    '-------------------------------Department and job int Abbreviation to be validated
    '----------------------------- against Import/Export Abbreviation
    Department = 200
    ''' <summary>
    ''' Each title is even and its abbreviation one higher, from Department 200 and
    ''' DepartAbbreviation 201 up to JobCategory 206 and JobCategoryAbbreviation 207.
    ''' </summary>
    DepartAbbreviation = 201
    JobCode = 202
    JobCodeAbbreviation = 203
    JobClass = 204
    JobClassAbbreviation = 205
    JobCategory = 206
    JobCategoryAbbreviation = 207

    EOF = 250
    BOF = 251
    EOR = 252
    SOR = 253

    RcName = 300  '------------------------------------pyrc_exp

    '--- Prepare Order default
    SortEmployee = 400
    SortPayrollItems = 401

    '---Delimiter, still classes spaced by 100s, but these are oneoffs
    DelimiterComma = 500
    DelimiterTab = 501
    DelimiterSemicolon = 502
    DelimiterSpace = 503
    DelimiterNone = 504
    DelimiterOther = 505

    '--------------------------------------With Limited Data table this changes
    AdjDONot = 600
    AdjByEm = 601
    AdjByFile = 602

    ExportAsIs = 700
    ExportAsBlank = 701
    ExportAsSelectedText = 702

    '---First or Middle Initial enum option grouping base date option class by 100s
    DateYYYYMMDD = 8000
    DateYYYYMMDDSlashes = 8001
    '---First or Last enum option grouping base date option class by 10
    LastFirstMNoComma = 8002

    '----------------------------------------------pyea_rc_check comparisons
    SummaryJobOne = 9001
    SummaryJobMulti = 9002
    DetailEm = 9003  '----------------------------ppe_accountno
    AllCredits = 9004
    AllDebits = 9005
    IncomeDebit = 9006
    IncomeCredit = 9007
    TaxDedDebit = 9008
    TaxDedCredit = 9009
    NonRateIncDebit = 9010
    NonRateIncCredit = 9011
    RateIncDebit = 9012
    RateIncCredit = 9013
    TaxOnlyDebit = 9014
    TaxOnlyCredit = 9015
    DedOnlyDebit = 9016
    DedOnlyCredit = 9017
    NetPay = 9018
    ''' <summary>
    ''' AdjustByLine and AdjustToCheck copy AdjByFile 602 and AdjByEm 601. Each name below either
    ''' copies a member above or takes a plain number from 9021 up, past NetPay 9018.
    ''' </summary>
    AdjustByLine = AdjByFile
    AdjustToCheck = AdjByEm
    AllBenefitAmount = 9021
    AllBenefitContributory = 9022
    AllCmpCalcs = 9023
    AllComp = 9024
    AllCompContributionExtended = 9025
    AllCompDeductsExtended = 9026
    AllCompDurAmount = 9027
    AllCompEAmount = 9028
    AllCosts = 9029
    AllDeductAccrual = 9030
    AllEmpContributionExtended = 9031
    AllEmpDeductsExtended = 9032
    AllIncAccrual = 9033
    AllIncBenefit = 9034
    AllIncCalcs = 9035
    AllIncomes = 9036
    ''' <summary>
    ''' amount reads PayDate 1 and Name reads PayrollItem 2, so a stored 1 cannot tell amount from
    ''' PayDate, Pay_Date and ppReExPayDate.
    ''' </summary>
    amount = PayDate
    AnnualContReport = 9038
    BankAccount = AccountNo
    BankBranchNum = JobCode
    Begin_Date = BeginDate
    Bonus_Week = Weeks
    CalculationAmounts = 9043
    CalculationString = 9044
    Check_Num = CheckNum
    col = 9046
    Contract_Number = ContractTitle
    Credit_With_Name = CreditNeg
    DC = Debit_Credit
    Deductions = 9050
    DeductionsEmployee = 9051
    DeductionsEmployer = 9052
    Detail = 9053
    DontShow = 9054
    EarningsAndFIT = 9055
    EarningsAndFUI = 9056
    EarningsAndSDI = 9057
    EarningsAndSUI = 9058
    EarningsAndWC = 9059
    EEMultipleJobs = 9060
    EEOneJob = 9061
    Em_Num = EmNumber
    EmBadge = Badge
    EmMemo = Credit
    EmMemoSpecial = CheckNum
    EmployeeCommentsReport = 9066
    EmployeeDedGarnSum = 9067
    EmployeeDetailReport = 9068
    End_Date = EndDate
    Fed_Employer_Num = FEIN
    Form_Type = FormType
    GarnishmentArrears = 9072
    GL_Acct = AccountNo
    HoursString = 9074
    IncomesHourly = 9075
    IncomesNoAmount = 9076
    items = 9077
    J_Category = JobCategory
    J_Category_Code = JobCategoryAbbreviation
    J_Class_Code = JobCodeAbbreviation
    J_Dept_Code = DepartAbbreviation
    J_Type_Code = JobClassAbbreviation
    Job_Class = JobCode
    Job_Depar = Department
    Job_Type = JobClass
    JobTypes = 9086
    MAddress1 = Street1
    MAddress2 = Street2
    MAddress3 = AddressCombined
    MCity = City
    MInitial = MiddleInitial
    MPostal = PostalCode
    MState = State
    Name = PayrollItem
    ''' <summary>
    ''' None is 0 and declared late in the list, so an unset value reads as None. NotUsed reads
    ''' FullName 100, not 0.
    ''' </summary>
    None = 0
    NotUsed = FullName
    Pay_Date = PayDate
    Pay_Item = PayrollItem
    PayCodes = 9098
    Pcs = Pieces
    ppReEx1 = Custom0
    ppReEx2 = Custom1
    ppReEx3 = Custom2
    ppReEx4 = Custom3
    ppReEx5 = Custom4
    ppReEx6 = Custom5
    ppReEx7 = Custom6
    ppReEx8 = Custom7
    ppReExAmount = Debit
    ppReExBadge = Badge
    ppReExBeg = BeginDate
    ppReExCheckNumber = CheckNum
    ppReExChkJobAbbrev = DepartAbbreviation
    ppReExChkJobTitle = Department
    ppReExCountry = Country
    ppReExDateRangeFrom = ExportStartDate
    ppReExDateRangeTo = ExportEndDate
    ppReExDedAmount = Credit
    ppReExDedTaxCreditAmount = Debit_Credit
    ppReExDedTaxDebitAmount = CreditNeg
    ppReExEmAddressCity = City
    ppReExEmAddressCityStateZip = CityStateZip
    ppReExEmAddressLine1 = Street1
    ppReExEmAddressLine1and2 = AddressCombined
    ppReExEmAddressLine2 = Street2
    ppReExEmAddressPostalCode = PostalCode
    ppReExEmAddressState = State
    ppReExEmNameFull = FullName
    ppReExEmployeeFirstName = FirstName
    ppReExEmployeeLastName = LastName
    ppReExEmployeeMiddleInitial = MiddleInitial
    ppReExEmployeeMiddleName = MiddleName
    ppReExEmployeeNumber = EmNumber
    ppReExEmployeeSuffix = Suffix
    ppReExEmployerEIN = FEIN
    ppReExEnd = EndDate
    ppReExHdJobAbbrev = JobCodeAbbreviation
    ppReExHdJobCategoryAbbrev = JobCategoryAbbreviation
    ppReExHdJobCategoryTitle = JobCategory
    ppReExHdJobClassAbbrev = JobClassAbbreviation
    ppReExHdJobClassTitle = JobClass
    ppReExHdJobTitle = JobCode
    ppReExHours = Hours
    ppReExItemTitle = PayrollItem
    ppReExPayDate = PayDate
    ppReExPayFrequencies = Frequency
    ppReExPayWeeks = Weeks
    ppReExPrimaryAccount = AccountNo
    ppReExRate = Rate
    ppReExRec1099Type = FormType
    ppReExRecAccount = RcAccountNo
    ppReExRecordEndString = EOR
    ppReExRecordNumber = RecordNumber
    ppReExRecordStartString = SOR
    ppReExRegHrs = Pieces
    ppReExSsnOrTin = SSAN
    ppReExSystemDate = SystemDate
    ppReExTitleAbbreviation = ExportAsIs
    ppReExTitleCustomerReserved = ExportAsSelectedText
    ppReX1099to1220Ext2006ContractNo = ContractTitle
    Pyr_Custom_Desc_0 = Custom0
    Pyr_Custom_Desc_1 = Custom1
    Pyr_Custom_Desc_2 = Custom2
    Pyr_Custom_Desc_3 = Custom3
    Pyr_Custom_Desc_4 = Custom4
    Pyr_Custom_Desc_5 = Custom5
    Pyr_Custom_Desc_6 = Custom6
    Pyr_Custom_Desc_7 = Custom7
    RateString = 9168
    Reconcile_Account = RcAccountNo
    Record = RecordNumber
    Record_EOR = EOR
    Record_SOR = SOR
    Soc_Sec_Num = SSAN
    Summary = 9174
    SummaryJob = 9175
    Sys_Date = SystemDate
    TimeAwaySummary = 9177
    TotalTaxes = 9178
    TotalTaxesByEmployee = 9179
    TotalTaxesByEmployer = 9180
    TrnCode = Debit
    W_Begin_Date = ExportStartDate
    W_End_Date = ExportEndDate
    ''' <summary>
    ''' The ApplyAll names repeat AllCredits 9004 to DedOnlyCredit 9017 as plain numbers in the same
    ''' order; ApplyAllCredit_EE 9004 is AllCredits. The names after them repeat row, name and job
    ''' values the same way, so PayDateEmpex02 1 is PayDate. As plain numbers, they stay put if the
    ''' originals are renumbered.
    ''' </summary>
    ApplyAllCredit_EE = 9004
    ApplyAllDebit_EE = 9005
    ApplyAllIncDebit_EE = 9006
    ApplyAllIncCredit_EE = 9007
    ApplyAllTaxDedDebit_EE = 9008
    ApplyAllTaxDedCredit_EE = 9009
    ApplyAllNonRateIncDebit_EE = 9010
    ApplyAllNonRateIncCredit_EE = 9011
    ApplyAllRateIncDebit_EE = 9012
    ApplyAllRateIncCredit_EE = 9013
    ApplyAllTaxDebit_EE = 9014
    ApplyAllTaxCredit_EE = 9015
    ApplyAllDedDebit_EE = 9016
    ApplyAllDedCredit_EE = 9017
    PayDateEmpex02 = 1
    PayItemEmpex04 = 2
    HoursEmpex05 = 3
    RateEmpex07 = 5
    NegativeCredit = 8
    DebitCredit = 9
    GLAccount = 10
    CheckNumber = 11
    WorkPeriodBeginnigDate = 12
    WorkPeriodEndingDate = 13
    PayFrequency = 14
    ExportPeriodStartDate = 17
    ExportPeriodEndDate = 18
    ExportDate = 19
    MidInit = 103
    AddressOne = 106
    AddressTwo = 107
    Postal = 111
    EmNum = 114
    RcAccount = 118
    Contract = 119
    Custom1Em = 121
    Custom2Em = 122
    Custom3Em = 123
    Custom4Em = 124
    Custom5Em = 125
    Custom6Em = 126
    Custom7Em = 127
    Custom8Em = 128
    ''' <summary>
    ''' TitleDept 200 to AbbCateg 207 keep the same title-then-abbreviation pairing as Department
    ''' 200 to JobCategoryAbbreviation 207.
    ''' </summary>
    TitleDept = 200
    AbbDept = 201
    TitleCode = 202
    AbbCode = 203
    TitleClass = 204
    AbbClass = 205
    TitleCateg = 206
    AbbCateg = 207
  End Enum

  ''' <summary>
  ''' Declared without As, so the type is Integer; Active is 1, and an unset 0 matches no member.
  ''' EmpStatus, PmtDpoStatus and Stat repeat the same single Active = 1, and DeductionPmtStatus and
  ''' PostingStatus do the same with Posted = 1.
  ''' </summary>
  Public Enum ActiveStatus
    Active = 1
  End Enum

  ''' <summary>
  ''' FUTA takes its value from cEnum.DedAnchor.FUTA at compile time, so it always equals that
  ''' member.
  ''' </summary>
  Public Enum Anchors
    FUTA = cEnum.DedAnchor.FUTA
  End Enum

  ''' <summary>
  ''' Department and AllMainPasswords both read 1. The values are listed as 1, 3, 2 and 1, and 0 is
  ''' no member.
  ''' </summary>
  Public Enum AuthorizationType
    Department = 1
    AllLogonnames = 3
    MainPasswordOnly = 2
    AllMainPasswords = 1
  End Enum

  Public Enum BaseStatus
    Normal = 1
  End Enum

  ''' <summary>
  ''' CkActDirty 1 and CkActMICR 2 are single bits, so a value can hold both as 3, and each is
  ''' tested with And.
  ''' </summary>
  Public Enum BitOption
    CkActDirty = 1
    CkActMICR = 2
  End Enum

  ''' <summary>
  ''' Undefined is 2, not 0, so an unset value matches neither member.
  ''' </summary>
  Public Enum Calculation
    Regular = 1
    Undefined = 2
  End Enum

  Public Enum CheckingAccountType
    Trust = 1
  End Enum

  Public Enum CheckingType
    Credit_Card = 1
  End Enum

  ''' <summary>
  ''' Deposit takes its number from cEnum.RecordType.Normal at compile time.
  ''' </summary>
  Public Enum CkAct
    Deposit = cEnum.RecordType.Normal
  End Enum

  ''' <summary>
  ''' Each name copies a CkBlock base kind, so layout code and block code share numbers: StdCk is
  ''' Check 1, StdMsg is Message 4 and StdSetupData is Data 9. CkBlock is Short and this enum is
  ''' Integer, so the values widen.
  ''' </summary>
  Public Enum CkLayoutBlockType
    HandCk = CkBlock.CheckHandwritten
    HandStub = CkBlock.StubHandwritten
    StdCk = CkBlock.Check
    StdMsg = CkBlock.Message
    StdSetupData = CkBlock.Data
    StdStub = CkBlock.Stub
    ZfoldAddr = CkBlock.ZAddress
    ZfoldCk = CkBlock.ZCheck
    ZfoldStub = CkBlock.ZStub
  End Enum

  ''' <summary>
  ''' Fourteen distinct values, 1 to 14, in alphabetical order with no 0 member.
  ''' </summary>
  Public Enum CoAnchor
    CA_BREAKAGE = 1
    CA_COMPENSATED_DAY_OFF = 2
    CA_COMPENSATORY_DAY_OFF = 3
    CA_INCOME_TAX_ADVANCES = 4
    CA_INCONVENIENT_BONUS = 5
    CA_INCONVENIENT_COUNTER = 6
    CA_PAID_HOLIDAYS_DONT_WORKED = 7
    CA_PAID_PAID_COMPENSATORY = 8
    CA_PILOT_BONUS = 9
    CA_POL_AVG_HRS_PER_24 = 10
    CA_SICK_LEAVE = 11
    CA_TIME_BOOKING = 12
    CA_UNEXCUSED_ABSENCE = 13
    CA_UNPAID_LEAVE = 14
  End Enum

  ''' <summary>
  ''' Custom_Field_0 is 0, so an unset id reads as the first field. Custom_Field_n is n, the offset
  ''' of SETUP_Custom n from 1020 in CkElement.
  ''' </summary>
  Public Enum CoCustomId
    Custom_Field_0 = 0
    Custom_Field_1 = 1
    Custom_Field_2 = 2
    Custom_Field_3 = 3
    Custom_Field_4 = 4
    Custom_Field_5 = 5
    Custom_Field_6 = 6
    Custom_Field_7 = 7
  End Enum

  ''' <summary>
  ''' Eight values, 1 to 8, in alphabetical order; no member is 0.
  ''' </summary>
  Public Enum CoLaborCustom
    Category = 1
    Division = 2
    Labor1 = 3
    Labor2 = 4
    Labor3 = 5
    Labor4 = 6
    Shift = 7
    Union = 8
  End Enum

  ''' <summary>
  ''' Compared with aCoCmp.Calculation, so each value is that of cEnum.CmpCalculation.
  ''' </summary>
  Public Enum CompensationCalculation
    HoursTimesRate = 1
    PiecesTimesRate = 2
    ''' <summary>
    ''' SalesTimesRate is 5 here but 6 in IncomeCalculation, so a sales value from one enum does not
    ''' equal the other's. 3 and 4 are unused.
    ''' </summary>
    SalesTimesRate = 5
  End Enum

  Public Enum CoRecordType
    TaxLevelIndex = 1
  End Enum

  Public Enum DeductionPmtStatus
    Posted = 1
  End Enum

  Public Enum EarnDeductionCalc
    HoursAmountOrRate = 1
  End Enum

  ''' <summary>
  ''' The names and values of cEnum.ProgramEdition, so an edition value shows its edition name.
  ''' </summary>
  Public Enum Edition
    ''' <summary>
    ''' Undetermined and None are both 0, the value of an unset field. 6 to 8 are unused, and Lite 9
    ''' onward are numbered one by one.
    ''' </summary>
    Undetermined = 0
    None = 0
    Standard = 1
    Professional = 2
    Enterprise = 3
    Platinum = 4
    Accounting = 5
    Lite = 9
    Body = 10
    Demo_SinglePayroll = 11
    Enterprise_SQL = 12
    Invalid = 13
    Personal = 14
    Personal_Plus = 15
    Service = 16
    SinglePayroll_MultipleCompany = 17
    SinglePayroll_SingleCompany = 18
    SingleUser = 19
  End Enum

  Public Enum EmpStatus
    Active = 1
  End Enum

  ''' <summary>
  ''' Open is 10, so 0 through 9 match no member.
  ''' </summary>
  Public Enum EntityStatus
    Open = 10
  End Enum

  ''' <summary>
  ''' Hours 1, Pieces 2 and Sales 5 repeat CompensationCalculation's HoursTimesRate, PiecesTimesRate
  ''' and SalesTimesRate as plain numbers, so the two enums compare equal member by member.
  ''' </summary>
  Public Enum enumCmpCalculation
    Hours = 1
    Pieces = 2
    Sales = 5
  End Enum

  ''' <summary>
  ''' aCoDed.Payer as cEnum.DedPayer (Employee 1, Company 2): CoDed picks the company-paid
  ''' deductions for the export account lists, Ded the deductions Money Manager's list and export
  ''' take (its export reads DedPayer.Employer), TheCompany the company-paid deductions whose old
  ''' accounts the conversion carries over.
  ''' </summary>
  Public Enum ePayer
    CoDed = DedPayer.Company
    Ded = DedPayer.Company
    TheCompany = DedPayer.Company
  End Enum

  ''' <summary>
  ''' Each name copies a delimiter from ppExpandExport, so comma reads 500 and tab reads 501.
  ''' DelimiterNone 504 has no name here, and none of these equals RpDelimiter's Tab 0 or Comma 1.
  ''' </summary>
  Public Enum ExDelim
    comma = ppExpandExport.DelimiterComma
    other = ppExpandExport.DelimiterOther
    semicolon = ppExpandExport.DelimiterSemicolon
    space = ppExpandExport.DelimiterSpace
    tab = ppExpandExport.DelimiterTab
  End Enum

  ''' <summary>
  ''' EqualsOneJob follows ExFamily.NetPay at compile time.
  ''' </summary>
  Public Enum ExDistributeOne
    EqualsOneJob = ExFamily.NetPay
  End Enum

  ''' <summary>
  ''' naf_LastFirstMiddle follows cEnum.FormatName.LastFirstM at compile time.
  ''' </summary>
  Public Enum ExNameFormat
    naf_LastFirstMiddle = cEnum.FormatName.LastFirstM
  End Enum

  ''' <summary>
  ''' Employer reads DedPayer.Company, the same value as every ePayer member.
  ''' </summary>
  Public Enum ExPayerType
    Employer = DedPayer.Company
  End Enum

  Public Enum FormBox1099Misc
    Amount_Exempt = 1
    Amount_Percent = 2
    Amount_Rate = 3
  End Enum

  ''' <summary>
  ''' The fixed kinds come first, 1 and 2, and the rate kinds follow, 3 and 4, each in
  ''' federal-then-state order. A rate value is its fixed partner plus 2; Rate_State 4 is
  ''' Fixed_State 2 plus 2.
  ''' </summary>
  Public Enum FormBoxTax
    Fixed_Federal = 1
    Fixed_State = 2
    Rate_Federal = 3
    Rate_State = 4
  End Enum

  ''' <summary>
  ''' Each name copies RpPredefinedItem, so TotalIncome reads 1 and CheckNumber reads 100.
  ''' RpPredefinedItem is Short and IdItem is Integer. YtdItem below builds on these names in turn.
  ''' </summary>
  Public Enum IdItem
    CheckNumber = RpPredefinedItem.CheckNumber
    NetPay = RpPredefinedItem.NetPay
    TotalDeductions = RpPredefinedItem.TotalDeductions
    TotalHours = RpPredefinedItem.TotalHours
    TotalIncome = RpPredefinedItem.TotalIncome
    TotalIncomeLessFringe = RpPredefinedItem.TotalIncomeLessFringe
    TotalIncomeLessReimb = RpPredefinedItem.TotalIncomeLessReimbursemnts
    TotalLvEarn = RpPredefinedItem.TotalLeaveEarned
    TotalLvUsed = RpPredefinedItem.TotalLeaveUsed
    TotalPieces = RpPredefinedItem.TotalPieces
    TotalSales = RpPredefinedItem.TotalSales
    TotalTaxes = RpPredefinedItem.TotalTaxes
    TotalTaxesAndDeductions = RpPredefinedItem.TotalTaxesAndDeductions
    TotalTaxesCo = RpPredefinedItem.TotalTaxes_Company
    TotalTaxesEm = RpPredefinedItem.TotalTaxes_Employee
  End Enum

  ''' <summary>
  ''' Compared with aCoInc.Calculation: the hour, piece and sales kinds of cEnum.IncCalculation.
  ''' </summary>
  Public Enum IncCalculationMethod
    Calculated = cEnum.IncCalculation.Hourly
    IntegralHours = cEnum.IncCalculation.Salary
    Piecework = cEnum.IncCalculation.Piece
    SalesCommission = cEnum.IncCalculation.PercentOfSales
    WalshHealeyPublicContracts = cEnum.IncCalculation.HoursAndAmount
  End Enum

  ''' <summary>
  ''' Four values, 1 to 4: Employer_Matched is 1 and the three rate kinds take 2 to 4.
  ''' </summary>
  Public Enum Income
    Employer_Matched = 1
    Rate_Hourly = 2
    Rate_Overtime = 3
    Rate_Percent = 4
  End Enum

  ''' <summary>
  ''' Compared with aCoInc.Calculation, so each value is that of cEnum.IncCalculation.
  ''' </summary>
  Public Enum IncomeCalculation
    HoursTimesRate = 1
    PiecesTimesRate = 2
    ''' <summary>
    ''' 3 to 5 are unused, and HoursTimesFactor 7 and HoursTimesTimes 8 follow SalesTimesRate 6.
    ''' </summary>
    SalesTimesRate = 6
    HoursTimesFactor = 7
    HoursTimesTimes = 8
  End Enum

  Public Enum IncomeReport
    Wages = 1
  End Enum

  Public Enum KeyAscii
    ''' <summary>
    ''' 13 is the character code of a carriage return, which key-press handlers receive for the
    ''' Enter key.
    ''' </summary>
    Enter = 13
  End Enum

  Public Enum MaintainableStatus
    INUSE = 1
  End Enum

  Public Enum PayerType
    ''' <summary>
    ''' Company is a plain 1, independent of DedPayer.Company, which ePayer and ExPayerType
    ''' reference.
    ''' </summary>
    Company = 1
  End Enum

  ''' <summary>
  ''' Annual 1 and Quarterly 2; 0 is no member.
  ''' </summary>
  Public Enum PayProgramMode
    Annual = 1
    Quarterly = 2
  End Enum

  Public Enum PmtDpoStatus
    Active = 1
  End Enum

  Public Enum PostingStatus
    Posted = 1
  End Enum

  Public Enum ppAssignOneDb
    ExportIdJobOneAllJobs = 1
  End Enum

  Public Enum ppIncomeTaxReportCodes
    State = 1
  End Enum

  ''' <summary>
  ''' Fringe and Gross take their numbers from ReportCode's FringeBenefit and Reimbursement members
  ''' at compile time.
  ''' </summary>
  Public Enum PyIncRc
    Fringe = ReportCode.FringeBenefit
    Gross = ReportCode.Reimbursement
  End Enum

  Public Enum RcPaStatus
    Active = 1
    Inactive = 2
  End Enum

  ''' <summary>
  ''' The plain numbers 100 to 103 equal RpPredefinedItem's CheckNumber, PayDate, BeginDate and
  ''' EndDate and the four RpPredefinedTextItem members. As plain numbers, they would not follow a
  ''' renumbering there.
  ''' </summary>
  Public Enum RpCheckItem
    Check_Num = 100
    Pay_Date = 101
    Beg_Date = 102
    End_Date = 103
  End Enum

  ''' <summary>
  ''' Twelve values, 1 to 12, in alphabetical order. None of them equals
  ''' RpItemFamily.PayrollSummaryOther 467.
  ''' </summary>
  Public Enum RpItemPayrollSummaryOther
    Compensation = 1
    CompensationDIV = 2
    CompensationINT = 3
    CompensationMISC = 4
    CompensationR = 5
    Deductions = 6
    Hours = 7
    NetPay = 8
    Pieces = 9
    Sales = 10
    Taxes = 11
    TaxesAndDeductions = 12
  End Enum

  Public Enum RpMode
    DefaultEnabled = 1
  End Enum

  ''' <summary>
  ''' The values of the same items in RpPredefinedItem (CheckNumber 100 to EndDate 103).
  ''' </summary>
  Public Enum RpPredefinedTextItem
    CheckNumber = 100
    PayDate = 101
    Begin = 102
    EndDate = 103
  End Enum

  ''' <summary>
  ''' Tax 1 and Deduction 2 are plain numbers here, while PayrollTaxDed below takes Tax and Ded from
  ''' cEnum.TaxDed.
  ''' </summary>
  Public Enum RpTaxDed
    Tax = 1
    Deduction = 2
  End Enum

  Public Enum Stat
    Active = 1
  End Enum

  ''' <summary>
  ''' Each name reads a TaxAnchor member: _OASDI is TaxAnchor.FedAdd and _SUI is TaxAnchor.StateAdd,
  ''' so the values follow that enum.
  ''' </summary>
  Public Enum StateWH
    _OASDI = TaxAnchor.FedAdd
    _SDI = TaxAnchor.StateFixed
    _State = TaxAnchor.State
    _SUI = TaxAnchor.StateAdd
  End Enum

  ''' <summary>
  ''' Each name reads an EmSwitches withholding member, so TaxFederal always equals
  ''' EmSwitches.WithholdFederal.
  ''' </summary>
  Public Enum Switches
    TaxFederal = EmSwitches.WithholdFederal
    TaxLocal = EmSwitches.WithholdLocal
    TaxState = EmSwitches.WithholdState
  End Enum

  ''' <summary>
  ''' Each name either copies an IdItem total, and so an RpPredefinedItem value (Earnings is
  ''' TotalIncome 1, NetPay is 4), or carries a plain number. Contractor_Comp is a plain 1, the
  ''' value Earnings also has, so the two compare equal. The other plain numbers are 13 to 23.
  ''' </summary>
  Public Enum YtdItem
    Contractor_Comp = 1
    DedAft_AlwaysTax = 20
    DedEr_AlwaysTax = 21
    Deductions = IdItem.TotalDeductions
    Earnings = IdItem.TotalIncome
    Federal_Withheld = 22
    Gross = IdItem.TotalIncomeLessFringe
    Hrs_Flat = 23
    Hrs_Piece = IdItem.TotalPieces
    Hrs_WH = IdItem.TotalHours
    LvPaid = IdItem.TotalLvEarn
    LvTaken = IdItem.TotalLvUsed
    MedCompSelfEmp = 13
    MedTaxGross = 14
    NetPay = IdItem.NetPay
    Nonemployee_Comp = 16
    OtherIncome = 17
    SSTaxGross = 18
    TaxGross = IdItem.TotalIncomeLessReimb
  End Enum

  ''' <summary>
  ''' The names and values of RpLabelItem, under the name cGenB reads.
  ''' </summary>
  Public Enum LabelItem
    Blank = 0
    AddressFull = 1
    Code_Name = 2
  End Enum
#End Region

#Region " Payroll totals (014) "
  ''' <summary>
  ''' Earning calculations the payroll totals report reads from aPyInc.Calculation, as
  ''' cEnum.IncCalculation: hours (hourly, hours and amount), pieces and sales.
  ''' </summary>
  Public Enum PayrollCal As Integer
    AmtHours = cEnum.IncCalculation.Hourly
    ''' <summary>
    ''' AmtLbsHour reads HoursAndAmount, which IncCalculationMethod names
    ''' WalshHealeyPublicContracts, so both enums compare equal on that calculation. AmtHours
    ''' likewise equals IncCalculationMethod.Calculated.
    ''' </summary>
    AmtLbsHour = cEnum.IncCalculation.HoursAndAmount
    AmtPieces = cEnum.IncCalculation.Piece
    AmtSales = cEnum.IncCalculation.PercentOfSales
  End Enum

  ''' <summary>
  ''' Taxes or deductions (aCoDed.TaxDed), as cEnum.TaxDed.
  ''' </summary>
  Public Enum PayrollTaxDed As Integer
    Tax = cEnum.TaxDed.Tax
    ''' <summary>
    ''' RpTaxDed above writes Tax and Deduction as plain 1 and 2 instead of taking them from
    ''' cEnum.TaxDed.
    ''' </summary>
    Ded = cEnum.TaxDed.Deduction
  End Enum

  ''' <summary>
  ''' Leave earned (aPyLv.UseEarn), as cEnum.LvUseEarn.
  ''' </summary>
  Public Enum PayStLv As Integer
    ''' <summary>
    ''' UseEarned, the only member, follows cEnum.LvUseEarn.Earn at compile time.
    ''' </summary>
    UseEarned = cEnum.LvUseEarn.Earn
  End Enum
#End Region

End Class
