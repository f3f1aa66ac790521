' Holds totals for one tax: the taxed pot and the withheld amount, along with the tax's id, title
' and tax-or-deduction kind. It has no database access or logic of its own, so callers fill and
' read its properties. Every field starts at zero or an empty string, so a new instance can be
' added to directly.
Imports RenbeTix.Support

Public Class clsPaTaxYTD

#Region " Class Variables "

  Private mi_IdCoTax As Integer = 0
  Private ms_Title As String = ""                                     'The name of the tax
  ''' <summary>
  ''' TaxDed is initialized from the literal 0, converted to the enum type.
  ''' </summary>
  Private me_TaxDed As cEnum.TaxDed = 0                             'Tax or deduction

  Private mc_Pot As Decimal = 0                                     'The amount subject to being taxed
  Private mc_Amount As Decimal = 0                                  'The amount to be withheld

#End Region

#Region " Public Properties "

  Public Property IdCoTax() As Integer
    Get
      Return Me.mi_IdCoTax
    End Get
    Set(ByVal Value As Integer)
      mi_IdCoTax = Value
    End Set
  End Property

  Public Property Title() As String
    Get
      Return Me.ms_Title
    End Get
    Set(ByVal Value As String)
      ms_Title = Value
    End Set
  End Property


  Public Property TaxDed() As cEnum.TaxDed
    Get
      Return Me.me_TaxDed
    End Get
    Set(ByVal Value As cEnum.TaxDed)
      me_TaxDed = Value
    End Set
  End Property


  Public Property Pot() As Decimal
    Get
      Return Me.mc_Pot
    End Get
    Set(ByVal Value As Decimal)
      mc_Pot = Value
    End Set
  End Property

  Public Property Amount() As Decimal
    Get
      Return Me.mc_Amount
    End Get
    Set(ByVal Value As Decimal)
      mc_Amount = Value
    End Set
  End Property

#End Region
End Class
