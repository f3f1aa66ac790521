''' <summary>
''' All three strings start empty, so readers get Nothing only if a caller sets it.
''' </summary>
Public Class clsAuthentication
  ' BOL class for use by the master settings class, not the app

  Private ms_Reference As String
  Private ms_Activation As String = ""
  Private ms_LastUser As String = ""

  Public Sub New()
    ' ctor returns new object
    ms_Reference = ""
  End Sub

  Public Property Activation() As String
    Get
      'Gets or sets the activation string
      Return ms_Activation
    End Get
    Set(ByVal value As String)
      ms_Activation = value
    End Set
  End Property

  Public Property Reference() As String
    Get
      'Gets or sets the reference string
      Return ms_Reference
    End Get
    Set(ByVal value As String)
      ms_Reference = value
    End Set
  End Property

  Public Property LastUser() As String
    Get
      'Gets or sets the last user name
      Return ms_LastUser
    End Get
    Set(ByVal value As String)
      ms_LastUser = value
    End Set
  End Property
End Class
