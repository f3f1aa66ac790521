Imports System.Math
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Check

Partial Class clsRpController
    ''' <summary>
    ''' Settings for one report object: identity, titles, dates, selected items, page layout and
    ''' print progress.
    ''' </summary>
    Private mi_Id As Integer
    Private me_Identifier As cEnumR.RpIdentifier
    Private ms_Title As String
    ''' <summary>
    ''' Shared, so every clsRpController holds one State value. Setting it for one report changes
    ''' the Tag of every state-named report object.
    ''' </summary>
    Private Shared ms_State As String
    ''' <summary>
    ''' Shared like ms_State, so the local report Tags of all report objects use the IdRef set most
    ''' recently.
    ''' </summary>
    Private Shared mi_IdRef As Integer
    Private ms_ButtonText As String
    Private mo_CkAct As cCkAct
    Private mo_CkStyle As cCkStyle
    Private mb_IsOKtoPrint As Boolean
    Private mr_PageLeft As Single
    Private mr_PageTop As Single
    Private mr_PageRight As Single
    Private mr_PageBottom As Single
    Private mr_PageWidth As Single
    Private mr_PageHeight As Single
    Private mb_IsForm As Boolean
    Private mb_ShowNextButton As Boolean
    Private mb_EnableFileButton As Boolean
    Private mb_EnableSetupButton As Boolean
    Private mb_IncludeInactive As Boolean
    Private mb_IncludeArchive As Boolean
    Private mi_IdItem As Integer
    Private mi_ItemFamily As Integer
    Private mi_ItemIndex As Integer
    Private md_DateStart As Date                'Date selection to OnDraw procedure
    Private md_DateEnd As Date
    Private ms_DateString As String
    Private me_AllowableDates As cEnumB.RpAllowableDates
    Private me_DefaultDates As cEnumB.RpDefaultDates

    'Indicate when to print the current page number and total pages
    Private mb_PrintPageNumber As Boolean
    Private mi_PageNumber As Integer
    Private mi_TotalPages As Integer
    'But printing is a special case because total pages are not known until after printing
    Private mi_PrintCount As Integer                    'Enables canceling the printing
    Private mi_PrintIndex As Integer                    'Counter incremented by OnBeginPrint procedure
    Private mi_PrintSubIndex As Integer                    'Used for a second level index if necessary
    Private mi_PrintFamilyA As Integer
    Private mi_PrintIndexA As Integer
    Private mi_PrintFamilyB As Integer
    Private mi_PrintIndexB As Integer
    Private mb_PrintIsCanceled As Boolean
    Private mb_IsDisplayed As Boolean
    Private mb_MeasurePages As Boolean
    Private mi_FromPage As Integer
    Private mi_ToPage As Integer
    Private mi_FirstIndex() As Integer      'Page index for each mi_ToPage value
    Private mb_PrintAll As Boolean
    Private mb_ShowDialog As Boolean
    Private mo_StackPrinterSettings As Drawing.Printing.PrinterSettings
    Private mi_IdCo() As Integer

    'Page setup attributes
    Private mo_TitleFont As Drawing.Font
    Private mo_HeadingFont As Drawing.Font
    Private mo_BodyFont As Drawing.Font
    Private mi_PaperSizeKind As Integer
    Private mi_PaperSourceKind As Integer
    Private ms_PaperSourceName As String
    Private mb_Landscape As Boolean
    Private mi_LinesPerRow As Integer
    Private mi_ColumnsPerPage As Integer
    Private mi_Copies As Integer

    'Optional miscellaneous settings
    Private mb_DateStamp As Boolean
    Private mb_PagePause As Boolean
    Private me_FormOption As cEnumB.RpFormOption
    Private mb_FormOptionCont As Boolean
    Private mi_LeftMargin As Integer
    Private mi_TopMargin As Integer
    Private mi_RightMargin As Integer
    Private mi_BottomMargin As Integer
    Private mi_UpDown As Integer
    Private mi_LeftRight As Integer
    Private mi_MiscIntA As Integer
    Private mi_MiscIntB As Integer
    Private mi_MiscIntC As Integer
    Private mi_MiscIntD As Integer
    Private ms_MiscText As String

