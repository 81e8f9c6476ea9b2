Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates

Namespace BaseLayer.AppRequest

    ''' <summary>
    ''' Sends one OpenAPI request to a device and returns its reply.
    ''' <para>The caller gives the message body, such as "&lt;AppReqLogin&gt;&lt;OperatorInfo&gt;…"; it goes
    ''' into a SOAP 1.1 envelope, its top element in the message namespace
    ''' http://www.dradevio.com/service/OpenAPI-&lt;maj&gt;-&lt;min&gt; and its children unqualified, with the
    ''' header AppReqHeader (UserName, Password, Version), and is POSTed to
    ''' http(s)://&lt;host&gt;:&lt;port&gt;/OpenAPI-&lt;maj&gt;-&lt;min&gt;. The reply is the whole envelope as text, a
    ''' SOAP fault included (HTTP 500), so that the caller's XPath finds either.</para>
    ''' <para>Attachments travel as SOAP with Attachments: a multipart/related message whose first
    ''' part is the envelope and whose second part is the file's bytes (application/octet-stream,
    ''' binary). The device uses the same form for a file it sends back.</para>
    ''' </summary>
    Public Class AppRequest

        ''' <summary>
        ''' Who started an exchange: here always the application.
        ''' </summary>
        Public Enum OpenApiCommunicationType
            requestFromapp
        End Enum

        Private Const NS_SOAP_ENV As String = "http://schemas.xmlsoap.org/soap/envelope/"
        Private Const NS_MESSAGE As String = "http://www.dradevio.com/service/OpenAPI-{0}-{1}"
        Private Const NS_HEADER As String = "http://www.dradevio.com/Header/OpenAPI-{0}-{1}"
        Private Const ATTACH_BOUNDARY As String = "OpenApiAttachmentBoundary"

        Private ReadOnly m_Host As String
        Private ReadOnly m_Port As Integer
        Private ReadOnly m_UseSSL As Boolean
        Private ReadOnly m_UserName As String
        Private ReadOnly m_Password As String
        Private ReadOnly m_Major As Short
        Private ReadOnly m_Minor As Short
        Private m_Certificate As X509Certificate

        ''' <summary>
        ''' Request timeout in milliseconds.
        ''' </summary>
        Public Property Timeout As Integer = 300000

        Public Property KeepAlive As Boolean = True

        ''' <summary>
        ''' When set, every request and reply is written to it.
        ''' </summary>
        Public Property Log As Common.Logging.LoggingToFile

        ''' <summary>
        ''' host is the device's address: a name, an IPv4 or IPv6 address, or "name:port", whose
        ''' port then stands for port. The version is copied: a later change to it does not reach
        ''' this request.
        ''' </summary>
        Public Sub New(ByVal host As String, ByVal port As Integer, ByVal ssl As Boolean, _
                       ByVal userName As String, ByVal password As String, ByVal version As DataModels.ExVersion)
            m_Host = host
            m_Port = port
            m_UseSSL = ssl
            m_UserName = userName
            m_Password = password
            m_Major = version.Major
            m_Minor = version.Minor
        End Sub

        Public ReadOnly Property UseSSL As Boolean
            Get
                Return m_UseSSL
            End Get
        End Property

        ''' <summary>
        ''' The device's certificate, once a request over SSL has been answered; Nothing before.
        ''' </summary>
        Public ReadOnly Property Certificate As X509Certificate
            Get
                Return m_Certificate
            End Get
        End Property

        ''' <summary>
        ''' The major version of the messages this request sends.
        ''' </summary>
        Public ReadOnly Property MsgVersion As Integer
            Get
                Return m_Major
            End Get
        End Property

        ''' <summary>
        ''' Sends body as message msgName. executeTimeout, when above 0, replaces Timeout for this
        ''' request (milliseconds); startTimeout is taken and not used. A failed connection or a
        ''' timeout throws.
        ''' </summary>
        Public Function Request(ByVal msgName As String, ByVal executeTimeout As Integer, ByVal startTimeout As Integer, _
                                ByVal body As String) As String
            Return Send(msgName, executeTimeout, body, Nothing)
        End Function

        ''' <summary>
        ''' As Request, with a file: an AppReqGet* message saves the file the device sends back to
        ''' attachPath (a reply without one leaves it as it is); any other message sends the file at
        ''' attachPath with the request, when it exists. attach is taken and not used.
        ''' </summary>
        Public Function Request(ByVal msgName As String, ByVal executeTimeout As Integer, ByVal startTimeout As Integer, _
                                ByVal body As String, ByVal attachPath As String, ByVal attach As Boolean) As String
            Return Send(msgName, executeTimeout, body, attachPath)
        End Function

        Private Function Send(ByVal msgName As String, ByVal executeTimeout As Integer, ByVal body As String, _
                              ByVal attachPath As String) As String
            Dim envelope As String = MakeEnvelope(body)
            Dim isDownload As Boolean = msgName.StartsWith("AppReqGet", StringComparison.Ordinal)
            Dim upload As Byte() = Nothing
            If attachPath IsNot Nothing AndAlso Not isDownload AndAlso File.Exists(attachPath) Then
                upload = File.ReadAllBytes(attachPath)
            End If
            WriteLog(msgName & " request", envelope)

            Dim req As HttpWebRequest = CType(WebRequest.Create(MakeUrl()), HttpWebRequest)
            req.Method = "POST"
            req.KeepAlive = KeepAlive
            req.Timeout = If(executeTimeout > 0, executeTimeout, Timeout)
            req.ReadWriteTimeout = req.Timeout
            req.ServicePoint.Expect100Continue = False
            req.Headers.Add("SOAPAction", """" & String.Format(NS_MESSAGE, m_Major, m_Minor) & "#" & msgName & """")
            If m_UseSSL Then
                req.ServerCertificateValidationCallback = AddressOf KeepCertificate
            End If

            Dim data As Byte()
            If upload Is Nothing Then
                req.ContentType = "text/xml; charset=""utf-8"""
                data = Encoding.UTF8.GetBytes(envelope)
            Else
                req.ContentType = String.Format("multipart/related; type=""text/xml""; boundary=""{0}""", ATTACH_BOUNDARY)
                data = MakeMultipart(envelope, upload)
            End If
            req.ContentLength = data.Length
            Using reqStream As Stream = req.GetRequestStream()
                reqStream.Write(data, 0, data.Length)
            End Using

            Dim res As HttpWebResponse
            Try
                res = CType(req.GetResponse(), HttpWebResponse)
            Catch ex As WebException When ex.Response IsNot Nothing
                ' A SOAP fault comes with status 500; its envelope is the reply.
                res = CType(ex.Response, HttpWebResponse)
            End Try

            Dim reply As String
            Using res
                Dim received As Byte() = ReadAll(res.GetResponseStream())
                Dim boundary As String = GetBoundary(res.ContentType)
                If boundary Is Nothing Then
                    reply = Encoding.UTF8.GetString(received)
                Else
                    Dim parts As List(Of Byte()) = SplitMultipart(received, boundary)
                    If parts.Count = 0 Then
                        Throw New WebException("The device's reply holds no SOAP part.")
                    End If
                    reply = Encoding.UTF8.GetString(parts(0))
                    If isDownload AndAlso attachPath IsNot Nothing AndAlso parts.Count > 1 Then
                        File.WriteAllBytes(attachPath, parts(1))
                    End If
                End If
            End Using
            WriteLog(msgName & " reply", reply)
            Return reply
        End Function

        Private Function MakeUrl() As String
            Dim host As String = m_Host
            Dim port As Integer = m_Port
            Dim colon As Integer = host.LastIndexOf(":"c)
            If host.StartsWith("[") Then
                ' [v6]:port or [v6]
                Dim close As Integer = host.IndexOf("]"c)
                If colon > close Then
                    port = Integer.Parse(host.Substring(colon + 1))
                    host = host.Substring(0, colon)
                End If
            ElseIf colon >= 0 AndAlso colon = host.IndexOf(":"c) Then
                ' name:port
                port = Integer.Parse(host.Substring(colon + 1))
                host = host.Substring(0, colon)
            ElseIf colon >= 0 Then
                ' a bare IPv6 address
                host = "[" & host & "]"
            End If
            Return String.Format("{0}://{1}:{2}/OpenAPI-{3}-{4}", If(m_UseSSL, "https", "http"), host, port, m_Major, m_Minor)
        End Function

        Private Function MakeEnvelope(ByVal body As String) As String
            Dim source As New XmlDocument
            source.XmlResolver = Nothing
            source.LoadXml(body)

            Dim doc As New XmlDocument
            Dim env As XmlElement = doc.CreateElement("SOAP-ENV", "Envelope", NS_SOAP_ENV)
            doc.AppendChild(env)

            Dim header As XmlElement = doc.CreateElement("SOAP-ENV", "Header", NS_SOAP_ENV)
            env.AppendChild(header)
            Dim reqHeader As XmlElement = doc.CreateElement("h", "AppReqHeader", String.Format(NS_HEADER, m_Major, m_Minor))
            header.AppendChild(reqHeader)
            AddText(reqHeader, "UserName", m_UserName)
            AddText(reqHeader, "Password", m_Password)
            Dim version As XmlElement = doc.CreateElement("Version")
            reqHeader.AppendChild(version)
            AddText(version, "Major", m_Major.ToString())
            AddText(version, "Minor", m_Minor.ToString())

            Dim soapBody As XmlElement = doc.CreateElement("SOAP-ENV", "Body", NS_SOAP_ENV)
            env.AppendChild(soapBody)
            Dim message As XmlElement = doc.CreateElement("m", source.DocumentElement.LocalName, String.Format(NS_MESSAGE, m_Major, m_Minor))
            soapBody.AppendChild(message)
            For Each attr As XmlAttribute In source.DocumentElement.Attributes
                If attr.Prefix <> "xmlns" AndAlso attr.Name <> "xmlns" Then
                    message.Attributes.Append(CType(doc.ImportNode(attr, True), XmlAttribute))
                End If
            Next
            For Each child As XmlNode In source.DocumentElement.ChildNodes
                message.AppendChild(doc.ImportNode(child, True))
            Next
            Return doc.OuterXml
        End Function

        Private Shared Sub AddText(ByVal parent As XmlElement, ByVal name As String, ByVal value As String)
            Dim element As XmlElement = parent.OwnerDocument.CreateElement(name)
            element.InnerText = If(value, "")
            parent.AppendChild(element)
        End Sub

        Private Shared Function MakeMultipart(ByVal envelope As String, ByVal attachment As Byte()) As Byte()
            Using ms As New MemoryStream
                Dim head As String = String.Format("--{0}" & vbCrLf & "Content-Type: text/xml; charset=utf-8" & vbCrLf & _
                                                   "Content-ID: <envelope>" & vbCrLf & vbCrLf & "{1}" & vbCrLf & _
                                                   "--{0}" & vbCrLf & "Content-Type: application/octet-stream" & vbCrLf & _
                                                   "Content-Transfer-Encoding: binary" & vbCrLf & _
                                                   "Content-ID: <attachment>" & vbCrLf & vbCrLf, ATTACH_BOUNDARY, envelope)
                Dim tail As String = vbCrLf & "--" & ATTACH_BOUNDARY & "--" & vbCrLf
                Dim bytes As Byte() = Encoding.UTF8.GetBytes(head)
                ms.Write(bytes, 0, bytes.Length)
                ms.Write(attachment, 0, attachment.Length)
                bytes = Encoding.UTF8.GetBytes(tail)
                ms.Write(bytes, 0, bytes.Length)
                Return ms.ToArray()
            End Using
        End Function

        ''' <summary>
        ''' The boundary of a multipart content type, or Nothing for any other type.
        ''' </summary>
        Private Shared Function GetBoundary(ByVal contentType As String) As String
            If contentType Is Nothing OrElse Not contentType.TrimStart().StartsWith("multipart/", StringComparison.OrdinalIgnoreCase) Then
                Return Nothing
            End If
            For Each param As String In contentType.Split(";"c)
                Dim pair As String() = param.Trim().Split(New Char() {"="c}, 2)
                If pair.Length = 2 AndAlso pair(0).Trim().Equals("boundary", StringComparison.OrdinalIgnoreCase) Then
                    Return pair(1).Trim().Trim(""""c)
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' The contents of each part of a multipart body, in order, without their headers.
        ''' </summary>
        Private Shared Function SplitMultipart(ByVal data As Byte(), ByVal boundary As String) As List(Of Byte())
            Dim parts As New List(Of Byte())
            Dim delimiter As Byte() = Encoding.ASCII.GetBytes("--" & boundary)
            Dim crlf As Byte() = {13, 10}
            Dim blankLine As Byte() = {13, 10, 13, 10}
            Dim pos As Integer = IndexOf(data, delimiter, 0)
            While pos >= 0
                Dim lineEnd As Integer = IndexOf(data, crlf, pos + delimiter.Length)
                If lineEnd < 0 Then Exit While
                Dim nextPos As Integer = IndexOf(data, delimiter, lineEnd)
                If nextPos < 0 Then Exit While
                Dim headerEnd As Integer = IndexOf(data, blankLine, lineEnd)
                If headerEnd < 0 OrElse headerEnd > nextPos Then Exit While
                Dim contentStart As Integer = headerEnd + blankLine.Length
                Dim contentEnd As Integer = nextPos - crlf.Length
                Dim content(Math.Max(contentEnd - contentStart, 0) - 1) As Byte
                Array.Copy(data, contentStart, content, 0, content.Length)
                parts.Add(content)
                pos = nextPos
            End While
            Return parts
        End Function

        Private Shared Function IndexOf(ByVal data As Byte(), ByVal pattern As Byte(), ByVal start As Integer) As Integer
            For i As Integer = start To data.Length - pattern.Length
                Dim j As Integer = 0
                While j < pattern.Length AndAlso data(i + j) = pattern(j)
                    j += 1
                End While
                If j = pattern.Length Then Return i
            Next
            Return -1
        End Function

        Private Shared Function ReadAll(ByVal stream As Stream) As Byte()
            Using ms As New MemoryStream
                stream.CopyTo(ms)
                Return ms.ToArray()
            End Using
        End Function

        Private Function KeepCertificate(ByVal sender As Object, ByVal cert As X509Certificate, _
                                         ByVal chain As X509Chain, ByVal errors As SslPolicyErrors) As Boolean
            ' The callers show the certificate to the user and ask (FSSLWarning), so it is kept
            ' here and accepted.
            m_Certificate = cert
            Return True
        End Function

        Private Sub WriteLog(ByVal tag As String, ByVal text As String)
            If Log IsNot Nothing Then
                Log.Write(tag, text)
            End If
        End Sub

    End Class

End Namespace
