''' <summary>
''' Stores the parts of a postal address as strings that start out empty, and formats them into
''' display lines. Lines returns a variable-length array with one element per non-blank part, and
''' uses CityStateZip for the combined locality line. Lines2 always returns exactly two elements:
''' the street line and the locality line. Country appears in either form only when IncludeCountry
''' is set. Province, CountryCode and UseCountryCode are stored but not read by any formatting here.
''' </summary>
Public Class cAddress

#Region " Constructors "
    Public Sub New()

    End Sub
#End Region

#Region " Declarations "
    Private ms_Street1 As String = ""
    Private ms_Street2 As String = ""
    Private ms_City As String = ""
    Private ms_State As String = ""
    Private ms_PostalCode As String = ""
    Private mb_IncludeCountry As Boolean = False
    Private ms_Country As String = ""
    Private mb_UseCountryCode As Boolean = False
    Private ms_Province As String = ""
    Private ms_CountryCode As String = ""
#End Region

#Region " Properties "
    ReadOnly Property Lines() As String()
        Get
            Dim ls_TmpAr() As String
            Dim li_Col As Integer

            ' Sizing the array up front means it exists even when every part is blank. The first
            ' part that gets added can then ReDim without Preserve, because nothing has been kept
            ' yet.
            ReDim ls_TmpAr(0)
            li_Col = -1
            If ms_Street1.Trim.Length > 0 Then
                li_Col += 1
                ReDim ls_TmpAr(li_Col)
                ls_TmpAr(li_Col) = ms_Street1.Trim
            End If
            If ms_Street2.Trim.Length > 0 Then
                li_Col += 1
                ReDim Preserve ls_TmpAr(li_Col)
                ls_TmpAr(li_Col) = ms_Street2.Trim
            End If
            ' The locality line is added if any one of city, state or postal code is non-blank.
            ' For example, a postal code "12345" alone yields the line "12345".
            If ms_City.Trim.Length > 0 Or ms_State.Trim.Length > 0 _
            Or ms_PostalCode.Trim.Length > 0 Then
                li_Col += 1
                ReDim Preserve ls_TmpAr(li_Col)
                ls_TmpAr(li_Col) = CityStateZip
            End If
            ' Country becomes a line only when IncludeCountry is True and Country is non-blank.
            ' For example, with Street1 "1 Main", City "Springfield", State "IL", PostalCode
            ' "62701" and IncludeCountry False, the result is {"1 Main", "Springfield IL 62701"}.
            If mb_IncludeCountry Then
                If ms_Country.Trim.Length > 0 Then
                    li_Col += 1
                    ReDim Preserve ls_TmpAr(li_Col)
                    ls_TmpAr(li_Col) = ms_Country.Trim
                End If
            End If
            ' When every part is blank, the result is a one-element array holding "" rather than
            ' an empty array, so callers can always read element 0.
            If li_Col < 0 Then
                li_Col = 0
                ls_TmpAr(0) = ""
            End If
            Return ls_TmpAr
        End Get

    End Property

    ReadOnly Property Lines2() As String()
        Get
            ' Element 0 holds the street parts and element 1 holds locality plus country. Both
            ' start as "" so the later appends never work on Nothing.
            Dim lasTmp(1) As String
            lasTmp(0) = ""
            lasTmp(1) = ""
            If ms_Street1.Trim.Length > 0 Then
                lasTmp(0) = ms_Street1.Trim
            End If
            If ms_Street2.Trim.Length > 0 Then
                ' The separator is added only when Street1 already filled element 0. With Street1
                ' blank, Street2 alone becomes the whole street line.
                If lasTmp(0).Length > 0 Then lasTmp(0) &= ", "
                lasTmp(0) &= ms_Street2.Trim
            End If
            If ms_City.Trim.Length > 0 Or ms_State.Trim.Length > 0 _
            Or ms_PostalCode.Trim.Length > 0 Then
                If ms_City.Trim.Length > 0 Then
                    lasTmp(1) = ms_City.Trim & " "
                End If
                If ms_State.Trim.Length > 0 Then
                    lasTmp(1) &= ms_State.Trim & " "
                End If
                If ms_PostalCode.Trim.Length > 0 Then
                    lasTmp(1) &= ms_PostalCode.Trim
                End If
            End If
            If mb_IncludeCountry Then
                If ms_Country.Trim.Length > 0 Then
                    ' Country is appended after a space. When city, state and postal code are all
                    ' blank, element 1 therefore begins with that space, for example " Canada".
                    lasTmp(1) &= " " & ms_Country.Trim
                End If
            End If
            Return lasTmp
        End Get
    End Property
  
    ''' <summary>
    ''' Joins the trimmed non-blank parts with single spaces. A trailing space stays when the postal
    ''' code is blank: City "Reno" with State "NV" gives "Reno NV ".
    ''' </summary>
    ReadOnly Property CityStateZip() As String
        Get
            Dim ls_TmpStr As String
            ls_TmpStr = ""
            If ms_City.Trim.Length > 0 Then
                ls_TmpStr = ms_City.Trim & " "
            End If
            If ms_State.Trim.Length > 0 Then
                ls_TmpStr &= ms_State.Trim & " "
            End If
            If ms_PostalCode.Trim.Length > 0 Then
                ls_TmpStr &= ms_PostalCode.Trim
            End If
            Return ls_TmpStr
        End Get
    End Property

    ''' <summary>
    ''' The setters store values exactly as given. Trimming happens only when Lines, Lines2 and
    ''' CityStateZip format the address.
    ''' </summary>
    Public Property Street1() As String
        Get
            Return ms_Street1
        End Get
        Set(ByVal Value As String)
            ms_Street1 = Value
        End Set
    End Property

    Public Property Street2() As String
        Get
            Return ms_Street2
        End Get
        Set(ByVal Value As String)
            ms_Street2 = Value
        End Set
    End Property

    Public Property City() As String
        Get
            Return ms_City
        End Get
        Set(ByVal Value As String)
            ms_City = Value
        End Set
    End Property

    Public Property State() As String
        Get
            Return ms_State
        End Get
        Set(ByVal Value As String)
            ms_State = Value
        End Set
    End Property

    Public Property PostalCode() As String
        Get
            Return ms_PostalCode
        End Get
        Set(ByVal Value As String)
            ms_PostalCode = Value
        End Set
    End Property

    Public Property IncludeCountry() As Boolean
        Get
            Return mb_IncludeCountry
        End Get
        Set(ByVal Value As Boolean)
            mb_IncludeCountry = Value
        End Set
    End Property

    Public Property Country() As String
        Get
            Return ms_Country
        End Get
        Set(ByVal Value As String)
            ms_Country = Value
        End Set
    End Property

    Public Property UseCountryCode() As Boolean
        Get
            Return mb_UseCountryCode
        End Get
        Set(ByVal Value As Boolean)
            mb_UseCountryCode = Value
        End Set
    End Property

    Public Property Province() As String
        Get
            Return ms_Province
        End Get
        Set(ByVal Value As String)
            ms_Province = Value
        End Set
    End Property

    Public Property CountryCode() As String
        Get
            Return ms_CountryCode
        End Get
        Set(ByVal Value As String)
            ms_CountryCode = Value
        End Set
    End Property

#End Region

#Region " Methods "


#End Region

End Class
