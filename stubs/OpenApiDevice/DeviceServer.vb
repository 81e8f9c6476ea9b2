' Stand-in (stubs/): the network side of the stand-in OpenAPI device. It listens on 127.0.0.1 at a
' port of the command line, answers GET /OpenAPI/DeviceDescription/ with the device description and
' every POST with a SOAP 1.1 reply to the request in its body (see DeviceState), and sends the
' device's DevRpt reports to the PC's listener. A file travels beside the envelope as SOAP with
' Attachments: multipart/related, the envelope first, then the file's bytes.

Imports System.Net.Sockets
Imports System.Threading

Public Class DeviceServer

    Private Const NS_SOAP_ENV As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const BOUNDARY As String = "OpenApiDeviceBoundary"

    Private ReadOnly m_State As DeviceState
    Private m_Listener As HttpListener
    Private m_Port As Integer

    Public Sub New(ByVal dataFile As String)
        m_State = New DeviceState(dataFile)
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return m_Port
        End Get
    End Property

    ''' <summary>
    ''' Starts listening on 127.0.0.1:port; port 0 takes a free one (see Port).
    ''' </summary>
    Public Sub Start(ByVal port As Integer)
        If port = 0 Then
            Dim probe As New TcpListener(IPAddress.Loopback, 0)
            probe.Start()
            port = CType(probe.LocalEndpoint, IPEndPoint).Port
            probe.Stop()
        End If
        m_Listener = New HttpListener
        m_Listener.Prefixes.Add(String.Format("http://127.0.0.1:{0}/", port))
        m_Listener.Start()
        m_Port = port
        Dim loopThread As New Thread(AddressOf AcceptLoop)
        loopThread.IsBackground = True
        loopThread.Start()
    End Sub

    Public Sub [Stop]()
        m_Listener.Close()
    End Sub

    Private Sub AcceptLoop()
        Do
            Dim context As HttpListenerContext
            Try
                context = m_Listener.GetContext()
            Catch ex As Exception
                Return
            End Try
            ThreadPool.QueueUserWorkItem(Sub(state) Answer(context))
        Loop
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim reports As DeviceReply = Nothing
        Dim ns As String = Nothing
        Try
            Dim request As HttpListenerRequest = context.Request
            If request.HttpMethod = "GET" AndAlso request.Url.AbsolutePath.TrimEnd("/"c).Equals("/OpenAPI/DeviceDescription", StringComparison.OrdinalIgnoreCase) Then
                Write(context.Response, 200, "text/xml; charset=""utf-8""", Encoding.UTF8.GetBytes(m_State.GetDescription(m_Port).OuterXml))
                Return
            End If
            If request.HttpMethod <> "POST" Then
                Write(context.Response, 404, "text/plain", Encoding.UTF8.GetBytes("Not found"))
                Return
            End If

            Dim data As Byte()
            Using ms As New MemoryStream
                request.InputStream.CopyTo(ms)
                data = ms.ToArray()
            End Using
            Dim envelopeBytes As Byte() = data
            Dim attachment As Byte() = Nothing
            Dim requestBoundary As String = GetBoundary(request.ContentType)
            If requestBoundary IsNot Nothing Then
                Dim parts As List(Of Byte()) = SplitMultipart(data, requestBoundary)
                envelopeBytes = parts(0)
                If parts.Count > 1 Then attachment = parts(1)
            End If

            Dim envelope As New XmlDocument
            envelope.XmlResolver = Nothing
            envelope.Load(New MemoryStream(envelopeBytes))
            Dim nsmgr As New XmlNamespaceManager(envelope.NameTable)
            nsmgr.AddNamespace("env", NS_SOAP_ENV)
            Dim message As XmlElement = CType(envelope.SelectSingleNode("/env:Envelope/env:Body/*", nsmgr), XmlElement)
            ns = message.NamespaceURI

            Dim reply As DeviceReply = m_State.Handle(message, attachment)
            Console.WriteLine("{0} {1}", message.LocalName, If(reply.ErrorDetails, "ack"))
            Dim replyXml As String = MakeReply(message.LocalName, ns, reply)
            If reply.Attachment Is Nothing Then
                Write(context.Response, If(reply.ErrorDetails Is Nothing, 200, 500), "text/xml; charset=""utf-8""", Encoding.UTF8.GetBytes(replyXml))
            Else
                Write(context.Response, 200, String.Format("multipart/related; type=""text/xml""; boundary=""{0}""", BOUNDARY), _
                      MakeMultipart(replyXml, reply.Attachment))
            End If
            If reply.Reports.Count > 0 Then reports = reply
        Catch ex As Exception
            Console.WriteLine("bad request: {0}", ex.Message)
            Try
                Write(context.Response, 400, "text/plain", Encoding.UTF8.GetBytes(ex.Message))
            Catch ex2 As Exception
            End Try
        End Try

        If reports IsNot Nothing Then
            SendReports(reports, ns)
        End If
    End Sub

    ''' <summary>
    ''' The reply envelope: AppRes&lt;name&gt; in the request's namespace with unqualified content, or
    ''' a SOAP fault whose detail holds m:Result (ResultInfo, FaultRequest, ErrorDetails, ErrorDescription).
    ''' </summary>
    Private Shared Function MakeReply(ByVal requestName As String, ByVal ns As String, ByVal reply As DeviceReply) As String
        Dim doc As New XmlDocument
        Dim body As XmlElement = NewEnvelope(doc)
        If reply.ErrorDetails Is Nothing Then
            Dim res As XmlElement = doc.CreateElement("m", "AppRes" & requestName.Substring("AppReq".Length), ns)
            body.AppendChild(res)
            For Each node As XmlNode In reply.Content
                res.AppendChild(doc.ImportNode(node, True))
            Next
        Else
            Dim fault As XmlElement = doc.CreateElement("SOAP-ENV", "Fault", NS_SOAP_ENV)
            body.AppendChild(fault)
            AddText(fault, "faultcode", "SOAP-ENV:Client")
            AddText(fault, "faultstring", reply.ErrorDescription)
            Dim detail As XmlElement = doc.CreateElement("detail")
            fault.AppendChild(detail)
            Dim result As XmlElement = doc.CreateElement("m", "Result", ns)
            detail.AppendChild(result)
            AddText(result, "ResultInfo", "NG")
            AddText(result, "FaultRequest", requestName)
            AddText(result, "ErrorDetails", reply.ErrorDetails)
            AddText(result, "ErrorDescription", reply.ErrorDescription)
        End If
        Return doc.OuterXml
    End Function

    ''' <summary>
    ''' POSTs each report to the PC, in order, as the device would.
    ''' </summary>
    Private Shared Sub SendReports(ByVal reply As DeviceReply, ByVal ns As String)
        Dim host As String = If(reply.ReportAddress.Contains(":"), "[" & reply.ReportAddress & "]", reply.ReportAddress)
        For Each report As XmlElement In reply.Reports
            Try
                Dim doc As New XmlDocument
                Dim body As XmlElement = NewEnvelope(doc)
                Dim message As XmlElement = doc.CreateElement("m", report.LocalName, ns)
                body.AppendChild(message)
                For Each child As XmlNode In report.ChildNodes
                    message.AppendChild(doc.ImportNode(child, True))
                Next
                Dim data As Byte() = Encoding.UTF8.GetBytes(doc.OuterXml)
                Dim req As HttpWebRequest = CType(WebRequest.Create(String.Format("http://{0}:{1}/", host, reply.ReportPort)), HttpWebRequest)
                req.Method = "POST"
                req.ContentType = "text/xml; charset=""utf-8"""
                req.Headers.Add("SOAPAction", """" & ns & "#" & report.LocalName & """")
                req.ServicePoint.Expect100Continue = False
                req.ContentLength = data.Length
                Using stream As Stream = req.GetRequestStream()
                    stream.Write(data, 0, data.Length)
                End Using
                req.GetResponse().Close()
                Console.WriteLine("{0} sent to {1}:{2}", report.LocalName, host, reply.ReportPort)
            Catch ex As Exception
                Console.WriteLine("{0} not delivered: {1}", report.LocalName, ex.Message)
            End Try
        Next
    End Sub

    Private Shared Function NewEnvelope(ByVal doc As XmlDocument) As XmlElement
        doc.AppendChild(doc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
        Dim env As XmlElement = doc.CreateElement("SOAP-ENV", "Envelope", NS_SOAP_ENV)
        doc.AppendChild(env)
        Dim body As XmlElement = doc.CreateElement("SOAP-ENV", "Body", NS_SOAP_ENV)
        env.AppendChild(body)
        Return body
    End Function

    Private Shared Sub AddText(ByVal parent As XmlElement, ByVal name As String, ByVal text As String)
        Dim element As XmlElement = parent.OwnerDocument.CreateElement(name)
        element.InnerText = If(text, "")
        parent.AppendChild(element)
    End Sub

    Private Shared Sub Write(ByVal response As HttpListenerResponse, ByVal status As Integer, ByVal contentType As String, ByVal data As Byte())
        ' As the device does, the connection closes after each reply: OpenAPI 1.0's socket transport
        ' (part 177) reads the reply until then.
        response.KeepAlive = False
        response.StatusCode = status
        response.ContentType = contentType
        response.ContentLength64 = data.Length
        response.OutputStream.Write(data, 0, data.Length)
        response.Close()
    End Sub

    Private Shared Function MakeMultipart(ByVal envelope As String, ByVal attachment As Byte()) As Byte()
        Using ms As New MemoryStream
            Dim head As Byte() = Encoding.UTF8.GetBytes( _
                "--" & BOUNDARY & vbCrLf & "Content-Type: text/xml; charset=utf-8" & vbCrLf & vbCrLf & envelope & vbCrLf & _
                "--" & BOUNDARY & vbCrLf & "Content-Type: application/octet-stream" & vbCrLf & _
                "Content-Transfer-Encoding: binary" & vbCrLf & vbCrLf)
            Dim tail As Byte() = Encoding.UTF8.GetBytes(vbCrLf & "--" & BOUNDARY & "--" & vbCrLf)
            ms.Write(head, 0, head.Length)
            ms.Write(attachment, 0, attachment.Length)
            ms.Write(tail, 0, tail.Length)
            Return ms.ToArray()
        End Using
    End Function

    Private Shared Function GetBoundary(ByVal contentType As String) As String
        If contentType Is Nothing OrElse Not contentType.StartsWith("multipart/", StringComparison.OrdinalIgnoreCase) Then Return Nothing
        Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(contentType, "boundary=""?([^"";]+)""?", Text.RegularExpressions.RegexOptions.IgnoreCase)
        Return If(m.Success, m.Groups(1).Value, Nothing)
    End Function

    ''' <summary>
    ''' Each part's content, without its headers, in order.
    ''' </summary>
    Private Shared Function SplitMultipart(ByVal data As Byte(), ByVal boundary As String) As List(Of Byte())
        Dim parts As New List(Of Byte())
        Dim delimiter As Byte() = Encoding.ASCII.GetBytes(vbCrLf & "--" & boundary)
        ' The first delimiter may open the body without a line break before it.
        Dim text As Byte() = New Byte() {13, 10}.Concat(data).ToArray()
        Dim pos As Integer = Find(text, delimiter, 0)
        While pos >= 0
            Dim headersStart As Integer = Find(text, New Byte() {13, 10}, pos + delimiter.Length) + 2
            Dim nextPos As Integer = Find(text, delimiter, headersStart)
            If headersStart < 2 OrElse nextPos < 0 Then Exit While
            Dim contentStart As Integer = Find(text, New Byte() {13, 10, 13, 10}, headersStart - 2) + 4
            parts.Add(text.Skip(contentStart).Take(nextPos - contentStart).ToArray())
            pos = nextPos
        End While
        Return parts
    End Function

    Private Shared Function Find(ByVal data As Byte(), ByVal pattern As Byte(), ByVal start As Integer) As Integer
        For i As Integer = Math.Max(start, 0) To data.Length - pattern.Length
            Dim j As Integer = 0
            While j < pattern.Length AndAlso data(i + j) = pattern(j)
                j += 1
            End While
            If j = pattern.Length Then Return i
        Next
        Return -1
    End Function

End Class
