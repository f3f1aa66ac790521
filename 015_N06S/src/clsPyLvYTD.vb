Imports RenbeTix.Support

''' <summary>
''' Holds one leave type's summary: its title, its abbreviation, whether it is earned or used, its
''' annual update value and its amount. A new instance starts as earned, with an amount of 0.
''' </summary>
Public Class clsPyLvYTD
    Private mi_IdCoLv As Integer = 0
    Private ms_Title As String = ""
    Private ms_ShortTitle As String = ""
    Private ms_Abbreviation As String = ""
    Private me_UseEarn As cEnum.LvUseEarn = cEnum.LvUseEarn.Earn
    Private mi_AnnualUpdate As Integer
    Private mc_Amount As Decimal = 0

    Public Property IdCoLv() As Integer
        Get
            Return mi_IdCoLv
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoLv = Value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return ms_Title
        End Get
        Set(ByVal Value As String)
            ms_Title = Value
        End Set
    End Property

    Public Property ShortTitle() As String
        Get
            Return ms_ShortTitle
        End Get
        Set(ByVal Value As String)
            ms_ShortTitle = Value
        End Set
    End Property

    Public Property Abbreviation() As String
        Get
            Return ms_Abbreviation
        End Get
        Set(ByVal Value As String)
            ms_Abbreviation = Value
        End Set
    End Property

    Public Property UseEarn() As cEnum.LvUseEarn
        Get
            Return me_UseEarn
        End Get
        Set(ByVal Value As cEnum.LvUseEarn)
            me_UseEarn = Value
        End Set
    End Property

    Public Property AnnualUpdate() As Integer
        Get
            Return mi_AnnualUpdate
        End Get
        Set(ByVal Value As Integer)
            mi_AnnualUpdate = Value
        End Set
    End Property

    Public Property Amount() As Decimal
        Get
            Return mc_Amount
        End Get
        Set(ByVal Value As Decimal)
            mc_Amount = Value
        End Set
    End Property

End Class