#Region " Class Interface "
#Region " Properties "
    ''' <summary>
    ''' Opens the topic for the identifier passed in, not for this report's me_Identifier.
    ''' Identifiers not listed open no topic.
    ''' </summary>
    Sub ShowHelp(ByVal ae_Identifier As cEnumR.RpIdentifier)
        'Navigate to a report definition in a HTML help file
        Select Case ae_Identifier
            Case cEnumR.RpIdentifier.RpTX_FICARecap '1141
                cGenB.ShowHelpTopic(fMain, "RpTX_FICARecap")
            Case cEnumR.RpIdentifier.RpTX_SubjectWages '1142
                cGenB.ShowHelpTopic(fMain, "RpTX_SubjectWages")
            Case cEnumR.RpIdentifier.RpTX_SubjectWagesByEmployee '1143
                cGenB.ShowHelpTopic(fMain, "RpTX_SubjectWagesByEmployee")
            Case cEnumR.RpIdentifier.RpTX_ExcessTips '1144
                cGenB.ShowHelpTopic(fMain, "RpTX_ExcessTips")
        End Select
    End Sub

    ''' <summary>
    ''' Uses this report's me_Identifier, so it needs no argument. Identifiers not listed open no
    ''' topic.
    ''' </summary>
    Sub ShowHelp_Setup()
        'Navigate to the report setup instructions for a state
        Select Case me_Identifier
            ' The standard and Plus state UI reports share one setup topic.
            Case cEnumR.RpIdentifier.RpTX_StateUI, cEnumR.RpIdentifier.RpTxPlus_StateUI
                cGenB.ShowHelpTopic(fMain, "RpTX_StateUI_Setup")
            Case cEnumR.RpIdentifier.RpTX_CA_DE6: cGenB.ShowHelpTopic(fMain, "RpTX_CA_DE6")
            Case cEnumR.RpIdentifier.RpTX_CA_DE7: cGenB.ShowHelpTopic(fMain, "RpTX_CA_DE7")
            Case cEnumR.RpIdentifier.RpTX_CA_DE88: cGenB.ShowHelpTopic(fMain, "RpTX_CA_DE88")
            Case cEnumR.RpIdentifier.RpTX_MD_OUI15: cGenB.ShowHelpTopic(fMain, "RpTX_MD_OUI15")
            Case cEnumR.RpIdentifier.RpTX_MO_MODES47: cGenB.ShowHelpTopic(fMain, "RpTX_MO_MODES47")
            Case cEnumR.RpIdentifier.RpTX_TX_C3: cGenB.ShowHelpTopic(fMain, "RpTX_TX_C3")
            ' VA_FC20 opens the general state UI setup topic instead of a topic of its own.
            Case cEnumR.RpIdentifier.RpTX_VA_FC20: cGenB.ShowHelpTopic(fMain, "RpTX_StateUI_Setup")
            Case cEnumR.RpIdentifier.RpTX_WA_IIF: cGenB.ShowHelpTopic(fMain, "RpTX_WA_IIF")
            Case cEnumR.RpIdentifier.RpTX_WA_5208: cGenB.ShowHelpTopic(fMain, "RpTX_WA_5208")
        End Select
    End Sub

    ReadOnly Property Id() As Integer
        Get
            'Read only access
            Id = mi_Id
        End Get
        'No write access
    End Property

    ReadOnly Property Identifier() As cEnumR.RpIdentifier
        Get
            'Read only access
            Identifier = me_Identifier
        End Get
    End Property

    Property Title() As String
        Get
            'State specific report titles were determined in InitReport()
            Title = ms_Title
        End Get
        Set(ByVal Value As String)
            ms_Title = Value
        End Set
    End Property

    Property State() As String
        Get
            State = ms_State
        End Get
        Set(ByVal Value As String)
            'This provides a way to select state specific reports
            'Must be set by calling program before initializing the report
            ms_State = Value
        End Set
    End Property

    Property IdRef() As Integer
        Get
            IdRef = mi_IdRef
        End Get
        Set(ByVal Value As Integer)
            mi_IdRef = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the form name for the report identifier. Identifiers not listed fall out of the
    ''' Select and return Nothing, so callers must allow for no form name.
    ''' </summary>
    ReadOnly Property Tag() As String
        Get
            'Represents the object name of a form in the InfaPlus Class Library my_ClassMethods method
            Select Case me_Identifier
                'WARNING: the following cases must be entered in exactly the same order as in InitReports()
                Case cEnumR.RpIdentifier.RpTX_941_RecapEmployment : Return "TX_Form941"
                Case cEnumR.RpIdentifier.RpTX_944 : Return "TX_Form944"
                ' With State "CA" this returns "TX_CA_StateUI". The name depends on the shared
                ' State value at the time Tag is read.
                Case cEnumR.RpIdentifier.RpTX_StateUI : Return "TX_" & ms_State & "_StateUI"
                Case cEnumR.RpIdentifier.RpTX_WageList : Return "TX_" & ms_State & "_WageList"
                Case cEnumR.RpIdentifier.RpTX_StateWH : Return "TX_" & ms_State & "_StateWH"
                Case cEnumR.RpIdentifier.RpTX_AL_UCCR4 : Return "TX_AL_UCCR4"
                Case cEnumR.RpIdentifier.RpTX_AX_UC018 : Return "TX_AX_UC018"
                Case cEnumR.RpIdentifier.RpTX_CA_DE6 : Return "TX_CA_DE6"
                Case cEnumR.RpIdentifier.RpTX_CA_DE7 : Return "TX_CA_DE7"
                Case cEnumR.RpIdentifier.RpTX_CA_DE88 : Return "TX_CA_DE88"
                Case cEnumR.RpIdentifier.RpTX_CO_UITR1 : Return "TX_CO_UITR1"
                Case cEnumR.RpIdentifier.RpTX_CT_941 : Return "TX_CT_941"
                Case cEnumR.RpIdentifier.RpTX_DC_UC30 : Return "TX_DC_UC30"
                Case cEnumR.RpIdentifier.RpTX_FL_UCT6 : Return "TX_FL_UCT6"
                ' The Plus variant maps to the same form as RpTX_FL_UCT6.
                Case cEnumR.RpIdentifier.RpTxPlus_FL_UCT6 : Return "TX_FL_UCT6"
                Case cEnumR.RpIdentifier.RpTX_GA_DOL4NII : Return "TX_GA_DOL4NII"
                Case cEnumR.RpIdentifier.RpTX_HI_UCB6 : Return "TX_HI_UCB6"
                Case cEnumR.RpIdentifier.RpTX_IA_655300 : Return "TX_IA_655300"
                Case cEnumR.RpIdentifier.RpTX_IL_UI340 : Return "TX_IL_UI340"
                Case cEnumR.RpIdentifier.RpTX_KY_UI3 : Return "TX_KY_UI3"
                Case cEnumR.RpIdentifier.RpTX_LA_ES4c : Return "TX_LA_ES4c"
                Case cEnumR.RpIdentifier.RpTX_MA_Form1 : Return "TX_MA_Form1"
                Case cEnumR.RpIdentifier.RpTX_MA_1700HI : Return "TX_MA_1700HI"
                Case cEnumR.RpIdentifier.RpTX_MD_OUI15 : Return "TX_MD_OUI15"
                Case cEnumR.RpIdentifier.RpTX_MD_OUI16 : Return "TX_MD_OUI16"
                Case cEnumR.RpIdentifier.RpTX_MN_MDES1 : Return "TX_MN_MDES1"
                Case cEnumR.RpIdentifier.RpTX_MN_MDES1D : Return "TX_MN_MDES1D"
                Case cEnumR.RpIdentifier.RpTX_MO_MODES47 : Return "TX_MO_MODES47"
                Case cEnumR.RpIdentifier.RpTX_MT_MTQ : Return "TX_MT_MTQ"
                Case cEnumR.RpIdentifier.RpTX_NH_DES200 : Return "TX_NH_DES200"
                Case cEnumR.RpIdentifier.RpTX_NC_UI101 : Return "TX_NC_UI101"
                Case cEnumR.RpIdentifier.RpTX_NJ_927 : Return "TX_NJ_927"
                Case cEnumR.RpIdentifier.RpTX_NY_NYS45 : Return "TX_NY_NYS45"
                Case cEnumR.RpIdentifier.RpTX_NV_NUCS4072 : Return "TX_NV_NUCS4072"
                Case cEnumR.RpIdentifier.RpTX_OH_JFS6611 : Return "TX_OH_JFS6611"
                Case cEnumR.RpIdentifier.RpTX_OK_OES3 : Return "TX_OK_OES3"
                Case cEnumR.RpIdentifier.RpTX_OR_FormOQ : Return "TX_OR_FormOQ"
                Case cEnumR.RpIdentifier.RpTX_PA_UC2 : Return "TX_PA_UC2"
                Case cEnumR.RpIdentifier.RpTX_PA_UC2A : Return "TX_PA_UC2A"
                Case cEnumR.RpIdentifier.RpTX_RI_TX17 : Return "TX_RI_TX17"
                Case cEnumR.RpIdentifier.RpTX_SC_UCE120 : Return "TX_SC_UCE120"
                Case cEnumR.RpIdentifier.RpTX_SD_UID21 : Return "TX_SD_UID21"
                Case cEnumR.RpIdentifier.RpTX_TN_LB0456 : Return "TX_TN_LB0456"
                ' Both Plus variants map to the same form as RpTX_TN_LB0456.
                Case cEnumR.RpIdentifier.RpTxPlus_TN_LB0456 : Return "TX_TN_LB0456"
                Case cEnumR.RpIdentifier.RpTxPlus_TN_LB0456A : Return "TX_TN_LB0456"
                Case cEnumR.RpIdentifier.RpTX_VA_FC20 : Return "TX_VA_FC20"
                Case cEnumR.RpIdentifier.RpTX_TX_C3 : Return "TX_TX_C3"
                ' These two returned names differ from the identifier suffixes.
                Case cEnumR.RpIdentifier.RpTX_WA_5208 : Return "WA_EMS_5208"
                Case cEnumR.RpIdentifier.RpTX_WA_IIF : Return "TX_WA_212055"
                    'TXMPK
                Case cEnumR.RpIdentifier.RpMM_AL_XmitForm : Return "MM_AL_XmitForm"
                Case cEnumR.RpIdentifier.RpMM_CA_DE166 : Return "MM_CA_DE166"
                Case cEnumR.RpIdentifier.RpMM_MD_XmitForm : Return "MM_MD_XmitForm"
                Case cEnumR.RpIdentifier.RpMM_NC_XmitForm : Return "MM_NC_XmitForm"
                Case cEnumR.RpIdentifier.RpMM_NY_NYS202 : Return "MM_NY_NYS202"
                Case cEnumR.RpIdentifier.RpMM_TX_T1W : Return "MM_TX_T1W"
                Case cEnumR.RpIdentifier.RpMM_VA_VECMM101 : Return "MM_VA_VECMM101"

                    'Local
                Case cEnumR.RpIdentifier.RpTX_LocWH : Return "TX_" & mi_IdRef & "_LocalWH"
                Case cEnumR.RpIdentifier.RpTX_LocEmp : Return "TX_" & mi_IdRef & "_LocalByEmployee"
                Case cEnumR.RpIdentifier.RpTX_LocEmpWithAddress : Return "TX_" & mi_IdRef & "_LocalByEmployeeWithAddress"

                    'Plus
                Case cEnumR.RpIdentifier.RpTxPlus_StateUI : Return "TX_" & ms_State & "_StateUI"
                Case cEnumR.RpIdentifier.RpTxPlus_WageList : Return "TX_" & ms_State & "_WageList"
                Case cEnumR.RpIdentifier.RpTxPlus_StateWH : Return "TX_" & ms_State & "_StateWH"
            End Select
        End Get
    End Property

    Property ButtonText() As String
        Get
            'Button text is set by user during report setup
            'It is displayed on menus instead of the report title
            ButtonText = ms_ButtonText
        End Get
        Set(ByVal Value As String)
            ms_ButtonText = Value
        End Set
    End Property

    Property CkAct() As cCkAct
        Get
            'Actualization object
            CkAct = mo_CkAct
        End Get
        Set(ByVal Value As cCkAct)
            mo_CkAct = Value
        End Set
    End Property

    ReadOnly Property CkStyle() As cCkStyle
        Get
            'Configuration object
            CkStyle = mo_CkStyle
        End Get
    End Property

    ReadOnly Property IsOKtoPrint() As Boolean
        Get
            'Use to determine whether to continue printing a report
            '(Depends upon setup, selection, and what has already been printed)
            'Sets to false when Print() exits
            IsOKtoPrint = mb_IsOKtoPrint
        End Get
    End Property

    Property PermissionOK() As Boolean
        Get
            'Determines which controller objects to create
            '(Determined in Check Form Load procedure)
            PermissionOK = mb_PermissionOK
        End Get
        Set(ByVal Value As Boolean)
            mb_PermissionOK = Value
        End Set
    End Property

    Property IdItem() As Integer
        Get
            'Read/write access
            '(Set when item is created)
            IdItem = mi_IdItem
        End Get
        Set(ByVal Value As Integer)
            mi_IdItem = Value
        End Set
    End Property

    Property ItemFamily() As Integer
        Get
            ItemFamily = mi_ItemFamily
        End Get
        Set(ByVal Value As Integer)
            mi_ItemFamily = Value
        End Set
    End Property

    Property ItemIndex() As Integer
        Get
            ItemIndex = mi_ItemIndex
        End Get
        Set(ByVal Value As Integer)
            mi_ItemIndex = Value
        End Set
    End Property

    ReadOnly Property PageLeft() As Single
        Get
            'Read only access
            PageLeft = mr_PageLeft
        End Get
    End Property

    ReadOnly Property PageTop() As Single
        Get
            'Read only access
            PageTop = mr_PageTop
        End Get
    End Property

    ReadOnly Property PageRight() As Single
        Get
            'Read only access
            PageRight = mr_PageRight
        End Get
    End Property

    ReadOnly Property PageBottom() As Single
        Get
            'Read only access
            PageBottom = mr_PageBottom
        End Get
    End Property

    ReadOnly Property PageWidth() As Single
        Get
            'Read only access
            PageWidth = mr_PageWidth
        End Get
    End Property

    ReadOnly Property PageHeight() As Single
        Get
            'Read only access
            PageHeight = mr_PageHeight
        End Get
    End Property

    ReadOnly Property ShowNextButton() As Boolean
        Get
            'Read only access to flag
            '(Set as an option during report setup)
            ShowNextButton = mb_ShowNextButton
        End Get
    End Property

    ReadOnly Property IsForm() As Boolean
        Get
            'Read only access to flag
            '(Set as an option during report setup)
            IsForm = mb_IsForm
        End Get
    End Property

    ReadOnly Property IncludeInactive() As Boolean
        Get
            'Read only access to flag
            '(Set as an option during report setup)
            'This does not make sense during the histories - so it is always false.
            '(clsHist will override this property and return false always.)
            IncludeInactive = mb_IncludeInactive
        End Get
    End Property

    ReadOnly Property IncludeArchive() As Boolean
        Get
            'Read only access to flag
            '(Set as an option during report setup)
            'This does not make sense during the histories - so it is always false.
            '(clsHist will override this property and return false always.)
            IncludeArchive = mb_IncludeArchive
        End Get
    End Property

    Property DateStart() As Date
        Get
            'Start date
            '(Set when created or by setup window)
            DateStart = md_DateStart
        End Get
        Set(ByVal Value As Date)
            md_DateStart = Value
        End Set
    End Property

    Property DateEnd() As Date
        Get
            'End date
            DateEnd = md_DateEnd
        End Get
        Set(ByVal Value As Date)
            md_DateEnd = Value
        End Set
    End Property

    Property DateString() As String
        Get
            'Set and read several date formats as a long date string.
            'Read on demand or set when setting the date start and end dates.
            DateString = ms_DateString
        End Get
        Set(ByVal Value As String)
            ms_DateString = Value
        End Set
    End Property

    Property AllowableDates() As cEnumB.RpAllowableDates
        Get
            'Affects report options window
            AllowableDates = me_AllowableDates
        End Get
        Set(ByVal Value As cEnumB.RpAllowableDates)
            me_AllowableDates = Value
        End Set
    End Property

    Property DefaultDates() As cEnumB.RpDefaultDates
        Get
            'Affects report options window
            Return me_DefaultDates
        End Get
        Set(ByVal value As cEnumB.RpDefaultDates)
            me_DefaultDates = value
        End Set
    End Property

    ''' <summary>
    ''' The list is stored by reference, so the selector fills the same list that this property
    ''' returns.
    ''' </summary>
    Property Items() As ArrayList
        Get
            Items = mo_Items
        End Get
        Set(ByVal Value As ArrayList)
            'Set to an empty array list when selected items selector appears
            'Filled with the Ids of all selected items by selector
            'This property is activated or deactivated by me_AllowableItems property
            mo_Items = Value
        End Set
    End Property

    Property PrintPageNumber() As Boolean
        Get
            PrintPageNumber = mb_PrintPageNumber
        End Get
        Set(ByVal Value As Boolean)
            mb_PrintPageNumber = Value
        End Set
    End Property

    Property PageNumber() As Integer
        Get
            PageNumber = mi_PageNumber
        End Get
        Set(ByVal Value As Integer)
            mi_PageNumber = Value
        End Set
    End Property

    Property TotalPages() As Integer
        Get
            TotalPages = mi_TotalPages
        End Get
        Set(ByVal Value As Integer)
            mi_TotalPages = Value
        End Set
    End Property

    WriteOnly Property PrintIsCanceled() As Boolean
        Set(ByVal Value As Boolean)
            mb_PrintIsCanceled = Value
        End Set
    End Property

    Property PrintCount() As Integer
        Get
            PrintCount = mi_PrintCount
        End Get
        Set(ByVal Value As Integer)
            mi_PrintCount = Value
        End Set
    End Property

    Property PrintIndex() As Integer
        Get
            PrintIndex = mi_PrintIndex
        End Get
        Set(ByVal Value As Integer)
            mi_PrintIndex = Value
        End Set
    End Property

    Property PrintSubIndex() As Integer
        Get
            PrintSubIndex = mi_PrintSubIndex
        End Get
        Set(ByVal Value As Integer)
            mi_PrintSubIndex = Value
        End Set
    End Property

    Property PrintFamilyA() As Integer
        Get
            'Need to store per item or per object
            PrintFamilyA = mi_PrintFamilyA
        End Get
        Set(ByVal Value As Integer)
            mi_PrintFamilyA = Value
        End Set
    End Property

    Property PrintIndexA() As Integer
        Get
            'Need to store per item or per object
            PrintIndexA = mi_PrintIndexA
        End Get
        Set(ByVal Value As Integer)
            mi_PrintIndexA = Value
        End Set
    End Property

    Property PrintFamilyB() As Integer
        Get
            'Need to store per item or per object
            PrintFamilyB = mi_PrintFamilyB
        End Get
        Set(ByVal Value As Integer)
            mi_PrintFamilyB = Value
        End Set
    End Property

    Property PrintIndexB() As Integer
        Get
            'Need to store per item or per object
            PrintIndexB = mi_PrintIndexB
        End Get
        Set(ByVal Value As Integer)
            mi_PrintIndexB = Value
        End Set
    End Property

    Property MeasurePages() As Boolean
        Get
            MeasurePages = mb_MeasurePages
        End Get
        Set(ByVal Value As Boolean)
            mb_MeasurePages = Value
        End Set
    End Property

    WriteOnly Property ShowDialog() As Boolean
        Set(ByVal Value As Boolean)
            mb_ShowDialog = Value
        End Set
    End Property

    Property IsStacked() As Boolean
        Get
            IsStacked = mb_IsStacked
        End Get
        Set(ByVal Value As Boolean)
            mb_IsStacked = Value
        End Set
    End Property

    Property StackPrinterSettings() As Drawing.Printing.PrinterSettings
        Get
            StackPrinterSettings = mo_StackPrinterSettings
        End Get
        Set(ByVal Value As Drawing.Printing.PrinterSettings)
            mo_StackPrinterSettings = Value
        End Set
    End Property

    Property PrintAll() As Boolean
        Get
            'Set to True by print preview form - to print all pages
            'Set to False in DialogShow procedure
            PrintAll = mb_PrintAll
        End Get
        Set(ByVal Value As Boolean)
            mb_PrintAll = Value
        End Set
    End Property

    ReadOnly Property FromPage() As Integer
        Get
            FromPage = mi_FromPage
        End Get
    End Property

    ReadOnly Property ToPage() As Integer
        Get
            ToPage = mi_ToPage
        End Get
    End Property

    Default Property FirstIndex(ByVal ai_Index As Integer) As Integer
        Get
            ' Throws if no index has been set yet, since the array is still Nothing, or if
            ' ai_Index is past the last index set.
            FirstIndex = mi_FirstIndex(ai_Index)
        End Get
        Set(ByVal Value As Integer)
            ' ReDim Preserve resizes the array to exactly ai_Index + 1 elements, so it grows when
            ' a higher index is set and shrinks when a lower one is set. Set indexes in rising
            ' order: setting index 5 and then index 2 leaves three elements and drops entries 3 to
            ' 5.
            ReDim Preserve mi_FirstIndex(ai_Index)
            mi_FirstIndex(ai_Index) = Value
        End Set
    End Property


    ReadOnly Property IsDisplayed() As Boolean
        Get
            IsDisplayed = mb_IsDisplayed
        End Get
    End Property

    Property RpItemAL() As ArrayList
        Get
            'Array list of all check and miscellaneous items
            RpItemAL = mo_RpItemAL
        End Get
        Set(ByVal Value As ArrayList)
            mo_RpItemAL = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored by reference, so the caller and this object share one list and its order.
    ''' </summary>
    Property BreakoutAL() As ArrayList
        Get
            'Arraylist of configured breakouts
            BreakoutAL = mo_RpBreakoutAL
        End Get
        Set(ByVal Value As ArrayList)
            mo_RpBreakoutAL = Value
        End Set
    End Property

    'Page setup properties
    Property TitleFont() As Drawing.Font
        Get
            TitleFont = mo_TitleFont
        End Get
        Set(ByVal Value As Drawing.Font)
            mo_TitleFont = Value
        End Set
    End Property

    Property HeadingFont() As Drawing.Font
        Get
            HeadingFont = mo_HeadingFont
        End Get
        Set(ByVal Value As Drawing.Font)
            mo_HeadingFont = Value
        End Set
    End Property

    Property BodyFont() As Drawing.Font
        Get
            BodyFont = mo_BodyFont
        End Get
        Set(ByVal Value As Drawing.Font)
            mo_BodyFont = Value
        End Set
    End Property

    Property PaperSizeKind() As Integer
        Get
            PaperSizeKind = mi_PaperSizeKind
        End Get
        Set(ByVal Value As Integer)
            mi_PaperSizeKind = Value
        End Set
    End Property

    Property PaperSourceKind() As Integer
        Get
            PaperSourceKind = mi_PaperSourceKind
        End Get
        Set(ByVal Value As Integer)
            mi_PaperSourceKind = Value
        End Set
    End Property

    Property PaperSourceName() As String
        Get
            PaperSourceName = ms_PaperSourceName
        End Get
        Set(ByVal Value As String)
            ms_PaperSourceName = Value
        End Set
    End Property

    Property Landscape() As Boolean
        Get
            Landscape = mb_Landscape
        End Get
        Set(ByVal Value As Boolean)
            mb_Landscape = Value
        End Set
    End Property

    Property LeftMargin() As Integer
        Get
            LeftMargin = mi_LeftMargin
        End Get
        Set(ByVal Value As Integer)
            mi_LeftMargin = Value
        End Set
    End Property

    Property TopMargin() As Integer
        Get
            TopMargin = mi_TopMargin
        End Get
        Set(ByVal Value As Integer)
            mi_TopMargin = Value
        End Set
    End Property

    Property RightMargin() As Integer
        Get
            RightMargin = mi_RightMargin
        End Get
        Set(ByVal Value As Integer)
            mi_RightMargin = Value
        End Set
    End Property

    Property BottomMargin() As Integer
        Get
            BottomMargin = mi_BottomMargin
        End Get
        Set(ByVal Value As Integer)
            mi_BottomMargin = Value
        End Set
    End Property

    Property LinesPerRow() As Integer
        Get
            'Used variably
            LinesPerRow = mi_LinesPerRow
        End Get
        Set(ByVal Value As Integer)
            mi_LinesPerRow = Value
        End Set
    End Property

    Property ColumnsPerPage() As Integer
        Get
            'Used variably
            ColumnsPerPage = mi_ColumnsPerPage
        End Get
        Set(ByVal Value As Integer)
            mi_ColumnsPerPage = Value
        End Set
    End Property

    Property Copies() As Integer
        'Defaults to 1 at construction
        Get
            Copies = mi_Copies
        End Get
        Set(ByVal Value As Integer)
            mi_Copies = Value
        End Set
    End Property

    Property DateStamp() As Boolean
        'Defaults to True at construction
        Get
            DateStamp = mb_DateStamp
        End Get
        Set(ByVal Value As Boolean)
            mb_DateStamp = Value
        End Set
    End Property

    Property PagePause() As Boolean
        'Defaults to True at construction
        Get
            PagePause = mb_PagePause
        End Get
        Set(ByVal Value As Boolean)
            mb_PagePause = Value
        End Set
    End Property

    Property FormOption() As cEnumB.RpFormOption
        Get
            FormOption = me_FormOption
        End Get
        Set(ByVal Value As cEnumB.RpFormOption)
            me_FormOption = Value
        End Set
    End Property

    Property FormOptionCont() As Boolean
        Get
            FormOptionCont = mb_FormOptionCont
        End Get
        Set(ByVal Value As Boolean)
            mb_FormOptionCont = Value
        End Set
    End Property

    Property UpDown() As Integer
        Get
            UpDown = mi_UpDown
        End Get
        Set(ByVal Value As Integer)
            mi_UpDown = Value
        End Set
    End Property

    Property LeftRight() As Integer
        Get
            LeftRight = mi_LeftRight
        End Get
        Set(ByVal Value As Integer)
            mi_LeftRight = Value
        End Set
    End Property

    Property MiscIntA() As Integer
        Get
            MiscIntA = mi_MiscIntA
        End Get
        Set(ByVal Value As Integer)
            mi_MiscIntA = Value
        End Set
    End Property

    Property MiscIntB() As Integer
        Get
            MiscIntB = mi_MiscIntB
        End Get
        Set(ByVal Value As Integer)
            mi_MiscIntB = Value
        End Set
    End Property

    Property MiscIntC() As Integer
        Get
            MiscIntC = mi_MiscIntC
        End Get
        Set(ByVal Value As Integer)
            mi_MiscIntC = Value
        End Set
    End Property

    Property MiscIntD() As Integer
        Get
            MiscIntD = mi_MiscIntD
        End Get
        Set(ByVal Value As Integer)
            mi_MiscIntD = Value
        End Set
    End Property

    Property MiscText() As String
        Get
            MiscText = ms_MiscText
        End Get
        Set(ByVal Value As String)
            ms_MiscText = Value
        End Set
    End Property

    ''' <summary>
    ''' The array itself is returned and stored, not a copy, so a caller's changes to its elements
    ''' show here.
    ''' </summary>
    Property IdCo() As Integer()
        Get
            IdCo = mi_IdCo
        End Get
        Set(ByVal Value As Integer())
            mi_IdCo = Value
        End Set
    End Property

    '*SETUP WINDOW ONLY*
    WriteOnly Property EnableSetupButton() As Boolean
        Set(ByVal Value As Boolean)
            mb_EnableSetupButton = Value
        End Set
    End Property

    WriteOnly Property EnableFileButton() As Boolean
        Set(ByVal Value As Boolean)
            mb_EnableFileButton = Value
        End Set
    End Property

#End Region
#End Region
End Class

''' <summary>
''' One report breakout category stored in aRpBreakout. Sorting an ArrayList of these orders them by
''' ListPosition through CompareTo.
''' </summary>
Public Class clsRpBreakout
    Implements IComparable

#Region " Class Attributes "
    Private mi_Id As Integer                        'Id from aRpBreakout
    Private me_Family As cEnumB.BreakoutFamily      'Income or Deduction
    Private mi_Identifier As Integer
    Private me_Breakout As cEnumB.Breakout
    Private mi_ListPosition As Integer              'Use for ordering breakouts in collection or ArrayList
    Private mi_Index As Integer                     'Use as ordinal index into the breakout type
    Private me_Status As cEnum.Status       'Maintenance status (delete)

#End Region
#Region " Class Interface "
#Region " Construction/Destruction "
    Sub New()
        'Parameterless constructor supports usage by other classes
        '(Parameterless constructor is used by Report Setup Window.)
    End Sub

    ''' <summary>
    ''' mi_Id 0 marks the breakout as new, so Save inserts a row for it.
    ''' </summary>
    Friend Sub New(ByVal ae_Family As cEnumB.BreakoutFamily, ByVal ai_Identifier As Integer, ByVal ae_Breakout As cEnumB.Breakout)
        'Used by report setup window.
        'This represents a new breakout added by the user.
        mi_Id = 0
        me_Family = ae_Family
        mi_Identifier = ai_Identifier
        me_Breakout = ae_Breakout
        ' 1000 places a new breakout after the stored ones when sorted by CompareTo, as long as
        ' stored positions are below 1000.
        mi_ListPosition = 1000      'This permits tab titles to be sorted to the bottom of list
        me_Status = cEnum.Status.NonDeleted                  'Set status to default value
        mi_Index = 0                'Index into list of breakouts
    End Sub

    Sub New(ByVal ai_Id As Integer)
        'Construct a breakout from settings in aRpBreakout.
        'This is used by methods constructing a return list of breakouts.
        Dim lo_Cmd As New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT * FROM aRpBreakout WHERE Id = ?"
        lo_Cmd.Parameters.Add("@Id", OleDbType.Integer).Value = ai_Id
        ' The company connection must already be open, because ExecuteReader does not open it.
        Dim lo_Rd As OleDbDataReader = lo_Cmd.ExecuteReader

        'Transfer values
        While lo_Rd.Read
            ' mi_Id is set only when a row is read. If no row has ai_Id, mi_Id stays 0 and the
            ' other fields keep their defaults, so Save would insert a new row instead of updating
            ' one.
            mi_Id = ai_Id
            me_Family = CType(CInt(lo_Rd.Item("Family")), cEnumB.BreakoutFamily)
            mi_Identifier = CType(lo_Rd.Item("Identifier"), Integer)
            me_Breakout = CType(CInt(lo_Rd.Item("Breakout")), cEnumB.Breakout)
            mi_ListPosition = CType(lo_Rd.Item("ListPosition"), Integer)
        End While
        lo_Rd.Close()

        ' Status and Index are not columns that Save writes, so they are reset on every load.
        me_Status = cEnum.Status.NonDeleted                  'Set status to default value
        mi_Index = 0                'Index into list of breakouts
    End Sub

    'No Destruction
