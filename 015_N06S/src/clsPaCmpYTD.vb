''' <summary>
''' Holds a title, a non-monetary flag and four decimal quantities (hours, pieces, sales and amount)
''' for one compensation identified by IdCoCmp. The constructor sets every field, so Title starts as
''' an empty string rather than Nothing and every number starts at 0; adding to a quantity on a
''' fresh instance therefore starts from zero. The class does no database access and no calculation.
''' The setters store whatever they receive, including negative values, and nothing here ties Amount
''' to the other three quantities.
''' </summary>
Public Class clsPaCmpYTD

    Private mi_IdCoCmp As Integer
    Private ms_Title As String
    Private mb_NonMonetary As Boolean
    Private mc_Hours As Decimal
    Private mc_Pieces As Decimal
    Private mc_Sales As Decimal
    Private mc_Amount As Decimal

    Sub New()
        mi_IdCoCmp = 0
        ms_Title = ""
        mb_NonMonetary = False
        mc_Hours = 0
        mc_Pieces = 0
        mc_Sales = 0
        mc_Amount = 0
    End Sub

    Public Property IdCoCmp() As Integer
        Get
            Return mi_IdCoCmp
        End Get
        Set(ByVal value As Integer)
            mi_IdCoCmp = value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return ms_Title
        End Get
        Set(ByVal value As String)
            ms_Title = value
        End Set
    End Property
    Public Property NonMonetary() As Boolean
        Get
            Return mb_NonMonetary
        End Get
        Set(ByVal value As Boolean)
            mb_NonMonetary = value
        End Set
    End Property

    Public Property Hours() As Decimal
        Get
            Return mc_Hours
        End Get
        Set(ByVal value As Decimal)
            mc_Hours = value
        End Set
    End Property
    Public Property Pieces() As Decimal
        Get
            Return mc_Pieces
        End Get
        Set(ByVal value As Decimal)
            mc_Pieces = value
        End Set
    End Property
    Public Property Sales() As Decimal
        Get
            Return mc_Sales
        End Get
        Set(ByVal value As Decimal)
            mc_Sales = value
        End Set
    End Property
    Public Property Amount() As Decimal
        Get
            Return mc_Amount
        End Get
        Set(ByVal value As Decimal)
            mc_Amount = value
        End Set
    End Property
End Class
