''' <summary>
''' Carries one mapping from an old integer id to a new one, together with a title string. Both ids
''' start at 0 and the title at Nothing. Each property reads or writes its field with no checking or
''' side effects.
''' </summary>
Public Class clsConMdYr_OldEmRcIdToNewId

    Private mi_OldEmRcId As Integer = 0
    Private mi_NewEmRcId As Integer = 0
    Private ms_MastInvTitle As String

    Public Sub New()
    End Sub

    Public Property IdNew() As Integer
        Get
            Return mi_NewEmRcId
        End Get
        Set(ByVal Value As Integer)
            mi_NewEmRcId = Value
        End Set
    End Property

    Public Property IdOld() As Integer
        Get
            Return mi_OldEmRcId
        End Get
        Set(ByVal Value As Integer)
            mi_OldEmRcId = Value
        End Set
    End Property

    Public Property MastInvTitle() As String
        Get
            Return ms_MastInvTitle
        End Get
        Set(ByVal Value As String)
            ms_MastInvTitle = Value
        End Set
    End Property

End Class
