''' <summary>
''' Library-wide state shared by every class in the namespace. gb_DedActive has 281 entries, indexes
''' 0 through 280. The payroll business classes of N06S read the same globals, so they are kept in
''' N06S.modMain and these names stand for them.
''' </summary>
Module modMain

    '*******************************************************
    '*** Global variables ***********************************
    '*******************************************************

    Sub New()
        If Global.N06S.modMain.go_Program Is Nothing Then Global.N06S.modMain.go_Program = New clsProgram
        If Global.N06S.modMain.go_User Is Nothing Then Global.N06S.modMain.go_User = New clsUser
        If Global.N06S.modMain.go_Company Is Nothing Then Global.N06S.modMain.go_Company = New clsCo
    End Sub

    Friend Property go_Program() As clsProgram
        Get
            Return Global.N06S.modMain.go_Program
        End Get
        Set(ByVal Value As clsProgram)
            Global.N06S.modMain.go_Program = Value
        End Set
    End Property

    Friend Property go_User() As clsUser
        Get
            Return Global.N06S.modMain.go_User
        End Get
        Set(ByVal Value As clsUser)
            Global.N06S.modMain.go_User = Value
        End Set
    End Property

    Friend Property go_Company() As clsCo
        Get
            Return Global.N06S.modMain.go_Company
        End Get
        Set(ByVal Value As clsCo)
            Global.N06S.modMain.go_Company = Value
        End Set
    End Property

    Friend ReadOnly Property gb_DedActive() As Boolean()
        Get
            Return Global.N06S.modMain.gb_DedActive
        End Get
    End Property

    Friend Property DTCHAR() As String
        Get
            Return Global.N06S.modMain.DTCHAR
        End Get
        Set(ByVal Value As String)
            Global.N06S.modMain.DTCHAR = Value
        End Set
    End Property

End Module
