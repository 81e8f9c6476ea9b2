Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Threading

Namespace BaseLayer.DevRequest

    ''' <summary>
    ''' Handles one report that a device sent to the PC.
    ''' </summary>
    Public Delegate Sub DevRptHandler(ByVal sender As Object, ByVal e As DevReqCallbackArg)

    ''' <summary>
    ''' One report: its message name (such as DevRptSetPackageDataResult), its message element and
    ''' the device it came from, as its handler was registered.
    ''' </summary>
    Public Class DevReqCallbackArg
        Inherits EventArgs

        Public Property DeviceInfo As DataModels.DeviceNetDescription
        Public Property OpenAPIMsgName As String
        Public Property OpenAPIMessage As XmlNode
    End Class

    Public Class DevReqManagerFactory

        Private Shared ReadOnly s_Lock As New Object
        Private Shared s_Instance As DevReqManager

        ''' <summary>
        ''' The manager of this process: one listener per port serves every sequence.
        ''' </summary>
        Public Shared Function CreateInstance() As DevReqManager
            SyncLock s_Lock
                If s_Instance Is Nothing Then
                    s_Instance = New DevReqManager
                End If
                Return s_Instance
            End SyncLock
        End Function

    End Class

    ''' <summary>
    ''' The PC's listener for device reports. A device POSTs a SOAP envelope whose body holds one
    ''' DevRpt* message; the handler registered for that message name, the sender's address and the
    ''' port is called (a device address "address:port", as a host address may be, matches by its
    ''' address), and the device gets HTTP 200 with an empty envelope (404 when no handler
    ''' waits for it). Over SSL the listener presents CertificateFile (PKCS#12 without password).
    ''' </summary>
    Public Class DevReqManager

        Private ReadOnly m_Lock As New Object
        Private ReadOnly m_Listeners As New Dictionary(Of Integer, TcpListener)
        Private ReadOnly m_Handlers As New Dictionary(Of String, KeyValuePair(Of DevRptHandler, DataModels.DeviceNetDescription))
        Private m_CallBackTimeout As Integer = 600000

        Public Property IsSSL As Boolean

        Public Property CertificateFile As String

        Friend Sub New()
        End Sub

        ''' <summary>
        ''' How long a device may take to send its report once connected (milliseconds).
        ''' </summary>
        Public Sub SetCallBackTimeout(ByVal timeout As Integer)
            m_CallBackTimeout = timeout
        End Sub

        ''' <summary>
        ''' Calls handler for every msgName report from dev.IPAddress on port, and listens on port
        ''' when nothing does yet.
        ''' </summary>
        Public Sub AddDevReqCallback(ByVal msgName As String, ByVal handler As DevRptHandler, _
                                     ByVal dev As DataModels.DeviceNetDescription, ByVal port As Integer)
            SyncLock m_Lock
                If Not m_Listeners.ContainsKey(port) Then
                    Dim listener As New TcpListener(Net.IPAddress.Any, port)
                    listener.Start()
                    m_Listeners(port) = listener
                    Dim ssl As Boolean = IsSSL
                    Dim certificate As X509Certificate2 = If(ssl, New X509Certificate2(CertificateFile), Nothing)
                    Dim thread As New Thread(Sub() AcceptLoop(listener, port, certificate))
                    thread.IsBackground = True
                    thread.Start()
                End If
                m_Handlers(HandlerKey(msgName, dev.IPAddress, port)) = New KeyValuePair(Of DevRptHandler, DataModels.DeviceNetDescription)(handler, dev)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Removes the handler; the port's listener stops with its last handler.
        ''' </summary>
        Public Sub DelDevReqCallback(ByVal msgName As String, ByVal dev As DataModels.DeviceNetDescription, ByVal port As Integer)
            SyncLock m_Lock
                m_Handlers.Remove(HandlerKey(msgName, dev.IPAddress, port))
                Dim suffix As String = "|" & port.ToString()
                For Each key As String In m_Handlers.Keys
                    If key.EndsWith(suffix) Then Return
                Next
                Dim listener As TcpListener = Nothing
                If m_Listeners.TryGetValue(port, listener) Then
                    m_Listeners.Remove(port)
                    listener.Stop()
                End If
            End SyncLock
        End Sub

        Private Shared Function HandlerKey(ByVal msgName As String, ByVal address As String, ByVal port As Integer) As String
            Dim colon As Integer = address.LastIndexOf(":"c)
            If address.StartsWith("[") Then
                address = address.Substring(1, address.IndexOf("]"c) - 1)
            ElseIf colon >= 0 AndAlso colon = address.IndexOf(":"c) Then
                address = address.Substring(0, colon)
            End If
            Return msgName & "|" & address & "|" & port.ToString()
        End Function

        Private Sub AcceptLoop(ByVal listener As TcpListener, ByVal port As Integer, ByVal certificate As X509Certificate2)
            Do
                Dim client As TcpClient
                Try
                    client = listener.AcceptTcpClient()
                Catch ex As Exception
                    ' Stopped by DelDevReqCallback.
                    Return
                End Try
                Dim worker As New Thread(Sub() Serve(client, port, certificate))
                worker.IsBackground = True
                worker.Start()
            Loop
        End Sub

        Private Sub Serve(ByVal client As TcpClient, ByVal port As Integer, ByVal certificate As X509Certificate2)
            Using client
                Try
                    client.ReceiveTimeout = m_CallBackTimeout
                    Dim stream As Stream = client.GetStream()
                    If certificate IsNot Nothing Then
                        Dim sslStream As New SslStream(stream, False)
                        sslStream.AuthenticateAsServer(certificate)
                        stream = sslStream
                    End If
                    Dim body As Byte() = ReadHttpBody(stream)
                    Dim status As String = "404 Not Found"
                    If body IsNot Nothing Then
                        Dim address As String = CType(client.Client.RemoteEndPoint, IPEndPoint).Address.ToString()
                        If Dispatch(body, address, port) Then
                            status = "200 OK"
                        End If
                    Else
                        status = "400 Bad Request"
                    End If
                    Dim reply As Byte() = Encoding.UTF8.GetBytes( _
                        "<?xml version=""1.0"" encoding=""utf-8""?><SOAP-ENV:Envelope xmlns:SOAP-ENV=""http://schemas.xmlsoap.org/soap/envelope/""><SOAP-ENV:Body/></SOAP-ENV:Envelope>")
                    Dim head As Byte() = Encoding.ASCII.GetBytes(String.Format( _
                        "HTTP/1.1 {0}" & vbCrLf & "Content-Type: text/xml; charset=""utf-8""" & vbCrLf & _
                        "Content-Length: {1}" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf, status, reply.Length))
                    stream.Write(head, 0, head.Length)
                    stream.Write(reply, 0, reply.Length)
                    stream.Flush()
                Catch ex As Exception
                    ' A broken or late report is dropped; the sequence's own timeout notices.
                End Try
            End Using
        End Sub

        ''' <summary>
        ''' Hands the report to its handler; False when no handler waits for it.
        ''' </summary>
        Private Function Dispatch(ByVal body As Byte(), ByVal address As String, ByVal port As Integer) As Boolean
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(Encoding.UTF8.GetString(body))
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("env", "http://schemas.xmlsoap.org/soap/envelope/")
            Dim message As XmlNode = doc.SelectSingleNode("/env:Envelope/env:Body/*", nsmgr)
            If message Is Nothing Then Return False

            Dim registered As KeyValuePair(Of DevRptHandler, DataModels.DeviceNetDescription)
            SyncLock m_Lock
                If Not m_Handlers.TryGetValue(HandlerKey(message.LocalName, address, port), registered) Then
                    Return False
                End If
            End SyncLock
            Dim arg As New DevReqCallbackArg
            arg.DeviceInfo = registered.Value
            arg.OpenAPIMsgName = message.LocalName
            arg.OpenAPIMessage = message
            registered.Key.Invoke(Me, arg)
            Return True
        End Function

        ''' <summary>
        ''' Reads one HTTP request and returns its body (Content-Length bytes), or Nothing when the
        ''' request is not a POST with a length.
        ''' </summary>
        Private Shared Function ReadHttpBody(ByVal stream As Stream) As Byte()
            Dim head As New StringBuilder
            Do
                Dim b As Integer = stream.ReadByte()
                If b < 0 Then Return Nothing
                head.Append(ChrW(b))
                If head.Length >= 4 AndAlso head.ToString(head.Length - 4, 4) = vbCrLf & vbCrLf Then Exit Do
            Loop
            Dim lines As String() = head.ToString().Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            If lines.Length = 0 OrElse Not lines(0).StartsWith("POST ", StringComparison.OrdinalIgnoreCase) Then Return Nothing
            Dim length As Integer = -1
            For Each line As String In lines
                Dim colon As Integer = line.IndexOf(":"c)
                If colon > 0 AndAlso line.Substring(0, colon).Trim().Equals("Content-Length", StringComparison.OrdinalIgnoreCase) Then
                    length = Integer.Parse(line.Substring(colon + 1).Trim())
                End If
            Next
            If length < 0 Then Return Nothing
            Dim body(length - 1) As Byte
            Dim read As Integer = 0
            While read < length
                Dim n As Integer = stream.Read(body, read, length - read)
                If n <= 0 Then Return Nothing
                read += n
            End While
            Return body
        End Function

    End Class

End Namespace
