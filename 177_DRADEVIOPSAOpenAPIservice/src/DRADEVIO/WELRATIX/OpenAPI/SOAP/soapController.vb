' Sends SOAP requests over HTTP or HTTPS to a device endpoint and returns the response body as
' text, recording the outcome in LastErrorCode. The endpoint URL m_URL is built from address,
' port, path and the SSL flag. The address, port and path setters rebuild it, but changing UseSSL
' alone does not. getWebResponse and GetCertificate go through HttpWebRequest and attach client
' certificates from the shared CAcceptConfirmPolicy.CertCol collection. The socket variants build
' the HTTP request text by hand, pass it to SocketController, and then strip the status line and
' headers themselves. Each request method resets LastErrorCode to NoError first, so read it right
' after the call.
Imports DRADEVIO.PSA.OpenAPI.service
Imports System.Net
Imports System.IO
Imports System.IO.Stream
Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports System.Text

Namespace Global.DRADEVIO.WELRATIX.OpenAPI.SOAP

Public Class SoapController
    ''' <summary>
    ''' Milliseconds. It is used for both Timeout and ReadWriteTimeout of the HttpWebRequest and to
    ''' size the polling loop in getWebResponse. The socket paths ignore it.
    ''' </summary>
    Private myTimeOut As Integer = 5000
    Private bolUseSSL As Boolean = False
    Private UTF8 As Encoding = Encoding.UTF8
    Private Const crlf As String = vbCrLf
    Private m_ResponseStatus As String
    Private m_IPAddress As String          'IP Address
    Private m_PortNumber As Integer           'Port number
    Private m_OpenAPIPath As String = "/OpenAPI-1-0"     'Target URL
    Private m_URL As String
    ''' <summary>
    ''' Base of the SOAPACTION value, built as base &amp; path &amp; "#" &amp; SoapActionMethod. For
    ''' example, path "/OpenAPI-1-0" and method "GetStatus" give base + "/OpenAPI-1-0#GetStatus",
    ''' sent wrapped in double quotes.
    ''' </summary>
    Private SoapActionHeader As String = "http://www.dradevio.com/service"
    ''' <summary>
    ''' Shared by all instances. Constructors and getWebResponse install it as the process-wide
    ''' ServicePointManager.CertificatePolicy, and its shared CertCol supplies the client
    ''' certificates.
    ''' </summary>
    Private Shared myPolicy As New CAcceptConfirmPolicy

    Public LastErrorCode As ErrorCode
    Public UseProxy As Boolean
    Public ProxyIP As String
    Public ProxyPort As Integer
    ''' <summary>
    ''' Must be set before a request, since it is appended after "#" in the SOAPACTION header by
    ''' every send path.
    ''' </summary>
    Public SoapActionMethod As String

    Public Enum ErrorCode
        NoError = 0
        SocketCommunicationError
        HttpBadRequest
        HttpInternalServerError
        HttpTimeOutError
        HttpTrustFailure
        HttpUnkownError
        ConnectFailure
        NameResolutionFailure
        SendFailure
        UserAbort
        UnKownError
    End Enum

    ''' <summary>
    ''' Zero or negative values are ignored, so the previous timeout (5000 by default) stays in
    ''' force.
    ''' </summary>
    Public Property TimeOut As Integer
        Get
            Return myTimeOut
        End Get
        Set(value As Integer)
            If value > 0 Then
                myTimeOut = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Set by the socket paths from the status code text. "400" and "500" map to error codes. Any
    ''' other value leaves LastErrorCode as it was, which is NoError at the start of those calls.
    ''' </summary>
    Public Property ResponseStatus() As String
        Get
            Return m_ResponseStatus
        End Get
        Set(value As String)
            m_ResponseStatus = value
            If (value = "400") Then
                LastErrorCode = ErrorCode.HttpBadRequest
            ElseIf (value = "500") Then
                LastErrorCode = ErrorCode.HttpInternalServerError
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter rebuilds m_URL at once, so the next HttpWebRequest targets the new address.
    ''' </summary>
    Public Property IPAddress() As String
        Get
            Return m_IPAddress
        End Get
        Set(value As String)
            m_IPAddress = value
            m_URL = makeURL()
        End Set
    End Property

    Public Property PortNumber() As Integer
        Get
            Return m_PortNumber
        End Get
        Set(value As Integer)
            m_PortNumber = value
            m_URL = makeURL()
        End Set
    End Property

    ''' <summary>
    ''' A Nothing value is ignored, keeping the current path and URL.
    ''' </summary>
    Public Property OpenAPIPath() As String
        Get
            Return m_OpenAPIPath
        End Get
        Set(value As String)
            If (value IsNot Nothing) Then
                m_OpenAPIPath = value
                m_URL = makeURL()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter only stores the flag. m_URL keeps its old scheme until IPAddress, PortNumber or
    ''' OpenAPIPath is assigned again.
    ''' </summary>
    Public Property UseSSL() As Boolean
        Get
            Return bolUseSSL
        End Get
        Set(ByVal value As Boolean)
            bolUseSSL = value
        End Set
    End Property

    Private Sub New()
        LastErrorCode = ErrorCode.NoError
        UseProxy = False   'default is False
    End Sub

    ''' <summary>
    ''' The URL is used as given for the HttpWebRequest paths. IPAddress and PortNumber stay unset,
    ''' and the socket paths and hand-built Host headers read those. A malformed URL makes New Uri
    ''' throw inside initServicePoint.
    ''' </summary>
    Sub New(ByVal URL As String)

        LastErrorCode = ErrorCode.NoError
        UseProxy = False   'default is False
        ServicePointManager.CertificatePolicy = myPolicy
        Me.m_URL = URL
        initServicePoint()
    End Sub

    Sub New(ByVal ipAddress As String, ByVal portNumber As Integer, ByVal openAPIPath As String, Optional ByVal _UseSSL As Boolean = False)

        LastErrorCode = ErrorCode.NoError
        UseProxy = False   'default is False
        Me.IPAddress = ipAddress
        Me.PortNumber = portNumber
        Me.bolUseSSL = _UseSSL
        If Not openAPIPath Is Nothing Then
            Me.OpenAPIPath = openAPIPath
        End If
        ServicePointManager.CertificatePolicy = myPolicy
        m_URL = makeURL()
        initServicePoint()

    End Sub

    ''' <summary>
    ''' CertCol is shared through the class, so a certificate added here is sent by every instance.
    ''' One already in the collection is not added twice.
    ''' </summary>
    Public Sub AddCertificate(ByVal certificate As X509Certificate)

        If Not (CAcceptConfirmPolicy.CertCol.Contains(certificate)) Then
            CAcceptConfirmPolicy.CertCol.Add(certificate)
        End If

    End Sub

    Public Function ContainsCertificate(ByVal certificate As X509Certificate) As Boolean

        Return CAcceptConfirmPolicy.CertCol.Contains(certificate)

    End Function

    Private Function makeURL() As String
        Dim str As String
        Dim strPrefix As String
        If (bolUseSSL) Then
            strPrefix = "https"
        Else
            strPrefix = "http"
        End If
        str = strPrefix & "://" & m_IPAddress & ":" & m_PortNumber & m_OpenAPIPath
        Return str
    End Function

    Private Sub initServicePoint()
        ' The service point for this URL is shared by later requests to the same host.
        Dim servicePt As ServicePoint = ServicePointManager.FindServicePoint(New Uri(m_URL))
        Dim Cert As X509Certificate = servicePt.Certificate
        ' With Expect100Continue off, a POST sends its body immediately instead of waiting for a
        ' 100 Continue reply.
        servicePt.Expect100Continue = False
    End Sub

    Private Sub ShowProperties(ByVal sp As ServicePoint)
        If (sp.Certificate) Is Nothing Then
        End If
    End Sub

    ''' <summary>
    ''' Builds the complete HTTP request (request line, headers, blank line and body) as one UTF-8
    ''' buffer for a single socket write.
    ''' </summary>
    Private Function getSendData(ByVal postMessage As String) As Byte()

        Dim byteMessage As Byte() = UTF8.GetBytes(postMessage)
        Dim sendData As Byte()
        Dim str As String
        ' Content-Length comes from the UTF-8 byte count of the body, not its character count, so
        ' non-ASCII text is counted correctly.
        Dim SoapAction As String = SoapActionHeader & m_OpenAPIPath & "#" & SoapActionMethod
        Dim strUrl As String
        ' A direct connection uses the path alone in the request line. Through a proxy, the
        ' absolute URL is used. The Host header names the device either way.
        If Not UseProxy Then
            strUrl = m_OpenAPIPath
        Else
            strUrl = m_URL
        End If

        str = "POST " & strUrl & " HTTP/1.1"
        str &= vbCrLf & "HOST: " & IPAddress & ":" & PortNumber
        str &= vbCrLf & "CONTENT-LENGTH: " & byteMessage.Length
        str &= vbCrLf & "CONTENT-TYPE: text/xml; charset=" & Chr(34) & "utf-8" & Chr(34)
        str &= vbCrLf & "SOAPACTION: " & Chr(34) & SoapAction & Chr(34)
        ' The empty line ends the header block; everything after it is the body.
        str &= vbCrLf & vbCrLf
        str &= postMessage

        sendData = UTF8.GetBytes(str)
        getSendData = sendData
    End Function

    ''' <summary>
    ''' Produces the same headers as getSendData but without a body. The caller supplies the body
    ''' byte length and sends the body as a separate buffer.
    ''' </summary>
    Private Function makeHeader(ByVal length As Integer) As Byte()

        Dim sendData As Byte()
        Dim str As String
        Dim SoapAction As String = SoapActionHeader & m_OpenAPIPath & "#" & SoapActionMethod
        Dim strUrl As String
        If Not UseProxy Then
            strUrl = m_OpenAPIPath
        Else
            strUrl = m_URL
        End If

        str = "POST " & strUrl & " HTTP/1.1"
        str &= vbCrLf & "HOST: " & IPAddress & ":" & PortNumber
        str &= vbCrLf & "CONTENT-LENGTH: " & length
        str &= vbCrLf & "CONTENT-TYPE: text/xml; charset=" & Chr(34) & "utf-8" & Chr(34)
        str &= vbCrLf & "SOAPACTION: " & Chr(34) & SoapAction & Chr(34)
        str &= vbCrLf & vbCrLf

        sendData = UTF8.GetBytes(str)
        makeHeader = sendData

    End Function

    ''' <summary>
    ''' Reads the body line by line and joins the lines without separators, so line breaks in the
    ''' response are lost. An empty body leaves the result as Nothing. A missing response yields the
    ''' literal text "response is null!".
    ''' </summary>
    Private Function readResponse(ByRef response As System.Net.HttpWebResponse) As String
        If response Is Nothing Then
            Return "response is null!"
        End If
        Dim strResponse As String
        Dim responseStream As Stream = response.GetResponseStream()
        Dim reader As StreamReader = New StreamReader(responseStream, UTF8)
        Dim line As String = reader.ReadLine()
        While Not (line Is Nothing)
            strResponse &= line
            line = reader.ReadLine()
        End While
        responseStream.Close()
        reader.Close()
        Return strResponse
    End Function

    ''' <summary>
    ''' Returns the response body text. On an HTTP error status, the error body is returned and
    ''' LastErrorCode is set from the status code. A network failure without a response returns "".
    ''' Any other exception returns Nothing.
    ''' </summary>
    Public Function getWebResponse(ByVal postMessage As Byte()) As String

        Dim request As System.Net.HttpWebRequest = Nothing
        Dim response As System.Net.HttpWebResponse = Nothing

        LastErrorCode = ErrorCode.NoError
        ' Reinstalled on each call because the policy is process-wide and may have been replaced
        ' since construction.
        ServicePointManager.CertificatePolicy = myPolicy
        Dim strResponse As String = ""


        Try
            Dim SoapAction As String = SoapActionHeader & m_OpenAPIPath & "#" & SoapActionMethod
            request = WebRequest.Create(m_URL)

            request.ClientCertificates.AddRange(CAcceptConfirmPolicy.CertCol)

            If (UseProxy) Then
                Dim proxy As WebProxy = New WebProxy(ProxyIP, ProxyPort)
                request.Proxy = proxy
                request.ServicePoint.Expect100Continue = False
            Else
                ' An empty proxy bypasses any system default proxy, so the request goes straight
                ' to m_URL.
                request.Proxy = GlobalProxySelection.GetEmptyWebProxy()
            End If

            With request
                .Headers.Add("cache-control", "no-store")
                .ReadWriteTimeout = myTimeOut
                .Timeout = myTimeOut
                ' KeepAlive is off, so each call opens and closes its own connection.
                .KeepAlive = False
                .ProtocolVersion = HttpVersion.Version11
                .Headers.Add("SOAPACTION", Chr(34) & SoapAction & Chr(34))
                .ContentType = "text/xml; charset=" & Chr(34) & "utf-8" & Chr(34)
                .Method = "POST"
                ' Must equal the number of bytes written below, or the request stream rejects the
                ' write.
                .ContentLength = postMessage.Length
            End With

            Dim requestStream As Stream = request.GetRequestStream
            requestStream.Write(postMessage, 0, postMessage.Length)
            requestStream.Flush()
            requestStream.Close()

            ' t = 5000 \ 100 = 50 by default, giving up to 51 passes. GetResponse blocks until a
            ' response arrives or throws, so the first pass normally ends the loop; the sleep only
            ' runs if it returns Nothing.
            Threading.Thread.Sleep(50)
            Dim Span As Integer = 100
            Dim t As Integer = myTimeOut \ Span
            For i As Integer = 0 To t
                Dim tmpResp As System.Net.WebResponse = request.GetResponse
                If Not tmpResp Is Nothing Then
                    response = CType(tmpResp, System.Net.HttpWebResponse)
                End If
                If Not response Is Nothing Then
                    strResponse = readResponse(response)
                    Exit For
                Else
                    System.Threading.Thread.Sleep(Span)
                End If
            Next

            If Not request.HaveResponse Then
                LastErrorCode = ErrorCode.HttpTimeOutError
            End If

        Catch ex As System.Net.WebException
            ' A WebException that carries a Response means the server answered with a non-success
            ' status. That body is still read and returned to the caller.
            response = CType(ex.Response, System.Net.HttpWebResponse)
            If Not response Is Nothing Then
                strResponse = readResponse(response)
                Select Case response.StatusCode
                    Case HttpStatusCode.BadRequest             '400
                        LastErrorCode = ErrorCode.HttpBadRequest

                    Case HttpStatusCode.InternalServerError    '500
                        LastErrorCode = ErrorCode.HttpInternalServerError

                    Case HttpStatusCode.RequestTimeout
                        LastErrorCode = ErrorCode.HttpTimeOutError

                    Case Else
                        LastErrorCode = ErrorCode.HttpUnkownError
                End Select
            ElseIf ex.Status = System.Net.WebExceptionStatus.TrustFailure Then
                LastErrorCode = ErrorCode.HttpTrustFailure
            ElseIf ex.Status = System.Net.WebExceptionStatus.Timeout Then
                LastErrorCode = ErrorCode.HttpTimeOutError
            ElseIf ex.Status = System.Net.WebExceptionStatus.ConnectFailure Then
                LastErrorCode = ErrorCode.ConnectFailure
            ElseIf ex.Status = System.Net.WebExceptionStatus.NameResolutionFailure Then
                LastErrorCode = ErrorCode.NameResolutionFailure
            ElseIf ex.Status = System.Net.WebExceptionStatus.SendFailure Then
                LastErrorCode = ErrorCode.SendFailure
            Else
                LastErrorCode = ErrorCode.HttpUnkownError
            End If
        Catch ex As Exception
            ' Any non-WebException failure returns Nothing rather than "", so callers can tell it
            ' apart.
            LastErrorCode = ErrorCode.UnKownError
            strResponse = Nothing
        Finally
            'close connection
            If (Not request Is Nothing) Then
                ' Runs on every path, releasing the connection whether the call succeeded or
                ' threw.
                request.Abort()
            End If
            If (Not response Is Nothing) Then
                response.Close()
            End If

        End Try

        Return strResponse

    End Function

    ''' <summary>
    ''' Posts a fixed "SSL" body so the TLS handshake happens, then returns the server certificate
    ''' the ServicePoint recorded. On any exception it returns Nothing with LastErrorCode set.
    ''' SendFailure lands in HttpUnkownError here.
    ''' </summary>
    Public Function GetCertificate() As X509Certificate
        Dim request As System.Net.HttpWebRequest = Nothing
        Dim response As System.Net.HttpWebResponse = Nothing
        Dim postMessage As String = "SSL"
        Dim sBuf As Byte() = System.Text.Encoding.UTF8.GetBytes(postMessage)
        LastErrorCode = ErrorCode.NoError
        Dim strResponse As String = ""

        Try
            Dim SoapAction As String = SoapActionHeader & m_OpenAPIPath & "#" & SoapActionMethod
            request = WebRequest.Create(m_URL)
            'accept any certificate on this request only, to read the device's certificate
            request.ServerCertificateValidationCallback = Function(sender, certificate, chain, sslPolicyErrors) True
            request.ClientCertificates.AddRange(CAcceptConfirmPolicy.CertCol)
            If (UseProxy) Then
                Dim proxy As WebProxy = New WebProxy(ProxyIP, ProxyPort)
                request.Proxy = proxy
                request.ServicePoint.Expect100Continue = False
            Else
                request.Proxy = GlobalProxySelection.GetEmptyWebProxy
            End If

            With request
                .Headers.Add("cache-control", "no-store")
                .ReadWriteTimeout = myTimeOut
                .Timeout = myTimeOut
                .KeepAlive = False
                .ProtocolVersion = HttpVersion.Version11
                .Headers.Add("SOAPACTION", Chr(34) & SoapAction & Chr(34))
                .ContentType = "text/xml; charset=" & Chr(34) & "utf-8" & Chr(34)
                .Method = "POST"
                .ContentLength = sBuf.Length
            End With

            Dim requestStream As Stream = request.GetRequestStream
            requestStream.Write(sBuf, 0, sBuf.Length)
            requestStream.Flush()
            requestStream.Close()

            ' GetResponse is never called; writing the request stream has already completed the
            ' handshake. Finally still runs and aborts the request after the certificate reference
            ' is taken.
            Return request.ServicePoint.Certificate

        Catch ex As System.Net.WebException
            response = CType(ex.Response, System.Net.HttpWebResponse)
            If Not response Is Nothing Then
                strResponse = readResponse(response)

                Select Case response.StatusCode
                    Case HttpStatusCode.BadRequest             '400
                        LastErrorCode = ErrorCode.HttpBadRequest

                    Case HttpStatusCode.InternalServerError    '500
                        LastErrorCode = ErrorCode.HttpInternalServerError

                    Case HttpStatusCode.RequestTimeout
                        LastErrorCode = ErrorCode.HttpTimeOutError

                    Case Else
                        LastErrorCode = ErrorCode.HttpUnkownError
                End Select
            ElseIf ex.Status = System.Net.WebExceptionStatus.TrustFailure Then
                LastErrorCode = ErrorCode.HttpTrustFailure
            ElseIf ex.Status = System.Net.WebExceptionStatus.Timeout Then
                LastErrorCode = ErrorCode.HttpTimeOutError
            ElseIf ex.Status = System.Net.WebExceptionStatus.ConnectFailure Then
                LastErrorCode = ErrorCode.ConnectFailure
            ElseIf ex.Status = System.Net.WebExceptionStatus.NameResolutionFailure Then
                LastErrorCode = ErrorCode.NameResolutionFailure
            Else
                LastErrorCode = ErrorCode.HttpUnkownError
            End If
        Catch ex As Exception
            LastErrorCode = ErrorCode.UnKownError
            strResponse = Nothing
        Finally
            If Not request Is Nothing Then
                'close connection
                request.Abort()
            End If
            If Not response Is Nothing Then
                response.Close()
            End If
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Encodes the text as UTF-8 and delegates to the byte overload, so results and error codes are
    ''' the same.
    ''' </summary>
    Public Function getWebResponse(ByVal postMessage As String) As String

        Dim bysMessage As Byte() = System.Text.Encoding.UTF8.GetBytes(postMessage)
        getWebResponse = getWebResponse(bysMessage)

    End Function

    ''' <summary>
    ''' Sends one hand-built request over a raw socket and reads until the peer closes. It then
    ''' takes the second space-separated token of the first line as the status; for example,
    ''' "HTTP/1.1 200 OK" gives "200". It skips header lines up to the first empty one and returns
    ''' the rest as the body.
    ''' </summary>
    Public Function getWebResponseBySocket(ByVal postMessage As String) As String

        LastErrorCode = ErrorCode.NoError

        Dim outBuf As Byte() = getSendData(postMessage)

        Dim reviceString As String
        If UseProxy Then
            reviceString = SocketController.socketSendRecieve(ProxyIP, ProxyPort, outBuf)
        Else
            reviceString = SocketController.socketSendRecieve(IPAddress, PortNumber, outBuf)
        End If

        ' Nothing means no resolved address accepted a connection.
        If (reviceString Is Nothing) Then
            LastErrorCode = ErrorCode.SocketCommunicationError
            Return Nothing
        Else
            Dim insReader As StringReader = New StringReader(reviceString)
            Dim strMessage As String = insReader.ReadLine
            If (strMessage <> "") Then
                Dim splitLine() As String = Split(strMessage, " ")
                ResponseStatus = splitLine(1)
            End If

            ' In VB a Nothing string equals "", so the loop also stops if the text ends before a
            ' blank line, and ReadToEnd then returns "".
            Do
                strMessage = insReader.ReadLine
            Loop Until strMessage = ""
            Dim strBody As String = insReader.ReadToEnd()

            getWebResponseBySocket = strBody
        End If
    End Function

    ''' <summary>
    ''' Sends the headers and the body as two separate writes; SocketController pauses 200 ms
    ''' between them. Parsing of the reply matches getWebResponseBySocket.
    ''' </summary>
    Public Function getWebResponseBySocketDebug(ByVal postMessage As String) As String

        LastErrorCode = ErrorCode.NoError

        Dim inBuf As Byte() = UTF8.GetBytes(postMessage)
        Dim outBuf As Byte() = makeHeader(inBuf.Length)

        Dim reviceString As String
        Try
            If Not UseProxy Then
                reviceString = SocketController.socketSendRecieve(IPAddress, PortNumber, outBuf, inBuf)
            Else
                reviceString = SocketController.socketSendRecieve(ProxyIP, ProxyPort, outBuf, inBuf)
            End If
        Catch ex As System.Net.Sockets.SocketException
            ' reviceString stays Nothing after this, so the check below returns Nothing with the
            ' same code.
            LastErrorCode = ErrorCode.SocketCommunicationError
        End Try

        If (reviceString Is Nothing) Then
            LastErrorCode = ErrorCode.SocketCommunicationError
            Return Nothing
        Else
            Dim insReader As StringReader = New StringReader(reviceString)
            Dim strMessage As String = insReader.ReadLine
            If (strMessage <> "") Then

                Dim splitLine() As String = Split(strMessage, " ")
                ResponseStatus = splitLine(1)
            End If

            'Header
            Do
                strMessage = insReader.ReadLine
            Loop Until strMessage = ""
            Dim strBody As String = insReader.ReadToEnd()

            getWebResponseBySocketDebug = strBody
        End If

    End Function

End Class
End Namespace
