''' <summary>
''' Uploads one ACH file to a web endpoint as a multipart form post and exposes the server's summary
''' of it. The constructor stores the connection settings, puts the login, password and file
''' contents into a name-value collection and sends them at once through Upload_Ach, so the
''' read-only properties hold results as soon as construction returns. Upload_Ach builds the whole
''' body in memory, posts it and passes the reply to Parse_Result, which fills the count, amount and
''' reference fields and then has ErrorMessage turn the code into text. Transport and proxy failures
''' skip parsing and set ErrCode to "X" with their own message.
''' </summary>
Public Class clsAchIntercept

#Region " Declarations "
    Private mnvc As Collections.Specialized.NameValueCollection  'Nvp
    Private ms_URL As String                                     'Url that file will be uploaded to
    Private mi_TimeOut As Integer                                'Time until Timeout
    ''' <summary>
    ''' Counts and amounts stay as strings and keep "0" unless the reply carries the matching entry.
    ''' </summary>
    Private mstrBatchCount As String = "0"                       'Batch Count of File
    Private mstrDebitCount As String = "0"                       'Debit Count of File
    Private mstrCreditCount As String = "0"                       'Credit Count of File
    Private mstrCreditAmount As String = "0"                      'Credit Amount of File
    Private mstrDebitAmount As String = "0"                       'Debit Amount of File
    Private mstrAddendaCount As String = "0"                      'Addenda Count of File
    Private mstrFileSize As String = "0"                          'FileSize of File
    Private mstrRefNumber As String = "<None>"                    'Ref Number of file that is created from ACH Network...
    ''' <summary>
    ''' "-55" survives only when the reply has no ER entry, and it is then mapped to its
    ''' upload-error message.
    ''' </summary>
    Private mstrErrCode As String = "-55"                       'Error Code returned after the upload of file.
    Private mstrErrMsg As String = ""                          'Error Message based on the Error Code...
    ''' <summary>
    ''' A value of exactly one character means no proxy address is set on the request.
    ''' </summary>
    Private mstrProxyUriPort As String                          'Proxy Uri for Proxy Machine...
#End Region

#Region " Properties "
    'Get the Batch Count....
    Public ReadOnly Property BatchCount() As String
        Get
            Return mstrBatchCount
        End Get
    End Property

    'Get the Debit Count...
    Public ReadOnly Property DebitCount() As String
        Get
            Return mstrDebitCount
        End Get
    End Property

    'Get the Credit Count...
    Public ReadOnly Property CreditCount() As String
        Get
            Return mstrCreditCount
        End Get
    End Property

    'Get the Credit Amount...
    Public ReadOnly Property CreditAmount() As String
        Get
            Return mstrCreditAmount
        End Get
    End Property

    'Get the Debit Amount...
    Public ReadOnly Property DebitAmount() As String
        Get
            Return mstrDebitAmount
        End Get
    End Property

    'Get the Addenda Count....
    Public ReadOnly Property AddendaCount() As String
        Get
            Return mstrAddendaCount
        End Get
    End Property

    'Get the File Size...
    Public ReadOnly Property FileSize() As String
        Get
            Return mstrFileSize
        End Get
    End Property

    'Get the Ref Number...
    Public ReadOnly Property RefNumber() As String
        Get
            Return mstrRefNumber
        End Get
    End Property

    'Get the Error Code...
    Public ReadOnly Property ErrCode() As String
        Get
            Return mstrErrCode
        End Get
    End Property

    'Get the Error Message...
    Public ReadOnly Property ErrMsg() As String
        Get
            Return mstrErrMsg
        End Get
    End Property
#End Region

#Region " Constructors "
    ''' <summary>
    ''' The upload runs synchronously inside the constructor, so callers only need to read the
    ''' properties afterwards.
    ''' </summary>
    Public Sub New(ByVal astrAchData As String, ByVal astrLogin As String, ByVal astrPassword As String, _
        ByVal astrFileName As String, ByVal astrProxyUriPort As String, ByVal as_URL As String, ByVal ai_TimeOut As Integer)

        mstrProxyUriPort = astrProxyUriPort

        ms_URL = as_URL
        mi_TimeOut = ai_TimeOut

        mnvc = New Collections.Specialized.NameValueCollection
        'Now add the strings in the Namevaluecollection...
        mnvc.Add("login", astrLogin)
        mnvc.Add("pass", astrPassword)
        ' The key closes the name attribute and appends a filename attribute. For example,
        ' "pay.ach" yields the header form-data; name="filename" filename="pay.ach", with the ACH
        ' data as the part body.
        mnvc.Add("filename"" filename=""" & astrFileName, astrAchData)

        'This is where we send it...
        Upload_Ach()
    End Sub
#End Region

#Region " Subs / Functions "
    Public Sub Upload_Ach()
        ' The boundary is fixed, so it must not occur inside any value or the server would split
        ' the body there.
        Dim boundary As String = "--------7cf2a327f01ae"
        Dim proxyWeb As New System.Net.WebProxy
        Dim proxyUri As Uri
        Dim requestStream As System.IO.Stream
        Dim strS As System.IO.StreamReader
        Dim requestData As New System.IO.MemoryStream()
        Dim writer As New System.IO.BinaryWriter(requestData)

        'First must start with boundary.....

        Dim key As String
        ' Each entry becomes one part: a boundary line, its Content-Disposition header, a blank
        ' line, then the value and a CRLF, all encoded as Windows-1252.
        For Each key In mnvc.AllKeys
            writer.Write(System.Text.Encoding.GetEncoding(1252).GetBytes("--" & boundary & vbCrLf & _
            "Content-Disposition: form-data; name=" & Chr(34) & key & Chr(34) & vbCrLf & vbCrLf))

            writer.Write(System.Text.Encoding.GetEncoding(1252).GetBytes(mnvc.Get(key)))
            writer.Write(System.Text.Encoding.GetEncoding(1252).GetBytes(vbCrLf))
        Next key

        ' The trailing "--" after the boundary closes the multipart body.
        writer.Write(System.Text.Encoding.GetEncoding(1252).GetBytes("--" & boundary & "--" & vbCrLf))

        ' Create the request and write the multipart formdata to it...
        Dim request As System.Net.HttpWebRequest = System.Net.WebRequest.Create(ms_URL)
        request.Method = "POST"
        ' The body is buffered first so that its exact length is known before the request is
        ' opened.
        request.ContentLength = requestData.Length

        ' The timeout is given in seconds and the request needs milliseconds, so 30 becomes 30000.
        request.Timeout = mi_TimeOut * 1000

        ' With one character, the request gets a WebProxy that has no address. Otherwise the
        ' string is parsed as the proxy URI.
        If mstrProxyUriPort.Length = 1 Then
            request.Proxy = proxyWeb
        Else
            Try
                proxyUri = New Uri(mstrProxyUriPort)
                proxyWeb.Address = proxyUri
                request.Proxy = proxyWeb
            Catch exe As NotSupportedException
                ' An unsupported proxy ends the upload before anything is sent. ErrorMessage is
                ' not called, so the message set here stands.
                mstrErrCode = "X"
                mstrErrMsg = "Error Uploading: Proxy Not Supported"
                Exit Sub
            End Try
        End If

        request.ContentType = "multipart/form-data; boundary=" & boundary & vbCrLf

        Try
            requestStream = request.GetRequestStream()
            requestData.WriteTo(requestStream)
            requestStream.Close()

            ' GetResponse throws a WebException for failing HTTP statuses, which is handled below.
            Dim response As System.Net.HttpWebResponse = request.GetResponse()
            ' The reply is read with the same code page as the request, and trimmed before
            ' parsing.
            strS = New System.IO.StreamReader(response.GetResponseStream, System.Text.Encoding.GetEncoding(1252))
            Parse_Result(strS.ReadToEnd.Trim) 'Read rest of Response here....

            strS.Close()
            response.Close()

        Catch exw As System.Net.WebException
            ' "X" marks failures where no server code was received. When a response exists, its
            ' HTTP status text becomes the message.
            mstrErrCode = "X"
            If IsNothing(exw.Response) Then
                mstrErrMsg = exw.Message
            Else
                mstrErrMsg = CType(exw.Response, System.Net.HttpWebResponse).StatusDescription
            End If

        Catch ex As Exception
            mstrErrCode = "X"
            mstrErrMsg = "Connection unsuccessful"
        End Try
    End Sub

    ''' <summary>
    ''' The reply is a list of name=value pairs joined by "&amp;", for example
    ''' "BC=1&amp;DC=3&amp;ER=0".
    ''' </summary>
    Private Sub Parse_Result(ByVal astrTemp As String)
        Dim lngIndex As Integer
        Dim astrParse() As String
        Dim strParse As String
        Dim strName As String

        'Dimension NVarray...
        astrParse = Split(astrTemp, "&")

        For Each strParse In astrParse
            ' Empty pieces, such as those from a doubled "&" or a trailing "&", are skipped.
            If strParse <> "" Then

                ' Only the first "=" splits a pair, so "REF=a=b" stores "a=b" as the reference.
                lngIndex = strParse.IndexOf("=")

                strName = strParse.Substring(0, lngIndex)

                ' Unrecognised names are ignored. A repeated name keeps its last value.
                Select Case strName
                    Case "BC"
                        mstrBatchCount = strParse.Substring(lngIndex + 1)

                    Case "DC"
                        mstrDebitCount = strParse.Substring(lngIndex + 1)

                    Case "CC"
                        mstrCreditCount = strParse.Substring(lngIndex + 1)

                    Case "CA"
                        mstrCreditAmount = strParse.Substring(lngIndex + 1)

                    Case "DA"
                        mstrDebitAmount = strParse.Substring(lngIndex + 1)

                    Case "AC"
                        mstrAddendaCount = strParse.Substring(lngIndex + 1)

                    Case "FS"
                        mstrFileSize = strParse.Substring(lngIndex + 1)

                    Case "REF"
                        mstrRefNumber = strParse.Substring(lngIndex + 1)

                    Case "ER"
                        mstrErrCode = strParse.Substring(lngIndex + 1)

                End Select
            End If
        Next strParse

        ' This runs even when the reply had no ER entry, so the code is either the received one or
        ' the default.
        Call ErrorMessage(mstrErrCode) 'Get the error Message...

    End Sub

    Private Sub ErrorMessage(ByVal as_mstrErrCode As String)
        Dim strErrMsg As String

        ' A code outside these four leaves strErrMsg unassigned, so ErrMsg becomes Nothing.
        Select Case as_mstrErrCode
            Case ("0")
                strErrMsg = "Tranmission Successful"
            Case ("-55")
                strErrMsg = "Error Uploadingxxx"
            Case ("-98")
                strErrMsg = "Invaild Password or Login"
            Case ("-99")
                strErrMsg = "Invaild File (Not an ACH File)"
        End Select

        mstrErrMsg = strErrMsg
    End Sub
#End Region

End Class
