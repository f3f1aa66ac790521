''' <summary>
''' The invoicing module's globals. The program's objects (go_Program, go_Company, go_User, go_FormStack,
''' DTCHAR) are the ones the main program and the payroll business classes share in N06S.modMain, and fMain is
''' the main program's window; the invoice report controller and the invoice activity choices are PeltaNo's own.
''' </summary>
Public Module modMain

    ''' <summary>
    ''' The invoice report being set up, printed or previewed.
    ''' </summary>
    Public go_RpController As clsRpInvCont

    ''' <summary>
    ''' The deposit reminders frmPayDp fills for the invoice being sent.
    ''' </summary>
    Public go_PayDp As clsPayDeposit

    ''' <summary>
    ''' Order and filter of the invoice numbers activity reports (frmPrintInvoices).
    ''' </summary>
    Public go_CoInvActivitySort As RenbeTix.Support.cEnumB.InvSort
    Public go_GlbInvActivitySort As RenbeTix.Support.cEnumB.InvActivitySort
    Public go_InvActivity As RenbeTix.Support.cEnumB.InvActivity

    ''' <summary>
    ''' The main program's window (its frmMain, an MDI parent) among the open forms; Nothing while it is not open.
    ''' </summary>
    Public ReadOnly Property fMain() As Global.RenbeTix.frmMain
        Get
            For Each lo_Form As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
                If TypeOf lo_Form Is Global.RenbeTix.frmMain Then Return CType(lo_Form, Global.RenbeTix.frmMain)
            Next
            Return Nothing
        End Get
    End Property

    Public Property go_Program() As RenbeTix.Common.cProgram
        Get
            Return Global.N06S.modMain.go_Program
        End Get
        Set(ByVal Value As RenbeTix.Common.cProgram)
            Global.N06S.modMain.go_Program = Value
        End Set
    End Property

    Public Property go_Company() As RenbeTix.Company.cCo
        Get
            Return Global.N06S.modMain.go_Company
        End Get
        Set(ByVal Value As RenbeTix.Company.cCo)
            Global.N06S.modMain.go_Company = Value
        End Set
    End Property

    Public Property go_User() As RenbeTix.Common.cUser
        Get
            Return Global.N06S.modMain.go_User
        End Get
        Set(ByVal Value As RenbeTix.Common.cUser)
            Global.N06S.modMain.go_User = Value
        End Set
    End Property

    Public Property go_FormStack() As RenbeTix.Common.cFormStack
        Get
            Return Global.N06S.modMain.go_FormStack
        End Get
        Set(ByVal Value As RenbeTix.Common.cFormStack)
            Global.N06S.modMain.go_FormStack = Value
        End Set
    End Property

    ''' <summary>
    ''' Date delimiter of the open company's SQL: "#" for Jet, "'" for SQL Server.
    ''' </summary>
    Public Property DTCHAR() As String
        Get
            Return Global.N06S.modMain.DTCHAR
        End Get
        Set(ByVal Value As String)
            Global.N06S.modMain.DTCHAR = Value
        End Set
    End Property

End Module
