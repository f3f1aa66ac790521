Option Strict Off
Option Explicit On

Imports System.Data.OleDb

''' <summary>
''' The invoice choices of clsDefOptSerBur that the invoicing module (PeltaNo) sets and reads: the rest of the
''' columns of its row of aInvOpt (common database). New reads them with LoadInv and Save writes them with SaveInv.
''' </summary>
Partial Public Class clsDefOptSerBur

    ''' <summary>
    ''' What the subject line of an e-mailed invoice holds (the ESubject column).
    ''' </summary>
    Public Enum ESubjectType As Integer
        Message = 1
        MsgDate = 2
        MsgNum = 3
        MsgNumDate = 4
        DateNum = 5
    End Enum


#Region " Class Data (invoicing)"

    Private ms_ClientName As String = ""
    Private ms_ClientNo As String = ""
    Private ms_CltStreet1 As String = ""
    Private ms_CltStreet2 As String = ""
    Private ms_CLtCity As String = ""
    Private ms_CltPostal As String = ""
    Private ms_CoNum As String = ""
    Private ms_EMail2 As String = ""
    Private ms_FromEMail As String = ""
    Private mb_IncCoEmail As Boolean = False
    Private mb_IncludeCoNum As Boolean = False
    Private ms_DPDSymbol As String = ""
    Private ms_DPDNote As String = ""
    Private md_TrnNoteDate As Date = Date.Today
    Private ms_EHFile As String = ""
    Private mi_InvSort As Integer = 0
    Private ms_SurSymbol As String = ""
    Private me_ESubject As ESubjectType = ESubjectType.Message
    Private ms_ESubMsg As String = ""
    Private mi_GlbNumUse As Integer = 0
    Private mb_UseLSuffix As Boolean = False
    Private mb_UseSerBur As Boolean = False
    Private mb_UseDPD As Boolean = False
    Private mb_UseEHFile As Boolean = False
    Private mb_ROModInv As Boolean = False
    Private mb_ROPreQty As Boolean = False
    Private mb_ROInvDate As Boolean = False
    Private mb_ROInvGrid As Boolean = False
    Private mb_ROInvNum As Boolean = False
    Private mb_ROTermsMemo As Boolean = False
    Private mb_OntheFly As Boolean = False
    Private mb_RFCount As Boolean = False
    Private mb_AlwaysDefOpt As Boolean = False
    Private mb_AlwaysDefItm As Boolean = False
    Private mb_UseMasterOnly As Boolean = False
    Private ms_InvDateHead As String = ""
    Private ms_InvNoHead As String = ""
    Private ms_AcctNo As String = ""
    Private ms_ClientHead As String = ""
    Private ms_CompanyHead As String = ""
    Private ms_ReportTitle As String = ""
    Private ms_LogoPath As String = ""
    Private mo_LogoEmbed As Byte() = Nothing
    Private mb_StoreLogo As Boolean = False
    Private mb_UseLogo As Boolean = False
    Private mb_UseLogoDefPos As Boolean = True
    Private mi_LogoPosX As Integer = 0
    Private mi_LogoPosY As Integer = 0

#End Region

    ''' <summary>
    ''' Takes the invoicing columns of the options row.
    ''' </summary>
    Private Sub LoadInv(ByVal ao_Drw As DataRow)

        If Not IsDBNull(ao_Drw("ClientName")) Then ms_ClientName = ao_Drw("ClientName")
        If Not IsDBNull(ao_Drw("ClientNumber")) Then ms_ClientNo = ao_Drw("ClientNumber")
        If Not IsDBNull(ao_Drw("CltStreet1")) Then ms_CltStreet1 = ao_Drw("CltStreet1")
        If Not IsDBNull(ao_Drw("CltStreet2")) Then ms_CltStreet2 = ao_Drw("CltStreet2")
        If Not IsDBNull(ao_Drw("CltCity")) Then ms_CLtCity = ao_Drw("CltCity")
        If Not IsDBNull(ao_Drw("CltPostalcode")) Then ms_CltPostal = ao_Drw("CltPostalcode")
        If Not IsDBNull(ao_Drw("CompanyNumber")) Then ms_CoNum = ao_Drw("CompanyNumber")
        If Not IsDBNull(ao_Drw("EMailAddress2")) Then ms_EMail2 = ao_Drw("EMailAddress2")
        If Not IsDBNull(ao_Drw("FromEMail")) Then ms_FromEMail = ao_Drw("FromEMail")
        If Not IsDBNull(ao_Drw("IncCoEmail")) Then mb_IncCoEmail = ao_Drw("IncCoEmail")
        If Not IsDBNull(ao_Drw("PrintCoNum")) Then mb_IncludeCoNum = ao_Drw("PrintCoNum")
        If Not IsDBNull(ao_Drw("DPDSymbol")) Then ms_DPDSymbol = ao_Drw("DPDSymbol")
        If Not IsDBNull(ao_Drw("DPDNote")) Then ms_DPDNote = ao_Drw("DPDNote")
        If Not IsDBNull(ao_Drw("TrnNoteDate")) Then md_TrnNoteDate = ao_Drw("TrnNoteDate")
        If Not IsDBNull(ao_Drw("EHFile")) Then ms_EHFile = ao_Drw("EHFile")
        If Not IsDBNull(ao_Drw("InvSort")) Then mi_InvSort = ao_Drw("InvSort")
        If Not IsDBNull(ao_Drw("SurSymbol")) Then ms_SurSymbol = ao_Drw("SurSymbol")
        If Not IsDBNull(ao_Drw("ESubject")) Then me_ESubject = ao_Drw("ESubject")
        If Not IsDBNull(ao_Drw("ESubMsg")) Then ms_ESubMsg = ao_Drw("ESubMsg")
        If Not IsDBNull(ao_Drw("GlbNumUse")) Then mi_GlbNumUse = ao_Drw("GlbNumUse")
        If Not IsDBNull(ao_Drw("UseLSuffix")) Then mb_UseLSuffix = ao_Drw("UseLSuffix")
        If Not IsDBNull(ao_Drw("UseSerBur")) Then mb_UseSerBur = ao_Drw("UseSerBur")
        If Not IsDBNull(ao_Drw("UseDPD")) Then mb_UseDPD = ao_Drw("UseDPD")
        If Not IsDBNull(ao_Drw("UseEHFile")) Then mb_UseEHFile = ao_Drw("UseEHFile")
        If Not IsDBNull(ao_Drw("ROModInv")) Then mb_ROModInv = ao_Drw("ROModInv")
        If Not IsDBNull(ao_Drw("ROPreQty")) Then mb_ROPreQty = ao_Drw("ROPreQty")
        If Not IsDBNull(ao_Drw("ROInvDate")) Then mb_ROInvDate = ao_Drw("ROInvDate")
        If Not IsDBNull(ao_Drw("ROInvGrid")) Then mb_ROInvGrid = ao_Drw("ROInvGrid")
        If Not IsDBNull(ao_Drw("ROInvNum")) Then mb_ROInvNum = ao_Drw("ROInvNum")
        If Not IsDBNull(ao_Drw("ROTermsMemo")) Then mb_ROTermsMemo = ao_Drw("ROTermsMemo")
        If Not IsDBNull(ao_Drw("OntheFly")) Then mb_OntheFly = ao_Drw("OntheFly")
        If Not IsDBNull(ao_Drw("RFCount")) Then mb_RFCount = ao_Drw("RFCount")
        If Not IsDBNull(ao_Drw("AlwaysDefOpt")) Then mb_AlwaysDefOpt = ao_Drw("AlwaysDefOpt")
        If Not IsDBNull(ao_Drw("AlwaysDefItm")) Then mb_AlwaysDefItm = ao_Drw("AlwaysDefItm")
        If Not IsDBNull(ao_Drw("UseMasterOnly")) Then mb_UseMasterOnly = ao_Drw("UseMasterOnly")
        If Not IsDBNull(ao_Drw("InvDateHead")) Then ms_InvDateHead = ao_Drw("InvDateHead")
        If Not IsDBNull(ao_Drw("InvNoHead")) Then ms_InvNoHead = ao_Drw("InvNoHead")
        If Not IsDBNull(ao_Drw("AcctNo")) Then ms_AcctNo = ao_Drw("AcctNo")
        If Not IsDBNull(ao_Drw("ClientHead")) Then ms_ClientHead = ao_Drw("ClientHead")
        If Not IsDBNull(ao_Drw("CompanyHead")) Then ms_CompanyHead = ao_Drw("CompanyHead")
        If Not IsDBNull(ao_Drw("ReportTitle")) Then ms_ReportTitle = ao_Drw("ReportTitle")
        If Not IsDBNull(ao_Drw("LogoPath")) Then ms_LogoPath = ao_Drw("LogoPath")
        If Not IsDBNull(ao_Drw("LogoEmbed")) Then mo_LogoEmbed = ao_Drw("LogoEmbed")
        If Not IsDBNull(ao_Drw("StoreLogo")) Then mb_StoreLogo = ao_Drw("StoreLogo")
        If Not IsDBNull(ao_Drw("UseLogo")) Then mb_UseLogo = ao_Drw("UseLogo")
        If Not IsDBNull(ao_Drw("UseLogoDefPos")) Then mb_UseLogoDefPos = ao_Drw("UseLogoDefPos")
        If Not IsDBNull(ao_Drw("LogoPosX")) Then mi_LogoPosX = ao_Drw("LogoPosX")
        If Not IsDBNull(ao_Drw("LogoPosY")) Then mi_LogoPosY = ao_Drw("LogoPosY")

    End Sub

    ''' <summary>
    ''' Puts the invoicing choices into the options row before it is written.
    ''' </summary>
    Private Sub SaveInv(ByVal ao_Drw As DataRow)

        ao_Drw("ClientName") = ms_ClientName
        ao_Drw("ClientNumber") = ms_ClientNo
        ao_Drw("CltStreet1") = ms_CltStreet1
        ao_Drw("CltStreet2") = ms_CltStreet2
        ao_Drw("CltCity") = ms_CLtCity
        ao_Drw("CltPostalcode") = ms_CltPostal
        ao_Drw("CompanyNumber") = ms_CoNum
        ao_Drw("EMailAddress2") = ms_EMail2
        ao_Drw("FromEMail") = ms_FromEMail
        ao_Drw("IncCoEmail") = mb_IncCoEmail
        ao_Drw("PrintCoNum") = mb_IncludeCoNum
        ao_Drw("DPDSymbol") = ms_DPDSymbol
        ao_Drw("DPDNote") = ms_DPDNote
        ao_Drw("TrnNoteDate") = md_TrnNoteDate
        ao_Drw("EHFile") = ms_EHFile
        ao_Drw("InvSort") = mi_InvSort
        ao_Drw("SurSymbol") = ms_SurSymbol
        ao_Drw("ESubject") = me_ESubject
        ao_Drw("ESubMsg") = ms_ESubMsg
        ao_Drw("GlbNumUse") = mi_GlbNumUse
        ao_Drw("UseLSuffix") = mb_UseLSuffix
        ao_Drw("UseSerBur") = mb_UseSerBur
        ao_Drw("UseDPD") = mb_UseDPD
        ao_Drw("UseEHFile") = mb_UseEHFile
        ao_Drw("ROModInv") = mb_ROModInv
        ao_Drw("ROPreQty") = mb_ROPreQty
        ao_Drw("ROInvDate") = mb_ROInvDate
        ao_Drw("ROInvGrid") = mb_ROInvGrid
        ao_Drw("ROInvNum") = mb_ROInvNum
        ao_Drw("ROTermsMemo") = mb_ROTermsMemo
        ao_Drw("OntheFly") = mb_OntheFly
        ao_Drw("RFCount") = mb_RFCount
        ao_Drw("AlwaysDefOpt") = mb_AlwaysDefOpt
        ao_Drw("AlwaysDefItm") = mb_AlwaysDefItm
        ao_Drw("UseMasterOnly") = mb_UseMasterOnly
        ao_Drw("InvDateHead") = ms_InvDateHead
        ao_Drw("InvNoHead") = ms_InvNoHead
        ao_Drw("AcctNo") = ms_AcctNo
        ao_Drw("ClientHead") = ms_ClientHead
        ao_Drw("CompanyHead") = ms_CompanyHead
        ao_Drw("ReportTitle") = ms_ReportTitle
        ao_Drw("LogoPath") = ms_LogoPath
        If mo_LogoEmbed Is Nothing Then ao_Drw("LogoEmbed") = DBNull.Value Else ao_Drw("LogoEmbed") = mo_LogoEmbed
        ao_Drw("StoreLogo") = mb_StoreLogo
        ao_Drw("UseLogo") = mb_UseLogo
        ao_Drw("UseLogoDefPos") = mb_UseLogoDefPos
        ao_Drw("LogoPosX") = mi_LogoPosX
        ao_Drw("LogoPosY") = mi_LogoPosY

    End Sub

#Region " Properties (invoicing)"

    Public Property ClientName() As String
        Get
            Return ms_ClientName
        End Get
        Set(ByVal Value As String)
            ms_ClientName = Value
        End Set
    End Property

    Public Property ClientNo() As String
        Get
            Return ms_ClientNo
        End Get
        Set(ByVal Value As String)
            ms_ClientNo = Value
        End Set
    End Property

    Public Property CltStreet1() As String
        Get
            Return ms_CltStreet1
        End Get
        Set(ByVal Value As String)
            ms_CltStreet1 = Value
        End Set
    End Property

    Public Property CltStreet2() As String
        Get
            Return ms_CltStreet2
        End Get
        Set(ByVal Value As String)
            ms_CltStreet2 = Value
        End Set
    End Property

    Public Property CLtCity() As String
        Get
            Return ms_CLtCity
        End Get
        Set(ByVal Value As String)
            ms_CLtCity = Value
        End Set
    End Property

    Public Property CltPostal() As String
        Get
            Return ms_CltPostal
        End Get
        Set(ByVal Value As String)
            ms_CltPostal = Value
        End Set
    End Property

    Public Property CoNum() As String
        Get
            Return ms_CoNum
        End Get
        Set(ByVal Value As String)
            ms_CoNum = Value
        End Set
    End Property

    Public Property EMail2() As String
        Get
            Return ms_EMail2
        End Get
        Set(ByVal Value As String)
            ms_EMail2 = Value
        End Set
    End Property

    Public Property FromEMail() As String
        Get
            Return ms_FromEMail
        End Get
        Set(ByVal Value As String)
            ms_FromEMail = Value
        End Set
    End Property

    Public Property IncCoEmail() As Boolean
        Get
            Return mb_IncCoEmail
        End Get
        Set(ByVal Value As Boolean)
            mb_IncCoEmail = Value
        End Set
    End Property

    Public Property IncludeCoNum() As Boolean
        Get
            Return mb_IncludeCoNum
        End Get
        Set(ByVal Value As Boolean)
            mb_IncludeCoNum = Value
        End Set
    End Property

    Public Property DPDSymbol() As String
        Get
            Return ms_DPDSymbol
        End Get
        Set(ByVal Value As String)
            ms_DPDSymbol = Value
        End Set
    End Property

    Public Property DPDNote() As String
        Get
            Return ms_DPDNote
        End Get
        Set(ByVal Value As String)
            ms_DPDNote = Value
        End Set
    End Property

    Public Property TrnNoteDate() As Date
        Get
            Return md_TrnNoteDate
        End Get
        Set(ByVal Value As Date)
            md_TrnNoteDate = Value
        End Set
    End Property

    Public Property EHFile() As String
        Get
            Return ms_EHFile
        End Get
        Set(ByVal Value As String)
            ms_EHFile = Value
        End Set
    End Property

    Public Property InvSort() As Integer
        Get
            Return mi_InvSort
        End Get
        Set(ByVal Value As Integer)
            mi_InvSort = Value
        End Set
    End Property

    Public Property SurSymbol() As String
        Get
            Return ms_SurSymbol
        End Get
        Set(ByVal Value As String)
            ms_SurSymbol = Value
        End Set
    End Property

    Public Property ESubject() As ESubjectType
        Get
            Return me_ESubject
        End Get
        Set(ByVal Value As ESubjectType)
            me_ESubject = Value
        End Set
    End Property

    Public Property ESubMsg() As String
        Get
            Return ms_ESubMsg
        End Get
        Set(ByVal Value As String)
            ms_ESubMsg = Value
        End Set
    End Property

    Public Property GlbNumUse() As Integer
        Get
            Return mi_GlbNumUse
        End Get
        Set(ByVal Value As Integer)
            mi_GlbNumUse = Value
        End Set
    End Property

    Public Property UseLSuffix() As Boolean
        Get
            Return mb_UseLSuffix
        End Get
        Set(ByVal Value As Boolean)
            mb_UseLSuffix = Value
        End Set
    End Property

    Public Property UseSerBur() As Boolean
        Get
            Return mb_UseSerBur
        End Get
        Set(ByVal Value As Boolean)
            mb_UseSerBur = Value
        End Set
    End Property

    Public Property UseDPD() As Boolean
        Get
            Return mb_UseDPD
        End Get
        Set(ByVal Value As Boolean)
            mb_UseDPD = Value
        End Set
    End Property

    Public Property UseEHFile() As Boolean
        Get
            Return mb_UseEHFile
        End Get
        Set(ByVal Value As Boolean)
            mb_UseEHFile = Value
        End Set
    End Property

    Public Property ROModInv() As Boolean
        Get
            Return mb_ROModInv
        End Get
        Set(ByVal Value As Boolean)
            mb_ROModInv = Value
        End Set
    End Property

    Public Property ROPreQty() As Boolean
        Get
            Return mb_ROPreQty
        End Get
        Set(ByVal Value As Boolean)
            mb_ROPreQty = Value
        End Set
    End Property

    Public Property ROInvDate() As Boolean
        Get
            Return mb_ROInvDate
        End Get
        Set(ByVal Value As Boolean)
            mb_ROInvDate = Value
        End Set
    End Property

    Public Property ROInvGrid() As Boolean
        Get
            Return mb_ROInvGrid
        End Get
        Set(ByVal Value As Boolean)
            mb_ROInvGrid = Value
        End Set
    End Property

    Public Property ROInvNum() As Boolean
        Get
            Return mb_ROInvNum
        End Get
        Set(ByVal Value As Boolean)
            mb_ROInvNum = Value
        End Set
    End Property

    Public Property ROTermsMemo() As Boolean
        Get
            Return mb_ROTermsMemo
        End Get
        Set(ByVal Value As Boolean)
            mb_ROTermsMemo = Value
        End Set
    End Property

    Public Property OntheFly() As Boolean
        Get
            Return mb_OntheFly
        End Get
        Set(ByVal Value As Boolean)
            mb_OntheFly = Value
        End Set
    End Property

    Public Property RFCount() As Boolean
        Get
            Return mb_RFCount
        End Get
        Set(ByVal Value As Boolean)
            mb_RFCount = Value
        End Set
    End Property

    Public Property AlwaysDefOpt() As Boolean
        Get
            Return mb_AlwaysDefOpt
        End Get
        Set(ByVal Value As Boolean)
            mb_AlwaysDefOpt = Value
        End Set
    End Property

    Public Property AlwaysDefItm() As Boolean
        Get
            Return mb_AlwaysDefItm
        End Get
        Set(ByVal Value As Boolean)
            mb_AlwaysDefItm = Value
        End Set
    End Property

    Public Property UseMasterOnly() As Boolean
        Get
            Return mb_UseMasterOnly
        End Get
        Set(ByVal Value As Boolean)
            mb_UseMasterOnly = Value
        End Set
    End Property

    Public Property InvDateHead() As String
        Get
            Return ms_InvDateHead
        End Get
        Set(ByVal Value As String)
            ms_InvDateHead = Value
        End Set
    End Property

    Public Property InvNoHead() As String
        Get
            Return ms_InvNoHead
        End Get
        Set(ByVal Value As String)
            ms_InvNoHead = Value
        End Set
    End Property

    Public Property AcctNo() As String
        Get
            Return ms_AcctNo
        End Get
        Set(ByVal Value As String)
            ms_AcctNo = Value
        End Set
    End Property

    Public Property ClientHead() As String
        Get
            Return ms_ClientHead
        End Get
        Set(ByVal Value As String)
            ms_ClientHead = Value
        End Set
    End Property

    Public Property CompanyHead() As String
        Get
            Return ms_CompanyHead
        End Get
        Set(ByVal Value As String)
            ms_CompanyHead = Value
        End Set
    End Property

    Public Property ReportTitle() As String
        Get
            Return ms_ReportTitle
        End Get
        Set(ByVal Value As String)
            ms_ReportTitle = Value
        End Set
    End Property

    Public Property LogoPath() As String
        Get
            Return ms_LogoPath
        End Get
        Set(ByVal Value As String)
            ms_LogoPath = Value
        End Set
    End Property

    Public Property LogoEmbed() As Byte()
        Get
            Return mo_LogoEmbed
        End Get
        Set(ByVal Value As Byte())
            mo_LogoEmbed = Value
        End Set
    End Property

    Public Property StoreLogo() As Boolean
        Get
            Return mb_StoreLogo
        End Get
        Set(ByVal Value As Boolean)
            mb_StoreLogo = Value
        End Set
    End Property

    Public Property UseLogo() As Boolean
        Get
            Return mb_UseLogo
        End Get
        Set(ByVal Value As Boolean)
            mb_UseLogo = Value
        End Set
    End Property

    Public Property UseLogoDefPos() As Boolean
        Get
            Return mb_UseLogoDefPos
        End Get
        Set(ByVal Value As Boolean)
            mb_UseLogoDefPos = Value
        End Set
    End Property

    Public Property LogoPosX() As Integer
        Get
            Return mi_LogoPosX
        End Get
        Set(ByVal Value As Integer)
            mi_LogoPosX = Value
        End Set
    End Property

    Public Property LogoPosY() As Integer
        Get
            Return mi_LogoPosY
        End Get
        Set(ByVal Value As Integer)
            mi_LogoPosY = Value
        End Set
    End Property

#End Region

End Class
