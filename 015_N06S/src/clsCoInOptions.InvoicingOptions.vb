Option Strict Off
Option Explicit On

Imports System.Data.OleDb

''' <summary>
''' The invoice choices of clsCoInOptions that the invoicing module (PeltaNo) sets and reads: the rest of the
''' columns of its row of aCoInvOpt. New reads them with LoadInv and Save writes them with SaveInv.
''' </summary>
Partial Public Class clsCoInOptions


#Region " Class Data (invoicing)"

    Private ms_ClientNo As String = ""
    Private ms_CoNum As String = ""
    Private ms_EMail1 As String = ""
    Private ms_EMail2 As String = ""
    Private mb_IncCoEmail As Boolean = False
    Private mb_IncludeCoNum As Boolean = False
    Private mi_InvMemoOpt As Integer = 1
    Private mi_InvTermsOpt As Integer = 1
    Private ms_DPDSymbol As String = ""
    Private ms_DPDNote As String = ""
    Private md_TrnNoteDate As Date = Date.Today
    Private ms_ReminderNote As String = ""
    Private ms_EHFile As String = ""
    Private mi_InvSort As Integer = 0
    Private mi_BalForwardId As Integer = 0
    Private ms_SurSymbol As String = ""
    Private mi_ESubject As Integer = 1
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
    Private mb_RFCount As Boolean = False
    Private mb_UseMasterOnly As Boolean = False
    Private mb_OntheFly As Boolean = False

#End Region

    ''' <summary>
    ''' Takes the invoicing columns of the options row.
    ''' </summary>
    Private Sub LoadInv(ByVal ao_Drw As DataRow)

        If Not IsDBNull(ao_Drw("ClientNumber")) Then ms_ClientNo = ao_Drw("ClientNumber")
        If Not IsDBNull(ao_Drw("CompanyNumber")) Then ms_CoNum = ao_Drw("CompanyNumber")
        If Not IsDBNull(ao_Drw("EMailAddress1")) Then ms_EMail1 = ao_Drw("EMailAddress1")
        If Not IsDBNull(ao_Drw("EMailAddress2")) Then ms_EMail2 = ao_Drw("EMailAddress2")
        If Not IsDBNull(ao_Drw("IncCoEmail")) Then mb_IncCoEmail = ao_Drw("IncCoEmail")
        If Not IsDBNull(ao_Drw("PrintCoNum")) Then mb_IncludeCoNum = ao_Drw("PrintCoNum")
        If Not IsDBNull(ao_Drw("InvMemoOpt")) Then mi_InvMemoOpt = ao_Drw("InvMemoOpt")
        If Not IsDBNull(ao_Drw("InvTermsOpt")) Then mi_InvTermsOpt = ao_Drw("InvTermsOpt")
        If Not IsDBNull(ao_Drw("DPDSymbol")) Then ms_DPDSymbol = ao_Drw("DPDSymbol")
        If Not IsDBNull(ao_Drw("DPDNote")) Then ms_DPDNote = ao_Drw("DPDNote")
        If Not IsDBNull(ao_Drw("TrnNoteDate")) Then md_TrnNoteDate = ao_Drw("TrnNoteDate")
        If Not IsDBNull(ao_Drw("ReminderNote")) Then ms_ReminderNote = ao_Drw("ReminderNote")
        If Not IsDBNull(ao_Drw("EHFile")) Then ms_EHFile = ao_Drw("EHFile")
        If Not IsDBNull(ao_Drw("InvSort")) Then mi_InvSort = ao_Drw("InvSort")
        If Not IsDBNull(ao_Drw("BalForwardId")) Then mi_BalForwardId = ao_Drw("BalForwardId")
        If Not IsDBNull(ao_Drw("SurSymbol")) Then ms_SurSymbol = ao_Drw("SurSymbol")
        If Not IsDBNull(ao_Drw("ESubject")) Then mi_ESubject = ao_Drw("ESubject")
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
        If Not IsDBNull(ao_Drw("RFCount")) Then mb_RFCount = ao_Drw("RFCount")
        If Not IsDBNull(ao_Drw("UseMasterOnly")) Then mb_UseMasterOnly = ao_Drw("UseMasterOnly")
        If Not IsDBNull(ao_Drw("OntheFly")) Then mb_OntheFly = ao_Drw("OntheFly")

    End Sub

    ''' <summary>
    ''' Puts the invoicing choices into the options row before it is written.
    ''' </summary>
    Private Sub SaveInv(ByVal ao_Drw As DataRow)

        ao_Drw("ClientNumber") = ms_ClientNo
        ao_Drw("CompanyNumber") = ms_CoNum
        ao_Drw("EMailAddress1") = ms_EMail1
        ao_Drw("EMailAddress2") = ms_EMail2
        ao_Drw("IncCoEmail") = mb_IncCoEmail
        ao_Drw("PrintCoNum") = mb_IncludeCoNum
        ao_Drw("InvMemoOpt") = mi_InvMemoOpt
        ao_Drw("InvTermsOpt") = mi_InvTermsOpt
        ao_Drw("DPDSymbol") = ms_DPDSymbol
        ao_Drw("DPDNote") = ms_DPDNote
        ao_Drw("TrnNoteDate") = md_TrnNoteDate
        ao_Drw("ReminderNote") = ms_ReminderNote
        ao_Drw("EHFile") = ms_EHFile
        ao_Drw("InvSort") = mi_InvSort
        ao_Drw("BalForwardId") = mi_BalForwardId
        ao_Drw("SurSymbol") = ms_SurSymbol
        ao_Drw("ESubject") = mi_ESubject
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
        ao_Drw("RFCount") = mb_RFCount
        ao_Drw("UseMasterOnly") = mb_UseMasterOnly
        ao_Drw("OntheFly") = mb_OntheFly

    End Sub

#Region " Properties (invoicing)"

    Public Property ClientNo() As String
        Get
            Return ms_ClientNo
        End Get
        Set(ByVal Value As String)
            ms_ClientNo = Value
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

    Public Property EMail1() As String
        Get
            Return ms_EMail1
        End Get
        Set(ByVal Value As String)
            ms_EMail1 = Value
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

    Public Property InvMemoOpt() As Integer
        Get
            Return mi_InvMemoOpt
        End Get
        Set(ByVal Value As Integer)
            mi_InvMemoOpt = Value
        End Set
    End Property

    Public Property InvTermsOpt() As Integer
        Get
            Return mi_InvTermsOpt
        End Get
        Set(ByVal Value As Integer)
            mi_InvTermsOpt = Value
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

    Public Property ReminderNote() As String
        Get
            Return ms_ReminderNote
        End Get
        Set(ByVal Value As String)
            ms_ReminderNote = Value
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

    Public Property BalForwardId() As Integer
        Get
            Return mi_BalForwardId
        End Get
        Set(ByVal Value As Integer)
            mi_BalForwardId = Value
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

    Public Property ESubject() As Integer
        Get
            Return mi_ESubject
        End Get
        Set(ByVal Value As Integer)
            mi_ESubject = Value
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

    Public Property RFCount() As Boolean
        Get
            Return mb_RFCount
        End Get
        Set(ByVal Value As Boolean)
            mb_RFCount = Value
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

    Public Property OntheFly() As Boolean
        Get
            Return mb_OntheFly
        End Get
        Set(ByVal Value As Boolean)
            mb_OntheFly = Value
        End Set
    End Property

#End Region

End Class
