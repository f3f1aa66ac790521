''' <summary>
''' Holds year-to-date totals for one company increment: hours, pieces, sales and amount, along with
''' its title and non-monetary flag. It has no database access or logic of its own; callers fill and
''' accumulate the values through the properties, starting from the zeroed state the constructor
''' sets.
''' </summary>
Public Class clsPyIncYTD

    Private mi_IdCoInc As Integer
    Private ms_Title As String
    Private mb_NonMonetary As Boolean
    Private mc_Hours As Decimal
    Private mc_Pieces As Decimal
    Private mc_Sales As Decimal
    Private mc_Amount As Decimal

    ''' <summary>
    ''' Title starts as an empty string rather than Nothing, so callers can concatenate or compare
    ''' it before it is set.
    ''' </summary>
    Sub New()

        mi_IdCoInc = 0
        ms_Title = ""
        mb_NonMonetary = False
        mc_Hours = 0
        mc_Pieces = 0
        mc_Sales = 0
        mc_Amount = 0

    End Sub

    Public Property IdCoInc() As Integer
        Get
            Return mi_IdCoInc
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoInc = Value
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

    Public Property NonMonetary() As Boolean
        Get
            Return mb_NonMonetary
        End Get
        Set(ByVal Value As Boolean)
            mb_NonMonetary = Value
        End Set
    End Property

    Public Property Hours() As Decimal
        Get
            Return mc_Hours
        End Get
        Set(ByVal Value As Decimal)
            mc_Hours = Value
        End Set
    End Property

    ''' <summary>
    ''' Pieces and Sales have no counterpart field in the per-pay increment line clsPyInc.
    ''' </summary>
    Public Property Pieces() As Decimal
        Get
            Return mc_Pieces
        End Get
        Set(ByVal Value As Decimal)
            mc_Pieces = Value
        End Set
    End Property

    Public Property Sales() As Decimal
        Get
            Return mc_Sales
        End Get
        Set(ByVal Value As Decimal)
            mc_Sales = Value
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
