' Exposes a remote SOAP web service as ordinary .NET methods, each operation in three forms: a
' blocking call, a Begin method that starts the request, and an End method that collects its
' answer. Every form hands the work to the inherited Invoke, BeginInvoke or EndInvoke of
' SoapHttpClientProtocol. To do that, it packs the arguments into an object array in declaration
' order and passes the operation's name as a string. The base class uses that name to find the
' attributed method and serializes the arguments into a document/literal wrapped request. It then
' posts the request to Url and returns an object array whose first element is the deserialized
' return value. Each method casts that element to its declared type, going through Integer for the
' Result, Status, Availability and LogAction returns. The only shared state is what the base class
' holds, chiefly the Url set in the constructor. Every Begin call has to be finished by the End
' method of the same operation.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace VELRIVIK

    ''' <summary>
    ''' DesignerCategory("code") makes Visual Studio open the class as source rather than in the
    ''' component designer. WebServiceBinding gives the binding name and XML namespace that the
    ''' per-method SOAP attributes below belong to. DebuggerStepThrough makes the debugger step over
    ''' these thin wrappers instead of stopping inside them, so a breakpoint has to be set
    ''' explicitly to pause here.
    ''' </summary>
    <System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://www.payroll-host.example/"), _
     System.Diagnostics.DebuggerStepThroughAttribute()> _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' The constructor only fixes the endpoint address. Timeout, credentials, proxy settings
        ''' and CookieContainer all keep the SoapHttpClientProtocol defaults. The inherited Timeout
        ''' defaults to 100000 milliseconds, so any single call that has no answer after 100 seconds
        ''' fails with a WebException unless a caller raises Timeout on the instance first.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' This is only the starting address; callers may assign Url after construction to
            ' point the same proxy at another host. The base class reads Url when each request is
            ' built, so a change affects the next call and not one already in progress.
            Me.Url = "https://service.payroll-host.example/service.asmx"
        End Sub

        ''' <summary>
        ''' The first attribute argument is the SOAPAction header value for this operation, and the
        ''' two namespaces qualify the request and response wrapper elements. Literal plus Wrapped
        ''' means the request body is a single element named after the operation, holding one child
        ''' element per parameter and named after that parameter. Renaming a VB parameter anywhere
        ''' in this class therefore changes the XML that is sent, even though callers in VB would
        ''' not notice.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/About", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function About() As String()
            ' New Object(-1) {} declares an upper bound of -1, giving -1 + 1 = 0 elements, so
            ' About sends an empty wrapper element. The string passed to Invoke must stay
            ' identical to this method's name, because the base class finds the SOAP attribute
            ' metadata by that name; renaming the method without the string breaks the call at run
            ' time, not at compile time.
            Dim results() As Object = Me.Invoke("About", New Object(-1) {})
            ' results(0) holds the deserialized return element, and the rest of the array would
            ' hold ByRef or out values, of which these methods have none. If results(0) is
            ' Nothing, CType passes Nothing through to the caller, so code that indexes the
            ' returned array should check it first.
            Return CType(results(0), String())
        End Function

        ''' <summary>
        ''' Begin methods start the same request without blocking the calling thread. The callback,
        ''' which may be Nothing, runs when the response has arrived, and asyncState is handed back
        ''' unchanged as AsyncState on the returned IAsyncResult, so a caller can carry its own
        ''' context to the callback.
        ''' </summary>
        Public Function BeginAbout(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The name given here is the synchronous method's name, "About", not "BeginAbout". The
            ' base class takes the serialization metadata from the method that carries the
            ' SoapDocumentMethod attribute.
            Return Me.BeginInvoke("About", New Object(-1) {}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The End method must receive the IAsyncResult returned by BeginAbout. EndInvoke waits for
        ''' completion if the response has not arrived yet, and any SOAP fault or transport error
        ''' from the request surfaces here as an exception rather than in the Begin call.
        ''' </summary>
        Public Function EndAbout(ByVal asyncResult As System.IAsyncResult) As String()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The cast is the same as in About. If an IAsyncResult from another operation's Begin
            ' method were passed in, that call's result would be cast to String() here and would
            ' fail unless the types happen to be compatible.
            Return CType(results(0), String())
        End Function

        ''' <summary>
        ''' The operation takes no parameters, so only the empty wrapper element is sent, and a
        ''' single Boolean comes back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/CheckSession", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function CheckSession() As Boolean
            ' Each call is an independent HTTP request. This class assigns no CookieContainer, so
            ' any cookie the service sets in a response is not returned on later calls unless a
            ' caller assigns a container to the inherited CookieContainer property first.
            Dim results() As Object = Me.Invoke("CheckSession", New Object(-1) {})
            ' In VB, CType(Nothing, Boolean) yields False, so an absent value in results(0) reads
            ' as False rather than raising an exception.
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' The callback and asyncState flow through unchanged, so CheckSession can be polled in the
        ''' background and its answer read later through EndCheckSession.
        ''' </summary>
        Public Function BeginCheckSession(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CheckSession", New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndCheckSession(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' This is the same Nothing-to-False behaviour as the blocking form, applied after
            ' EndInvoke has returned the array.
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' The operation sends two string parameters and returns a cUser. The element names sent
        ''' are as_UserName and as_Password, taken from the parameter names under the wrapped style.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/User_SignIn", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function User_SignIn(ByVal as_UserName As String, ByVal as_Password As String) As cUser
            ' Invoke pairs array entries with the method's parameters by position when it
            ' serializes them. Swapping the two entries here would send the password inside the
            ' as_UserName element, with no compile-time error.
            Dim results() As Object = Me.Invoke("User_SignIn", New Object() {as_UserName, as_Password})
            ' If the response carries no user, results(0) is Nothing and so is the returned cUser.
            ' Callers need to test for Nothing before reading members.
            Return CType(results(0), cUser)
        End Function

        ''' <summary>
        ''' The extra callback and asyncState parameters come after the operation's own parameters.
        ''' BeginInvoke receives only the first two values in its array.
        ''' </summary>
        Public Function BeginUser_SignIn(ByVal as_UserName As String, ByVal as_Password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_SignIn", New Object() {as_UserName, as_Password}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The cast to cUser happens only after EndInvoke completes. Exceptions from the request
        ''' and cast failures both surface from this call.
        ''' </summary>
        Public Function EndUser_SignIn(ByVal asyncResult As System.IAsyncResult) As cUser
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), cUser)
        End Function

        ''' <summary>
        ''' The operation takes three strings, with as_Name placed before the credentials. Its
        ''' return shape matches User_SignIn.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/User_SignIn_Admin", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function User_SignIn_Admin(ByVal as_Name As String, ByVal as_UserName As String, ByVal as_Password As String) As cUser
            ' For example, User_SignIn_Admin("A", "B", "C") builds {"A", "B", "C"} and sends
            ' as_Name=A, as_UserName=B and as_Password=C, in that order inside the wrapper.
            Dim results() As Object = Me.Invoke("User_SignIn_Admin", New Object() {as_Name, as_UserName, as_Password})
            Return CType(results(0), cUser)
        End Function

        ''' <summary>
        ''' The argument array here must match the blocking form entry for entry, or the
        ''' asynchronous path would send different XML from the synchronous one.
        ''' </summary>
        Public Function BeginUser_SignIn_Admin(ByVal as_Name As String, ByVal as_UserName As String, ByVal as_Password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_SignIn_Admin", New Object() {as_Name, as_UserName, as_Password}, callback, asyncState)
        End Function

        Public Function EndUser_SignIn_Admin(ByVal asyncResult As System.IAsyncResult) As cUser
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), cUser)
        End Function

        ''' <summary>
        ''' The parameter triple (ai_Id, as_Name, ai_CustomerNo) is shared by User_ResetPassword,
        ''' User_Suspend, User_Activate and User_Delete, and User_ChangePassword extends it with two
        ''' more strings. Only the SOAPAction, the operation name and the return handling differ
        ''' between them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/User_ResetPassword", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function User_ResetPassword(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer) As Boolean
            ' The two Integer arguments are boxed into the Object array. The serializer writes
            ' them as xs:int text, so a value such as 0 or a negative number is sent as given,
            ' with no client-side range check.
            Dim results() As Object = Me.Invoke("User_ResetPassword", New Object() {ai_Id, as_Name, ai_CustomerNo})
            ' A Boolean comes back, with the usual VB rule that Nothing converts to False.
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' The asynchronous form sends the identical three-element array. It is completed by
        ''' EndUser_ResetPassword.
        ''' </summary>
        Public Function BeginUser_ResetPassword(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_ResetPassword", New Object() {ai_Id, as_Name, ai_CustomerNo}, callback, asyncState)
        End Function

        Public Function EndUser_ResetPassword(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' Only the operation name separates this from User_ResetPassword. Copying one of these
        ''' blocks to make another requires changing the SOAPAction string, the method names and
        ''' both string literals passed to Invoke and BeginInvoke, or requests will be sent under
        ''' the wrong operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/User_Suspend", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function User_Suspend(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer) As Boolean
            ' The array order matches the parameter order: ai_Id first, then as_Name, then
            ' ai_CustomerNo.
            Dim results() As Object = Me.Invoke("User_Suspend", New Object() {ai_Id, as_Name, ai_CustomerNo})
            Return CType(results(0), Boolean)
        End Function

        Public Function BeginUser_Suspend(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_Suspend", New Object() {ai_Id, as_Name, ai_CustomerNo}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The IAsyncResult must come from BeginUser_Suspend. EndInvoke blocks until the response
        ''' arrives.
        ''' </summary>
        Public Function EndUser_Suspend(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' This has the same argument triple and Boolean return as User_Suspend, sent under its own
        ''' SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/User_Activate", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function User_Activate(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer) As Boolean
            ' Three values are boxed in declaration order. Passing Nothing for as_Name is not
            ' rejected here; what is sent for it is left to the serializer.
            Dim results() As Object = Me.Invoke("User_Activate", New Object() {ai_Id, as_Name, ai_CustomerNo})
            Return CType(results(0), Boolean)
        End Function

        Public Function BeginUser_Activate(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_Activate", New Object() {ai_Id, as_Name, ai_CustomerNo}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The Boolean result follows the same Nothing-to-False rule as the blocking form.
        ''' </summary>
        Public Function EndUser_Activate(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' This extends the shared triple with as_OldPassword and as_NewPassword. All five travel
        ''' as separate child elements of one request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/User_ChangePassword", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function User_ChangePassword(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal as_OldPassword As String, ByVal as_NewPassword As String) As Boolean
            ' For example, User_ChangePassword(7, "n", 1200, "old", "new") builds {7, "n", 1200,
            ' "old", "new"}, and Invoke maps index 3 to as_OldPassword and index 4 to
            ' as_NewPassword by position.
            Dim results() As Object = Me.Invoke("User_ChangePassword", New Object() {ai_Id, as_Name, ai_CustomerNo, as_OldPassword, as_NewPassword})
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' The five operation arguments come before callback and asyncState. Only the first five go
        ''' into the BeginInvoke array.
        ''' </summary>
        Public Function BeginUser_ChangePassword(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal as_OldPassword As String, ByVal as_NewPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_ChangePassword", New Object() {ai_Id, as_Name, ai_CustomerNo, as_OldPassword, as_NewPassword}, callback, asyncState)
        End Function

        Public Function EndUser_ChangePassword(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' A lookup by a single Integer that returns a cUser. It has the same return handling as
        ''' the sign-in calls.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/User_GetById", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function User_GetById(ByVal ai_Id As Integer) As cUser
            ' A one-element array. Even a single argument must be wrapped in an Object array for
            ' Invoke.
            Dim results() As Object = Me.Invoke("User_GetById", New Object() {ai_Id})
            ' When no user matches, the caller receives Nothing if results(0) is Nothing; the cast
            ' does not throw for a null reference.
            Return CType(results(0), cUser)
        End Function

        Public Function BeginUser_GetById(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_GetById", New Object() {ai_Id}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The cast happens after EndInvoke. A fault raised by the service appears here as a
        ''' SoapException.
        ''' </summary>
        Public Function EndUser_GetById(ByVal asyncResult As System.IAsyncResult) As cUser
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), cUser)
        End Function

        ''' <summary>
        ''' This has the same return type as User_GetById, but the one Integer is sent in an element
        ''' named ai_CustomerNo instead of ai_Id.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/User_GetByCustomerNo", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function User_GetByCustomerNo(ByVal ai_CustomerNo As Integer) As cUser
            ' Because the element name comes from the parameter, renaming ai_CustomerNo in this
            ' signature would change the request the service receives.
            Dim results() As Object = Me.Invoke("User_GetByCustomerNo", New Object() {ai_CustomerNo})
            Return CType(results(0), cUser)
        End Function

        Public Function BeginUser_GetByCustomerNo(ByVal ai_CustomerNo As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_GetByCustomerNo", New Object() {ai_CustomerNo}, callback, asyncState)
        End Function

        Public Function EndUser_GetByCustomerNo(ByVal asyncResult As System.IAsyncResult) As cUser
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), cUser)
        End Function

        ''' <summary>
        ''' A DataSet comes back for one Integer parent id. The serializer rebuilds the DataSet on
        ''' the client from the response element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/UserList_GetByParent", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function UserList_GetByParent(ByVal ai_IdParent As Integer) As System.Data.DataSet
            ' ai_IdParent is the only argument. Its element name differs from the ai_Id used by
            ' the single-item lookups.
            Dim results() As Object = Me.Invoke("UserList_GetByParent", New Object() {ai_IdParent})
            ' The DataSet cast passes Nothing through when results(0) is Nothing. Callers must
            ' check before reading Tables.
            Return CType(results(0), System.Data.DataSet)
        End Function

        Public Function BeginUserList_GetByParent(ByVal ai_IdParent As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UserList_GetByParent", New Object() {ai_IdParent}, callback, asyncState)
        End Function

        Public Function EndUserList_GetByParent(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' A System.Guid parameter. The XmlSerializer writes it in its standard string form, so the
        ''' client needs no conversion.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/UserList_GetByCoGUID", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function UserList_GetByCoGUID(ByVal ao_CoGUID As System.Guid) As System.Data.DataSet
            ' The Guid is a value type and is boxed into the array. A default Guid would still be
            ' sent as a value, because the client applies no check for it.
            Dim results() As Object = Me.Invoke("UserList_GetByCoGUID", New Object() {ao_CoGUID})
            Return CType(results(0), System.Data.DataSet)
        End Function

        Public Function BeginUserList_GetByCoGUID(ByVal ao_CoGUID As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UserList_GetByCoGUID", New Object() {ao_CoGUID}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The result cast is identical to UserList_GetByParent, applied after EndInvoke returns.
        ''' </summary>
        Public Function EndUserList_GetByCoGUID(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' The parameter here is named ai_CustNum rather than ai_CustomerNo. Since element names
        ''' follow parameter names, this operation sends ai_CustNum, and making the names consistent
        ''' would change the wire format.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/UserClientList_GetByCustomerNo", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function UserClientList_GetByCustomerNo(ByVal ai_CustNum As Integer) As System.Data.DataSet
            ' A single Integer argument. The operation name in the string must keep the
            ' "UserClientList" spelling exactly as the method is named.
            Dim results() As Object = Me.Invoke("UserClientList_GetByCustomerNo", New Object() {ai_CustNum})
            Return CType(results(0), System.Data.DataSet)
        End Function

        Public Function BeginUserClientList_GetByCustomerNo(ByVal ai_CustNum As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UserClientList_GetByCustomerNo", New Object() {ai_CustNum}, callback, asyncState)
        End Function

        Public Function EndUserClientList_GetByCustomerNo(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' A UserType value is passed as is. The serializer writes it according to UserType's own
        ''' XML mapping, not as a bare Integer that the client converts.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/UserList_GetByType", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function UserList_GetByType(ByVal ae_usertype As UserType) As System.Data.DataSet
            ' The enum argument is boxed with its own type. This differs from the return paths
            ' below, where enum results are first converted through Integer.
            Dim results() As Object = Me.Invoke("UserList_GetByType", New Object() {ae_usertype})
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' The Begin form sends the same boxed UserType value.
        ''' </summary>
        Public Function BeginUserList_GetByType(ByVal ae_usertype As UserType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UserList_GetByType", New Object() {ae_usertype}, callback, asyncState)
        End Function

        Public Function EndUserList_GetByType(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' One Integer in an element named ai_CustNum, with a DataSet back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/User_GetCST5CustomerData", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function User_GetCST5CustomerData(ByVal ai_CustNum As Integer) As System.Data.DataSet
            ' Argument handling is identical to UserClientList_GetByCustomerNo; only the operation
            ' name differs.
            Dim results() As Object = Me.Invoke("User_GetCST5CustomerData", New Object() {ai_CustNum})
            Return CType(results(0), System.Data.DataSet)
        End Function

        Public Function BeginUser_GetCST5CustomerData(ByVal ai_CustNum As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_GetCST5CustomerData", New Object() {ai_CustNum}, callback, asyncState)
        End Function

        ''' <summary>
        ''' EndUser_GetCST5CustomerData must be paired with BeginUser_GetCST5CustomerData. Otherwise
        ''' another call's result would be cast to DataSet here.
        ''' </summary>
        Public Function EndUser_GetCST5CustomerData(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' A whole cUser is sent and a Result comes back. The serializer writes every public
        ''' serializable member of the object as child elements of ao_User.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/User_Add", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function User_Add(ByVal ao_User As cUser) As Result
            ' The cUser is placed in the array by reference. It is serialized when Invoke builds
            ' the request, so changes made to it afterwards are not sent.
            Dim results() As Object = Me.Invoke("User_Add", New Object() {ao_User})
            ' The double cast first converts results(0) to Integer and then turns that number into
            ' Result. For example, a returned member whose underlying value is 2 becomes Integer 2
            ' and then the Result with value 2. If results(0) is Nothing, the Integer step gives
            ' 0, so the caller sees the Result whose value is 0.
            Return CType(CType(results(0), Integer), Result)
        End Function

        Public Function BeginUser_Add(ByVal ao_User As cUser, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_Add", New Object() {ao_User}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The End form uses the same two-step conversion as User_Add. An exception from the
        ''' request surfaces before the conversion runs.
        ''' </summary>
        Public Function EndUser_Add(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Result)
        End Function

        ''' <summary>
        ''' Two cUser objects are sent, ao_OldUser first and ao_NewUser second. Both are serialized
        ''' in full into separate elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/User_Modify", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function User_Modify(ByVal ao_OldUser As cUser, ByVal ao_NewUser As cUser) As Result
            ' Passing the objects in the wrong order would send the intended new state in the
            ' ao_OldUser element, which the client cannot detect.
            Dim results() As Object = Me.Invoke("User_Modify", New Object() {ao_OldUser, ao_NewUser})
            ' This is the same Integer-then-Result conversion as User_Add.
            Return CType(CType(results(0), Integer), Result)
        End Function

        Public Function BeginUser_Modify(ByVal ao_OldUser As cUser, ByVal ao_NewUser As cUser, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_Modify", New Object() {ao_OldUser, ao_NewUser}, callback, asyncState)
        End Function

        Public Function EndUser_Modify(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Result)
        End Function

        ''' <summary>
        ''' This shares the ai_Id, as_Name, ai_CustomerNo triple with User_Suspend and User_Activate
        ''' but returns a Result instead of a Boolean. Code switching between these calls must
        ''' change how it tests the answer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/User_Delete", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function User_Delete(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer) As Result
            ' The array is built exactly as in User_Suspend; only the operation string differs.
            Dim results() As Object = Me.Invoke("User_Delete", New Object() {ai_Id, as_Name, ai_CustomerNo})
            ' A missing results(0) converts to Integer 0 and then to the Result with that value,
            ' rather than raising an error.
            Return CType(CType(results(0), Integer), Result)
        End Function

        Public Function BeginUser_Delete(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_Delete", New Object() {ai_Id, as_Name, ai_CustomerNo}, callback, asyncState)
        End Function

        Public Function EndUser_Delete(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Result)
        End Function

        ''' <summary>
        ''' A Decimal return for one Integer. The serializer reads it from xs:decimal text, so no
        ''' floating-point rounding is introduced on the client.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/User_GetPayrollRate", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function User_GetPayrollRate(ByVal ai_CustomerNo As Integer) As Decimal
            ' ai_CustomerNo is sent under that element name, matching User_GetByCustomerNo.
            Dim results() As Object = Me.Invoke("User_GetPayrollRate", New Object() {ai_CustomerNo})
            ' In VB, CType(Nothing, Decimal) yields 0D, so an empty answer reads as a rate of
            ' zero.
            Return CType(results(0), Decimal)
        End Function

        Public Function BeginUser_GetPayrollRate(ByVal ai_CustomerNo As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_GetPayrollRate", New Object() {ai_CustomerNo}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The same Decimal conversion is applied after EndInvoke.
        ''' </summary>
        Public Function EndUser_GetPayrollRate(ByVal asyncResult As System.IAsyncResult) As Decimal
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), Decimal)
        End Function

        ''' <summary>
        ''' The square brackets are VB identifier escape syntax and are not part of the name. Invoke
        ''' is still given "GetLog", which matches the method as reflection sees it. The two Date
        ''' values are written by the serializer as xs:dateTime, and how a time-zone offset appears
        ''' depends on each Date's Kind.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/GetLog", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function [GetLog](ByVal ad_DateFrom As Date, ByVal ad_DateTo As Date) As System.Data.DataSet
            ' ad_DateFrom is at index 0 and ad_DateTo at index 1. The client does not check that
            ' the first date precedes the second.
            Dim results() As Object = Me.Invoke("GetLog", New Object() {ad_DateFrom, ad_DateTo})
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' The asynchronous form sends the same two Dates and yields the DataSet through EndGetLog.
        ''' </summary>
        Public Function BeginGetLog(ByVal ad_DateFrom As Date, ByVal ad_DateTo As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetLog", New Object() {ad_DateFrom, ad_DateTo}, callback, asyncState)
        End Function

        Public Function EndGetLog(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' This takes nine parameters, ending with an Integer array, and returns a DataSet. Each
        ''' parameter becomes its own child element, and the array becomes a nested list of int
        ''' elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/GetLogTest", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function [GetLogTest](ByVal as_DateCondition As String, ByVal ad_DateFrom As Date, ByVal ad_DateTo As Date, ByVal ab_UserSelected As Boolean, ByVal ai_UserType As Integer, ByVal ai_CustNum As Integer, ByVal as_ClientState As String, ByVal ai_ClientNum As Integer, ByVal ai_Actions() As Integer) As System.Data.DataSet
            ' Nine values in declaration order, with ai_Actions at index 8. For example, passing
            ' {3, 5} for ai_Actions sends two int entries. Inserting a new parameter in the middle
            ' of the signature requires the same insertion in this array and in the Begin array.
            Dim results() As Object = Me.Invoke("GetLogTest", New Object() {as_DateCondition, ad_DateFrom, ad_DateTo, ab_UserSelected, ai_UserType, ai_CustNum, as_ClientState, ai_ClientNum, ai_Actions})
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' The Begin signature repeats all nine parameters before callback and asyncState. It must
        ''' be kept in step with GetLogTest whenever either one changes.
        ''' </summary>
        Public Function BeginGetLogTest(ByVal as_DateCondition As String, ByVal ad_DateFrom As Date, ByVal ad_DateTo As Date, ByVal ab_UserSelected As Boolean, ByVal ai_UserType As Integer, ByVal ai_CustNum As Integer, ByVal as_ClientState As String, ByVal ai_ClientNum As Integer, ByVal ai_Actions() As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The BeginInvoke array must list the same nine values in the same order as the
            ' blocking call.
            Return Me.BeginInvoke("GetLogTest", New Object() {as_DateCondition, ad_DateFrom, ad_DateTo, ab_UserSelected, ai_UserType, ai_CustNum, as_ClientState, ai_ClientNum, ai_Actions}, callback, asyncState)
        End Function

        Public Function EndGetLogTest(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' This takes no parameters and returns a single LogAction, converted through Integer like
        ''' the Result returns.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/ExposeLogEnums", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ExposeLogEnums() As LogAction
            ' Zero-length argument array, as in About.
            Dim results() As Object = Me.Invoke("ExposeLogEnums", New Object(-1) {})
            ' results(0) is converted to Integer and then to LogAction. A Nothing result becomes
            ' the LogAction whose value is 0.
            Return CType(CType(results(0), Integer), LogAction)
        End Function

        Public Function BeginExposeLogEnums(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ExposeLogEnums", New Object(-1) {}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The End form uses the same Integer-then-LogAction conversion.
        ''' </summary>
        Public Function EndExposeLogEnums(ByVal asyncResult As System.IAsyncResult) As LogAction
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), LogAction)
        End Function

        ''' <summary>
        ''' A cPySet is sent whole and a Result comes back. PySet_PostHold and PySet_PostComplete
        ''' share this exact shape and differ only in operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/PySet_PostNew", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function PySet_PostNew(ByVal ao_PySet As cPySet) As Result
            ' The object is serialized when the request is built. Later changes to ao_PySet do not
            ' affect this call.
            Dim results() As Object = Me.Invoke("PySet_PostNew", New Object() {ao_PySet})
            ' This is the same two-step conversion to Result as the User operations.
            Return CType(CType(results(0), Integer), Result)
        End Function

        Public Function BeginPySet_PostNew(ByVal ao_PySet As cPySet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PySet_PostNew", New Object() {ao_PySet}, callback, asyncState)
        End Function

        Public Function EndPySet_PostNew(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Result)
        End Function

        ''' <summary>
        ''' This is identical in arguments and return to PySet_PostNew and uses its own SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/PySet_PostHold", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function PySet_PostHold(ByVal ao_PySet As cPySet) As Result
            ' A single-element array holding the cPySet reference.
            Dim results() As Object = Me.Invoke("PySet_PostHold", New Object() {ao_PySet})
            Return CType(CType(results(0), Integer), Result)
        End Function

        Public Function BeginPySet_PostHold(ByVal ao_PySet As cPySet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PySet_PostHold", New Object() {ao_PySet}, callback, asyncState)
        End Function

        ''' <summary>
        ''' It must be paired with BeginPySet_PostHold. The conversion to Result runs after
        ''' EndInvoke.
        ''' </summary>
        Public Function EndPySet_PostHold(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Result)
        End Function

        ''' <summary>
        ''' The third cPySet posting operation, with the same argument and return handling as
        ''' PySet_PostNew and PySet_PostHold.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/PySet_PostComplete", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function PySet_PostComplete(ByVal ao_PySet As cPySet) As Result
            ' The argument packing is the same as for the other two posting operations.
            Dim results() As Object = Me.Invoke("PySet_PostComplete", New Object() {ao_PySet})
            Return CType(CType(results(0), Integer), Result)
        End Function

        Public Function BeginPySet_PostComplete(ByVal ao_PySet As cPySet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PySet_PostComplete", New Object() {ao_PySet}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The Integer-then-Result conversion is applied after EndInvoke.
        ''' </summary>
        Public Function EndPySet_PostComplete(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Result)
        End Function

        ''' <summary>
        ''' A lookup by Integer id that returns a cPySet. Nothing passes through when results(0) is
        ''' Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/PySet_GetById", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function PySet_GetById(ByVal ai_Id As Integer) As cPySet
            ' ai_Id is the only argument and is sent as xs:int.
            Dim results() As Object = Me.Invoke("PySet_GetById", New Object() {ai_Id})
            Return CType(results(0), cPySet)
        End Function

        Public Function BeginPySet_GetById(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PySet_GetById", New Object() {ai_Id}, callback, asyncState)
        End Function

        ''' <summary>
        ''' This is the same cast as the blocking form, performed on the result of EndInvoke.
        ''' </summary>
        Public Function EndPySet_GetById(ByVal asyncResult As System.IAsyncResult) As cPySet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), cPySet)
        End Function

        ''' <summary>
        ''' This sends an id and the string as_CoName and returns a full cPySet, where PySet_GetById
        ''' returns one from the id alone.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/PySet_ProcessById", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function PySet_ProcessById(ByVal ai_Id As Integer, ByVal as_CoName As String) As cPySet
            ' The id comes first and the name second, matching the parameter order.
            Dim results() As Object = Me.Invoke("PySet_ProcessById", New Object() {ai_Id, as_CoName})
            ' The cast to cPySet mirrors PySet_GetById, so callers can handle both results the
            ' same way.
            Return CType(results(0), cPySet)
        End Function

        Public Function BeginPySet_ProcessById(ByVal ai_Id As Integer, ByVal as_CoName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PySet_ProcessById", New Object() {ai_Id, as_CoName}, callback, asyncState)
        End Function

        Public Function EndPySet_ProcessById(ByVal asyncResult As System.IAsyncResult) As cPySet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), cPySet)
        End Function

        ''' <summary>
        ''' This takes the same Guid argument as UserList_GetByCoGUID and returns a DataSet, under a
        ''' different operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/PySetList_GetByCoGUID", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function PySetList_GetByCoGUID(ByVal ao_CoGUID As System.Guid) As System.Data.DataSet
            ' The boxed Guid is serialized in its string form.
            Dim results() As Object = Me.Invoke("PySetList_GetByCoGUID", New Object() {ao_CoGUID})
            Return CType(results(0), System.Data.DataSet)
        End Function

        Public Function BeginPySetList_GetByCoGUID(ByVal ao_CoGUID As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PySetList_GetByCoGUID", New Object() {ao_CoGUID}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The DataSet cast passes Nothing through.
        ''' </summary>
        Public Function EndPySetList_GetByCoGUID(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Two enum values, ae_Status then ae_Availability, are sent with the id, and a Boolean
        ''' comes back. The serializer writes each enum by its own type's mapping.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/PySet_SetStatusAndAvailability", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function PySet_SetStatusAndAvailability(ByVal ai_Id As Integer, ByVal ae_Status As Status, ByVal ae_Availability As Availability) As Boolean
            ' Three values are packed by position. Exchanging ae_Status and ae_Availability would
            ' not compile unless both parameters had the same type, because each enum is a
            ' distinct type.
            Dim results() As Object = Me.Invoke("PySet_SetStatusAndAvailability", New Object() {ai_Id, ae_Status, ae_Availability})
            ' Nothing converts to False, as with the other Boolean returns.
            Return CType(results(0), Boolean)
        End Function

        Public Function BeginPySet_SetStatusAndAvailability(ByVal ai_Id As Integer, ByVal ae_Status As Status, ByVal ae_Availability As Availability, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PySet_SetStatusAndAvailability", New Object() {ai_Id, ae_Status, ae_Availability}, callback, asyncState)
        End Function

        ''' <summary>
        ''' This gives the same Boolean result once EndInvoke has completed.
        ''' </summary>
        Public Function EndPySet_SetStatusAndAvailability(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' One Integer in and an Availability out, converted through Integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/PySet_GetAvailability", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function PySet_GetAvailability(ByVal ai_Id As Integer) As Availability
            ' A single ai_Id argument, packed as in PySet_GetById.
            Dim results() As Object = Me.Invoke("PySet_GetAvailability", New Object() {ai_Id})
            ' results(0) is converted to Integer and then to Availability. A value the enum does
            ' not name still converts, because VB enum casts do not check membership.
            Return CType(CType(results(0), Integer), Availability)
        End Function

        Public Function BeginPySet_GetAvailability(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PySet_GetAvailability", New Object() {ai_Id}, callback, asyncState)
        End Function

        ''' <summary>
        ''' This is the same conversion as PySet_GetAvailability, applied after EndInvoke.
        ''' </summary>
        Public Function EndPySet_GetAvailability(ByVal asyncResult As System.IAsyncResult) As Availability
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Availability)
        End Function

        ''' <summary>
        ''' This is the Status counterpart of PySet_GetAvailability, with the same argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/PySet_GetStatus", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function PySet_GetStatus(ByVal ai_Id As Integer) As Status
            ' The one-element array carries ai_Id only.
            Dim results() As Object = Me.Invoke("PySet_GetStatus", New Object() {ai_Id})
            ' The number is converted to Status without checking that it is a named member, so
            ' callers that branch on Status need a default case.
            Return CType(CType(results(0), Integer), Status)
        End Function

        Public Function BeginPySet_GetStatus(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PySet_GetStatus", New Object() {ai_Id}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The conversion is the same as in the blocking form.
        ''' </summary>
        Public Function EndPySet_GetStatus(ByVal asyncResult As System.IAsyncResult) As Status
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Status)
        End Function

        ''' <summary>
        ''' This sends an id plus as_Name and returns a Result. Unlike User_Delete, there is no
        ''' customer number in the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/PySet_Delete", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function PySet_Delete(ByVal ai_Id As Integer, ByVal as_Name As String) As Result
            ' Two values in declaration order: ai_Id, then as_Name.
            Dim results() As Object = Me.Invoke("PySet_Delete", New Object() {ai_Id, as_Name})
            ' The Integer-then-Result conversion, where a missing value becomes the Result with
            ' value 0.
            Return CType(CType(results(0), Integer), Result)
        End Function

        Public Function BeginPySet_Delete(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PySet_Delete", New Object() {ai_Id, as_Name}, callback, asyncState)
        End Function

        Public Function EndPySet_Delete(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Result)
        End Function

        ''' <summary>
        ''' This takes no parameters and returns one Availability.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/PySet_Enums", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function PySet_Enums() As Availability
            ' Zero-length argument array, as in ExposeLogEnums.
            Dim results() As Object = Me.Invoke("PySet_Enums", New Object(-1) {})
            ' The value is converted to Integer and then cast to Availability, exactly as in
            ' PySet_GetAvailability.
            Return CType(CType(results(0), Integer), Availability)
        End Function

        Public Function BeginPySet_Enums(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PySet_Enums", New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndPySet_Enums(ByVal asyncResult As System.IAsyncResult) As Availability
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Availability)
        End Function

        ''' <summary>
        ''' A cEmSet is sent whole for a Result. The EmSet operations mirror the PySet ones, except
        ''' that there is no PostNew, ProcessById or Enums counterpart.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/EmSet_PostComplete", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function EmSet_PostComplete(ByVal ao_EmSet As cEmSet) As Result
            ' The cEmSet reference is packed alone and serialized when Invoke builds the request.
            Dim results() As Object = Me.Invoke("EmSet_PostComplete", New Object() {ao_EmSet})
            ' This is the same two-step conversion to Result as PySet_PostComplete.
            Return CType(CType(results(0), Integer), Result)
        End Function

        Public Function BeginEmSet_PostComplete(ByVal ao_EmSet As cEmSet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("EmSet_PostComplete", New Object() {ao_EmSet}, callback, asyncState)
        End Function

        Public Function EndEmSet_PostComplete(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Result)
        End Function

        ''' <summary>
        ''' This has the same shape as EmSet_PostComplete and is sent under the PostHold operation
        ''' name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/EmSet_PostHold", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function EmSet_PostHold(ByVal ao_EmSet As cEmSet) As Result
            ' The single-element array is serialized under the ao_EmSet element name.
            Dim results() As Object = Me.Invoke("EmSet_PostHold", New Object() {ao_EmSet})
            Return CType(CType(results(0), Integer), Result)
        End Function

        Public Function BeginEmSet_PostHold(ByVal ao_EmSet As cEmSet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("EmSet_PostHold", New Object() {ao_EmSet}, callback, asyncState)
        End Function

        ''' <summary>
        ''' It must be paired with BeginEmSet_PostHold. Exceptions from the request surface here.
        ''' </summary>
        Public Function EndEmSet_PostHold(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Result)
        End Function

        ''' <summary>
        ''' A lookup by Integer id that returns a cEmSet. Nothing passes through when nothing is
        ''' returned.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/EmSet_GetById", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function EmSet_GetById(ByVal ai_Id As Integer) As cEmSet
            ' ai_Id is sent as the only child element.
            Dim results() As Object = Me.Invoke("EmSet_GetById", New Object() {ai_Id})
            Return CType(results(0), cEmSet)
        End Function

        Public Function BeginEmSet_GetById(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("EmSet_GetById", New Object() {ai_Id}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The cast to cEmSet runs after EndInvoke completes.
        ''' </summary>
        Public Function EndEmSet_GetById(ByVal asyncResult As System.IAsyncResult) As cEmSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), cEmSet)
        End Function

        ''' <summary>
        ''' This takes a Guid argument and returns a DataSet, with the same handling as
        ''' PySetList_GetByCoGUID.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/EmSetList_GetByCoGUID", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function EmSetList_GetByCoGUID(ByVal ao_CoGUID As System.Guid) As System.Data.DataSet
            ' The Guid is boxed and serialized in its string form.
            Dim results() As Object = Me.Invoke("EmSetList_GetByCoGUID", New Object() {ao_CoGUID})
            Return CType(results(0), System.Data.DataSet)
        End Function

        Public Function BeginEmSetList_GetByCoGUID(ByVal ao_CoGUID As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("EmSetList_GetByCoGUID", New Object() {ao_CoGUID}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The DataSet cast passes Nothing through, so callers check before reading tables.
        ''' </summary>
        Public Function EndEmSetList_GetByCoGUID(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' This has the same id, Status, Availability and Boolean shape as
        ''' PySet_SetStatusAndAvailability, under its own operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/EmSet_SetStatusAndAvailability", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function EmSet_SetStatusAndAvailability(ByVal ai_Id As Integer, ByVal ae_Status As Status, ByVal ae_Availability As Availability) As Boolean
            ' The three values are packed by position in declaration order.
            Dim results() As Object = Me.Invoke("EmSet_SetStatusAndAvailability", New Object() {ai_Id, ae_Status, ae_Availability})
            Return CType(results(0), Boolean)
        End Function

        Public Function BeginEmSet_SetStatusAndAvailability(ByVal ai_Id As Integer, ByVal ae_Status As Status, ByVal ae_Availability As Availability, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("EmSet_SetStatusAndAvailability", New Object() {ai_Id, ae_Status, ae_Availability}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Nothing converts to False after EndInvoke.
        ''' </summary>
        Public Function EndEmSet_SetStatusAndAvailability(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' One id in and an Availability out, converted through Integer as in
        ''' PySet_GetAvailability.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/EmSet_GetAvailability", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function EmSet_GetAvailability(ByVal ai_Id As Integer) As Availability
            ' A single-element array with ai_Id.
            Dim results() As Object = Me.Invoke("EmSet_GetAvailability", New Object() {ai_Id})
            ' Values without a named Availability member still convert, because the cast does not
            ' check membership.
            Return CType(CType(results(0), Integer), Availability)
        End Function

        Public Function BeginEmSet_GetAvailability(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("EmSet_GetAvailability", New Object() {ai_Id}, callback, asyncState)
        End Function

        Public Function EndEmSet_GetAvailability(ByVal asyncResult As System.IAsyncResult) As Availability
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Availability)
        End Function

        ''' <summary>
        ''' The Status counterpart of EmSet_GetAvailability.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/EmSet_GetStatus", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function EmSet_GetStatus(ByVal ai_Id As Integer) As Status
            ' The same argument packing as EmSet_GetAvailability.
            Dim results() As Object = Me.Invoke("EmSet_GetStatus", New Object() {ai_Id})
            ' The Integer-then-Status conversion, where a missing value yields the Status with
            ' value 0.
            Return CType(CType(results(0), Integer), Status)
        End Function

        Public Function BeginEmSet_GetStatus(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("EmSet_GetStatus", New Object() {ai_Id}, callback, asyncState)
        End Function

        Public Function EndEmSet_GetStatus(ByVal asyncResult As System.IAsyncResult) As Status
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Status)
        End Function

        ''' <summary>
        ''' This sends an id and name for a Result, matching PySet_Delete.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/EmSet_Delete", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function EmSet_Delete(ByVal ai_Id As Integer, ByVal as_Name As String) As Result
            ' ai_Id comes first and as_Name second.
            Dim results() As Object = Me.Invoke("EmSet_Delete", New Object() {ai_Id, as_Name})
            Return CType(CType(results(0), Integer), Result)
        End Function

        Public Function BeginEmSet_Delete(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("EmSet_Delete", New Object() {ai_Id, as_Name}, callback, asyncState)
        End Function

        ''' <summary>
        ''' It must be paired with BeginEmSet_Delete. The Result conversion follows EndInvoke.
        ''' </summary>
        Public Function EndEmSet_Delete(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Result)
        End Function

        ''' <summary>
        ''' A customer number and a Date range are sent and a DataSet comes back. Each Date is
        ''' written as xs:dateTime according to its Kind.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/Bill_GetListByCustomerNo", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Bill_GetListByCustomerNo(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date) As System.Data.DataSet
            ' The order is ai_CustomerNo, ad_StartDate, ad_EndDate. The client does not check that
            ' the start precedes the end.
            Dim results() As Object = Me.Invoke("Bill_GetListByCustomerNo", New Object() {ai_CustomerNo, ad_StartDate, ad_EndDate})
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' The Begin form packs the same three values in the same order.
        ''' </summary>
        Public Function BeginBill_GetListByCustomerNo(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Bill_GetListByCustomerNo", New Object() {ai_CustomerNo, ad_StartDate, ad_EndDate}, callback, asyncState)
        End Function

        Public Function EndBill_GetListByCustomerNo(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Month and year travel as strings. The client neither validates nor formats them, so "3"
        ''' and "03" reach the service as different text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/Bill_GetAllCustomers", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Bill_GetAllCustomers(ByVal as_Month As String, ByVal as_Year As String) As System.Data.DataSet
            ' as_Month is at index 0 and as_Year at index 1. Swapping them would still compile,
            ' since both are strings.
            Dim results() As Object = Me.Invoke("Bill_GetAllCustomers", New Object() {as_Month, as_Year})
            Return CType(results(0), System.Data.DataSet)
        End Function

        Public Function BeginBill_GetAllCustomers(ByVal as_Month As String, ByVal as_Year As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Bill_GetAllCustomers", New Object() {as_Month, as_Year}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The DataSet cast passes Nothing through.
        ''' </summary>
        Public Function EndBill_GetAllCustomers(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' This returns a single cBill. The first parameter is named ai_Customerid, with a
        ''' lowercase "id", and that spelling becomes the element name sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/Bill_GetCustomerInfo", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Bill_GetCustomerInfo(ByVal ai_Customerid As Integer, ByVal as_Month As String, ByVal as_Year As String) As cBill
            ' Three values: customer id, month string, year string.
            Dim results() As Object = Me.Invoke("Bill_GetCustomerInfo", New Object() {ai_Customerid, as_Month, as_Year})
            ' If results(0) is Nothing, the caller receives Nothing instead of a cBill.
            Return CType(results(0), cBill)
        End Function

        Public Function BeginBill_GetCustomerInfo(ByVal ai_Customerid As Integer, ByVal as_Month As String, ByVal as_Year As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Bill_GetCustomerInfo", New Object() {ai_Customerid, as_Month, as_Year}, callback, asyncState)
        End Function

        Public Function EndBill_GetCustomerInfo(ByVal asyncResult As System.IAsyncResult) As cBill
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), cBill)
        End Function

        ''' <summary>
        ''' This shares the customer number, month and year string shape with Bill_SetEmailFlag and
        ''' Bill_GetItemSummary, and returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/Bill_GetSummaryCompanies", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Bill_GetSummaryCompanies(ByVal ai_CustomerNo As Integer, ByVal as_Month As String, ByVal as_Year As String) As System.Data.DataSet
            ' Argument order is number, month, year, matching the three sibling Bill operations.
            Dim results() As Object = Me.Invoke("Bill_GetSummaryCompanies", New Object() {ai_CustomerNo, as_Month, as_Year})
            Return CType(results(0), System.Data.DataSet)
        End Function

        Public Function BeginBill_GetSummaryCompanies(ByVal ai_CustomerNo As Integer, ByVal as_Month As String, ByVal as_Year As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Bill_GetSummaryCompanies", New Object() {ai_CustomerNo, as_Month, as_Year}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Cast after EndInvoke, identical to the blocking form.
        ''' </summary>
        Public Function EndBill_GetSummaryCompanies(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' This is the same three arguments as Bill_GetSummaryCompanies, but it returns a Result
        ''' instead of data.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/Bill_SetEmailFlag", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Bill_SetEmailFlag(ByVal ai_CustomerNo As Integer, ByVal as_Month As String, ByVal as_Year As String) As Result
            ' The three values are packed exactly as for the other month-based Bill calls.
            Dim results() As Object = Me.Invoke("Bill_SetEmailFlag", New Object() {ai_CustomerNo, as_Month, as_Year})
            ' The Integer-then-Result conversion, where an absent value gives the Result with
            ' value 0.
            Return CType(CType(results(0), Integer), Result)
        End Function

        Public Function BeginBill_SetEmailFlag(ByVal ai_CustomerNo As Integer, ByVal as_Month As String, ByVal as_Year As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Bill_SetEmailFlag", New Object() {ai_CustomerNo, as_Month, as_Year}, callback, asyncState)
        End Function

        Public Function EndBill_SetEmailFlag(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Result)
        End Function

        ''' <summary>
        ''' This has the same three arguments as Bill_GetSummaryCompanies and returns a DataSet
        ''' under its own operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/Bill_GetItemSummary", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Bill_GetItemSummary(ByVal ai_CustomerNo As Integer, ByVal as_Month As String, ByVal as_Year As String) As System.Data.DataSet
            ' The argument order is number, month, year.
            Dim results() As Object = Me.Invoke("Bill_GetItemSummary", New Object() {ai_CustomerNo, as_Month, as_Year})
            Return CType(results(0), System.Data.DataSet)
        End Function

        Public Function BeginBill_GetItemSummary(ByVal ai_CustomerNo As Integer, ByVal as_Month As String, ByVal as_Year As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Bill_GetItemSummary", New Object() {ai_CustomerNo, as_Month, as_Year}, callback, asyncState)
        End Function

        ''' <summary>
        ''' It must be paired with BeginBill_GetItemSummary.
        ''' </summary>
        Public Function EndBill_GetItemSummary(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' This takes no parameters and returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/GetRateList", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetRateList() As System.Data.DataSet
            ' Zero-length argument array.
            Dim results() As Object = Me.Invoke("GetRateList", New Object(-1) {})
            Return CType(results(0), System.Data.DataSet)
        End Function

        Public Function BeginGetRateList(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetRateList", New Object(-1) {}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The DataSet cast passes Nothing through.
        ''' </summary>
        Public Function EndGetRateList(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' An ItemType value is sent, serialized according to that type's own mapping, and a
        ''' DataSet comes back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/GetRatesByType", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetRatesByType(ByVal ae_itemtype As ItemType) As System.Data.DataSet
            ' The enum argument is boxed with its own type, as in UserList_GetByType.
            Dim results() As Object = Me.Invoke("GetRatesByType", New Object() {ae_itemtype})
            Return CType(results(0), System.Data.DataSet)
        End Function

        Public Function BeginGetRatesByType(ByVal ae_itemtype As ItemType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetRatesByType", New Object() {ae_itemtype}, callback, asyncState)
        End Function

        Public Function EndGetRatesByType(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' A lookup by Integer id that returns one cRate, while GetRateList and GetRatesByType
        ''' return DataSets.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/GetRatesById", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetRatesById(ByVal ai_Id As Integer) As cRate
            ' ai_Id is the single argument.
            Dim results() As Object = Me.Invoke("GetRatesById", New Object() {ai_Id})
            ' Nothing passes through when results(0) is Nothing.
            Return CType(results(0), cRate)
        End Function

        Public Function BeginGetRatesById(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetRatesById", New Object() {ai_Id}, callback, asyncState)
        End Function

        Public Function EndGetRatesById(ByVal asyncResult As System.IAsyncResult) As cRate
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), cRate)
        End Function

        ''' <summary>
        ''' A whole cRate is sent and a Result comes back, in the same pattern as User_Add.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/AddRate", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function AddRate(ByVal ao_Rate As cRate) As Result
            ' The cRate is serialized when the request is built.
            Dim results() As Object = Me.Invoke("AddRate", New Object() {ao_Rate})
            ' This is the same two-step conversion to Result.
            Return CType(CType(results(0), Integer), Result)
        End Function

        Public Function BeginAddRate(ByVal ao_Rate As cRate, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("AddRate", New Object() {ao_Rate}, callback, asyncState)
        End Function

        Public Function EndAddRate(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Result)
        End Function

        ''' <summary>
        ''' Two cRate objects are sent, old first and new second, mirroring User_Modify.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/ModifyRate", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ModifyRate(ByVal ao_OldRate As cRate, ByVal ao_NewRate As cRate) As Result
            ' The order matters: the first array entry fills ao_OldRate and the second fills
            ' ao_NewRate.
            Dim results() As Object = Me.Invoke("ModifyRate", New Object() {ao_OldRate, ao_NewRate})
            Return CType(CType(results(0), Integer), Result)
        End Function

        Public Function BeginModifyRate(ByVal ao_OldRate As cRate, ByVal ao_NewRate As cRate, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ModifyRate", New Object() {ao_OldRate, ao_NewRate}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The Result conversion runs after EndInvoke.
        ''' </summary>
        Public Function EndModifyRate(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Result)
        End Function

        ''' <summary>
        ''' This sends a whole cRate rather than an id, unlike User_Delete or PySet_Delete, and
        ''' returns a Result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/DeleteRate", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function DeleteRate(ByVal ao_Rate As cRate) As Result
            ' A one-element array holding the cRate reference.
            Dim results() As Object = Me.Invoke("DeleteRate", New Object() {ao_Rate})
            Return CType(CType(results(0), Integer), Result)
        End Function

        Public Function BeginDeleteRate(ByVal ao_Rate As cRate, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DeleteRate", New Object() {ao_Rate}, callback, asyncState)
        End Function

        ''' <summary>
        ''' It must be paired with BeginDeleteRate.
        ''' </summary>
        Public Function EndDeleteRate(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Result)
        End Function

        ''' <summary>
        ''' A key and a default value are both sent to the service. The client never substitutes
        ''' as_DefaultValue itself, so the returned string is whatever the service sends, and it is
        ''' Nothing if results(0) is Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/Setting_Get", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Setting_Get(ByVal as_Key As String, ByVal as_DefaultValue As String) As String
            ' as_Key is at index 0 and as_DefaultValue at index 1. Swapping them would compile
            ' silently, since both are strings.
            Dim results() As Object = Me.Invoke("Setting_Get", New Object() {as_Key, as_DefaultValue})
            ' The String cast passes Nothing through.
            Return CType(results(0), String)
        End Function

        Public Function BeginSetting_Get(ByVal as_Key As String, ByVal as_DefaultValue As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Setting_Get", New Object() {as_Key, as_DefaultValue}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The same String cast is applied after EndInvoke.
        ''' </summary>
        Public Function EndSetting_Get(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' A key and a new value are sent, and a Result comes back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/Setting_Save", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Setting_Save(ByVal as_Key As String, ByVal as_NewValue As String) As Result
            ' The key comes first and the new value second, as in Setting_Get.
            Dim results() As Object = Me.Invoke("Setting_Save", New Object() {as_Key, as_NewValue})
            ' The Integer-then-Result conversion.
            Return CType(CType(results(0), Integer), Result)
        End Function

        Public Function BeginSetting_Save(ByVal as_Key As String, ByVal as_NewValue As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Setting_Save", New Object() {as_Key, as_NewValue}, callback, asyncState)
        End Function

        Public Function EndSetting_Save(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Result)
        End Function

        ''' <summary>
        ''' A lookup by Integer id that returns a cPayment, or Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/Payment_GetById", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Payment_GetById(ByVal ai_Id As Integer) As cPayment
            ' ai_Id is the single argument.
            Dim results() As Object = Me.Invoke("Payment_GetById", New Object() {ai_Id})
            Return CType(results(0), cPayment)
        End Function

        Public Function BeginPayment_GetById(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Payment_GetById", New Object() {ai_Id}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The cast to cPayment runs after EndInvoke completes.
        ''' </summary>
        Public Function EndPayment_GetById(ByVal asyncResult As System.IAsyncResult) As cPayment
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), cPayment)
        End Function

        ''' <summary>
        ''' Month and year strings come first, then a whole cPayment. This is the only operation
        ''' here that places an object after plain string arguments.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/Payment_Save", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Payment_Save(ByVal as_Month As String, ByVal as_Year As String, ByVal ao_payment As cPayment) As Result
            ' The array mirrors that order, with index 2 holding the cPayment. Moving the object
            ' to the front would serialize it into the as_Month element position and break the
            ' request.
            Dim results() As Object = Me.Invoke("Payment_Save", New Object() {as_Month, as_Year, ao_payment})
            ' The Integer-then-Result conversion.
            Return CType(CType(results(0), Integer), Result)
        End Function

        Public Function BeginPayment_Save(ByVal as_Month As String, ByVal as_Year As String, ByVal ao_payment As cPayment, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Payment_Save", New Object() {as_Month, as_Year, ao_payment}, callback, asyncState)
        End Function

        Public Function EndPayment_Save(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Result)
        End Function

        ''' <summary>
        ''' A whole cPayment is sent and a Result comes back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/Payment_LogInvoiceEmail", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Payment_LogInvoiceEmail(ByVal ao_payment As cPayment) As Result
            ' The cPayment is serialized as it stands when Invoke runs.
            Dim results() As Object = Me.Invoke("Payment_LogInvoiceEmail", New Object() {ao_payment})
            Return CType(CType(results(0), Integer), Result)
        End Function

        Public Function BeginPayment_LogInvoiceEmail(ByVal ao_payment As cPayment, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Payment_LogInvoiceEmail", New Object() {ao_payment}, callback, asyncState)
        End Function

        ''' <summary>
        ''' It must be paired with BeginPayment_LogInvoiceEmail.
        ''' </summary>
        Public Function EndPayment_LogInvoiceEmail(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Result)
        End Function

        ''' <summary>
        ''' This takes one string and returns a Result. The operation name keeps its mixed
        ''' capitalisation, "SaveAcH", and the string literals must stay identical to it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.payroll-host.example/Payment_SaveAcH", RequestNamespace:="http://www.payroll-host.example/", ResponseNamespace:="http://www.payroll-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Payment_SaveAcH(ByVal as_ACHdata As String) As Result
            ' The XML writer escapes characters such as < and & in as_ACHdata, so callers pass the
            ' raw text without escaping it themselves.
            Dim results() As Object = Me.Invoke("Payment_SaveAcH", New Object() {as_ACHdata})
            ' The Integer-then-Result conversion, where a missing value becomes the Result with
            ' value 0.
            Return CType(CType(results(0), Integer), Result)
        End Function

        ''' <summary>
        ''' The Begin form sends the same single string.
        ''' </summary>
        Public Function BeginPayment_SaveAcH(ByVal as_ACHdata As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Payment_SaveAcH", New Object() {as_ACHdata}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The End method completes the last operation. A fault or transport error from the request
        ''' is rethrown here before the Result conversion runs.
        ''' </summary>
        Public Function EndPayment_SaveAcH(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(CType(results(0), Integer), Result)
        End Function
    End Class

End Namespace
