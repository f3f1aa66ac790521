''' <summary>
''' The enum types are shared and referenced through the class as cEnumB.&lt;enum&gt;. Every member
''' outside Encoding and NewCoStatus has an explicit value, so those values stay fixed when members
''' are added or moved.
''' </summary>
Public Class cEnumB

  '--- TERMS, shared.  REMEMBER to "=1" to make where clauses valid...

#Region "Integer Valued Terms (VB 6)"

  Public Enum AddSuffix As Integer
    Void = 1
    a = 2
    b = 3
    c = 4
    one = 5
    two = 6
    three = 7
  End Enum

  Public Enum Breakout As Integer
    Employee = 1
    Recipient = 2
    Department = 3
    JobCode = 4
    JobClass = 5
    JobCategory = 6
  End Enum

  Public Enum BreakoutFamily As Integer
    Report = 1
    Export = 2
  End Enum

  ''' <summary>
  ''' Values 3 and 5 are not assigned, and Short storage caps values at 32767.
  ''' </summary>
  Public Enum CkBlock As Short  '--- blocks of 4, aligned on 256-boundary
    Check = 1
    Stub = 2
    Message = 4
    ZStub = 6
    ZCheck = 7
    ZAddress = 8
    Data = 9
    CheckHandwritten = 10
    StubHandwritten = 11
  End Enum

  ''' <summary>
  ''' Values are grouped by element kind in blocks of hundreds, with the SETUP options from 1000 up.
  ''' A new element keeps the grouping by taking a free value in its block.
  ''' </summary>
  Public Enum CkElement As Integer

    '--- Regular checks
    CHECK_CheckNumber = 1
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
    ZFOLD_PayeeNameAndAddress = 301

    '--- Messages
    MSG_StandardMessage = 400

    '-----------------------------------------SETUP Options
    SETUP_Payee = 1000  'my.emNumber & Payee.Name.Combine
    SETUP_PayeeNameAndAddress = 1001  'my.emNumber & Payeename.Combine

    '--- Employee Contact
    SETUP_EmNumber = 1002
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
    SETUP_Custom1 = 1021
    SETUP_Custom2 = 1022
    SETUP_Custom3 = 1023
    SETUP_Custom4 = 1024
    SETUP_Custom5 = 1025
    SETUP_Custom6 = 1026
    SETUP_Custom7 = 1027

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
    SETUP_FedStatus = 1070
    SETUP_FedExemptions = 1071
    SETUP_StateStatus = 1072
    SETUP_StateExemptionsA = 1073
    SETUP_StateExemptionsB = 1074

  End Enum

  Public Enum CkFamily As Integer
    Payroll = 1
    Form1099 = 2
    Deposit = 3
    Payment = 4
    MICRAlignment = 5
    Test = 6
    Blank = 7
  End Enum

  Public Enum CkStyleAnchor As Integer
    '---Custom is equal 0 and Solvino Item that was Int Not Null with default of 0
    '---Custom allows user defined independent items and anchors.
    Custom = 0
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
  End Enum

  Public Enum CoOpt As Integer
    Msg = 1
    MsgDate = 2
    MsgNum = 3
    MsgNumDate = 4
    NumDate = 5
    UseGlobal = 100
    UseCompany = 101
    NoInvNum = 102
  End Enum

  ''' <summary>
  ''' A CoType field that is never set holds 0, so it reads as Regular.
  ''' </summary>
  Public Enum CoType As Integer
    Regular = 0 'Zero is the key, so avoid None and start with Regular
    Agricultural = 1
    Household = 2
    Annual = 3
  End Enum

  Public Enum DDCoOption As Integer
    One = 1
    Many = 2
  End Enum

  Public Enum DDCompanyIdOption As Byte
    EIN = 1
    DUNS = 2
    Assigned = 3
  End Enum

  Public Enum DDDiscretionaryField As Byte
    Intercept = 1
    ExtendedName = 2
  End Enum

  Public Enum DDFileBalanceOption As Byte
    Balanced = 1
    CompanyZero = 2
    OmitCompany = 3
  End Enum

  Public Enum DDOriginatorOption As Byte
    ACH = 1
    FEIN_LeftSpace = 2
    FEIN_Right1 = 3
    FEIN_RightSpace = 4
    FEIN_Right9 = 5
  End Enum

  ''' <summary>
  ''' Unknown is 0, so an unset source reads as Unknown.
  ''' </summary>
  Public Enum DataSource As Integer
    Unknown = 0
    Solvino = 1
    Nemesis = 2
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
  End Enum

  ''' <summary>
  ''' Values are powers of two, so options combine with Or and are tested with And. 32 is not
  ''' assigned.
  ''' </summary>
  Public Enum DedModCodeC As Integer
    Unrestricted = 1
    NoModification = 2
    ModifyDpo = 4
    ModifyW2Other = 8
    ModifyCalculation = 16
    ModifyCoRate = 64

  End Enum

  ''' <summary>
  ''' Values are powers of two from 1 to 8, so options combine with Or and are tested with And.
  ''' </summary>
  Public Enum DedModCodeE As Integer
    Unrestricted = 1
    NoModification = 2
    ModifyRate = 4
    ModifyCoRate = 8
  End Enum

  '--- common dedPatternType levels, not necessarily equal to pyfactor.
  Public Enum DedPatternType As Integer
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
  End Enum

  Public Enum EditStatus As Byte
    Never = 0
    Possible = 1
    Always = 2
  End Enum

  Public Enum EmRc As Integer
    Employee = 1
    Recipient = 2
  End Enum

  Public Enum EmailAuthentication As Integer
    None = 0
    Basic = 1
    NTLM = 2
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
    Payroll = 1
    TaxDeposit = 2
    DeductionPayment = 3
    Form1099 = 4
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
  End Enum

  Public Enum ExModifier As Integer
    Full = 1
    NetOnly = 2
    NetByDepartment = 3
    UseSetup = 4
    UseDpTitle = 5
    UseJ1Title = 6
    UseJ2Title = 7
    UseJ3Title = 8
  End Enum

  Public Enum ExResult As Integer
    Successful = 1
    Failed = 2
    Qualified = 3
    FailedHard = 4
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
    CopyB_Reverse = 12
    CopyC = 13
    CopyC_Reverse = 14
    CopyD = 15
    CopyD_Reverse = 16
    Copy1 = 17
    Copy2 = 18
  End Enum

  Public Enum FormW2Option As Integer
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
  End Enum

  Public Enum ImExistingRecordOption As Integer
    Skip = 1
    DoubleUp = 2
  End Enum

  Public Enum ImIdentifier As Integer
    'Comma Separated Files 1 to 99 is currently captured in cEnumP
    '----------------------------------Legacy
    Legacy_PyStandard = 1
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
  End Enum

  Public Enum InputMode As Byte
    AlphaNumeric = 0
    DatePicker = 1
  End Enum

  Public Enum InvActivity As Integer
    Active = 1
    NonActive = 2
  End Enum

  Public Enum InvActivitySort As Integer
    CoByDateByNum = 1
    InvNum = 2
    InvDate = 3
  End Enum

  Public Enum InvCalc As Integer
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
    Individual = 99999
  End Enum

  Public Enum InvFrmRtn As Integer
    MainFrm = 1
    CoOptFrm = 2
    CoSetFrm = 3
    InvLstFrm = 4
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
  End Enum

  Public Enum InvLevel As Integer
    CompanyLevel = 1
    GlobalLevel = 2
  End Enum

  Public Enum InvMemoTerms As Integer
    InvCo = 1
    InvDef = 2
    Manual = 3
    EditMemo = 4
    EditTerms = 5
    Modified = 6
  End Enum

  ''' <summary>
  ''' From 20 to 31 the sorts come in pairs. The ascending member is even and its descending partner
  ''' is one higher, for example AmtAsc 28 and AmtDec 29.
  ''' </summary>
  Public Enum InvSort As Integer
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
  End Enum

  Public Enum MMCoOption As Integer
    One = 1
    Many = 2
  End Enum

  Public Enum MMNotification As Integer
    Email = 1
    Postal = 2
  End Enum

  Public Enum MMPreparerCode As Integer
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
  End Enum

  Public Enum OpenCoCaller As Integer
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
  End Enum

  Public Enum OpenCoResults As Integer
    AlreadyOpen = 1
    OK = 2
    BadPassword = 3
    OpenFailed = 4
    NoPermission = 5
    VersionConflict = 6
  End Enum

  Public Enum Orientation As Integer
    None = 0
    Up = 1
    Down = 2
    Left = 3
    Right = 4
  End Enum

  ''' <summary>
  ''' None is 1, not 0. A variable of this type that is never assigned holds 0, which matches no
  ''' member.
  ''' </summary>
  Public Enum PasswordOption As Integer
    None = 1
    Required = 2
    Logon = 3
  End Enum

  Public Enum PasswordType As Integer
    System = 1
    Company = 2
    Administrator = 3
    User = 4
  End Enum

  Public Enum PayrollFactor As Integer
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
  End Enum

  Public Enum PayrollSequence As Integer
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
  End Enum

  ''' <summary>
  ''' Unknown is 0, so an unset provider reads as Unknown.
  ''' </summary>
  Public Enum Provider As Integer
    Unknown = 0
    JET = 1
    SQL = 2
  End Enum

  Public Enum RegisterSort As Integer
    ByNumber = 1 '--- default
    ByDate = 2
    ByPayee = 3
    ByType = 4
  End Enum

  ''' <summary>
  ''' Checks and deposits use 1 to 8, and the account rows start at 100.
  ''' </summary>
  Public Enum RegisterSource As Integer
    '--- checks
    PayrollCheck = 1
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
  End Enum

  Public Enum RpAllowableDates As Integer
    All = 1
    Month = 2
    Quarter = 3
    PayDate = 4
    UpToQuarter = 5
    QuarterAndAnnual = 6
    TimeDate = 7
  End Enum

  Public Enum RpContributionItem As Short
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
  End Enum

  Public Enum RpDefaultDates As Integer
    Month = 1
    Quarter = 2
    PayDate = 3
    Range = 4
    Annual = 5
    TimeDate = 6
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
  End Enum

  Public Enum RpFormOption As Integer
    None = 0
    GenerateForm = 1
    GenerateBlank = 2
    FillInForm = 3
    FillInPreaddressed = 4
    WorkSheet = 5
    GenerateFacsimile = 6
  End Enum

  Public Enum RpItemFamily As Integer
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
  End Enum

  Public Enum RpLabelItem As Short
    Blank = 0
    AddressFull = 1
  End Enum

  Public Enum RpManagementItem As Short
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
  End Enum

  Public Enum RpPredefinedItem As Short
    '--- Em/Rc totals
    TotalIncome = 1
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
  End Enum

  Public Enum SelectFrom As Byte
    None = 0
    Employees = 1
    Recipients = 2
    Payroll = 3
    Form1099 = 4
    Deposits = 5
    Payments = 6
    EmW2Item = 7  '--- used to verify items for fill-in forms
    Checks = 8
  End Enum

  Public Enum Selection As Byte
    ByEmployeeGroup = 1
    ByRecipientGroup = 2
    ByDepartment = 3
    ByJobCode = 4
    ByJobClass = 5
    ByJobCategory = 6
  End Enum

  Public Enum StackCoverOptions As Short
    IncludeCompanyName = 1
    IncludeStackName = 2
    IncludePeriod = 3
    IncludeListOfReorts = 4
    IncludeCompanyAddress = 5
  End Enum

  ''' <summary>
  ''' IncludeAll sits at 100, apart from the numbered sets 1 to 3.
  ''' </summary>
  Public Enum StateSet As Integer
    IncludeUS = 1
    IncludeCanada = 2
    IncludeUSPlusMU = 3 '--- US plus additional territories 
    IncludeAll = 100
  End Enum

  ''' <summary>
  ''' These are not bit flags. PyModifyEmployee 24 equals PyViewEmployee 16 Or ExportData 8, so
  ''' combining permissions with Or yields another member. Each Pa value is its Py counterpart plus
  ''' 112, for example PaViewRecipient 128 = 16 + 112 and PaListReports 177 = 65 + 112.
  ''' </summary>
  Public Enum UserPermission As Integer
    '----------------------------------------------Global Level
    OpenCompany = 1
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
  End Enum

  Public Enum UserSetting As Integer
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
  End Enum

#End Region

End Class
