' Stand-in for the remote payroll web service (service.asmx) that RenbeTix.VELRIVIK.Service calls; this file is its
' SOAP front: an HttpListener on 127.0.0.1 that reads SOAP 1.1 document/literal wrapped requests and writes the
' responses. The operations, their parameter names and types, namespaces and result types are read from the client's
' own proxy class, and the same XmlSerializer mappings that the client builds from it read and write the bodies, so
' both sides agree on every element. The work is done by cRemoteData, one method per operation of the same name.

Imports System.Net
Imports System.Reflection
Imports System.Text
Imports System.Threading
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Public Class cSoapHost

    Private Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"

    Private Class cOperation
        Public Method As MethodInfo         ' the implementation in cRemoteData
        Public Request As XmlSerializer     ' the request element: operation name, one child per parameter
        Public Response As XmlSerializer    ' the response element: <OpResponse><OpResult>
    End Class

    Private ReadOnly mo_Listener As New HttpListener
    Private ReadOnly mo_Data As cRemoteData
    Private ReadOnly mo_Ops As New Dictionary(Of String, cOperation)
    Private mo_Thread As Thread

    Public ReadOnly Property Url As String

    ''' <summary>Prepares the service on 127.0.0.1:ai_Port with its data in the SQLite file as_DbFile.</summary>
    Public Sub New(ByVal ai_Port As Integer, ByVal as_DbFile As String)
        mo_Data = New cRemoteData(as_DbFile)
        Url = "http://127.0.0.1:" & ai_Port & "/service.asmx"
        mo_Listener.Prefixes.Add("http://127.0.0.1:" & ai_Port & "/")

        Dim lo_Importer As New XmlReflectionImporter()
        For Each lo_Client As MethodInfo In GetType(Service).GetMethods(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
            Dim lo_Attr As SoapDocumentMethodAttribute = lo_Client.GetCustomAttribute(Of SoapDocumentMethodAttribute)()
            Dim lo_Impl As MethodInfo = GetType(cRemoteData).GetMethod(lo_Client.Name)
            If lo_Attr Is Nothing OrElse lo_Impl Is Nothing Then Continue For

            Dim la_In As New List(Of XmlReflectionMember)
            For Each lo_Param As ParameterInfo In lo_Client.GetParameters()
                la_In.Add(New XmlReflectionMember With {.MemberName = lo_Param.Name, .MemberType = lo_Param.ParameterType})
            Next
            Dim la_Out() As XmlReflectionMember = {New XmlReflectionMember With {.MemberName = lo_Client.Name & "Result", .MemberType = lo_Client.ReturnType}}
            Dim lo_In As XmlMembersMapping = lo_Importer.ImportMembersMapping(lo_Client.Name, lo_Attr.RequestNamespace, la_In.ToArray(), True)
            Dim lo_Out As XmlMembersMapping = lo_Importer.ImportMembersMapping(lo_Client.Name & "Response", lo_Attr.ResponseNamespace, la_Out, True)
            Dim la_Ser() As XmlSerializer = XmlSerializer.FromMappings(New XmlMapping() {lo_In, lo_Out})
            mo_Ops(lo_Client.Name) = New cOperation With {.Method = lo_Impl, .Request = la_Ser(0), .Response = la_Ser(1)}
        Next
    End Sub

    ''' <summary>Starts listening; requests are answered one at a time on a background thread.</summary>
    Public Sub Start()
        mo_Listener.Start()
        mo_Thread = New Thread(AddressOf Listen)
        mo_Thread.IsBackground = True
        mo_Thread.Start()
    End Sub

    Public Sub [Stop]()
        mo_Listener.Close()
    End Sub

    Private Sub Listen()
        While mo_Listener.IsListening
            Dim lo_Context As HttpListenerContext
            Try
                lo_Context = mo_Listener.GetContext()
            Catch
                Exit While
            End Try
            Try
                Answer(lo_Context)
            Catch ex As Exception
                Console.Error.WriteLine(ex.ToString())
            End Try
        End While
    End Sub

    Private Sub Answer(ByVal ao_Context As HttpListenerContext)
        Dim lo_Body As New MemoryStream
        Dim li_Status As Integer = 200
        Dim ls_Op As String = ""

        If ao_Context.Request.HttpMethod <> "POST" Then
            Reply(ao_Context, 405, Encoding.UTF8.GetBytes("Send SOAP 1.1 requests with POST."), "text/plain")
            Return
        End If

        Using lo_Writer As XmlWriter = XmlWriter.Create(lo_Body, New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
            lo_Writer.WriteStartDocument()
            lo_Writer.WriteStartElement("soap", "Envelope", SoapNs)
            lo_Writer.WriteAttributeString("xmlns", "xsi", Nothing, "http://www.w3.org/2001/XMLSchema-instance")
            lo_Writer.WriteAttributeString("xmlns", "xsd", Nothing, "http://www.w3.org/2001/XMLSchema")
            lo_Writer.WriteStartElement("soap", "Body", SoapNs)
            Try
                Using lo_Reader As XmlReader = XmlReader.Create(ao_Context.Request.InputStream, New XmlReaderSettings With {.IgnoreWhitespace = True})
                    lo_Reader.MoveToContent()
                    lo_Reader.ReadStartElement("Envelope", SoapNs)
                    lo_Reader.MoveToContent()
                    If lo_Reader.LocalName = "Header" Then lo_Reader.Skip() : lo_Reader.MoveToContent()
                    lo_Reader.ReadStartElement("Body", SoapNs)
                    lo_Reader.MoveToContent()
                    ls_Op = lo_Reader.LocalName
                    Dim lo_Op As cOperation = Nothing
                    If Not mo_Ops.TryGetValue(ls_Op, lo_Op) Then
                        Throw New NotSupportedException("The operation " & ls_Op & " is not offered by this service.")
                    End If
                    Dim la_Args() As Object = CType(lo_Op.Request.Deserialize(lo_Reader), Object())
                    Dim lo_Result As Object
                    Try
                        lo_Result = lo_Op.Method.Invoke(mo_Data, la_Args)
                    Catch ex As TargetInvocationException
                        Throw ex.InnerException
                    End Try
                    lo_Op.Response.Serialize(lo_Writer, New Object() {lo_Result})
                End Using
            Catch ex As Exception
                Console.Error.WriteLine(ls_Op & ": " & ex.Message)
                li_Status = 500
                lo_Writer.WriteStartElement("soap", "Fault", SoapNs)
                lo_Writer.WriteElementString("faultcode", "soap:Server")
                lo_Writer.WriteElementString("faultstring", ex.Message)
                lo_Writer.WriteEndElement()
            End Try
            lo_Writer.WriteEndElement()
            lo_Writer.WriteEndElement()
            lo_Writer.WriteEndDocument()
        End Using
        Reply(ao_Context, li_Status, lo_Body.ToArray(), "text/xml; charset=utf-8")
    End Sub

    Private Shared Sub Reply(ByVal ao_Context As HttpListenerContext, ByVal ai_Status As Integer, ByVal ab_Body() As Byte, ByVal as_Type As String)
        ao_Context.Response.StatusCode = ai_Status
        ao_Context.Response.ContentType = as_Type
        ao_Context.Response.ContentLength64 = ab_Body.Length
        ao_Context.Response.OutputStream.Write(ab_Body, 0, ab_Body.Length)
        ao_Context.Response.Close()
    End Sub

End Class