#End Region
#Region " Methods "
    Sub Save()
        'Save a new breakout or a change in categorization
        Dim lo_Da As OleDbDataAdapter
        Dim lo_Dt As DataTable
        Dim lo_Dr As DataRow
        Dim lo_Cb As OleDbCommandBuilder
        Dim lo_Cmd As New OleDbCommand

        lo_Cmd.Connection = go_Company.Connection
        ' Any status other than NonDeleted takes the delete branch.
        If me_Status = cEnum.Status.NonDeleted Then
            'Adding or changing
            'Setup commands
            lo_Cmd.CommandText = "SELECT TOP 1 * FROM aRpBreakout WHERE Id = ?"
            lo_Cmd.Parameters.Add("@Id", OleDbType.Integer).Value = mi_Id
            lo_Da = New OleDbDataAdapter
            lo_Da.SelectCommand = lo_Cmd
            ' The builder must exist before Update so it can derive the INSERT or UPDATE from the
            ' SELECT. SELECT * keeps the key column that UPDATE generation needs.
            lo_Cb = New OleDbCommandBuilder(lo_Da)

            'Fill data table
            lo_Dt = New DataTable
            ' Fill supplies the column schema that NewRow needs, even when no row matches the Id.
            lo_Da.Fill(lo_Dt)

            If mi_Id = 0 Then
                'Adding new record.
                lo_Dr = lo_Dt.NewRow
            Else
                'Editing an existing record
                lo_Dr = lo_Dt.Rows(0)
            End If

            'Transfer values
            lo_Dr.Item("Identifier") = mi_Identifier
            ' Family and Breakout are read back with CInt, so these columns hold the enums'
            ' numeric values.
            lo_Dr.Item("Family") = me_Family
            lo_Dr.Item("Breakout") = me_Breakout
            lo_Dr.Item("ListPosition") = mi_ListPosition

            If mi_Id = 0 Then
                'Adding new record
                lo_Dt.Rows.Add(lo_Dr)
            End If

            'Update table
            lo_Da.Update(lo_Dt)
        Else
            'Deleting a record
            lo_Cmd.CommandText = "DELETE FROM aRpBreakout WHERE Id = ?"
            lo_Cmd.Parameters.Add("@Id", OleDbType.Integer).Value = mi_Id
            lo_Cmd.ExecuteNonQuery()
        End If
    End Sub

