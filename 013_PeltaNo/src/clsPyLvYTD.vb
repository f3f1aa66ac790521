''' <summary>
''' Carries one record's identifier, three text labels, a LvUseEarn mode, an AnnualUpdate integer
''' and a Decimal amount through plain get/set properties, with no validation or derived values, so
''' callers fill and read every field directly.
''' </summary>
Public Class clsPyLvYTD
    Private mi_IdCoLv As Int32 = 0
    ''' <summary>
    ''' Text fields are initialised rather than left as Nothing, so reading one before it is set
    ''' does not yield Nothing.
    ''' </summary>
    Private ms_Title As String = ""
    Private ms_ShortTitle As String = ""
    Private ms_Abbreviation As String = ""
    ''' <summary>
    ''' Until a caller sets UseEarn, it reads as LvUseEarn.YearAmount.
    ''' </summary>
    Private me_UseEarn As RenbeTix.Support.cEnum.LvUseEarn = RenbeTix.Support.cEnum.LvUseEarn.YearAmount
    ''' <summary>
    ''' This field has no initializer, so it starts at the Int32 default of 0.
    ''' </summary>
    Private mi_AnnualUpdate As Int32
    Private mc_Amount As Decimal = 0

    Public Property IdCoLv As Int32
        Get
            Return mi_IdCoLv
        End Get
        Set(ByVal value As Int32)
            ' The setter stores any value unchecked, including zero or negative ids.
            mi_IdCoLv = value
        End Set
    End Property

    Public Property Title As String
        Get
            Return ms_Title
        End Get
        Set(ByVal value As String)
            ms_Title = value
        End Set
    End Property

    Public Property ShortTitle As String
        Get
            Return ms_ShortTitle
        End Get
        Set(ByVal value As String)
            ms_ShortTitle = value
        End Set
    End Property

    Public Property Abbreviation As String
        Get
            Return ms_Abbreviation
        End Get
        Set(ByVal value As String)
            ms_Abbreviation = value
        End Set
    End Property

    Public Property UseEarn As RenbeTix.Support.cEnum.LvUseEarn
        Get
            Return me_UseEarn
        End Get
        Set(ByVal value As RenbeTix.Support.cEnum.LvUseEarn)
            me_UseEarn = value
        End Set
    End Property

    Public Property AnnualUpdate As Int32
        Get
            Return mi_AnnualUpdate
        End Get
        Set(ByVal value As Int32)
            mi_AnnualUpdate = value
        End Set
    End Property

    Public Property Amount As Decimal
        Get
            Return mc_Amount
        End Get
        Set(ByVal value As Decimal)
            mc_Amount = value
        End Set
    End Property

End Class
