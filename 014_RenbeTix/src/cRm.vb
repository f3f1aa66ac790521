''' <summary>
''' The main program's side of the remote payroll service: the signed-in remote user and the
''' service client of RenbeTix.Remote.cRmBase (shared with 011's forms), whether the user signed
''' in, and the flags that tell the remote lists to reload.
''' </summary>
Friend Class cRm
    Inherits RenbeTix.Remote.cRmBase

    ''' <summary>True while a remote user is signed in (CurrentUser is that user).</summary>
    Public Shared CurrentUserValid As Boolean

    ''' <summary>Set when the remote employee list must be fetched again.</summary>
    Public Shared UpdateEmFlag As Boolean

    ''' <summary>Set when the last post of a payroll data set succeeded.</summary>
    Public Shared UpdatePyFlag As Boolean

    ''' <summary>
    ''' Hands the program's core objects to the remote forms; run before each use of the remote
    ''' system.
    ''' </summary>
    Public Shared Sub Init()
        RenbeTix.Remote.cRmBase.Core = gu_Core
    End Sub

    ''' <summary>
    ''' True when a remote user is signed in; without one the sign-in dialog is shown first.
    ''' </summary>
    Public Shared Function CurrentUserIsValid() As Boolean
        If Not CurrentUserValid Then
            Dim lf_SignIn As New frmRmUserSignIn
            lf_SignIn.ShowDialog()
        End If
        Return CurrentUserValid
    End Function

    ''' <summary>
    ''' A remote record's status (VELRIVIK.Status) as words, e.g. "Ready For Edit".
    ''' </summary>
    Public Shared Function StatusAsString(ByVal ao_Status As Object) As String
        Return AsWords([Enum].GetName(GetType(VELRIVIK.Status), CInt(ao_Status)))
    End Function

    ''' <summary>
    ''' A remote record's availability (VELRIVIK.Availability) as words, e.g. "Locked By Client".
    ''' </summary>
    Public Shared Function AvailabilityAsString(ByVal ao_Availability As Object) As String
        Return AsWords([Enum].GetName(GetType(VELRIVIK.Availability), CInt(ao_Availability)))
    End Function

    Private Shared Function AsWords(ByVal as_Name As String) As String
        If as_Name Is Nothing Then Return ""
        Return System.Text.RegularExpressions.Regex.Replace(as_Name, "(?<=[a-z])(?=[A-Z])", " ")
    End Function

End Class
