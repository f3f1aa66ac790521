''' <summary>
''' The Remote Data System's shared state (Activities > Remote Data System Manager and the Remote buttons of the
''' payroll and employee lists): the client of the remote payroll service, the remote user who signed in, and the
''' flags that tell the set lists to load again. A module, so the forms use its members with or without "cRm.".
''' Written from its callers.
''' </summary>
Public Module cRm

    ''' <summary>The client of the remote payroll service; made by Init.</summary>
    Public Service As VELRIVIK.Service

    ''' <summary>The remote user who signed in (frmRmUserSignIn), Nothing after a refused sign-in.</summary>
    Public CurrentUser As VELRIVIK.cUser

    ''' <summary>True while a remote user is signed in; signing out (frmRmMenu) clears it.</summary>
    Public CurrentUserValid As Boolean

    ''' <summary>True when the last payroll set was posted; the payroll set list then loads again.</summary>
    Public UpdatePyFlag As Boolean

    ''' <summary>Set when the employee set list must load again when it is next activated.</summary>
    Public UpdateEmFlag As Boolean

    ''' <summary>
    ''' Makes the service client once, at the address of the setting RENBETIX_REMOTE_URL (see cRmBase.ServiceUrl),
    ''' so the address written in the client is not used. Called before every use of the remote data system.
    ''' </summary>
    Public Sub Init()
        If Service Is Nothing Then
            Service = New VELRIVIK.Service
            Service.Url = RenbeTix.Remote.cRmBase.ServiceUrl()
        End If
    End Sub

    ''' <summary>Whether a remote user is signed in.</summary>
    Public Function CurrentUserIsValid() As Boolean
        Return CurrentUserValid AndAlso CurrentUser IsNot Nothing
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
