''' <summary>
''' What the remote-service forms of this library share: the signed-in remote user, the client of the remote
''' payroll service and the program's core objects. Written from its caller, frmRmChangePassword.
''' </summary>
Public Class cRmBase

    ''' <summary>
    ''' Where the service stand-in listens unless the setting RENBETIX_REMOTE_URL names another address.
    ''' </summary>
    Public Const DefaultUrl As String = "http://127.0.0.1:8731/service.asmx"

    Private Shared mo_Service As Global.RenbeTix.VELRIVIK.Service

    ''' <summary>
    ''' The remote user who signed in, as the service client returns it (014's cRm.CurrentUser is this one); the forms
    ''' read Id, CustomerNo and the name parts.
    ''' </summary>
    Public Shared CurrentUser As Global.RenbeTix.VELRIVIK.cUser

    ''' <summary>The program's core objects (user settings such as Setting_TabOnEnter).</summary>
    Public Shared Core As RenbeTix.Common.CoreType

    ''' <summary>
    ''' The service client, made on first use. Its address comes from the setting RENBETIX_REMOTE_URL (else
    ''' DefaultUrl), so the client never goes to the address written in the proxy.
    ''' </summary>
    Public Shared Property Service() As Global.RenbeTix.VELRIVIK.Service
        Get
            If mo_Service Is Nothing Then
                mo_Service = New Global.RenbeTix.VELRIVIK.Service
                mo_Service.Url = ServiceUrl()
            End If
            Return mo_Service
        End Get
        Set(ByVal Value As Global.RenbeTix.VELRIVIK.Service)
            mo_Service = Value
        End Set
    End Property

    ''' <summary>
    ''' The address of the remote payroll service: the setting RENBETIX_REMOTE_URL, else DefaultUrl.
    ''' </summary>
    Public Shared Function ServiceUrl() As String
        Dim ls_Url As String = Environment.GetEnvironmentVariable("RENBETIX_REMOTE_URL")
        If ls_Url = "" Then ls_Url = DefaultUrl
        Return ls_Url
    End Function

End Class
