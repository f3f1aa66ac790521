''' <summary>
''' The main program's globals. clsPMain.Main sets go_Program, go_User and the fields of gu_Core;
''' clsCMain.OpenCompany sets go_Company and go_Permissions; each report sets go_RpController.
''' The globals the payroll business classes of N06S read as well (go_Program, go_Company,
''' go_User, go_FormStack, DTCHAR) are kept in N06S.modMain, so both see the same object.
''' </summary>
Friend Module modMain

    ''' <summary>
    ''' The report being set up, printed or previewed.
    ''' </summary>
    Public go_RpController As clsRpController

    ''' <summary>
    ''' The main window (an MDI parent); Sub Main shows it and runs the program on it.
    ''' </summary>
    Public fMain As New frmMain

    ''' <summary>
    ''' The signed-in user's permissions in the open company.
    ''' </summary>
    Public go_Permissions As RenbeTix.Common.cPermissions

    ''' <summary>
    ''' The objects of the program handed to the parts (forms, print), filled by Sub Main.
    ''' </summary>
    Public gu_Core As RenbeTix.Common.CoreType

    Sub New()
        ' No company is open until clsCMain.OpenCompany puts one here; callers ask go_Company.IsOpen.
        If Global.N06S.modMain.go_Company Is Nothing Then Global.N06S.modMain.go_Company = New RenbeTix.Company.cCo
        If Global.N06S.modMain.go_FormStack Is Nothing Then Global.N06S.modMain.go_FormStack = New RenbeTix.Common.cFormStack
    End Sub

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
