' Holds an RpItem and shows its Abbreviation as the control's text, alongside line and column
' numbers that the class only stores.
Imports N06_Sp

Public Class DropBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private mo_RpItem As clsRpItem = New clsRpItem
    Public Property RpItem() As clsRpItem
        Get
            Return mo_RpItem
        End Get
        Set(ByVal Value As clsRpItem)
            mo_RpItem = Value
            ' The text changes only when an item is assigned through this property, so the default
            ' item is never displayed, and assigning Nothing fails here.
            MyBase.Text = mo_RpItem.Abbreviation
        End Set
    End Property

    Private mi_LinNumber As Integer
    Public Property LinNumber() As Integer
        Get
            Return mi_LinNumber
        End Get
        Set(ByVal Value As Integer)
            mi_LinNumber = Value
        End Set
    End Property

    Private mi_ColNumber As Integer
    Public Property ColNumber() As Integer
        Get
            Return mi_ColNumber
        End Get
        Set(ByVal Value As Integer)
            mi_ColNumber = Value
        End Set
    End Property
End Class
