''' <summary>
''' Plain holder for settings kept between sessions; it does no loading, saving or checking of its
''' own.
''' </summary>
Public Class clsPersisted
  ' Program settings that are kept between sessions.

  Private mo_Authentication As New clsAuthentication

  Private mo_OpeningState As New clsOpeningState

  ''' <summary>
  ''' Stays False until set, while Provider already defaults to Jet, so read this flag, not
  ''' Provider, to know whether a choice was made.
  ''' </summary>
  Private mb_ProviderSelected As Boolean = False
  Private me_Provider As Support.cEnumB.Provider = Support.cEnumB.Provider.Jet
  Private ms_JETCommonFolder As String = ""
  Private ms_SQLServer As String = ""
  ''' <summary>
  ''' Starts True, while the SQL user name and password start empty.
  ''' </summary>
  Private mb_SQLPasswordOption As Boolean = True
  Private ms_SQLUserName As String = ""
  Private ms_SQLPassword As String = ""
  Private mb_SuppressRenewal As Boolean
  Private ms_PrinterName As String = ""
  ''' <summary>
  ''' Index 0 is paired with the name "Auto Select"; change the two together so they stay in step.
  ''' </summary>
  Private mi_PaperSource As Integer = 0
  Private ms_PaperSourceName As String = "Auto Select"
  Public Sub New()
    ' ctor returns new object
  End Sub

  Public Property ProviderSelected() As Boolean
    Get
      'Gets or sets whether a data provider has been selected
      Return mb_ProviderSelected
    End Get
    Set(ByVal value As Boolean)
      mb_ProviderSelected = value
    End Set
  End Property

  ''' <summary>
  ''' The getter returns the held object itself, so edits made through it change these settings; the
  ''' setter takes any value, Nothing included.
  ''' </summary>
  Public Property Authentication() As clsAuthentication
    Get
      'Gets or sets associated authentication strings
      Return mo_Authentication
    End Get
    Set(ByVal value As clsAuthentication)
      'Gets or sets associated authentication strings
      mo_Authentication = value
    End Set
  End Property

  ''' <summary>
  ''' As with Authentication, the held object is returned, not a copy.
  ''' </summary>
  Public Property OpeningState() As clsOpeningState
    Get
      'Gets or sets last main form state
      Return mo_OpeningState
    End Get
    Set(ByVal value As clsOpeningState)
      mo_OpeningState = value
    End Set
  End Property

  Public Property Provider() As Support.cEnumB.Provider
    Get
      'Gets or sets data provider selection
      Return me_Provider
    End Get
    Set(ByVal value As Support.cEnumB.Provider)
      me_Provider = value
    End Set
  End Property

  Public Property JETCommonFolder() As String
    Get
      'Gets or sets last JET common data folder selected
      Return ms_JETCommonFolder
    End Get
    Set(ByVal value As String)
      ms_JETCommonFolder = value
    End Set
  End Property

  Public Property SQLServer() As String
    Get
      'Gets or sets last SQL Server selection
      Return ms_SQLServer
    End Get
    Set(ByVal value As String)
      ms_SQLServer = value
    End Set
  End Property

  Public Property SQLPasswordOption() As Boolean
    Get
      'Gets or sets last password option
      Return mb_SQLPasswordOption
    End Get
    Set(ByVal value As Boolean)
      mb_SQLPasswordOption = value
    End Set
  End Property

  Public Property SQLUserName() As String
    Get
      'Gets or sets last SQL user name
      Return ms_SQLUserName
    End Get
    Set(ByVal value As String)
      ms_SQLUserName = value
    End Set
  End Property

  ''' <summary>
  ''' Held here as plain text in memory; the settings file holds it protected (SQLPasswordStored).
  ''' </summary>
  <Xml.Serialization.XmlIgnore()> _
  Public Property SQLPassword() As String
    Get
      'Gets or sets last SQL password
      Return ms_SQLPassword
    End Get
    Set(ByVal value As String)
      ms_SQLPassword = value
    End Set
  End Property

  ''' <summary>
  ''' The SQL password as the settings file's SQLPassword element holds it: protected for this
  ''' machine (cGenB.ProtectString). A file that holds it in plain text still reads.
  ''' </summary>
  <Xml.Serialization.XmlElement("SQLPassword")> _
  Public Property SQLPasswordStored() As String
    Get
      Return Support.cGenB.ProtectString(ms_SQLPassword)
    End Get
    Set(ByVal value As String)
      ms_SQLPassword = Support.cGenB.UnprotectString(value)
    End Set
  End Property

  Public Property SuppressRenewal() As Boolean
    Get
      'Gets or sets option for suppressing automated installer renewal
      Return mb_SuppressRenewal
    End Get
    Set(ByVal value As Boolean)
      mb_SuppressRenewal = value
    End Set
  End Property

  Public Property PrinterName() As String
    Get
      'Gets or sets the default printer name
      Return ms_PrinterName
    End Get
    Set(ByVal value As String)
      ms_PrinterName = value
    End Set
  End Property

  Public Property PaperSource() As Integer
    Get
      'Gets or sets the default paper source
      Return mi_PaperSource
    End Get
    Set(ByVal value As Integer)
      mi_PaperSource = value
    End Set
  End Property

  Public Property PaperSourceName() As String
    Get
      'Gets or sets the default paper source name
      Return ms_PaperSourceName
    End Get
    Set(ByVal value As String)
      ms_PaperSourceName = value
    End Set
  End Property
End Class