#End Region
#Region " Properties "
    Property Id() As Integer
        Get
            'Read/write access
            Id = mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Friend Property Family() As cEnumB.BreakoutFamily
        Get
            'Read/write access
            Family = me_Family
        End Get
        Set(ByVal Value As cEnumB.BreakoutFamily)
            me_Family = Value
        End Set
    End Property

    Property Identifier() As Integer
        Get
            'Catapes selection
            '(Catalog id for employee, recipient, or department; advice id for filers; etc.)
            Identifier = mi_Identifier
        End Get
        Set(ByVal Value As Integer)
            mi_Identifier = Value
        End Set
    End Property

    Friend Property Breakout() As cEnumB.Breakout
        Get
            'Type of entity catagorized by
            '(Employee, recipient, department, etc.)
            Breakout = me_Breakout
        End Get
        Set(ByVal Value As cEnumB.Breakout)
            me_Breakout = Value
        End Set
    End Property

    Property ListPosition() As Integer
        Get
            'Identifies the order that this breakout will be indexed into some collection (Breakout.Index)
            '(This is analogous to the RowOrder in aRpBoxes)
            'NOTE: sorted column 1, then column 2, Etc.
            ListPosition = mi_ListPosition
        End Get
        Set(ByVal Value As Integer)
            mi_ListPosition = Value
        End Set
    End Property

    Property Index() As Integer
        Get
            'This is an ordinal index into a list of breakouts.
            '(No gaps like ListPosition property.)
            'Used as primary ordinal index into breakout array
            Index = mi_Index
        End Get
        Set(ByVal Value As Integer)
            mi_Index = Value
        End Set
    End Property

    Friend Property Status() As cEnum.Status
        Get
            Status = me_Status
        End Get
        Set(ByVal Value As cEnum.Status)
            'Used only to save changes to breakout
            me_Status = Value
        End Set
    End Property

    ReadOnly Property Title() As String
        Get
            'This provides a second identifier
            'required since split breakout types often have the same identifier,.
            Select Case me_Breakout
                Case cEnumB.Breakout.Employee : Title = "Employee"
                Case cEnumB.Breakout.Entity : Title = "Recipient"
                Case cEnumB.Breakout.Department : Title = "Department"
                Case cEnumB.Breakout.JobCode : Title = "Job Code"
                Case cEnumB.Breakout.JobClass : Title = "Job Class"
                Case cEnumB.Breakout.JobCategory : Title = "Job Category"
            End Select
        End Get
    End Property

    ReadOnly Property TabTitle() As String
        Get
            'This is the same as the Title property plus some leading spaces
            'to show how the breakouts are ordered in a hierarchy now shown on tabs.
            TabTitle = New String(" "c, mi_ListPosition * 2) & Me.Title
        End Get
    End Property
#End Region
#End Region

#Region " IComparable Interface to Support Sort "
    Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        Dim lo_0 As clsRpBreakout
        lo_0 = CType(obj, clsRpBreakout)
        ' Orders by ListPosition, lowest first. obj must be a clsRpBreakout: any other type makes
        ' CType throw InvalidCastException, and Nothing makes the ListPosition read throw
        ' NullReferenceException.
        If lo_0.ListPosition < Me.mi_ListPosition Then Return 1
        ' Equal positions compare as 0, and ArrayList.Sort is not a stable sort, so breakouts
        ' sharing a ListPosition can come out in any order.
        If lo_0.ListPosition = Me.mi_ListPosition Then Return 0
        Return -1
    End Function
#End Region

End Class
