''' <summary>
''' Holds one deduction's figures as a plain value object: a company deduction Id, its title, its
''' payer, its TaxDed classification, and two decimal amounts, Pot and Amount. Each is exposed
''' through a read/write property with no checks or side effects. Every field starts at zero or an
''' empty string, so an instance that is never filled reads as enum value 0 and zero amounts rather
''' than Nothing.
''' </summary>
Friend Class clsPyDedYTD

    '+++ Used to collect data prior to end of year to determine if a deduction goes over the limit. +++
    Private mi_IdCoDed As Integer = 0
    Private ms_Title As String = ""
    Private me_Payer As RenbeTix.Support.cEnum.DedPayer = 0
    Private me_TaxDed As RenbeTix.Support.cEnum.TaxDed = 0
    Private mc_Pot As Decimal = 0
    Private mc_Amount As Decimal = 0


    Public Property IdCoDed() As Integer
        Get
            Return Me.mi_IdCoDed
        End Get
        Set(ByVal Value As Integer)
            Me.mi_IdCoDed = Value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return Me.ms_Title
        End Get
        Set(ByVal Value As String)
            Me.ms_Title = Value
        End Set
    End Property

    Public Property Payer() As RenbeTix.Support.cEnum.DedPayer
        Get
            Return Me.me_Payer
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.DedPayer)
            Me.me_Payer = Value
        End Set
    End Property

    Public Property TaxDed() As RenbeTix.Support.cEnum.TaxDed
        Get
            Return Me.me_TaxDed
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.TaxDed)
            Me.me_TaxDed = Value
        End Set
    End Property

    Public Property Pot() As Decimal
        Get
            Return Me.mc_Pot
        End Get
        Set(ByVal Value As Decimal)
            Me.mc_Pot = Value
        End Set
    End Property

    Public Property Amount() As Decimal
        Get
            Return Me.mc_Amount
        End Get
        Set(ByVal Value As Decimal)
            Me.mc_Amount = Value
        End Set
    End Property

End Class
