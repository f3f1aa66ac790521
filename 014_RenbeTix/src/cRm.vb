''' <summary>
''' The Remote Data System's shared state (Activities > Remote Data System Manager and the Remote buttons of the
''' payroll and employee lists): the client of the remote payroll service, the remote user who signed in, and the
''' flags that tell the set lists to load again. A module, so the forms use its members with or without "cRm.".
''' Written from its callers.
''' </summary>
Public Module cRm

    ''' <summary>The client of the remote payroll service: 011's cRmBase.Service, so both parts use one client.</summary>
    Public Property Service() As VELRIVIK.Service
        Get
            Return RenbeTix.Remote.cRmBase.Service
        End Get
        Set(ByVal Value As VELRIVIK.Service)
            RenbeTix.Remote.cRmBase.Service = Value
        End Set
    End Property

    ''' <summary>
    ''' The remote user who signed in (frmRmUserSignIn), Nothing after a refused sign-in: 011's cRmBase.CurrentUser,
    ''' so 011's forms see the same user.
    ''' </summary>
    Public Property CurrentUser() As VELRIVIK.cUser
        Get
            Return RenbeTix.Remote.cRmBase.CurrentUser
        End Get
        Set(ByVal Value As VELRIVIK.cUser)
            RenbeTix.Remote.cRmBase.CurrentUser = Value
        End Set
    End Property

    ''' <summary>True while a remote user is signed in; signing out (frmRmMenu) clears it.</summary>
    Public CurrentUserValid As Boolean

    ''' <summary>True when the last payroll set was posted; the payroll set list then loads again.</summary>
    Public UpdatePyFlag As Boolean

    ''' <summary>Set when the employee set list must load again when it is next activated.</summary>
    Public UpdateEmFlag As Boolean

    ''' <summary>
    ''' Hands the program's core objects to 011's cRmBase (its forms read the user's settings there). Called before
    ''' every use of the remote data system; the service client is made by cRmBase.Service on first use, at the
    ''' address of the setting RENBETIX_REMOTE_URL, so the address written in the client is not used.
    ''' </summary>
    Public Sub Init()
        RenbeTix.Remote.cRmBase.Core = gu_Core
    End Sub

    ''' <summary>Whether a remote user is signed in.</summary>
    Public Function CurrentUserIsValid() As Boolean
        Return CurrentUserValid AndAlso CurrentUser IsNot Nothing
    End Function

    ''' <summary>
    ''' A new remote user's temporary password, its own for each account: ten letters and digits drawn at random,
    ''' mailed with the enrollment instructions (frmRmUserMod) and changed at the first sign-in.
    ''' </summary>
    Public Function TemporaryPassword() As String
        ' 32 characters (no 0, O, 1 or I), so each random byte picks one of them evenly.
        Const ls_Chars As String = "ABCDEFGHJKLMNPQRSTUVWXYZ23456789"
        Dim la_Bytes(9) As Byte
        Dim ls_Password As String = ""

        Using lo_Random As New System.Security.Cryptography.RNGCryptoServiceProvider
            lo_Random.GetBytes(la_Bytes)
        End Using
        For Each lb_Byte As Byte In la_Bytes
            ls_Password &= ls_Chars.Chars(lb_Byte Mod ls_Chars.Length)
        Next
        Return ls_Password
    End Function

    ''' <summary>The name of an availability as the set lists show it ("Locked By Processor").</summary>
    Public Function AvailabilityAsString(ByVal ao_Availability As Object) As String
        Return SpaceWords(CType(CInt(ao_Availability), VELRIVIK.Availability).ToString())
    End Function

    ''' <summary>The name of a status as the set lists show it ("Ready For Edit").</summary>
    Public Function StatusAsString(ByVal ao_Status As Object) As String
        Return SpaceWords(CType(CInt(ao_Status), VELRIVIK.Status).ToString())
    End Function

    Private Function SpaceWords(ByVal as_Name As String) As String
        Return System.Text.RegularExpressions.Regex.Replace(as_Name, "(?<=[a-z])(?=[A-Z])", " ")
    End Function

End Module
